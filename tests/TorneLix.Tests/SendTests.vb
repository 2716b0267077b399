Imports System.Collections.Specialized
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' A billing sent through clsSend.gfnSendFile as the confirmation screen sends it: the sending-client stand-in
''' (registry Path) and the billing-server stand-in on 127.0.0.1, the work files in %TEMP%.
''' </summary>
<Collection("TSDATA")>
Public Class SendTests
    Implements IDisposable

    Private Const JigyoshoNo As String = "1310000001"
    Private Const UserId As String = "HJ1310000001"
    ''' <summary>
    ''' Each test instance gets its own folder under TEMP, named by a fresh GUID, for the server
    ''' state and the import CSV, because xUnit builds a new instance for every test.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "send-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process
    Private ReadOnly url As String

    Public Sub New()
        ' The server state holds one user with password "Passw0rd": tests that send that password
        ' expect an arrival, and tests that send "wrong" expect the login error.
        Directory.CreateDirectory(Path.Combine(work, "server"))
        File.WriteAllText(Path.Combine(work, "server", "state.xml"),
            "<BillingServer><User><UserId>" & UserId & "</UserId><Password>Passw0rd</Password></User></BillingServer>")
        ' The program's server URL (clsConstNetwork.URL, read once per process from NetworkInfo) names a free 127.0.0.1 port.
        WriteNetworkInfo()
        ' The URL is read back here rather than built from the written port, because
        ' clsConstNetwork.URL is read only once per process. The host check confirms it names
        ' 127.0.0.1.
        url = clsConstNetwork.URL
        Assert.Equal("127.0.0.1", New Uri(url).Host)
        ' The port comes from the URL the program will actually use, not from a fresh FreePort
        ' call, so the server listens where clsSend connects.
        Dim port As Integer = New Uri(url).Port
        ' StartBillingServer returns only after the server's first output line, so a send made
        ' right after construction finds it listening.
        server = StartBillingServer(port, Path.Combine(work, "server"))
        ' Writes the registry Path that clsSend reads to locate the sending client.
        RegisterSendingClient()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill is skipped when the server has already exited, as it has after
        ' UnreachableServerIsAnErrorResult; WaitForExit then returns at once.
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
    End Sub

    ''' <summary>An imported J11 billing (one J121 record), prepared by gfnSetSendData as the import does.</summary>
    Private Function Prepared(password As String) As clsSendData
        ' There are four records: a type-1 line naming J11 with code 13 and the billing date used
        ' below, two type-2 J121 lines for this office, and a type-3 line.
        Dim csv As String = Path.Combine(work, "J11.CSV")
        File.WriteAllLines(csv, {"1,1,J11,13,20240510", "2,2,J121,01,202404,131001," & JigyoshoNo & ",0000012345,",
                                 "2,3,J121,02,202404,131001," & JigyoshoNo & ",0000012345,11", "3,4"})
        ' The password here is the one gfnSendFile sends. The confirmation-screen test passes ""
        ' and supplies the password through the session instead.
        Dim info As New clsSendData With {.JigyoshoNo = JigyoshoNo, .KokuhoRengokaiCode = "13", .SeikyuDate = "20240510",
            .Kubun = SoshinKubun.Honban, .UserId = UserId, .Password = password}
        ' The SHA-256 is taken from the file exactly as written, as uppercase hex without dashes.
        ' FileChangedAfterImportIsNotSent appends a line after this point, and the send then
        ' reports changed.
        Using s As FileStream = File.OpenRead(csv)
            info.SeikyuFileArray = {New clsSendData.FileInfo With {.FileType = DataType.J11, .FilePath = csv,
                .FileHash = BitConverter.ToString(SHA256.Create().ComputeHash(s)).Replace("-", "")}}
        End Using
        ' Progress is reset and given a J11 weight before gfnSetSendData, as the import sets them
        ' up. The assertion stops the test here if preparation fails.
        clsProgress.gsbInitializeProgress()
        clsProgress.FileWeights.Add("J11", New clsProgress.clsValidateWeight(1, False))
        Assert.True(New clsSend().gfnSetSendData(info))
        Return info
    End Function

    Private Function Send(info As clsSendData, ByRef changed As Boolean) As Boolean
        ' A new clsSend is built for each call and pointed at the URL from NetworkInfo. changed is
        ' set by gfnSendFile and read by the caller.
        Return New clsSend With {.URL = url}.gfnSendFile(info, ApplicationMode.StandAlone, changed)
    End Function

    ''' <summary>
    ''' Posts a form to the same server URL, asking for the latest information for this office and
    ''' month, and returns the UTF-8 body. Tests look for ToutatsuBangou in it to learn whether the
    ''' server recorded an arrival.
    ''' </summary>
    Private Function History(password As String) As String
        Using web As New WebClient
            Return Text.Encoding.UTF8.GetString(web.UploadValues(url, New NameValueCollection From {
                {"uji.verb", "doUketsukeRenkei"}, {"shoriMei", "saishinJouhouShutoku"}, {"userId", UserId}, {"password", password},
                {"jigyoushoNo", JigyoshoNo}, {"seikyuuNengetsu", "202405"}, {"seikyusakiCode", "13"}}))
        End Using
    End Function

    <Fact>
    Public Sub SendArrivesWithANumberTheServerListsAndItsResultPage()
        Dim info As clsSendData = Prepared("Passw0rd")
        Dim changed As Boolean
        ' True means the send ran to a result, not that it arrived: the login-error and
        ' unreachable-server tests also get True.
        Assert.True(Send(info, changed))
        Dim r As clsSendData.SendResultInfo = info.SendResultData
        Assert.Equal("10", r.ResultCode)
        Assert.Equal("正常到達", r.ResultCodeCaption)
        Assert.False(r.HasLoginError)
        Assert.Equal(UserId, r.UserId)
        Assert.Equal("Passw0rd", r.Password)
        ' Both the last connect time and the arrival number are expected as exactly 14 digits.
        Assert.Matches("^\d{14}$", r.LastConnectTime)
        Assert.Matches("^\d{14}$", r.ArriveNo)
        ' The arrival number the client reports must also appear in the server's own list.
        Assert.Contains("<ToutatsuBangou>" & r.ArriveNo & "</ToutatsuBangou>", History("Passw0rd"))
        ' The result page came back through the client's encryption and clsSend's decryption.
        Dim page As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(
            Text.RegularExpressions.Regex.Match(r.ArriveResultData, "<gamenHtml>(.*)</gamenHtml>").Groups(1).Value))
        Assert.Contains("id=""totatsuBangou"">" & r.ArriveNo & "<", page)
        ' The server received the imported file as it is; the XML the client read was encrypted in TEMP.
        Using zip As New ZipArchive(File.OpenRead(Directory.GetFiles(Path.Combine(work, "server", "files"))(0)))
            Using rd As New StreamReader(zip.Entries.First(Function(e) e.Name.EndsWith("_J11.CSV")).Open())
                Assert.Equal(File.ReadAllText(info.SeikyuFileArray(0).FilePath), rd.ReadToEnd())
            End Using
        End Using
        Dim temp As String = Environment.GetEnvironmentVariable("TEMP")
        ' The DEFINE file name carries the send time as yyyyMMdd_HHmmss. Reading that file as
        ' ASCII must not reveal the office number, and no unstamped DEFINE.XML may remain.
        Dim define As String = Path.Combine(temp, "DEFINE_" & info.SoshinDate.ToString("yyyyMMdd_HHmmss") & ".XML")
        Assert.DoesNotContain(JigyoshoNo, Text.Encoding.ASCII.GetString(File.ReadAllBytes(define)))
        Assert.False(File.Exists(Path.Combine(temp, "DEFINE.XML")))
    End Sub

    ''' <summary>送信確認画面の送信: 到達なら到達番号と結果ページを T01 の履歴に残す。ログインを断られたら何も送らず、セッションを消し、エラーを残す。</summary>
    <Theory>
    <InlineData("Passw0rd", "正常到達")>
    <InlineData("wrong", "エラー")>
    Public Sub ConfirmationScreenSendsAndKeepsTheHistory(sessionPassword As String, kekka As String)
        ' The send data carries an empty password; the screen takes the password from the session
        ' created with sessionPassword below.
        Dim info As clsSendData = Prepared("")
        ' Clears this office's T01 rows, so that the count of 1 checked afterwards proves this
        ' send wrote exactly one row.
        Call New dstTransactionTableAdapters.clsT01TableAdapter().DeleteBySearchKey(JigyoshoNo)
        TorneLix.CM.clsSessionManager.CreateSession(UserId, sessionPassword, 1800000)
        Dim panel As New clsFormSoshinKakunin With {.SoshinInfo = info, .ApplicationMode = ApplicationMode.SEIKYU, .DairininMode = False}
        Dim failure As Exception = Nothing
        ' The child dialog is shown modally over a visible owner. The Shown handler runs the
        ' private cmdSend_Click by reflection inside the modal loop, so the message boxes the send
        ' opens are pumped.
        Using owner As New Form, child As New frmChildFormBase("1.0.0")
            owner.Show()
            child.pnlHome.Controls.Add(panel)
            child.Owner = owner
            AddHandler child.Shown, Sub()
                                        Try
                                            ' Reflection wraps the handler's exception in a
                                            ' TargetInvocationException. It is kept in failure and
                                            ' rethrown after the Using, so the forms are disposed
                                            ' before the test fails.
                                            GetType(clsFormSoshinKakunin).GetMethod("cmdSend_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(panel, {Nothing, EventArgs.Empty})
                                        Catch ex As Exception
                                            failure = ex
                                        End Try
                                        ' The Visible check leaves the child alone if the send has
                                        ' already closed it.
                                        If child.Visible Then child.Close()
                                    End Sub
            child.ShowDialog()
        End Using
        If failure IsNot Nothing Then Throw failure

        Dim t01 As New dstTransaction
        Assert.Equal(1, New dstTransactionTableAdapters.clsT01TableAdapter().FillBySearchKey(t01.T01, JigyoshoNo))
        Assert.Equal(kekka, t01.T01(0).SoshinKekka)
        ' The T01 arrival number equals the one in SendResultData. On a refused login that number
        ' is "", as the Else branch checks.
        Assert.Equal(info.SendResultData.ArriveNo, t01.T01(0).TotatsuNo)
        If kekka = "正常到達" Then
            Assert.Contains("<ToutatsuBangou>" & t01.T01(0).TotatsuNo & "</ToutatsuBangou>", History("Passw0rd"))
            ' On arrival, the server's return file is saved in the office's send-history folder
            ' under the name stored in T01, and the session password is kept.
            Assert.True(File.Exists(Path.Combine(String.Format(clsConstPath.GCstrSoshinRirekiFolder, JigyoshoNo), t01.T01(0).SeikyuUketsukeReturnFileName)))
            Assert.Equal("Passw0rd", TorneLix.CM.clsSessionManager.GetSessionPassword(UserId))
        Else
            Assert.Equal("", t01.T01(0).TotatsuNo)
            ' On a refused login the session password reads back as "", and the server lists no
            ' arrival.
            Assert.Equal("", TorneLix.CM.clsSessionManager.GetSessionPassword(UserId))
            Assert.DoesNotContain("<ToutatsuBangou>", History("Passw0rd"))
        End If
    End Sub

    <Fact>
    Public Sub WrongPasswordEndsInTheLoginErrorAndSendsNothing()
        Dim info As clsSendData = Prepared("wrong")
        Dim changed As Boolean
        ' The send still returns True. The refusal shows only through HasLoginError, result code
        ' "19" and an empty arrival number.
        Assert.True(Send(info, changed))
        Dim r As clsSendData.SendResultInfo = info.SendResultData
        Assert.True(r.HasLoginError)
        Assert.Equal("19", r.ResultCode)
        Assert.Equal(UserId, r.UserId)
        Assert.Equal("", r.ArriveNo)
        Assert.DoesNotContain("<ToutatsuBangou>", History("Passw0rd"))
    End Sub

    <Fact>
    Public Sub FileChangedAfterImportIsNotSent()
        Dim info As clsSendData = Prepared("Passw0rd")
        ' Appending a line changes the content after the hash was recorded. The send must then
        ' return False, set changed, and deliver nothing to the server.
        File.AppendAllText(info.SeikyuFileArray(0).FilePath, "3,5" & vbCrLf)
        Dim changed As Boolean
        Assert.False(Send(info, changed))
        Assert.True(changed)
        Assert.DoesNotContain("<ToutatsuBangou>", History("Passw0rd"))
    End Sub

    <Fact>
    Public Sub UnreachableServerIsAnErrorResult()
        Dim info As clsSendData = Prepared("Passw0rd")
        ' The server is stopped before the send. Dispose then finds it exited, and the failed
        ' connection ends as result "19" with no arrival number.
        server.Kill()
        server.WaitForExit()
        Dim changed As Boolean
        Assert.True(Send(info, changed))
        Assert.Equal("19", info.SendResultData.ResultCode)
        Assert.Equal("", info.SendResultData.ArriveNo)
    End Sub
End Class
