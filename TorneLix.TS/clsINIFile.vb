' Reads a mode flag once from an INI file and exposes it. The shared constructor calls the Windows
' GetPrivateProfileString API on the configured INI path when the class is first used and stores
' whether the value equals "1". gfnIsDairininMode then returns that cached value, so later edits
' to the file are not seen until the process restarts.
Option Explicit On
Option Strict On

Imports System.Text

''' <summary>
''' INIファイルを各メソッドをまとめたクラスです。
''' </summary>
Public Class clsINIFile

#Region "定数宣言"
    ''' <summary>ファイルレイアウト（代理人モード）</summary>
    Private Const GCstrDairininFileLayout As String = "[Mode]" + vbCrLf + "Dairinin = {0}"

#End Region

#Region "メンバー変数"
    ''' <summary>メンバ:代理人モードの場合はture</summary>
    Private Shared _dairininMode As Boolean = False

#End Region

#Region "メソッド"

    ''' <summary>
    ''' INIファイルからデータを取得し設定する
    ''' </summary>
    ''' <remarks>
    ''' メンバー変数「プロパティ変数」にデータを設定します。
    ''' </remarks>
    Shared Sub New()
        ' The builder serves as the API's output buffer, and its current Capacity is passed as the
        ' buffer size the call may fill.
        Dim o_tmpString As New StringBuilder()

        ' Only UnauthorizedAccessException is wrapped into clsDataAccessException with a message
        ' naming 代理人設定. Because this runs in a shared constructor, any exception that escapes
        ' reaches callers wrapped in a TypeInitializationException.
        Try
            '代理人モードを取得
            GetPrivateProfileString("Mode", "Dairinin", "0", o_tmpString, o_tmpString.Capacity, clsConstPath.GCstrDairininINIFile)

        Catch ex As UnauthorizedAccessException
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.ERR07_003, "代理人設定"), ex)

        End Try

        '代理人INIファイルに「DAIRININ = 1」の場合、代理人モードはtrue
        _dairininMode = "1".Equals(o_tmpString.ToString())
    End Sub

    ''' <summary>
    ''' INIファイル　代理人モードを取得します。
    ''' </summary>
    Public Shared Function gfnIsDairininMode() As Boolean
        ' Returns the value cached by the shared constructor; a missing file or key yields the
        ' default "0" and therefore False.
        Return _dairininMode
    End Function

    ''' <summary>
    ''' INIファイルからデータを取得します。
    ''' </summary>
    ''' <param name="lpAppName">取得するセクション名を指定</param>
    ''' <param name="lpKeyName">取得するキー名を指定</param>
    ''' <param name="lpDefault">キーが見つからない場合のデフォルト値を設定</param>
    ''' <param name="lpReturnedString">取得した文字列を受け取る変数を指定</param>
    ''' <param name="nSize">取得文字列の最大長を指定</param>
    ''' <param name="lpFileName">INIファイル名を指定</param>
    ''' <returns>取得した文字列の長さが戻り値となります。</returns>
    Private Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
                            (ByVal lpAppName As String,
                       ByVal lpKeyName As String,
                       ByVal lpDefault As String,
                       ByVal lpReturnedString As StringBuilder,
                       ByVal nSize As Integer,
                       ByVal lpFileName As String) As Integer
#End Region

End Class
