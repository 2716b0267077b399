' Writes a text error log and shows an error dialog for an exception. The main gsbOutput builds a
' dialog message from the exception chain, tries to write the log through gfnOutputLog to the
' configured log path, falls back to a file on the desktop, and shows ERR02_005 if both writes
' fail. gfnOutputLog assembles the log from a timestamp, OS and framework versions, application
' details and up to three levels of exception information, each produced by a private helper using
' the shared label/value format. Every piece is built inside its own Try, so a part that fails is
' left empty rather than stopping the report.
Option Explicit On

''' <summary>エラー内容を出力する処理を纏めたクラス</summary>
Public NotInheritable Class clsError

#Region "定数"
    ''' <summary>ログ書き込みフォーマット</summary>
    Private Const GCstrErrorLogFormat As String = "{0}" & vbCrLf & _
                                                  "   {1} " + vbCrLf
#End Region

#Region "初期化メソッド"

    ''' <summary>デフォルトコンストラクタ（privateな為隠蔽）</summary>
    Private Sub New()
    End Sub

#End Region

#Region "公開メソッド"

    ''' <summary>エラー内容を出力</summary>
    ''' <param name="astrFormName">発生画面名</param>
    ''' <param name="astrApplicationVersion">アプリケーションバージョン</param>
    ''' <param name="aApplicationMode">アプリケーションモード(クライアント／サーバー)</param>
    ''' <param name="e">エラー情報（Exception）</param>
    ''' <param name="astrDialogEx">ダイアログ表示に使用するExceptionメッセージ</param>
    ''' <param name="astrLogEx">エラーログ埋め込み用の追加メッセージ</param>
    Public Shared Sub gsbOutput _
                        (ByVal astrFormName As String _
                        , ByVal astrApplicationVersion As String _
                        , ByVal aApplicationMode As ApplicationMode _
                        , ByVal e As Exception _
                        , Optional ByVal astrDialogEx As String = "特定できないエラーです。" _
                        , Optional ByVal astrLogEx As String = "")

        ' Forwards Nothing as the user-type flag, so logs written through this overload omit the
        ' ユーザータイプ entry.
        gsbOutput(astrFormName _
                , astrApplicationVersion _
                , aApplicationMode _
                , Nothing _
                , e _
                , astrDialogEx _
                , astrLogEx)

    End Sub

    ''' <summary>エラー内容を出力</summary>
    ''' <param name="astrFormName">発生画面名</param>
    ''' <param name="astrApplicationVersion">アプリケーションバージョン</param>
    ''' <param name="aApplicationMode">アプリケーションモード(クライアント／サーバー)</param>
    ''' <param name="aDairininMode">代理人モードの場合True デフォルトはNothing</param>
    ''' <param name="e">エラー情報（Exception）</param>
    ''' <param name="astrDialogEx">ダイアログ表示に使用するExceptionメッセージ</param>
    ''' <param name="astrLogEx">エラーログ埋め込み用の追加メッセージ</param>
    Public Shared Sub gsbOutput _
                        (ByVal astrFormName As String _
                        , ByVal astrApplicationVersion As String _
                        , ByVal aApplicationMode As ApplicationMode _
                        , ByVal aDairininMode As Boolean? _
                        , ByVal e As Exception _
                        , Optional ByVal astrDialogEx As String = "特定できないエラーです。" _
                        , Optional ByVal astrLogEx As String = "")
        'アプリケーション付加情報文字列
        Dim strApplicationMode As String = String.Empty
        'Clientリブートメッセージ文字列
        Dim strClientRebootMessage As String = "システムを再起動しても"
        'Serverリブートメッセージ文字列
        Dim strServerRebootMessage As String = "システムを再起動しても"

        '■■■アプリケーション付加情報をセット■■■
        Try
            ' The chosen text is passed to the dialog as one of its message arguments. Server,
            ' Client and any other value each get one of the two reboot strings, and an exception
            ' here falls back to the client string.
            If aApplicationMode = ApplicationMode.Server Then        'サーバー
                strApplicationMode = strServerRebootMessage
            ElseIf aApplicationMode = ApplicationMode.Client Then       'クライアント
                strApplicationMode = strClientRebootMessage
            Else
                'サーバーとクライアント以外　クライアント扱いとする
                strApplicationMode = strClientRebootMessage
            End If
        Catch ex As Exception
            '例外が発生した場合クライアント扱い（システムを再起動しても）
            strApplicationMode = strClientRebootMessage
        End Try

        '例外情報の初期化
        Dim strException As String = String.Empty

        '■■■例外情報をセット■■■
        Try
            ' The dialog text starts with two line breaks and a header, then lists the messages of
            ' the exception and at most two nested inner exceptions, one per line; deeper inner
            ' exceptions are not shown. If e is Nothing, this access throws, the Catch swallows
            ' it, and the text stays empty.
            strException = ControlChars.CrLf & ControlChars.CrLf & "(システムエラー内容)" & ControlChars.CrLf & e.Message

            'eがInnerExceptionを持っている場合
            If e.InnerException IsNot Nothing Then
                strException += ControlChars.CrLf & e.InnerException.Message

                If e.InnerException.InnerException IsNot Nothing Then
                    strException += ControlChars.CrLf & e.InnerException.InnerException.Message
                End If
            End If
        Catch ex As Exception
            '例外内容を取得できなくてもスキップ
        End Try

        '■■■エラー内容のログ出力■■■
        Try
            '初めに、固定パスに出力を試みる
            If gfnOutputLog(clsConstPath.GCstrLogFile, astrFormName, astrApplicationVersion, aApplicationMode, aDairininMode, e, astrLogEx) = True Then
                'エラーログ　ファイルパスを取得
                Dim strFilePath As String = clsConstPath.GCstrLogFile

                ' GetFullPath turns a relative configured path into an absolute one for display;
                ' if it throws, the configured string is shown as-is.
                Try
                    strFilePath = System.IO.Path.GetFullPath(clsConstPath.GCstrLogFile)
                Catch ex As Exception
                End Try

                '固定パスへログを吐くことが出来た場合、ダイアログを表示
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.ERR02_001, astrDialogEx, strApplicationMode, strFilePath, strException)

            Else
                'ログ出力先ファイルパス
                Dim strLogOutputPath As String
                'デスクトップのパスを取得
                strLogOutputPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), clsConstPath.GCstrLogFileName)

                '固定パスに出力できなかったときは、デスクトップに出力を試みる
                If gfnOutputLog(strLogOutputPath, astrFormName, astrApplicationVersion, aApplicationMode, aDairininMode, e, astrLogEx) = True Then

                    ' The dialog names the desktop file that was actually written rather than the
                    ' configured path.
                    clsMessageBox.gfnShowErrorMessage(ErrorMessage.ERR02_001, astrDialogEx, strApplicationMode, strLogOutputPath, strException)
                Else
                    'デスクトップに出力できなかったときは、エラーログを書き込めなかったとして例外をスロー
                    Throw New Exception()
                End If
            End If
        Catch ex As Exception
            'エラーログ書き込めなかったメッセージ表示
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.ERR02_005)
        End Try
    End Sub

    ''' <summary>エラー内容ログを書き込む</summary>
    ''' <param name="astrOutputPath">出力文字列</param>
    ''' <param name="astrFormName">発生画面名</param>
    ''' <param name="astrApplicationVersion">アプリケーションバージョン</param>
    ''' <param name="aApplicationMode">アプリケーションモード(クライアント／サーバー)</param>
    ''' <param name="aDairininMode">代理人モードの場合True デフォルトはNothing</param>
    ''' <param name="e">エラー情報（Exception）</param>
    ''' <param name="astrLogEx">エラーログ埋め込み用の追加メッセージ</param>
    ''' <returns>True : 成功 False : 失敗</returns>
    Public Shared Function gfnOutputLog _
                           (ByVal astrOutputPath As String _
                           , ByVal astrFormName As String _
                           , ByVal astrApplicationVersion As String _
                           , ByVal aApplicationMode As ApplicationMode _
                           , ByVal aDairininMode As Boolean? _
                           , ByVal e As System.Exception _
                           , Optional ByVal astrLogEx As String = "") As Boolean


        'ログ書き込み文字列
        Dim strLogOutput As String = String.Empty
        'ログ書き込み結果
        Dim blnIsWrite As Boolean = False
        '日時情報の文字列
        Dim strDateTime As String = String.Empty

        '■■■日時情報をセット■■■
        Try
            ' GCstrErrorLogFormat puts the label on one line and the value on the next, indented
            ' by three spaces and followed by a space and a line break. Here the value is the
            ' local time in the pattern yyyy年MM月dd日HH時mm分ss秒.
            strDateTime = String.Format(GCstrErrorLogFormat, "エラー発生日時", DateTime.Now.ToString("yyyy年MM月dd日HH時mm分ss秒"))
        Catch ex As Exception
            '例外内容を取得できなくてもスキップ
        End Try

        '例外情報の初期化
        Dim strException As String = String.Empty

        '■■■例外情報をセット■■■
        Try
            ' Collects the type, message and stack trace for the exception and up to two nested
            ' inner exceptions, outermost first. With a null e, the helper returns an empty string
            ' and the InnerException access then throws, so the whole section stays blank.
            strException = pfnGetExceptionInfo(e)

            'eがInnerExceptionを持っている場合
            If e.InnerException IsNot Nothing Then
                strException += pfnGetExceptionInfo(e.InnerException)

                If e.InnerException.InnerException IsNot Nothing Then
                    strException += pfnGetExceptionInfo(e.InnerException.InnerException)
                End If
            End If
        Catch ex As Exception
            '例外内容を取得できなくてもスキップ
        End Try

        '■■■ログ書き込み■■■
        Try
            ' The sections appear in the file in this order: timestamp, OS and framework,
            ' application details, exception details, then the caller's extra text unchanged.
            strLogOutput = strDateTime _
                         & pfnGetSystemInfo() _
                         & pfnGetAppInfo(astrFormName, astrApplicationVersion, aApplicationMode, aDairininMode) _
                         & strException _
                         & astrLogEx

            ' Append is False, so each call replaces the file's contents and the file holds only
            ' the latest error. The text is encoded as Shift-JIS. Any failure, such as a missing
            ' folder or denied access, is caught and reported as False.
            My.Computer.FileSystem.WriteAllText(astrOutputPath, strLogOutput, False, System.Text.Encoding.GetEncoding("SHIFT-JIS"))

            '書き込み成功した場合
            blnIsWrite = True
        Catch ex As Exception
            'ログ書き込み失敗
        End Try

        ' gsbOutput uses this result to choose between the configured path, the desktop fallback
        ' and the could-not-write dialog.
        Return blnIsWrite
    End Function

#End Region

#Region "非公開メソッド"

    ''' <summary>例外内容（Exception）フォーマッティング</summary>
    ''' <param name="e">例外内容（Exception）</param>
    ''' <returns>整形後ログ文字列</returns>
    Private Shared Function pfnGetExceptionInfo(ByVal e As Exception) As String
        'エラークラス出力用変数　初期化
        Dim strExceptionType As String = String.Empty
        'Exceptionメッセージ出力用変数　初期化
        Dim strExceptionMessage As String = String.Empty
        'Exceptionスタックトレース出力用変数　初期化
        Dim strExceptionStackTrace As String = String.Empty

        '■■■例外クラス名を設定■■■
        Try
            ' For an IOException this yields "Exception名", a line break, then "
            ' System.IO.IOException " and a line break. Each of the three parts has its own Try,
            ' so a failure such as a null e only blanks that part.
            strExceptionType = String.Format(GCstrErrorLogFormat, "Exception名", e.GetType.ToString)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        '■■■例外メッセージ名を設定■■■
        Try
            strExceptionMessage = String.Format(GCstrErrorLogFormat, "Exceptionメッセージ", e.Message)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        '■■■例外スタックトレース名を設定■■■
        Try
            ' StackTrace is Nothing for an exception that was never thrown; String.Format then
            ' substitutes an empty value, so only the label line carries content.
            strExceptionStackTrace = String.Format(GCstrErrorLogFormat, "Exceptionスタックトレース", e.StackTrace)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        Return strExceptionType _
             & strExceptionMessage _
             & strExceptionStackTrace
    End Function

    ''' <summary>システム情報を取得</summary>
    ''' <returns>整形後ログ文字列</returns>
    Private Shared Function pfnGetSystemInfo() As String
        '初期化
        'オペレーティングシステムバージョン
        Dim strOperationSystemVersion As String = String.Empty
        '.NETFrameworkバージョン
        Dim strFrameworkVersion As String = String.Empty

        '■■■OS名、OSバージョン、Service Packを取得■■■
        Try
            'フルOS名 
            strOperationSystemVersion = String.Format(GCstrErrorLogFormat, "OSバージョン", My.Computer.Info.OSFullName _
                                                                                         + " " + My.Computer.Info.OSVersion _
                                                                                         + " " + System.Environment.OSVersion.ServicePack)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        '■■■フレームワークバージョン■■■
        Try
            ' Environment.Version reports the version of the running .NET runtime, not of the
            ' application.
            strFrameworkVersion = String.Format(GCstrErrorLogFormat, "Frameworkバージョン", System.Environment.Version.ToString)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        Return strOperationSystemVersion & strFrameworkVersion
    End Function

    ''' <summary>アプリケーション情報を取得</summary>
    ''' <returns>整形後ログ文字列</returns>
    Private Shared Function pfnGetAppInfo _
                                (ByVal astrFormName As String _
                                , ByVal astrApplicationVersion As String _
                                , ByVal aApplicationMode As ApplicationMode _
                                , ByVal aDairininMode As Boolean?) As String

        'アプリケーションバージョン
        Dim strApplicationVersion As String = String.Empty
        '実行フォルダパス
        Dim strRunningFolderPath As String = String.Empty
        'エラー発生画面名
        Dim strErrorRaisedform As String = String.Empty
        'アプリケーションモード
        Dim strApplicationMode As String = String.Empty
        '代理人モードラベル
        Dim strApplicationDairininMode As String = String.Empty

        '■■■ユーザータイプをセット■■■
        Try
            ' A Nothing flag, which the shorter gsbOutput overload always passes, leaves the label
            ' empty, so the check below skips formatting and the user-type entry is omitted
            ' entirely. True maps to 代理人 and False to 事業所.
            If aDairininMode.HasValue = True Then
                If aDairininMode.Value = True Then
                    strApplicationDairininMode = "代理人"
                Else
                    strApplicationDairininMode = "事業所"
                End If
            End If

            'ユーザータイプが設定されている場合
            If String.Empty.Equals(strApplicationDairininMode) = False Then
                strApplicationDairininMode = String.Format(GCstrErrorLogFormat, "ユーザータイプ", strApplicationDairininMode)
            End If

        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try


        '■■■アプリケーションのバージョン情報をセット■■■
        Try
            'アプリケーションバージョン
            strApplicationVersion = String.Format(GCstrErrorLogFormat, "アプリケーションバージョン", astrApplicationVersion)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        '■■■実行フォルダパスをセット■■■
        Try
            '実行フォルダパス
            strRunningFolderPath = String.Format(GCstrErrorLogFormat, "実行フォルダパス", My.Application.Info.DirectoryPath)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        '■■■エラー発生画面名をセット■■■
        Try
            'エラー発生画面名
            strErrorRaisedform = String.Format(GCstrErrorLogFormat, "エラー発生画面名", astrFormName)
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try


        '■■■アプリケーションモードをセット■■■
        Try
            'アプリケーションモード
            strApplicationMode = String.Format(GCstrErrorLogFormat, "アプリケーションモード", clsLabeledEnumAttribute.GetLabel(aApplicationMode))
        Catch ex As Exception
            '取得できない場合は、何もしない
        End Try

        ' The user-type entry is built first but placed last here, and it may be an empty string.
        Return strApplicationVersion _
             & strRunningFolderPath _
             & strErrorRaisedform _
             & strApplicationMode _
             & strApplicationDairininMode
    End Function
#End Region

End Class
