Imports System.IO
Imports System.Windows.Forms
Imports TorneLix.CM
Imports Xunit

''' <summary>
''' CM's jobs against a billing-server listener on 127.0.0.1: login, update check, asset download.
''' </summary>
Public Class CmTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so each test's Reset or
    ''' UseUrl is undone before the next test starts.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CmTestSupport.Restore()
    End Sub

    ''' <summary>
    ''' Sent as userId in every login request; the assertions also use it as the clsSessionManager
    ''' key whose stored password they check.
    ''' </summary>
    Private Const User As String = "HJ1312345678"

    ''' <summary>Runs frmLogin's request loop once; message boxes get Yes for warnings, else OK.</summary>
    Private Shared Function Login(password As String, messages As List(Of String)) As frmLogin.RenkeiStatus
        ' Runs on the shared UI thread through RunUi. A message holding "W" right before a line
        ' break gets Yes, and any other gets OK. The double-login and password-change steps below
        ' depend on that Yes to trigger their resend.
        Return CmTestSupport.RunUi(
            Function()
                Using frm As New frmLogin
                    frm.UserId = User
                    frm.Password = password
                    frm.TimeOut = 10000
                    ' The first assertion reads these two entries back from the form the listener
                    ' received.
                    frm.RequestParameterDictionary = New Dictionary(Of String, String) From {{"uji.verb", "doUketsukeRenkei"}, {"shoriMei", "kidokuKoushin"}}
                    Return frm.gfnDenshiSeikyuRenkeiOfLogin()
                End Using
            End Function,
            Sub(f, text)
                messages.Add(text)
                f.DialogResult = If(text.Contains("W" & vbCrLf), DialogResult.Yes, DialogResult.OK)
            End Sub)
    End Function

    <Fact>
    Public Sub LoginFollowsEachResultCode()
        ' Collects dialog texts across all the steps below, so the later checks look at
        ' messages.Last() for the step just run.
        Dim messages As New List(Of String)

        ' 0001: a session starts with the entered password.
        clsSessionManager.ClearAllSession()
        ' With a null handler the listener answers every request with KekkaCode 0001.
        CmTestSupport.Reset(Nothing)
        Assert.Equal(frmLogin.RenkeiStatus.End, Login("pw", messages))
        Assert.Equal("pw", clsSessionManager.GetSessionPassword(User))
        Dim sent = CmTestSupport.Requests.Single()
        ' A first attempt is expected to carry allowFlg=0 and passwordFlg=0.
        Assert.Equal({"doUketsukeRenkei", "kidokuKoushin", User, "pw", "0", "0"},
                     {sent("uji.verb"), sent("shoriMei"), sent("userId"), sent("password"), sent("allowFlg"), sent("passwordFlg")})

        ' 0002 S1MNM0137W (double login): Yes resends with allowFlg=1.
        clsSessionManager.ClearAllSession()
        ' Only a request with allowFlg=0 gets the S1MNM0137W warning. After Yes, the resend with
        ' allowFlg=1 gets 0001, so exactly two requests are expected.
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(If(q("allowFlg") = "0", CmTestSupport.Kekka("0002", "S1MNM0137W", "二重ログイン"), CmTestSupport.Kekka("0001"))))
        Assert.Equal(frmLogin.RenkeiStatus.End, Login("pw", messages))
        Assert.Equal({"0", "1"}, CmTestSupport.Requests.Select(Function(q) q("allowFlg")).ToArray())
        Assert.Equal("pw", clsSessionManager.GetSessionPassword(User))

        ' 0002 S1MNM0138W: Yes resends with passwordFlg=1.
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(If(q("passwordFlg") = "0", CmTestSupport.Kekka("0002", "S1MNM0138W", "変更してください"), CmTestSupport.Kekka("0001"))))
        ' The session from the previous step is not cleared here. The check is only that
        ' passwordFlg goes from 0 to 1 across two requests.
        Assert.Equal(frmLogin.RenkeiStatus.End, Login("pw", messages))
        Assert.Equal({"0", "1"}, CmTestSupport.Requests.Select(Function(q) q("passwordFlg")).ToArray())

        ' 0002 S1MNM0030E (wrong password): the dialog stays for re-entry, and the session is cleared.
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(CmTestSupport.Kekka("0002", "S1MNM0030E", "パスワードが違います")))
        ' Continue means the login loop keeps going for re-entry instead of ending. The message
        ' box must have shown the message id.
        Assert.Equal(frmLogin.RenkeiStatus.Continue, Login("bad", messages))
        Assert.Contains("S1MNM0030E", messages.Last())
        Assert.Equal("", clsSessionManager.GetSessionPassword(User))

        ' 0002 S1MNM0139E (expired): ends without a session.
        clsSessionManager.CreateSession(User, "old")
        ' The session created just above proves that an expiry removes an existing password, not
        ' merely that none gets created.
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(CmTestSupport.Kekka("0002", "S1MNM0139E", "有効期限切れ")))
        Assert.Equal(frmLogin.RenkeiStatus.End, Login("old", messages))
        Assert.Equal("", clsSessionManager.GetSessionPassword(User))

        ' 0003: the message is shown and the login ends, no session.
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(CmTestSupport.Kekka("0003", "S1MNM0099E", "回数超過")))
        ' Unlike the 0002 E case, 0003 ends the loop (End), and the message text itself is shown.
        Assert.Equal(frmLogin.RenkeiStatus.End, Login("pw", messages))
        Assert.Contains("回数超過", messages.Last())
        Assert.Equal("", clsSessionManager.GetSessionPassword(User))
    End Sub

    <Fact>
    Public Sub RenkeiAsksForThePasswordOnceThenUsesTheSession()
        clsSessionManager.ClearAllSession()
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(CmTestSupport.Kekka("0001") & "<KidokuKoushinKekka><Kensu>1</Kensu></KidokuKoushinKekka>"))
        Dim shown As New List(Of String)
        ' Both RunUi calls reuse this delegate. The sessions were cleared above, so only the first
        ' call can need the password.
        Dim call1 As Func(Of clsNetworkManager.Response) =
            Function() clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.kidokuKoushin, New Dictionary(Of String, String) From {{"oshiraseNo", "7"}},
                                                              User, 10000, True, True, AsyncMode.NotDisplay, True)
        ' Any dialog other than frmLogin fails the DirectCast. The support timer then catches the
        ' failure and closes that form.
        Dim typePassword As Action(Of Form, String) =
            Sub(f, text)
                shown.Add(f.GetType().Name)
                DirectCast(f, frmLogin).Password = "pw"
                CmTestSupport.Click(f, "cmdLogin")
            End Sub

        Dim first = CmTestSupport.RunUi(call1, typePassword)
        Dim second = CmTestSupport.RunUi(call1, typePassword)

        ' Only one login dialog appears: the second call runs on the session password stored by
        ' the first.
        Assert.Equal({"frmLogin"}, shown.ToArray())
        Assert.Equal("1", first.DataSet.Tables("KidokuKoushinKekka").Rows(0)("Kensu"))
        Assert.Equal(User, first.UserId)
        Assert.NotNull(second.DataSet)
        ' Every request from both calls must carry the oshiraseNo passed in and the password typed
        ' once.
        Assert.All(CmTestSupport.Requests, Sub(q) Assert.Equal({"kidokuKoushin", "7", "pw"}, {q("shoriMei"), q("oshiraseNo"), q("password")}))
    End Sub

    <Fact>
    Public Sub LoginInInputOnlyModeSendsNothing()
        CmTestSupport.Reset(Nothing)
        Dim result = CmTestSupport.RunUi(
            Function()
                ' In InputOnly mode, clicking cmdLogin is expected to give OK without any request
                ' reaching the listener.
                Using frm As New frmLogin With {.InputOnly = True, .UserId = User}
                    Return frm.ShowDialog()
                End Using
            End Function,
            Sub(f, text) CmTestSupport.Click(f, "cmdLogin"))
        Assert.Equal(DialogResult.OK, result)
        Assert.Empty(CmTestSupport.Requests)
    End Sub

    <Fact>
    Public Sub RenkeiReportsMaintenanceAndTimeoutInTheResponse()
        ' An HTML maintenance page in place of XML must turn into ReceiveFailure, with a message
        ' holding the ISF text and the code.
        CmTestSupport.Reset(Function(q) New CmTestSupport.Reply With {.ContentType = "text/html", .Body = Text.Encoding.UTF8.GetBytes("<html>ISF-IWS メンテナンス</html>")})
        Dim maint = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.shinchakuJouhouShutoku, Nothing, "", 10000, True, False, AsyncMode.NotDisplay, False)
        Assert.Equal(Net.WebExceptionStatus.ReceiveFailure, maint.WebExceptionStatus)
        Assert.Contains(clsConstNetworkMessage.GCstrMessageISF, maint.Exception.Message)
        Assert.Contains("ISF-IWS", maint.Exception.Message)

        CmTestSupport.Reset(Function(q)
                                ' The listener handles one request at a time on one thread, so
                                ' this 1500 ms sleep also holds back any later request. With the
                                ' 300 ms timeout below, the client must give up first.
                                Threading.Thread.Sleep(1500)
                                Return CmTestSupport.Xml(CmTestSupport.Kekka("0001"))
                            End Function)
        Dim slow = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.shinchakuJouhouShutoku, Nothing, "", 300, True, False, AsyncMode.NotDisplay, False)
        Assert.Equal(Net.WebExceptionStatus.Timeout, slow.WebExceptionStatus)
    End Sub

    <Fact>
    Public Sub UpdateCheckRoundTrip()
        CmTestSupport.Reset(Function(q) CmTestSupport.Xml(CmTestSupport.Kekka("0001") & "<UpdateHanteiJouhou><UpdateHanteiKubun>01</UpdateHanteiKubun></UpdateHanteiJouhou>"))
        Dim resp As DataSet = Nothing
        Dim messages As New List(Of String)
        ' frmCommunicate is left unanswered. Any other dialog is recorded and closed with OK, so
        ' an empty list means no message box was shown.
        Dim ok = CmTestSupport.RunUi(
            Function() New clsCmUketsukeRenkei().gfnUpdateKakunin("4", "1.0.0", "10.0", "2026/01/01 00:00:00", "", "", New List(Of String) From {"131016"},
                                                                 New List(Of String) From {"20260101"}, New List(Of String) From {"1310000001", "1310000002"}, 0, resp),
            Sub(f, text)
                If TypeOf f Is frmCommunicate Then Exit Sub
                messages.Add(text)
                f.DialogResult = DialogResult.OK
            End Sub)
        Assert.Empty(messages)
        Assert.True(ok)
        Assert.Equal("01", resp.Tables("UpdateHanteiJouhou").Rows(0)("UpdateHanteiKubun"))
        Dim sent = CmTestSupport.Requests.Single()
        ' jigyoushoBangou is expected to be the first entry of the list, and the list itself
        ' joined with commas: {"1310000001","1310000002"} gives "1310000001,1310000002".
        Assert.Equal({"updateKakunin", "4", "1.0.0", "1310000001", "1310000001,1310000002", "131016"},
                     {sent("shoriMei"), sent("systemKubun"), sent("installVersion"), sent("jigyoushoBangou"), sent("jigyoushoBangouList"), sent("shichousonBangouList")})
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsTheMaintenancePage()
        ' The ISF-IWH page must end the check with False and exactly one message naming the code.
        CmTestSupport.Reset(Function(q) New CmTestSupport.Reply With {.ContentType = "text/html", .Body = Text.Encoding.UTF8.GetBytes("<html>ISF-IWH</html>")})
        Dim messages As New List(Of String)
        Dim resp As DataSet = Nothing
        Dim ok = CmTestSupport.RunUi(
            Function() New clsCmUketsukeRenkei().gfnUpdateKakunin("4", "1.0.0", "", "", "", "", Nothing, Nothing, Nothing, 0, resp),
            Sub(f, text)
                If TypeOf f Is frmCommunicate Then Exit Sub
                messages.Add(text)
                f.DialogResult = DialogResult.OK
            End Sub)
        Assert.False(ok)
        Assert.Contains("コード:ISF-IWH", messages.Single())
    End Sub

    <Fact>
    Public Sub DownloadSavesFilesAndKeepsTheOldFileWhenOneFails()
        ' A GUID-named temp folder keeps runs apart. a.bin and b.bin start with old contents, so a
        ' replaced file and a kept file can be told apart.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cmdl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "a.bin"), "old-a")
        File.WriteAllText(Path.Combine(folder, "b.bin"), "old-b")
        ' Asset 01 gets an XML reply whose DownloadURL points back at the listener's /files/a,
        ' which serves "new-a". Every other request, including the one for asset 11, gets the 0002
        ' S1CLM0099E error.
        CmTestSupport.Reset(
            Function(q)
                If q("path") = "/files/a" Then Return New CmTestSupport.Reply With {.ContentType = "application/octet-stream", .Body = Text.Encoding.ASCII.GetBytes("new-a")}
                If q("shisanKubun") = "01" Then Return CmTestSupport.Xml("<DownloadFileJouhou><DownloadURL>" & CmTestSupport.BaseUrl & "files/a</DownloadURL></DownloadFileJouhou>")
                Return CmTestSupport.Xml(CmTestSupport.Kekka("0002", "S1CLM0099E", "資産がありません"))
            End Function)
        ' FileSize 5 matches the 5 bytes of "new-a".
        Dim list As New List(Of clsDownloadLogic.ShisanDownloadInfo) From {
            New clsDownloadLogic.ShisanDownloadInfo With {.ShisanKubun = "01", .ShichosonBangou = "", .DispFileName = "a", .SaveFileName = "a.bin", .FileSize = 5},
            New clsDownloadLogic.ShisanDownloadInfo With {.ShisanKubun = "11", .ShichosonBangou = "131016", .DispFileName = "b", .SaveFileName = "b.bin", .FileSize = 5}}
        Dim messages As New List(Of String)

        Dim ok = CmTestSupport.RunUi(
            Function() New clsCmUketsukeRenkei().gfnShisanDownload(folder, list),
            Sub(f, text)
                If TypeOf f Is frmDownload Then Exit Sub
                messages.Add(text)
                f.DialogResult = DialogResult.OK
            End Sub)

        ' The failure of b makes the whole call False. a.bin still holds the new content, b.bin
        ' keeps "old-b", and no other file is left in the folder.
        Assert.False(ok)
        Assert.Equal("new-a", File.ReadAllText(Path.Combine(folder, "a.bin")))
        Assert.Equal("old-b", File.ReadAllText(Path.Combine(folder, "b.bin")))
        Assert.Equal({"a.bin", "b.bin"}, Directory.GetFiles(folder).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
        Assert.Contains("S1CLM0099E", messages.Single())
        ' The last request is for asset b and must carry its ShichosonBangou 131016 under the form
        ' key shichosonBangou.
        Assert.Equal({"shisanDownload", "131016"}, {CmTestSupport.Requests.Last()("shoriMei"), CmTestSupport.Requests.Last()("shichosonBangou")})
    End Sub

    <Fact>
    Public Sub ATimeoutAbortsTheStalledDownloadEvenWhenANewerClientExists()
        CmTestSupport.Reset(
            Function(q)
                ' This 3000 ms sleep outlasts the 500 ms client timeouts below, so the stalled
                ' download can only finish by timing out.
                Threading.Thread.Sleep(3000)
                Return CmTestSupport.Xml(CmTestSupport.Kekka("0001"))
            End Function)
        Dim done As New Threading.ManualResetEvent(False)
        Dim stalled As New clsExtendWebClient With {.pintTimeOut = 500}
        AddHandler stalled.DownloadDataCompleted, Sub(s, e) done.Set()
        stalled.DownloadDataAsync(New Uri(CmTestSupport.BaseUrl & "slow"))
        ' A second client is created while the first download is still pending. The first client's
        ' timeout must still fire within 10 s and set pblnIsTimeout.
        Using newer As New clsExtendWebClient With {.pintTimeOut = 500}
            Assert.True(done.WaitOne(10000))
        End Using
        Assert.True(stalled.pblnIsTimeout)
    End Sub

    <Fact>
    Public Sub MovingAnAssetOntoItselfSpelledAnotherWayIsRefusedAndKeepsIt()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cmmv" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim asset As String = Path.Combine(folder, "a.bin")
        File.WriteAllText(asset, "asset")
        ' The destination names the same file through a "." segment and a different case. The move
        ' must throw ArgumentException and leave the asset's content unchanged.
        Assert.Throws(Of ArgumentException)(Sub() clsFile.gsbMoveFile(asset, Path.Combine(folder, ".", "A.BIN")))
        Assert.Equal("asset", File.ReadAllText(asset))
    End Sub

End Class
