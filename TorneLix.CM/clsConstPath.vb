' Builds the data-folder paths that the rest of the code reads, once per process, in the shared
' constructor. It looks for a TSDATA, MVDATA or TNDATA folder beside the executable's folder, in
' that order, and the first one found becomes the data root. Only the TSDATA branch also sets the
' transaction-data and login-file paths, while the other two branches set GCblnIsSupportSoftware
' to True. The network-info and log paths are then combined from whichever folders were chosen.
' clsConstFile and the table adapters read these values, so the constructor's choice holds for the
' whole run.
Imports System.IO
Imports System.Windows.Forms

''-----------------------------------------------------------------------------------------
'''<Summary>ファイル関連の定数定義クラス</Summary>
''-----------------------------------------------------------------------------------------
Public Class clsConstPath

#Region "拡張子定数定義"
    ''' <summary>一時ファイル拡張子:.tmp</summary>
    Public Shared ReadOnly GCstrTmpFileEx As String = ".tmp"
#End Region

#Region "パス情報関連の定数定義"

    ''' <summary>データフォルダ(/data)</summary>
    Public Shared ReadOnly GCstrDataFolder As String
    ''' <summary>業務情報フォルダ(/data/TRANSACTION DATA)</summary>
    Public Shared ReadOnly GCstrTransactionDataFolder As String
    ''' <summary>設定情報フォルダ(/data/SETTING DATA)</summary>
    Public Shared ReadOnly GCstrSettingDataFolder As String
    ''' <summary>
    ''' Set only in the TSDATA branch; in the other branches it stays Nothing.
    ''' </summary>
    Public Shared ReadOnly GCstrLoginKanriJohoFolder As String

    ''' <summary>ネットワーク情報ファイル名:NetworkInfo</summary>
    Public Shared ReadOnly GCstrNetworkInfoFileName As String
    ''' <summary>ネットワーク情報ファイル相対パス:/data/SETTING DATA/NetworkInfo</summary>
    Public Shared ReadOnly GCstrNetworkInfoFile As String

    ''' <summary>資産ファイル名:{0}</summary>
    Public Shared ReadOnly GCstrShisanFileName As String
    ''' <summary>一時資産ファイル名:{0}.tmp</summary>
    Public Shared ReadOnly GCstrTmpShisanFileName As String
    ''' <summary>ログファイル名：CM.log</summary>
    Public Shared ReadOnly GCstrLogFileName As String
    ''' <summary>ログファイル相対パス：/data/CM.log</summary>
    Public Shared ReadOnly GCstrLogFile As String

    ''' <summary>
    ''' Like the folder above, filled only when TSDATA is found: TRANSACTION DATA\T05\T05.xml under
    ''' the data root.
    ''' </summary>
    Public Shared ReadOnly GCstrLoginKanriJohoFile As String

    Public Shared ReadOnly GCstrLoginKanriJohoFileName As String

#End Region

    Shared Sub New()
        ' The folder one level above the executable's folder: for an executable at
        ' C:\App\bin\x.exe this is C:\App.
        Dim appPath As String = Directory.GetParent(Application.ExecutablePath).Parent.FullName
        ' TSDATA is checked first, so if several of the three folders exist, it wins over MVDATA
        ' and TNDATA.
        If clsFile.gfnFolderExists(Path.Combine(appPath, "TSDATA"), "情報") Then
            GCstrDataFolder = Path.Combine(appPath, "TSDATA")

            '/data/TRANSACTION DATA
            GCstrTransactionDataFolder = Path.Combine(GCstrDataFolder, "TRANSACTION DATA")

            '/data/SETTING DATA
            GCstrSettingDataFolder = Path.Combine(GCstrDataFolder, "SETTING DATA")

            'T05フォルダ、T05.xmlファイル名
            GCstrLoginKanriJohoFolder = Path.Combine(GCstrTransactionDataFolder, "T05")
            GCstrLoginKanriJohoFileName = "T05.xml"

            'T05.xmlファイル相対パス
            GCstrLoginKanriJohoFile = Path.Combine(GCstrLoginKanriJohoFolder, GCstrLoginKanriJohoFileName)
        ElseIf clsFile.gfnFolderExists(Path.Combine(appPath, "MVDATA"), "情報") Then
            ' In this branch and the TNDATA branch the flag becomes True. Its False initializer
            ' has already run by then, because VB runs shared field initializers before the shared
            ' constructor body.
            GCstrDataFolder = Path.Combine(appPath, "MVDATA")
            '/data/SETTING DATA
            GCstrSettingDataFolder = Path.Combine(GCstrDataFolder, "SETTING DATA")
            '決め打ちで使えるようにしておく
            GCblnIsSupportSoftware = True
        ElseIf clsFile.gfnFolderExists(Path.Combine(appPath, "TNDATA"), "情報") Then
            GCstrDataFolder = Path.Combine(appPath, "TNDATA")
            '/data/SETTING DATA
            GCstrSettingDataFolder = Path.Combine(GCstrDataFolder, "SETTING DATA")
            '決め打ちで使えるようにしておく
            GCblnIsSupportSoftware = True
        End If

        'NetworkInfoファイル名
        GCstrNetworkInfoFileName = "NetworkInfo"
        'NetworkInfoファイル相対パス
        GCstrNetworkInfoFile = Path.Combine(GCstrSettingDataFolder, GCstrNetworkInfoFileName)

        '資産ファイル関連
        GCstrShisanFileName = "{0}"
        ' Yields the pattern "{0}.tmp", a format string whose {0} placeholder a caller fills.
        GCstrTmpShisanFileName = GCstrShisanFileName + GCstrTmpFileEx

        'ログファイル名
        GCstrLogFileName = "CM.log"
        'ログファイル相対パス
        GCstrLogFile = Path.Combine(GCstrDataFolder, GCstrLogFileName)
    End Sub

#Region "【限定】暫定対処定数"
    ''' <summary>
    ''' MVDATA・TNDATAフォルダの場合True
    ''' </summary>
    Public Shared GCblnIsSupportSoftware As Boolean = False

#End Region

End Class
