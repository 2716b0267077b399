' Login dialog that either just collects a user ID and password or sends them, with
' caller-supplied parameters, as an HTTP request and acts on the result row in the reply.
' cmdLogin_Click calls gfnDenshiSeikyuRenkeiOfLogin, which wraps pfnDenshiSeikyuRenkeiOfLogin.
' That function loops over send, receive and evaluate, resending with changed flags when the user
' confirms certain messages. After the loop it may start a session. A Continue result keeps the
' dialog open for another try, while End, Cancell or an exception closes it, with the outcome left
' in ResponseData.
Imports TorneLix.CM.clsNetworkManager
Imports System.Net
Imports System.Net.Cache
Imports System.ComponentModel

Public Class frmLogin

    ''' <summary>
    ''' Continue keeps the form open after cmdLogin_Click. End and Cancell both lead to Close.
    ''' </summary>
    Public Enum RenkeiStatus
        [End] = 0
        [Continue] = 1
        Cancell = 2
        ''' <summary>完了（[End]と同じ値）</summary>
        Complete = [End]
    End Enum

    ''' <summary>
    ''' Raised after the request body is sent and before the response is read. A handler that sets
    ''' Cancel makes the login return Cancell without reading the response.
    ''' </summary>
    Public Event RequestComplete(ByVal sender As Object, ByVal e As CancelEventArgs)

    ''' <summary>
    ''' Raised after the response is parsed, and also when sending or receiving throws. Setting
    ''' Cancel then swallows the exception and returns Cancell; otherwise the exception is rethrown.
    ''' </summary>
    Public Event RecieveComplete(ByVal sender As Object, ByVal e As CancelEventArgs)

    Public Property SendURL() As String
        Get
            Return lblUrl.Text
        End Get
        Set(ByVal value As String)
            lblUrl.Text = value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return txtUserId.Text
        End Get
        Set(ByVal value As String)
            txtUserId.Text = value
        End Set
    End Property

    Public Property ReadOnlyUserId() As Boolean
        Get
            Return txtUserId.ReadOnly
        End Get
        Set(ByVal value As Boolean)

            ' When the ID is locked, it is also dropped from the tab order and focus moves to the
            ' password box.
            If True.Equals(value) Then
                txtUserId.TabStop = False
                Me.ActiveControl = Me.txtPassword
            Else
                txtUserId.TabStop = True
                Me.ActiveControl = Me.txtUserId
            End If
            txtUserId.ReadOnly = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Passed each pass to SettingRequestData along with the user ID, password and two flags, then
    ''' encoded by ConvertToRequestParameter into the request body.
    ''' </summary>
    Public Property RequestParameterDictionary() As Dictionary(Of String, String)

    Public Property TimeOut() As Integer

    ''' <summary>
    ''' Sent as passwordFlg "1" or "0". It is set True after S1MNM0138W is confirmed and reset False
    ''' after S1MNM0030E is confirmed.
    ''' </summary>
    Public Property HasValidatedPassword() As Boolean = False

    Public Property UseSession As Boolean = False

    Public Property ResponseData() As clsNetworkManager.Response

    Public Property InputOnly() As Boolean = False

    ''' <summary>
    ''' If still Nothing at login, it is looked up once via GetProxySetting and kept. If that also
    ''' gives Nothing, login ends with End and nothing is sent.
    ''' </summary>
    Public Property Proxy() As WebProxy = Nothing

    Private Sub cmdLogin_Click(
                  ByVal sender As Object,
                  ByVal e As EventArgs
              ) Handles cmdLogin.Click
        ' InputOnly closes with OK without any network call, so the caller reads UserId and
        ' Password afterwards.
        If InputOnly Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Try
                ' Continue keeps the dialog open. With UseSession the password is emptied, so it
                ' must be typed again.
                If gfnDenshiSeikyuRenkeiOfLogin() = RenkeiStatus.[Continue] Then
                    'セッション認証対応
                    If Me.UseSession() Then
                        'パスワードはクリアする
                        Me.Password = String.Empty
                    End If

                    Me.SetFocus()
                    Exit Sub
                End If
            Catch wex As WebException
                ' Exceptions do not leave the handler. They are stored in ResponseData with an
                ' empty first argument, and the form closes without setting DialogResult here.
                Me.ResponseData = New Response("", Nothing, Nothing, Nothing, wex, wex.Status)
            Catch ex As Exception

                ' Non-web failures carry WebExceptionStatus.Success because there is no web status
                ' to report.
                Me.ResponseData = New Response("", Nothing, Nothing, Nothing, ex, WebExceptionStatus.Success)
            End Try
        End If
        Me.Close()
    End Sub

    'キャンセルボタン押下処理
    ''' <summary>
    ''' [機能] キャンセルボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCancel_Click(
                ByVal sender As Object,
                ByVal e As EventArgs
            ) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Exit Sub
    End Sub

