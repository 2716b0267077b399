Imports System.IO
Imports System.Net
Imports System.Net.Cache
Imports System.Text

''' <summary>
''' 電子請求受付システムとの通信（リクエスト送信・レスポンス受信）を行うクラス
''' </summary>
Public Class clsNetworkManager

    ''' <summary>
    ''' レスポンス情報
    ''' </summary>
    Public Class Response
        ''' <summary>
        ''' Filled by ReceiveFromSeikyuUketsuke on the direct path. The receive step passes an empty
        ''' value, and gfnDenshiSeikyuRenkei then overwrites it with the caller's user ID.
        ''' </summary>
        Public Property UserId As String
        Public Property DataSet As DataSet
        Public Property FileData As Byte()
        Public Property FileName As String
        ''' <summary>
        ''' Stays Nothing on a successful receive. It holds the caught exception only when
        ''' gfnDenshiSeikyuRenkei runs with throwException False, or when frmLogin records a
        ''' failure.
        ''' </summary>
        Public Property Exception As Exception
        ''' <summary>
        ''' Set to Success even for failures that are not a WebException, such as an XML parse
        ''' error. Callers must therefore test Exception, not this status, to detect failure.
        ''' </summary>
        Public Property WebExceptionStatus As WebExceptionStatus

        ''' <summary>
        ''' A successful receive fills at most one of DataSet or FileData and leaves Exception
        ''' Nothing. The catch blocks in gfnDenshiSeikyuRenkei fill only Exception and this status.
        ''' </summary>
        Public Sub New(ByVal userId As String, ByVal dataSet As DataSet, ByVal fileData As Byte(), ByVal fileName As String,
                       ByVal ex As Exception, ByVal st As WebExceptionStatus)
            Me.UserId = userId
            Me.DataSet = dataSet
            Me.FileData = fileData
            Me.FileName = fileName
            Me.Exception = ex
            Me.WebExceptionStatus = st
        End Sub
    End Class

    ''' <summary>
    ''' プロキシ設定を取得する（取得できない場合はNothing）
    ''' </summary>
    Public Shared Function GetProxySetting() As WebProxy
        ' Any failure here, including a URL constant that cannot be parsed, becomes Nothing.
        ' gfnDenshiSeikyuRenkei reports that as a proxy error before anything is sent.
        Try
            Dim uri As New Uri(clsConstNetwork.URL)
            Dim systemProxy As IWebProxy = WebRequest.GetSystemWebProxy()
            Dim proxy As WebProxy
            ' A direct connection is used when there is no system proxy, when the URL is bypassed,
            ' or when GetProxy returns the target URL itself, which is how the system proxy
            ' signals no proxy for that address.
            If systemProxy Is Nothing OrElse systemProxy.IsBypassed(uri) OrElse systemProxy.GetProxy(uri) = uri Then
                proxy = New WebProxy()
            Else
                ' The second argument True makes this proxy bypass local addresses.
                proxy = New WebProxy(systemProxy.GetProxy(uri), True)
            End If
            ' The logged-on Windows credentials are attached in both branches so that an
            ' authenticating proxy can be passed.
            proxy.Credentials = CredentialCache.DefaultCredentials
            Return proxy
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' リクエストデータ（ログイン情報・フラグ）を設定する
    ''' </summary>
    Public Shared Sub SettingRequestData(ByVal dict As Dictionary(Of String, String), ByVal verb As String, ByVal shoriMei As String,
                                         ByVal userId As String, ByVal password As String, ByVal allowFlg As String, ByVal passwordFlg As String)
        ' verb and shoriMei are written only when given, so existing entries survive a Nothing.
        ' The four login fields are always overwritten, even with Nothing, which
        ' ConvertToRequestParameter later sends as an empty value.
        If verb IsNot Nothing Then dict("uji.verb") = verb
        If shoriMei IsNot Nothing Then dict("shoriMei") = shoriMei
        dict("userId") = userId
        dict("password") = password
        dict("allowFlg") = allowFlg
        dict("passwordFlg") = passwordFlg
    End Sub

    ''' <summary>
    ''' リクエストパラメータ（key=value&amp;...、UTF-8）に変換する
    ''' </summary>
    Public Shared Function ConvertToRequestParameter(ByVal dict As Dictionary(Of String, String)) As Byte()
        Dim pairs As New List(Of String)
        For Each pair As KeyValuePair(Of String, String) In dict
            ' Keys and values are percent-encoded, and a Nothing value becomes empty. Example: key
            ' "a b" with value Nothing gives "a%20b=". Pairs follow the dictionary's enumeration
            ' order.
            pairs.Add(Uri.EscapeDataString(pair.Key) & "=" & Uri.EscapeDataString(If(pair.Value, String.Empty)))
        Next
        ' The UTF-8 byte count of this body is the contentLength that CreateWebRequest must
        ' receive.
        Return Encoding.UTF8.GetBytes(String.Join("&", pairs))
    End Function

    ''' <summary>
    ''' 電子請求受付システムへのPOSTリクエストを生成する
    ''' </summary>
    Public Shared Function CreateWebRequest(ByVal contentLength As Long, ByVal timeout As Integer, ByVal proxy As WebProxy) As HttpWebRequest
        ' Every request goes to the one URL in clsConstNetwork. The operation is chosen by the
        ' uji.verb and shoriMei fields in the body.
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(clsConstNetwork.URL), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        ' This must equal the number of bytes SendToSeikyuUketsuke writes, or the request fails.
        request.ContentLength = contentLength
        ' A timeout of zero or less keeps the framework defaults, both for the whole request and
        ' for each read or write.
        If timeout > 0 Then
            request.Timeout = timeout
            request.ReadWriteTimeout = timeout
        End If
        request.Proxy = proxy
        ' NoCacheNoStore keeps every response from being served from, or stored in, a cache.
        request.CachePolicy = New HttpRequestCachePolicy(HttpRequestCacheLevel.NoCacheNoStore)
        Return request
    End Function

    ''' <summary>
    ''' リクエストを送信する
    ''' </summary>
    Public Shared Sub SendToSeikyuUketsuke(ByVal request As HttpWebRequest, ByVal data As Byte())
        ' Writing the body sends the request. The reply is read separately through
        ' request.GetResponse.
        Using stream As Stream = request.GetRequestStream()
            stream.Write(data, 0, data.Length)
        End Using
    End Sub

    ''' <summary>
    ''' レスポンスを受信する（XMLはDataSet、zip等はファイルデータ、メンテナンス画面等は例外）
    ''' </summary>
    Public Shared Function ReceiveFromSeikyuUketsuke(ByVal webResponse As WebResponse) As Response
        ' Disposing the response here releases the connection on every exit, including the
        ' exceptions thrown below.
        Using webResponse
            Dim data As Byte()
            Using stream As Stream = webResponse.GetResponseStream(), ms As New MemoryStream
                ' The whole body is buffered first because it may be parsed as XML, returned as
                ' file bytes, or searched as text.
                stream.CopyTo(ms)
                data = ms.ToArray()
            End Using
            ' A missing Content-Type becomes empty, and matching is case-insensitive. Anything not
            ' matched falls through to the text search below.
            Dim contentType As String = If(webResponse.ContentType, String.Empty).ToLower()

            ' Any type containing "xml", such as text/xml or application/xml, is loaded into a new
            ' DataSet whose tables come from the XML itself.
            If contentType.Contains("xml") Then
                Dim ds As New DataSet
                ds.ReadXml(New MemoryStream(data))
                Return New Response("", ds, Nothing, Nothing, Nothing, WebExceptionStatus.Success)
            End If
            If contentType.Contains("zip") OrElse contentType.Contains("octet-stream") Then
                Dim fileName As String = String.Empty
                Dim disposition As String = webResponse.Headers("Content-Disposition")
                If disposition IsNot Nothing AndAlso disposition.Contains("filename=") Then
                    ' The name is everything after "filename=", with surrounding quotes, spaces
                    ' and semicolons trimmed. Example: attachment; filename="a.zip" gives a.zip.
                    ' With no such header the name stays empty.
                    fileName = disposition.Substring(disposition.IndexOf("filename=") + 9).Trim(""""c, " "c, ";"c)
                End If
                Return New Response("", Nothing, data, fileName, Nothing, WebExceptionStatus.Success)
            End If

            ' Any other type, such as an HTML page, is decoded as UTF-8 and searched for the known
            ' service codes in array order. The first code found is reported in the thrown
            ' exception.
            Dim text As String = Encoding.UTF8.GetString(data)
            For Each code As String In New String() {clsConstNetwork.GCstrMessageCodeISF_IAP, clsConstNetwork.GCstrMessageCodeISF_IWH,
                                                     clsConstNetwork.GCstrMessageCodeISF_IWS, clsConstNetwork.GCstrMessageCodeS_ISF_SEH}
                If text.Contains(code) Then
                    Throw New WebException("コード：" & code & vbCrLf & clsConstNetworkMessage.GCstrMessageISF, WebExceptionStatus.ReceiveFailure)
                End If
            Next
            ' When no known code is present, the exception message includes the received
            ' Content-Type.
            Throw New WebException(String.Format(clsConstNetworkMessage.GCstrContentTypeErrorMessage, webResponse.ContentType), WebExceptionStatus.ReceiveFailure)
        End Using
    End Function

    ''' <summary>
    ''' 電子請求受付システムのメッセージを表示する（警告(W)は「はい/いいえ」）
    ''' </summary>
    Public Shared Function ShowMessage(ByVal messageId As String, ByVal text As String) As DialogResult
        ' The dialog shows the service URL, the code and the text as separate blocks.
        Dim message As String = String.Format("URL　{0}" & vbCrLf & vbCrLf & "コード:{1}" & vbCrLf & vbCrLf & "{2}", clsConstNetwork.URL, messageId, text)
        ' A code ending in W is a warning and asks Yes or No, so the caller can act on the choice.
        ' Every other code, including Nothing, shows an error with OK only.
        If messageId IsNot Nothing AndAlso messageId.EndsWith("W") Then
            Return MessageBox.Show(message, "電子請求受付システム", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If
        Return MessageBox.Show(message, "電子請求受付システム", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>
    ''' 問い合わせ（Question）・接続（Connect）の画面：ログイン画面を受け取り、結果をその ResponseData に残す（上位の TS が渡す）
    ''' </summary>
    Public Shared Property AsyncDialog As Action(Of frmLogin, AsyncMode)

    ''' <summary>
    ''' 電子請求受付システム連携処理
    ''' </summary>
    ''' <param name="processName">処理名（shoriMeiとして送信）</param>
    ''' <param name="renkeiData">送信データ</param>
    ''' <param name="userId">ユーザID</param>
    ''' <param name="timeout">タイムアウト（ミリ秒）</param>
    ''' <param name="disabledUserId">ログイン画面でユーザIDを変更不可にする場合True</param>
    ''' <param name="useLogin">ユーザID・パスワードで認証する場合True（セッションが無ければログイン画面を表示）</param>
    ''' <param name="asyncMode">非同期の処理モード</param>
    ''' <param name="throwException">通信エラーを例外として返す場合True（FalseはResponseに格納）</param>
    ''' <returns>レスポンス（ログイン画面でキャンセルした場合Nothing）</returns>
    Public Shared Function gfnDenshiSeikyuRenkei(ByVal processName As ProcessName, ByVal renkeiData As Dictionary(Of String, String),
                                                 ByVal userId As String, ByVal timeout As Integer, ByVal disabledUserId As Boolean,
                                                 ByVal useLogin As Boolean, ByVal asyncMode As AsyncMode, ByVal throwException As Boolean) As Response
        ' The fixed verb and process name go in first. renkeiData is copied after them, so an
        ' entry with the same key replaces either one.
        Dim param As New Dictionary(Of String, String)
        param("uji.verb") = "doUketsukeRenkei"
        param("shoriMei") = processName.ToString()
        If renkeiData IsNot Nothing Then
            For Each pair As KeyValuePair(Of String, String) In renkeiData
                param(pair.Key) = pair.Value
            Next
        End If

        Dim result As Response
        Try
            ' The proxy is resolved before either path. A failure therefore surfaces as a
            ' WebException with SendFailure, before any login dialog or request.
            Dim proxy As WebProxy = GetProxySetting()
            If proxy Is Nothing Then
                Throw New WebException(clsConstNetworkMessage.GCstrMessageProxyError, WebExceptionStatus.SendFailure)
            End If

            ' With login, frmLogin does the sending and leaves its Response in ResponseData. The
            ' parameters, timeout and proxy are handed to it for that purpose.
            If useLogin Then
                Using frm As New frmLogin
                    frm.SendURL = clsConstNetwork.URL
                    frm.UserId = userId
                    frm.ReadOnlyUserId = disabledUserId
                    frm.RequestParameterDictionary = param
                    frm.TimeOut = timeout
                    frm.Proxy = proxy
                    frm.UseSession = True
                    ' A live session password is loaded first, so the user is not asked again
                    ' within the session. The value is empty when there is no session or it has
                    ' expired.
                    frm.Password = clsSessionManager.GetSessionPassword(userId)
                    ' When a dialog handler is set and the mode is not NotDisplay, the handler
                    ' takes over the form entirely. The session password then only marks whether a
                    ' password is already validated.
                    If asyncMode <> AsyncMode.NotDisplay AndAlso AsyncDialog IsNot Nothing Then
                        ' 問い合わせ・接続の画面（TSが渡す）：セッションのパスワードは確認済み、無ければ画面で入力する
                        frm.HasValidatedPassword = Not String.IsNullOrEmpty(frm.Password)
                        AsyncDialog.Invoke(frm, asyncMode)
                    ' セッションが無い、またはパスワードの再入力を求められた場合はログイン画面を表示する
                    ElseIf String.IsNullOrEmpty(frm.Password) OrElse frm.gfnDenshiSeikyuRenkeiOfLogin() = frmLogin.RenkeiStatus.[Continue] Then
                        ' ResponseData and Password are cleared before showing the dialog. This
                        ' keeps a result from the failed silent attempt from being returned and
                        ' makes the user enter the password again.
                        frm.ResponseData = Nothing
                        frm.Password = String.Empty
                        frm.ShowDialog()
                    End If
                    result = frm.ResponseData
                End Using
                ' Nothing from the form means the login was cancelled. It is returned as is, even
                ' when throwException is True.
                If result Is Nothing Then Return Nothing
                ' A failure recorded by the form is rethrown only when throwException is True.
                ' Otherwise it stays in the returned Response.
                If throwException AndAlso result.Exception IsNot Nothing Then Throw result.Exception
            Else
                ' Without login the parameters are sent directly: encode, build the request,
                ' write, then read. The order matters because ContentLength comes from the encoded
                ' bytes.
                Dim data As Byte() = ConvertToRequestParameter(param)
                Dim request As HttpWebRequest = CreateWebRequest(data.Length, timeout, proxy)
                SendToSeikyuUketsuke(request, data)
                result = ReceiveFromSeikyuUketsuke(request.GetResponse())
                ' The receive step leaves UserId empty, so the caller's ID is set here.
                result.UserId = userId
            End If
        Catch wex As WebException When Not throwException
            ' The When filters let every exception propagate unchanged when throwException is
            ' True. Otherwise the WebException's own status is kept.
            result = New Response("", Nothing, Nothing, Nothing, wex, wex.Status)
        Catch ex As Exception When Not throwException
            ' Non-web failures, such as XML parse errors from ReceiveFromSeikyuUketsuke, are
            ' stored with status Success. Exception is the only field that signals them.
            result = New Response("", Nothing, Nothing, Nothing, ex, WebExceptionStatus.Success)
        End Try
        Return result
    End Function

End Class
