''' <summary>
''' エラーログ出力クラス
''' </summary>
Public NotInheritable Class clsError

    ''' <summary>
    ''' Each entry is a label line followed by its value on the next line, indented three spaces.
    ''' </summary>
    Private Const GCstrErrorLogFormat As String = "{0}" & vbCrLf & "   {1}" & vbCrLf

    Private Sub New()
    End Sub

    ''' <summary>
    ''' エラーログ（clsConstPath.GCstrLogFile）を出力する
    ''' </summary>
    ''' <returns>True : 成功 False : 失敗</returns>
    Public Shared Function gfnOutputLogStandard(ByVal astrFormName As String, ByVal astrApplicationVersion As String,
                                                ByVal e As Exception, ByVal astrLogEx As String) As Boolean
        Try
            Dim log As New System.Text.StringBuilder
            log.AppendFormat(GCstrErrorLogFormat, "エラー発生日時", DateTime.Now.ToString("yyyy年MM月dd日HH時mm分ss秒"))
            log.AppendFormat(GCstrErrorLogFormat, "OSバージョン", Environment.OSVersion.ToString())
            log.AppendFormat(GCstrErrorLogFormat, "アプリケーションバージョン", astrApplicationVersion)
            log.AppendFormat(GCstrErrorLogFormat, "エラー発生画面", astrFormName)
            Dim ex As Exception = e
            ' Walks the InnerException chain from the outermost exception inward and writes the
            ' type, message and stack trace of each.
            Do While ex IsNot Nothing
                log.AppendFormat(GCstrErrorLogFormat, "Exception名", ex.GetType().ToString())
                log.AppendFormat(GCstrErrorLogFormat, "Exceptionメッセージ", ex.Message)
                log.AppendFormat(GCstrErrorLogFormat, "Exceptionスタックトレース", ex.StackTrace)
                ex = ex.InnerException
            Loop
            ' Extra caller text is appended as it is, after all exception entries.
            log.Append(astrLogEx)
            ' WriteAllText replaces the file, so the log holds only the most recent error; it is
            ' written in Shift-JIS.
            IO.File.WriteAllText(clsConstPath.GCstrLogFile, log.ToString(), System.Text.Encoding.GetEncoding("SHIFT-JIS"))
            Return True
        Catch ex As Exception
            ' Any failure while building or writing the log is reported as False instead of being
            ' thrown, and gsbExceptionRecept uses that result to choose its fallback message.
            Return False
        End Try
    End Function

End Class
