Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 新着情報・お知らせ・送信履歴の通信を clsDenshiSeikyuRenkei（画面が呼ぶとおり）で、請求受付サーバーの
''' スタンドイン（127.0.0.1 の空きポート、データフォルダは一時フォルダ）に対して行う。
''' </summary>
<Collection("TSDATA")>
Public Class OnlineTests
    Implements IDisposable

    ''' <summary>
    ''' Office number used as JigyoshoNo in every seeded billing and notification document, and set
    ''' as the login office in the constructor, so local and server rows line up.
    ''' </summary>
    Private Const No As String = "1310000001"
    ''' <summary>
    ''' The user and password passed to CreateSession are the same as the User element written to
    ''' state.xml.
    ''' </summary>
    Private Const UserId As String = "HJ1310000001"
    ''' <summary>
    ''' Public and non-public instance members, so reflection can reach screen controls and the
    ''' message box form's private text field.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Folder of the test assembly; StartServer expects BillingServer.exe next to it.
    ''' </summary>
    Private ReadOnly bin As String = Path.GetDirectoryName(GetType(OnlineTests).Assembly.Location)
    ''' <summary>
    ''' Unique data folder for the server process. The 32-digit "N" Guid keeps instances apart.
    ''' files\ holds the downloadable files and state.xml holds the server state that tests read
    ''' back.
    ''' </summary>
    Private ReadOnly data As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "online-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' xUnit builds a new OnlineTests for each fact, so every test gets its own
    ''' clsDenshiSeikyuRenkei and its own server.
    ''' </summary>
    Private ReadOnly renkei As New clsDenshiSeikyuRenkei
    ''' <summary>
    ''' Some tests stop the process before Dispose, so it may already have exited when Dispose runs.
    ''' </summary>
    Private server As Process

    ''' <summary>利用者、お知らせ 3 件（全員向けの添付付き、利用者向けの作業依頼、提示期限切れ）、通信間隔、令和6年5月分の請求 2 件（連合会到達・審査中、到達）と未受領の通知文書 1 件。</summary>
    Public Sub New()
        ' Wiping the application's data folder gives each test empty local tables.
        ' Collection("TSDATA") keeps tests that share this folder from running in parallel.
        If Directory.Exists(clsConstPath.GCstrDataFolder) Then Directory.Delete(clsConstPath.GCstrDataFolder, True)
        Directory.CreateDirectory(clsConstPath.GCstrDataFolder)
        Directory.CreateDirectory(Path.Combine(data, "files"))
        ' Attachment named by TenpuFileMei1 of notice 0000000001; the download test compares the
        ' decrypted bytes with this file.
        File.WriteAllText(Path.Combine(data, "files", "tenpu.txt"), "添付ファイルの中身です。" & vbCrLf)
        ' FileMei of document T0001; the saved document must equal these bytes exactly.
        File.WriteAllBytes(Path.Combine(data, "files", "tsuchi.pdf"), Text.Encoding.ASCII.GetBytes("%PDF-1.4 通知文書"))
        File.WriteAllText(Path.Combine(data, "files", "131016master"), "131016,千代田区,20250101")
        ' Notice 0000000002's KoushinNichiji 20990101000000 is later than any real fetch time.
        ' Notice 0000000003 ended on 20200131, over 365 days ago, so the second search drops it.
        ' Asset version 20250101 is what the client's master versions are compared with.
        File.WriteAllText(Path.Combine(data, "state.xml"), <BillingServer>
            <User><UserId><%= UserId %></UserId><Password>Passw0rd</Password></User>
            <Oshirase><OshiraseBangou>0000000001</OshiraseBangou><OshiraseShikibetsuKubun>01</OshiraseShikibetsuKubun>
                <OshiraseCategoryMei>お知らせ</OshiraseCategoryMei><Title>受付開始</Title><OshiraseNaiyou>受付を開始しました。</OshiraseNaiyou>
                <TeijiKaishibi>20240101</TeijiKaishibi><TeijiShuuryoubi>99991231</TeijiShuuryoubi><KoushinNichiji>20240101090000</KoushinNichiji>
                <JitsuKoushinNichiji>20240101090000</JitsuKoushinNichiji><TenpuFileMei1>tenpu.txt</TenpuFileMei1></Oshirase>
            <Oshirase><OshiraseBangou>0000000002</OshiraseBangou><UserId><%= UserId %></UserId><OshiraseShikibetsuKubun>04</OshiraseShikibetsuKubun>
                <OshiraseCategoryMei>作業依頼</OshiraseCategoryMei><Title>確認のお願い</Title><OshiraseNaiyou>登録情報をご確認ください。</OshiraseNaiyou>
                <TeijiKaishibi>20240101</TeijiKaishibi><TeijiShuuryoubi>99991231</TeijiShuuryoubi><KoushinNichiji>20990101000000</KoushinNichiji>
                <JitsuKoushinNichiji>20990101000000</JitsuKoushinNichiji></Oshirase>
            <Oshirase><OshiraseBangou>0000000003</OshiraseBangou><OshiraseShikibetsuKubun>01</OshiraseShikibetsuKubun>
                <OshiraseCategoryMei>お知らせ</OshiraseCategoryMei><Title>終了した記事</Title><OshiraseNaiyou>提示期限切れ</OshiraseNaiyou>
                <TeijiKaishibi>20200101</TeijiKaishibi><TeijiShuuryoubi>20200131</TeijiShuuryoubi><KoushinNichiji>20200101090000</KoushinNichiji>
                <JitsuKoushinNichiji>20200101090000</JitsuKoushinNichiji></Oshirase>
            <Asset><ShisanKubun>13</ShisanKubun><ShichousonBangou>131016</ShichousonBangou><ShichousonMei>千代田区</ShichousonMei><KenCode>13</KenCode>
                <Version>20250101</Version><FileMei>131016master</FileMei><MasterKoushinNengappi>20250101</MasterKoushinNengappi></Asset>
            <Setting><SeikyuuKikannaiTsuushinKankaku>30</SeikyuuKikannaiTsuushinKankaku><SeikyuuKikangaiTsuushinKankaku>1440</SeikyuuKikangaiTsuushinKankaku></Setting>
            <Seikyuu><ToutatsuBangou>20240510000001</ToutatsuBangou><ToutatsuNichiji>20240510100000</ToutatsuNichiji><UserId><%= UserId %></UserId>
                <JigyoushoBangou><%= No %></JigyoushoBangou><SeikyuuNengetsu>202405</SeikyuuNengetsu><SeikyusakiCode>13</SeikyusakiCode>
                <KihonStatusMei>連合会到達</KihonStatusMei><SubStatusMei>審査中</SubStatusMei></Seikyuu>
            <Seikyuu><ToutatsuBangou>20240510000002</ToutatsuBangou><ToutatsuNichiji>20240510110000</ToutatsuNichiji><UserId><%= UserId %></UserId>
                <JigyoushoBangou><%= No %></JigyoushoBangou><SeikyuuNengetsu>202405</SeikyuuNengetsu><SeikyusakiCode>13</SeikyusakiCode>
                <KihonStatusMei>到達</KihonStatusMei></Seikyuu>
            <TsuuchiBunsho><TsuuchiBunshoBangou>T0001</TsuuchiBunshoBangou><JigyoushoBangou><%= No %></JigyoushoBangou><SeikyuuNengetsu>202405</SeikyuuNengetsu>
                <SeikyusakiCode>13</SeikyusakiCode><ShoruiMei>支払決定額通知書</ShoruiMei><DataTypeMei>PDF</DataTypeMei><ShokuinHakkouNichiji>20240610090000</ShokuinHakkouNichiji>
                <JuryouKakuninJoutaiCode>0</JuryouKakuninJoutaiCode><JuryouKakuninJoutaiMei>未受領</JuryouKakuninJoutaiMei><FileMei>tsuchi.pdf</FileMei></TsuuchiBunsho>
        </BillingServer>.ToString())
        ' The server must be listening and the URLs set before any renkei call. The session uses
        ' the same credentials as the User element, and LoginJigyoshoNo points the screens at No.
        StartServer()
        TorneLix.CM.clsSessionManager.CreateSession(UserId, "Passw0rd")
        clsTSLoginData.LoginJigyoshoNo = No
    End Sub

    Private Sub StartServer()
        ' Binding port 0 lets the OS choose a free port. The listener is stopped right away so the
        ' server can bind that port itself.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' Runs BillingServer.exe under mono with the port and data folder. The paths are quoted in
        ' case they contain spaces, and stdout is redirected for the ReadLine below.
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(bin, "BillingServer.exe"), port, data)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server writes its first line, so no request is sent before it listens.
        server.StandardOutput.ReadLine() ' listening
        ' CM's and the main program's clsConstNetwork.URL are read once per process; they stay on 127.0.0.1 after the test, as the other tests expect
        For Each t As Type In {GetType(TorneLix.CM.clsConstNetwork), GetType(clsConstNetwork)}
            ' GetField with no binding flags finds only the public URL field. It is set on both
            ' types to this port's /Shinsei/main endpoint.
            t.GetField("URL").SetValue(Nothing, "http://127.0.0.1:" & port & "/Shinsei/main")
        Next
    End Sub

    ''' <summary>
    ''' Safe to call repeatedly: Kill runs only on a live process. WaitForExit makes sure the
    ''' process has ended before state.xml is read.
    ''' </summary>
    Private Sub StopServer()
        If Not server.HasExited Then server.Kill()
        server.WaitForExit()
    End Sub

    ''' <summary>
    ''' Runs after every fact. The server may already be stopped, and clearing sessions means the
    ''' next test starts logged out.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopServer()
        TorneLix.CM.clsSessionManager.ClearAllSession()
    End Sub

    ''' <summary>
    ''' Stops the server first so state.xml is final. After this call the server can't be reached,
    ''' so tests call it last.
    ''' </summary>
    Private Function ServerState() As String
        StopServer()
        Return File.ReadAllText(Path.Combine(data, "state.xml"))
    End Function

    ''' <summary>
    ''' Notice search as the screen calls it, for UserId and office No, with empty lists and
    ''' dictionaries. The result set holds ShoriKekkaJouhou, and the notices are stored in T02.
    ''' </summary>
    Private Function Search() As TorneLix.CM.clsNetworkManager.Response
        Return renkei.gfnOshiraseSearch(UserId, True, SystemKubun.J, No, "20240401", New List(Of String), New Dictionary(Of String, String), New Dictionary(Of String, String))
    End Function

    ''' <summary>
    ''' Reads into a fresh dataset each time, so the result shows what is stored in T02 for UserId
    ''' and not rows held in memory.
    ''' </summary>
    Private Shared Function Notices() As dstTransaction.T02OshiraseDataTable
        Dim dst As New dstTransaction
        Call New dstTransactionTableAdapters.clsT02OshiraseTableAdapter().FillByUserId(dst.T02Oshirase, UserId)
        Return dst.T02Oshirase
    End Function

    <Fact>
    Public Sub NewArrivalsLandInT03WithTheServersIntervals()
        ' The search stores the notices locally before the new-arrivals count is taken.
        Assert.NotNull(Search())
        ' 市町村マスタが最新（番号:保持しているバージョン）なら単位数表マスタ更新情報は返らない
        Dim list As DataTable = renkei.gsbShinchakuJohoShutoku(No, False, SystemKubun.J, "1.0.0", True, New List(Of String) From {"131016:20250101"})
        ' "131016:20250101" gives the same version as the seeded Asset, so no master update row
        ' comes back.
        Assert.Empty(renkei.gfnGetShinchakuTanisuDataTable())
        ' Only the text before the first CR of each title is compared: the version row first, then
        ' the notices row.
        Assert.Equal({"最新バージョン", "お知らせ"}, list.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ShinchakuTitle")).Split(CChar(vbCr))(0)).ToArray())
        Assert.Equal("ご利用のバージョン(Ver1.0.0)は最新です。", list.Rows(0)("ShinchakuData"))
        ' 作業依頼は前回のお知らせ取得より後に更新された未読のお知らせ
        Assert.Equal("新着のお知らせが1件あります。", list.Rows(1)("ShinchakuData"))
        ' The notices row carries the user whose unread notices were counted.
        Assert.Equal(UserId, list.Rows(1)("UserId"))
        Dim dst As New dstTransaction
        Call New dstTransactionTableAdapters.clsT03InfoTableAdapter().Fill(dst.T03Info)
        ' The in-period and out-of-period intervals from the Setting element (30 and 1440 minutes)
        ' are stored in T03Info.
        Assert.Equal(New Integer() {30, 1440}, New Integer() {dst.T03Info(0).SeikyuKikannaiTsushinKankaku, dst.T03Info(0).SeikyuKikangaiTsushinKankaku})
        ' The day of the month chooses the interval: on the 5th the expected value is 30, on the
        ' 20th it is 1440.
        Assert.Equal(If(Today.Day <= 10, 30, 1440), renkei.gfnGetShinchakuTsuchinKankaku())
        ' The last fetch time is stored as yyyyMMddHHmmss, 14 digits.
        Assert.Matches("^\d{14}$", renkei.gfnGetShinchakuSaishuShutokuNichiji(False, True))
        ' 古い版を持つ市町村には新しい市町村マスタが T03Tanisu に入る
        renkei.gsbShinchakuJohoShutoku(No, False, SystemKubun.J, "1.0.0", True, New List(Of String) From {"131016:20240101"})
        ' The client holds 20240101, older than the Asset's 20250101, so exactly one row is built
        ' from the Asset element with the new version.
        Assert.Equal({"131016", "千代田区", "13", "20250101", "28", "20250101"}, renkei.gfnGetShinchakuTanisuDataTable().Rows.Cast(Of DataRow).Single().ItemArray)
        ' 自動取得は、サーバーの通信間隔が前回の取得から過ぎるまで通信しない
        Dim auto = Function() renkei.gsbShinchakuJohoShutoku(No, False, SystemKubun.J, "1.0.0", False).Rows(0)("ResultInfo")
        ' A fetch has only just happened, so neither interval has passed.
        Assert.Equal("MISHORI", auto())
        Dim twoDaysAgo = Sub()
                             Dim t03 As New dstTransaction
                             Dim adapter As New dstTransactionTableAdapters.clsT03OshiraseTableAdapter()
                             adapter.FillByJigyoshoNo(t03.T03Oshirase, No)
                             ' Two days is 2880 minutes, longer than both 30 and 1440, so the
                             ' interval has passed whatever the day.
                             t03.T03Oshirase(0).ComparSaishuShutokuNichiji = Now.AddDays(-2).ToString("yyyyMMddHHmmss")
                             adapter.Update(t03.T03Oshirase)
                         End Sub
        twoDaysAgo()
        ' DBNull instead of MISHORI shows the request went ahead.
        Assert.IsType(Of DBNull)(auto())
        ' 自動通信を切ると、間隔が過ぎていても通信しない
        renkei.gsbUpdateShinchakuJidoTsushin(False)
        Assert.False(renkei.gfnShinchakuIsJidoTsuchin())
        ' The fetch just above reset the last fetch time, so it is moved back again; now only the
        ' switch can explain MISHORI.
        twoDaysAgo()
        Assert.Equal("MISHORI", auto())
    End Sub

    <Fact>
    Public Sub NoticeSearchLandsInT02AndAReadFlagIsSent()
        Dim r = Search()
        ' The first search stores all three seeded notices, the expired 0000000003 included.
        Assert.Equal("0001", r.DataSet.Tables("ShoriKekkaJouhou").Rows(0)("KekkaCode"))
        Assert.Equal(3, Notices().Count)
        ' 次の検索で、提示期限から 365 日を過ぎたお知らせは消える
        Search()
        Dim t02 = Notices()
        ' Sorting by OshiraseBangou makes the comparison independent of storage order.
        Assert.Equal({"0000000001", "0000000002"}, t02.Select("", "OshiraseBangou").Select(Function(x) CStr(x("OshiraseBangou"))).ToArray())
        ' 画面の既読タイマーと同じく既読にして保存し、画面を閉じるときの送信を行う
        Dim irai = t02.Select("OshiraseBangou = '0000000002'")(0)
        Dim adapter As New dstTransactionTableAdapters.clsT02OshiraseTableAdapter()
        irai("KidokuFlag") = "1"
        ' Saving with the user key keeps the read flag in local T02 only; it has not been sent
        ' yet.
        adapter.Update(t02, UserId)
        ' 問い合わせ画面で「キャンセル」なら送らず、「OK」で送る
        SendReadFlags("cmdNo")
        Assert.Equal("0", Notices().Select("OshiraseBangou = '0000000002'")(0)("KidokuJohoSoshinzumiFlag"))
        ' state.xml is read directly because ServerState would stop the server, and it is still
        ' needed for the OK send.
        Assert.DoesNotContain("<Kidoku>", File.ReadAllText(Path.Combine(data, "state.xml")))
        SendReadFlags("cmdYes")
        Assert.Equal("1", Notices().Select("OshiraseBangou = '0000000002'")(0)("KidokuJohoSoshinzumiFlag"))
        ' CRLF is turned into LF so the match holds whichever line ending the server writes.
        ' ServerState stops the server, so it comes last.
        Assert.Contains("<OshiraseBangou>0000000002</OshiraseBangou>" & vbLf & "    <KoushinNichiji>20990101000000</KoushinNichiji>",
                        ServerState().Replace(vbCrLf, vbLf))
    End Sub

    ''' <summary>既読情報を送り、開いた問い合わせ画面（frmAsync）にボタン名で答える。</summary>
    Private Sub SendReadFlags(answer As String)
        ' A WinForms timer ticks only while messages are pumped. While gfnKidokuJohoSoshin shows
        ' its question window, that window's loop lets Tick find it and click the named button.
        ' Disposing the timer after the send stops further clicks.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' ToList copies the open forms first, because clicking can
                                   ' close one and change the collection during the loop.
                                   For Each f As Form In Application.OpenForms.OfType(Of frmAsync).Where(Function(x) x.Visible).ToList()
                                       ' Find searches nested controls; indexing (0) throws if no
                                       ' control has that name.
                                       Dim b = f.Controls.Find(answer, True)(0)
                                       ' A button that isn't visible yet is left alone; a later
                                       ' tick tries again.
                                       If b.Visible Then DirectCast(b, Button).PerformClick()
                                   Next
                               End Sub
            t.Start()
            renkei.gfnKidokuJohoSoshin(New List(Of String) From {UserId})
        End Using
    End Sub

    <Fact>
    Public Sub AttachmentDownloadDecryptsToTheServersBytes()
        ' The search stores notice 0000000001 with its JitsuKoushinNichiji, which identifies the
        ' attachment to download.
        Search()
        Dim row = Notices().Select("OshiraseBangou = '0000000001'")(0)
        Dim bytes As Byte() = renkei.gfnTenpuFileDownload(UserId, True, "0000000001", CStr(row("JitsuKoushinNichiji")), "1", "01")
        ' Local path built from the format constant with the notice number, update time,
        ' attachment index and file name.
        Dim local As String = String.Format(clsConstPath.GCstrOshiraseTenpuFile, "0000000001", row("JitsuKoushinNichiji"), "1", "tenpu.txt")
        clsFile.gsbCreateFileEnc(local, bytes, "情報")
        ' The stored file differs from the downloaded bytes, so gsbCreateFileEnc wrote it
        ' encrypted.
        Assert.NotEqual(bytes, File.ReadAllBytes(local))
        ' Decrypting with the same key "情報" gives back the server's file, so the download returned
        ' the plain content.
        Assert.Equal(File.ReadAllBytes(Path.Combine(data, "files", "tenpu.txt")), clsFile.gfnReadBinaryFileEnc(local, "情報"))
    End Sub

    ''' <summary>開いたメッセージボックスに OK で答え、その文言を記録する。</summary>
    Private NotInheritable Class Answerer
        Implements IDisposable
        ''' <summary>
        ''' Text of each message box answered, in the order seen.
        ''' </summary>
        Public ReadOnly Seen As New List(Of String)
        Private ReadOnly _timer As New Timer With {.Interval = 50}

        Public Sub New()
            AddHandler _timer.Tick,
                Sub()
                    ' Message boxes are found by the type name MessageBoxForm, and their text is
                    ' read from the non-public msgbox_text field.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                        Seen.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                        ' Setting DialogResult closes the modal box, and OK is returned to whoever
                        ' called Show.
                        f.DialogResult = DialogResult.OK
                    Next
                End Sub
            ' The timer starts at construction, so an Answerer must exist before the action that
            ' shows a message box.
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>送信確認画面が保存するとおりの送信履歴（T01）。</summary>
    Private Shared Sub SeedSent(totatsuNo As String, soshinNichiji As String)
        ' The row is saved the way the send-confirmation screen saves it; its numeric wareki date
        ' for 2024-05-10 is what puts 令和06年05月 in the history screen's month box.
        Dim dst As New dstTransaction
        Dim row = dst.T01.NewT01Row()
        row.JigyoshoNo = No
        row.SeikyuNengappi = clsDate.ConvertToWarekiString(New Date(2024, 5, 10), WarekiDateFormat.Numeric)
        row.SoshinNichiji = soshinNichiji
        row.SoshinKekka = "正常到達"
        row.SeikyushoMeisaisho = "1件"
        row.Seikyusaki = "東京都"
        row.TotatsuNo = totatsuNo
        row.UserId = UserId
        dst.T01.AddT01Row(row)
        Call New dstTransactionTableAdapters.clsT01TableAdapter().Update(dst.T01, ApplicationMode.StandAlone)
    End Sub

    <Fact>
    Public Sub LatestStatusAndWithdrawalChangeTheHistory()
        SeedSent("20240510000001", "20240510100000")
        SeedSent("20240510000002", "20240510110000")
        ' The screen is placed on the host's pnlHome and the host is shown, so the screen loads
        ' its T01 rows.
        Using host As New frmChildFormBase("1.0.0")
            Dim screen As New clsFormSoshinRirekiNew With {.LoginJigyoshoNo = No}
            host.pnlHome.Controls.Add(screen)
            host.Show()
            ' Reads a non-public instance property by name, to reach the screen's designer
            ' controls and dataset.
            Dim part = Function(name As String) screen.GetType().GetProperty(name, Flags).GetValue(screen)
            Dim t01 = DirectCast(part("dstTransaction"), dstTransaction)
            ' Reads SoshinKekka from the screen's in-memory T01, not from the database.
            Dim status = Function(no As String) CStr(t01.T01.Select("TotatsuNo = '" & no & "'")(0)("SoshinKekka"))
            Assert.Equal("令和06年05月", DirectCast(part("cmbSeikyuNengetsu"), ComboBox).Text)
            Using a As New Answerer()
                ' Updates the status from the server; the Answerer must record only the success
                ' message.
                DirectCast(part("cmdSaishin"), Button).PerformClick()
                Assert.Equal({"最新情報更新が正常に終了しました。"}, a.Seen.ToArray())
            End Using
            ' A sub status is joined to the base status with CRLF; the second billing has none, so
            ' it shows only 到達.
            Assert.Equal("連合会到達" & vbCrLf & "審査中", status("20240510000001"))
            Assert.Equal("到達", status("20240510000002"))
            Assert.Equal("支払決定額通知書", t01.T04Tsuchi(0).ShoruiMei)
            ' 取下げは「到達」の請求だけ：新しい順の先頭がそれ
            Dim torisage = DirectCast(part("cmdTorisage"), Button)
            Assert.True(torisage.Enabled)
            Using a As New Answerer()
                torisage.PerformClick()
                ' Both message boxes the withdrawal shows are answered with OK.
                Assert.Equal(2, a.Seen.Count)
            End Using
            Assert.Equal("削除済み", status("20240510000002"))
            ' No billing in 到達 is left, so withdrawal is disabled.
            Assert.False(torisage.Enabled)
        End Using
        Dim stored As New dstTransaction
        ' Reloading from the database shows the new status was saved, not only shown.
        Call New dstTransactionTableAdapters.clsT01TableAdapter().FillBySearchKey(stored.T01, No)
        Assert.Equal("削除済み", stored.T01.Select("TotatsuNo = '20240510000002'")(0)("SoshinKekka"))
        Assert.Contains("<KihonStatusMei>削除済み</KihonStatusMei>", ServerState())
    End Sub

    <Fact>
    Public Sub DocumentIsSavedAndMarkedReceived()
        ' Fetches document T0001 for May 2024 and billing destination 13.
        Dim doc As clsDenshiSeikyuRenkei.FileData = renkei.gfnTsuchiBunshoShutoku(No, False, "202405", "13", New List(Of String) From {"T0001"})
        Dim saved As String = Path.Combine(data, "saved.pdf")
        ' Written with gsbCreateFile and read back with File.ReadAllBytes, so this copy must be
        ' plain.
        clsFile.gsbCreateFile(saved, doc.Data, "通知書類")
        Assert.Equal("tsuchi.pdf", doc.Name)
        Assert.Equal(File.ReadAllBytes(Path.Combine(data, "files", "tsuchi.pdf")), File.ReadAllBytes(saved))
        Dim latest As DataSet = renkei.gfnSaishinJohoShutoku(No, False, "202405", "13", New List(Of String))
        ' The seeded code was 0; reading the status again after the fetch gives 1, so the download
        ' is recorded on the server.
        Assert.Equal("1", latest.Tables("TsuuchiBunshoJouhou").Rows(0)("JuryouKakuninJoutaiCode"))
    End Sub

    <Fact>
    Public Sub ConnectionErrorShowsOnlyTheMainMenusOwnMessage()
        Dim dst As New dstMaster
        Dim office As dstMaster.M01Row = dst.M01.NewM01Row()
        office(dst.M01.JigyoshoNoColumn) = No
        office.Password = "pass1234"
        office.MeishoKanji = "テスト事業所"
        dst.M01.AddM01Row(office)
        ' The main form needs an M01 row for the office to load.
        Call New dstMasterTableAdapters.clsM01TableAdapter().Update(dst.M01, True)
        ' アプリケーションの処理（My.Application が付けるもの）はメイン画面の処理に置き換わる
        Dim applicationHandled As Boolean = False
        ' Stays False only if the main form's handling keeps this handler from running.
        AddHandler Application.ThreadException, Sub() applicationHandled = True
        Using a As New Answerer(), main As New frmStandAloneForm()
            main.Show()
            ' Stopping the server first means no request can succeed while the error is handled.
            StopServer()
            ' The same status and message a refused connection produces.
            Dim ex As New WebException("Error: ConnectFailure (Connection refused)", WebExceptionStatus.ConnectFailure)
            ' Raising ThreadException through the public OnThreadException acts like an unhandled
            ' exception on the UI thread.
            GetType(Application).GetMethod("OnThreadException", BindingFlags.Static Or BindingFlags.Public).Invoke(Nothing, {ex})
            ' Exactly one box, the main menu's S1CLM0015E; no second one from other handlers.
            Assert.Equal(1, a.Seen.Count)
            Assert.Contains("S1CLM0015E", a.Seen(0))
        End Using
        Assert.False(applicationHandled)
    End Sub

    <Fact>
    Public Sub StoppedServerAndMaintenanceBecomeTheListsMessageRows()
        StopServer()
        ' With the server stopped, the first row marks the error and the second carries the
        ' message shown in the list.
        Dim offline As DataTable = renkei.gsbShinchakuJohoShutoku(No, False, SystemKubun.J, "1.0.0", False)
        Assert.Equal("T03Error", offline.Rows(0)("ResultInfo"))
        Assert.Contains("新着のお知らせ情報が取得できません。", CStr(offline.Rows(1)("ShinchakuData")))
        ' The restarted server reads this file from the data folder, and its text appears as the
        ' code in the message.
        File.WriteAllText(Path.Combine(data, "maintenance"), "ISF-IWS")
        ' Starts on a new free port and points both URLs at it again.
        StartServer()
        Dim maintenance As DataTable = renkei.gsbShinchakuJohoShutoku(No, False, SystemKubun.J, "1.0.0", False)
        Assert.Equal("T03Error", maintenance.Rows(0)("ResultInfo"))
        Assert.Contains("コード：ISF-IWS" & vbCrLf & "ご迷惑をお掛けしています。", CStr(maintenance.Rows(1)("ShinchakuData")))
    End Sub
End Class