#Region "関数・プロシージャ一覧"

    Public Function gfnDenshiSeikyuRenkeiOfLogin() As RenkeiStatus
        Try
            Return pfnDenshiSeikyuRenkeiOfLogin()
        Finally
            ' Runs whether pfnDenshiSeikyuRenkeiOfLogin returns or throws. It stamps the current
            ' user ID on whatever ResponseData exists at that moment.
            If Me.ResponseData Is Nothing = False Then
                Me.ResponseData.UserId = Me.UserId()
            End If
        End Try
    End Function

    '電子請求連携処理(ログインサーバに投げる場合)
    ''' <summary>
    ''' [機能] 電子請求連携処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function pfnDenshiSeikyuRenkeiOfLogin() As RenkeiStatus
        If Me.Proxy() Is Nothing Then
            Me.Proxy = clsNetworkManager.GetProxySetting
            If Me.Proxy Is Nothing Then
                Return RenkeiStatus.[End]
            End If
        End If
        '処理を許可するフラグ
        Dim allowed As Boolean = False

        Dim passwordFlg As String = "0"
        Dim request As HttpWebRequest
        Dim userInputed As CancelEventArgs
        Dim _byteRequestParam As Byte()
        Dim _response As dstResponse

        '電子請求に対する要求処理
        '例) 注意されたメッセージに対し、「はい」を選択した場合はOKとし、
        '    処理を再実行する必要があるため、 ①上記がYesかOkの場合は
        '    再実行する。②パスワード確認により処理を続行する。
        Do While (True)
            'パスワード確認の有無
            passwordFlg = "0"
            If Me.HasValidatedPassword() Then
                passwordFlg = "1"
            End If

            '処理を許可する旨の設定を行う
            Dim allowFlg As String = "0"
            If allowed Then
                allowFlg = "1"
            End If

            'リクエストを設定する
            clsNetworkManager.SettingRequestData(Me.RequestParameterDictionary, Nothing, Nothing, Me.UserId, Me.Password, allowFlg, passwordFlg)

            _byteRequestParam = clsNetworkManager.ConvertToRequestParameter(Me.RequestParameterDictionary)

            'リクエスト用オブジェクトの生成
            request = clsNetworkManager.CreateWebRequest(_byteRequestParam.Length, Me.TimeOut, Me.Proxy)
            ' A fresh instance per pass, shared by both events of that pass.
            userInputed = New CancelEventArgs

            Try
                '電文要求を行う
                clsNetworkManager.SendToSeikyuUketsuke(request, _byteRequestParam)

                RaiseEvent RequestComplete(Me, userInputed)

                If userInputed.Cancel() Then
                    Return RenkeiStatus.Cancell
                End If

                Me.ResponseData = ReceiveFromSeikyuUketsuke(request.GetResponse())

                RaiseEvent RecieveComplete(Me, userInputed)

                If userInputed.Cancel() Then
                    Return RenkeiStatus.Cancell
                End If

            Catch ex As System.Exception

                RaiseEvent RecieveComplete(Me, userInputed)

                If userInputed.Cancel() Then
                    Return RenkeiStatus.Cancell
                Else
                    ' Rethrows with the original stack, so cmdLogin_Click stores it in
                    ' ResponseData.
                    Throw
                End If

            End Try

            _response = Nothing

            If Me.ResponseData Is Nothing = False AndAlso Me.ResponseData.DataSet Is Nothing = False Then
                _response = New dstResponse
                ' Copies the reply into the typed dataset. Tables or columns not in the
                ' dstResponse schema are ignored.
                _response.Merge(Me.ResponseData.DataSet(), True, MissingSchemaAction.Ignore)
            End If

            '結果メッセージがある場合
            If _response Is Nothing = False AndAlso _response.ShoriKekkaJouhou.Rows.Count = 1 Then
                ' Reached only when exactly one result row exists. Zero or several rows leave the
                ' loop.
                Dim row As dstResponse.ShoriKekkaJouhouRow = _response.ShoriKekkaJouhou(0)

                If row.KekkaCode() = "0002" Then  '処理結果が「停止(0002)」なら'
                    '情報を表示する
                    Dim result As DialogResult

                    result = clsNetworkManager.ShowMessage(row.MessageId(), row.MessageNaiyou())

                    ' These eight IDs clear the user's session before the answer is looked at,
                    ' whatever the user chose.
                    If row.MessageId = "S1MNM0139E" OrElse
                       row.MessageId = "S1MNM0138W" OrElse
                       row.MessageId = "S1MNM0137W" OrElse
                       row.MessageId = "S1MNM0030E" OrElse
                       row.MessageId = "S1MNM0032E" OrElse
                       row.MessageId = "S1CMM0001E" OrElse
                       row.MessageId = "S1CMM0007S" OrElse
                       row.MessageId = "S1CMM0016S" Then
                        Call clsSessionManager.ClearSession(Me.UserId)
                    End If

                    '適切な操作かどうか
                    If result = Windows.Forms.DialogResult.Yes OrElse
                        result = Windows.Forms.DialogResult.OK Then

                        ' Example: S1MNM0137W answered Yes sets allowed, and the next pass sends
                        ' allowFlg "1". S1MNM0138W answered OK sets passwordFlg "1" for the next
                        ' pass. S1MNM0030E returns Continue.
                        Select Case row.MessageId()
                            Case "S1MNM0030E"
                                'はいボタンを押下した場合
                                Me.HasValidatedPassword = False
                                Return RenkeiStatus.[Continue]

                            Case "S1MNM0137W"
                                allowed = True
                                Continue Do

                            Case "S1MNM0138W"
                                ' No Exit or Continue follows, so the Select ends and the loop
                                ' resends.
                                Me.HasValidatedPassword = True

                            Case Else
                                Exit Do
                        End Select
                    Else
                        ' Any answer other than Yes or OK leaves the loop and goes on to the
                        ' session step.
                        Exit Do
                    End If
                ElseIf row.KekkaCode() = "0003" Then '処理結果が「エラー(0003)」なら'
                    '情報を表示する
                    clsNetworkManager.ShowMessage(row.MessageId(), row.MessageNaiyou())
                    ' Returns before the session step, so no session is started for this result.
                    Return RenkeiStatus.[End]
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        'レスポンスデータがある場合,セッション処理
        If Me.ResponseData Is Nothing = False Then
            If Me.ResponseData.DataSet Is Nothing = False OrElse Me.ResponseData.FileData Is Nothing = False Then
                ' _response is never Nothing here when DataSet is set, because both come from the
                ' last pass. A reply left on code 0002 starts no session from its DataSet.
                If Me.ResponseData.DataSet Is Nothing = False AndAlso _response.ShoriKekkaJouhou.Rows.Count = 1 AndAlso _response.ShoriKekkaJouhou(0).KekkaCode() <> "0002" Then

                    '新しいセッションを開始する
                    Call clsSessionManager.CreateSession(Me.UserId, Me.Password).StartSession()

                End If

                ' Checked independently of the DataSet test, so a reply with both can call
                ' CreateSession twice.
                If Me.ResponseData.FileData() Is Nothing = False Then

                    '新しいセッションを開始する
                    Call clsSessionManager.CreateSession(Me.UserId, Me.Password).StartSession()

                End If
            End If
        End If

        ' End is returned whether or not a session was started.
        Return RenkeiStatus.[End]
    End Function

#End Region

    ''' <summary>
    ''' フォーカスを適切な位置にセットする
    ''' </summary>
    Public Sub SetFocus()

        ' Uses the same rule as the ReadOnlyUserId setter. It is called after a Continue result so
        ' the user can retry.
        If Me.ReadOnlyUserId() Then
            Me.ActiveControl = Me.txtPassword

            Me.txtPassword.Focus()
        Else
            Me.ActiveControl = Me.txtUserId

            Me.txtUserId.Focus()
        End If

    End Sub

End Class
