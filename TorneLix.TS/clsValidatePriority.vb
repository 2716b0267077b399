' Checks the line endings of one TS file and records the result. gfnValidateFile reads the file as
' Shift_JIS, stores the check in pblnCheckResult_NewLineCode and returns False when the check
' fails. CheckResult_NewLineCode returns False until gfnValidateFile has run.
Imports System.IO
Imports System.Text

Public Class clsValidatePriority

    Private pstrFilePath As String                          ' TSﾌｧｲﾙﾊﾟｽ
    Private pblnCheckResult_NewLineCode As Boolean         ' 改行コードチェック結果　True:エラー無し　False:エラー有り

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="astrFilePath">TSファイルパス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal astrFilePath As String)
        pstrFilePath = astrFilePath
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return Path.GetFileName(pstrFilePath)
        End Get
    End Property

    Public ReadOnly Property CheckResult_NewLineCode As Boolean
        Get
            Return pblnCheckResult_NewLineCode
        End Get
    End Property

    ''' <summary>
    ''' ファイルの中身を検査する
    ''' </summary>
    ''' <returns>True:続行　False：次のファイルへ</returns>
    ''' <remarks></remarks>
    Public Function gfnValidateFile() As Boolean

        ' ファイル読み込み
        Using sr As New StreamReader(pstrFilePath, Encoding.GetEncoding("Shift_JIS"), False)
            ' ファイル内容を読み込み、改行コードチェック
            Dim strText As String = sr.ReadToEnd()
            ' The whole file is held in memory, and because the encoding is fixed to Shift_JIS, a
            ' byte order mark does not change it.
            pblnCheckResult_NewLineCode = pfnCheckNewLineCode(strText)
        End Using

        '改行コードチェック結果
        If Not pblnCheckResult_NewLineCode Then
            Return False
        End If

        '検査結果を返す
        Return True
    End Function

    ''' <summary>
    ''' 改行コードチェック
    ''' </summary>
    ''' <param name="astrText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckNewLineCode(ByVal astrText As String) As Boolean

        ' Removing CRLF pairs first means any CR that remains is a lone CR; a lone LF is allowed.
        ' For example, "a\r\nb\rc" becomes "ab\rc" and fails the check.
        Dim strNewText As String = astrText.Replace(vbCrLf, "")
        If strNewText.Count(Function(c) c = vbCr) > 0 Then
            Return False
        End If

        Return True
    End Function

End Class
