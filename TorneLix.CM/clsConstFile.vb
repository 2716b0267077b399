' Holds names for the data roots, data sets and files. Also holds a DB password whose value
' depends on which data folder clsConstPath detected.
Imports System.Windows.Forms

''-----------------------------------------------------------------------------------------
'''<Summary>ファイル関連の定数定義クラス</Summary>
''-----------------------------------------------------------------------------------------
Public Class clsConstFile

    Public Const GCstrTransactionDataRootName As String = "業務情報"
    Public Const GCstrSettingDataRootName As String = "設定情報"

    Public Const GCstrNetworkDataName As String = "ネットワーク情報"
    Public Const GCstrShisanDataName As String = "資産"
    Public Const GCstrTmpDataName As String = "一時ファイル"
    Public Const GCstrLoginKanriJohoDataName As String = "ログイン管理情報"

    'データ（DB）のパスワード
    Public Shared GCstrEncPassword As String = "SKAUUIMRKTS"
    ''' <summary>
    ''' Reading clsConstPath.GCblnIsSupportSoftware runs clsConstPath's shared constructor first, so
    ''' the flag already reflects the folder found. When MVDATA or TNDATA was found, the password is
    ''' replaced.
    ''' </summary>
    Shared Sub New()
        If clsConstPath.GCblnIsSupportSoftware = True Then
            GCstrEncPassword = "<ENCRYPTION_PASSWORD_MV>"
        End If
    End Sub

    ''' <summary>
    ''' 104857600 is 100 × 1024 × 1024.
    ''' </summary>
    Public Const GClngFreeSpaceBorder As Long = 104857600



End Class
