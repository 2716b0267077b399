Imports System.IO
Imports System.Windows.Forms
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 連携モード（ApplicationMode.Seamless）で他のプログラムが使う SeamlessUtility の呼び出しと frmForm* の画面。
''' 請求受付サーバーの代わり（stubs/BillingServer）は 127.0.0.1 の空きポートで一度だけ起動し、CM の URL をそこへ向ける。
''' </summary>
<Collection("TSDATA")>
Public Class SeamlessTests

    Private Const JigyoshoNo As String = "1310000001"
    Private Const UserId As String = "HJ1310000001"
    ''' <summary>
    ''' Shared, so every test in the class uses one server folder and one server.
    ''' </summary>
    Private Shared ReadOnly ServerData As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "seamless-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Shared initializers run in order, so ServerData is set before StartServer uses it. The
    ''' server starts once, when the class is first used.
    ''' </summary>
    Private Shared ReadOnly Url As String = StartServer()

    Public Sub New()
        ' CM's clsConstNetwork.URL (read once per process from NetworkInfo) is pointed at the stand-in, as the other tests do.
        GetType(TorneLix.CM.clsConstNetwork).GetField("URL").SetValue(Nothing, Url)
    End Sub

    ''' <summary>利用者・新しい版・通信間隔・請求 2 件（月別）・通知文書 1 件を持つサーバーを起動し、その URL を返す。</summary>
    Private Shared Function StartServer() As String
        Directory.CreateDirectory(Path.Combine(ServerData, "files"))
        File.WriteAllText(Path.Combine(ServerData, "files", "shiharai.pdf"), "%PDF-1.4 支払決定額通知書")
        ' The arrival time is the month plus "10090000": "202601" gives 20260110090000.
        ' SubStatusMei "-" comes back as an empty string.
        Dim seikyuu = Function(no As String, month As String) "<Seikyuu><ToutatsuBangou>" & no & "</ToutatsuBangou><ToutatsuNichiji>" & month & "10090000</ToutatsuNichiji>" &
            "<UserId>" & UserId & "</UserId><JigyoushoBangou>" & JigyoshoNo & "</JigyoushoBangou><SeikyuuNengetsu>" & month & "</SeikyuuNengetsu>" &
            "<SeikyusakiCode>13</SeikyusakiCode><KihonStatusMei>到達</KihonStatusMei><SubStatusMei>-</SubStatusMei></Seikyuu>"
        ' Both intervals are 30, so TsushinKankaku is 30 on any day. The new version 9.9.9 appears
        ' in the new-arrivals rows.
        File.WriteAllText(Path.Combine(ServerData, "state.xml"), "<BillingServer><User><UserId>" & UserId & "</UserId><Password>Passw0rd</Password></User>" &
            "<Asset><ShisanKubun>01</ShisanKubun><Version>9.9.9</Version><SystemKubun>5,6</SystemKubun></Asset>" &
            "<Setting><SeikyuuKikannaiTsuushinKankaku>30</SeikyuuKikannaiTsuushinKankaku><SeikyuuKikangaiTsuushinKankaku>30</SeikyuuKikangaiTsuushinKankaku></Setting>" &
            seikyuu("20260110000001", "202601") & seikyuu("20260210000002", "202602") &
            "<TsuuchiBunsho><TsuuchiBunshoBangou>T0001</TsuuchiBunshoBangou><JigyoushoBangou>" & JigyoshoNo & "</JigyoushoBangou><SeikyuuNengetsu>202601</SeikyuuNengetsu>" &
            "<SeikyusakiCode>13</SeikyusakiCode><ShoruiMei>支払決定額通知書</ShoruiMei><DataTypeMei>PDF</DataTypeMei><ShokuinHakkouNichiji>20260120090000</ShokuinHakkouNichiji>" &
            "<JuryouKakuninJoutaiCode>0</JuryouKakuninJoutaiCode><JuryouKakuninJoutaiMei>未確認</JuryouKakuninJoutaiMei><FileMei>shiharai.pdf</FileMei></TsuuchiBunsho></BillingServer>")
        Dim port As Integer = FreePort()
        Dim p As Process = StartBillingServer(port, ServerData)
        ' No Dispose stops this shared server, so it is killed when the AppDomain unloads.
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() If Not p.HasExited Then p.Kill()
        Return "http://127.0.0.1:" & port & "/Shinsei/main"
    End Function

    Private Shared Sub LogIn()
        ' Tests that call the server for billing data log in first with the seeded credentials.
        TorneLix.CM.clsSessionManager.CreateSession(UserId, "Passw0rd")
    End Sub

    <Fact>
    Public Sub ClearAllSessionForgetsTheLogin()
        LogIn()
        SeamlessUtility.ClearAllSession()
        Assert.True(String.IsNullOrEmpty(TorneLix.CM.clsSessionManager.GetSessionPassword(UserId)))
    End Sub

    <Fact>
    Public Sub SoshinNichijiIsReadFromTheHistoryAndDeleteHistoryRemovesIt()
        Dim dst As New dstTransaction
        Dim row As dstTransaction.T01Row = dst.T01.NewT01Row()
        row.JigyoshoNo = JigyoshoNo
        row.UserId = UserId
        row.TotatsuNo = "20260110000001"
        row.SoshinNichiji = "20260110090000"
        dst.T01.AddT01Row(row)
        ' Saved with no ApplicationMode argument, unlike the StandAlone save in OnlineTests.
        Call New dstTransactionTableAdapters.clsT01TableAdapter().Update(dst.T01)
        Assert.Equal("20260110090000", SeamlessUtility.GetSoshinNichiji(JigyoshoNo, "20260110000001"))
        ' An unknown arrival number gives an empty string, not Nothing.
        Assert.Equal("", SeamlessUtility.GetSoshinNichiji(JigyoshoNo, "99999999999999"))
        Assert.True(SeamlessUtility.DeleteHistory(JigyoshoNo))
        Assert.Equal("", SeamlessUtility.GetSoshinNichiji(JigyoshoNo, "20260110000001"))
        ' Deleting for an empty office number returns False.
        Assert.False(SeamlessUtility.DeleteHistory(""))
    End Sub

    <Fact>
    Public Sub ShinchakuJohoCarriesTheServersNewVersionAndIntervalAndSetsTheIcon()
        Dim r As clsShinchakuJohoData = SeamlessUtility.GetShinchakuJoho(JigyoshoNo, False, WorkMode.mv, "1.0.0", False, True)
        Assert.Contains(r.ShinchakuJoho.Rows.Cast(Of DataRow), Function(x) CStr(x("ShinchakuData")).Contains("最新バージョン(Ver9.9.9)"))
        Assert.Equal(30, r.TsushinKankaku)
        ' The last fetch time must be between five minutes ago and one minute ahead, allowing for
        ' clock skew.
        Assert.InRange(r.SaishuShutokuNichiji, Now.AddMinutes(-5), Now.AddMinutes(1))
        Assert.False(SeamlessUtility.IsDisplayTsushinIconForMnuMV())
        Assert.False(SeamlessUtility.IsDisplayTsushinIconForMnuTN())
        ' After a call with WorkMode.tn and True as fifth argument, both icon queries report True.
        SeamlessUtility.GetShinchakuJoho(JigyoshoNo, False, WorkMode.tn, "1.0.0", True, True)
        Assert.True(SeamlessUtility.IsDisplayTsushinIconForMnuMV())
        Assert.True(SeamlessUtility.IsDisplayTsushinIconForMnuTN())
    End Sub

    <Fact>
    Public Sub SaishinJohoListsTheBillingAndItsDocument()
        LogIn()
        Dim r As clsSaishinJohoData = SeamlessUtility.GetSaishinJoho(JigyoshoNo, "202601", "13", New List(Of String) From {"20260110000001"}, False)
        Dim billing As DataRow = r.SeikyuuJouhou.Rows(0)
        ' The server's "-" sub status is shown as empty.
        Assert.Equal({"20260110000001", "到達", ""}, {billing("ToutatsuBangou"), billing("KihonStatusMei"), billing("SubStatusMei")})
        Dim doc As DataRow = r.TsuuchiBunshoJouhou.Rows(0)
        Assert.Equal("支払決定額通知書", doc("ShoruiMei"))
        ' 20260120090000 shown in wareki: 2026 is Reiwa 8, so 令和08年01月20日.
        Assert.Equal("令和08年01月20日", doc("ShokuinHakkouNichijiDisp"))
        ' State code 0 is shown by its name 未確認 in place of a receipt date.
        Assert.Equal("未確認", doc("JuryouKakuninNichijiDisp"))
    End Sub

    <Fact>
    Public Sub TsuchiBunshoIsTheServersFile()
        LogIn()
        Dim r As clsTsuchiBunshoData = SeamlessUtility.GetTsuchiBunsho(JigyoshoNo, "202601", "13", New List(Of String) From {"T0001"}, False)
        Assert.Equal("shiharai.pdf", r.FileName)
        Assert.Equal(File.ReadAllBytes(Path.Combine(ServerData, "files", "shiharai.pdf")), r.FileData)
    End Sub

    <Fact>
    Public Sub TorisageWithdrawsAfterTheQuestion()
        LogIn()
        Dim r As clsTorisageData
        Using a As New Answerer()
            ' The server is shared, so this withdrawal remains for later tests; the other tests
            ' here read only billing 20260110000001.
            r = SeamlessUtility.Torisage(JigyoshoNo, "202602", "13", "20260210000002", Nothing, False)
            Assert.Contains(a.Seen, Function(s) s.Contains("取下げ依頼"))
        End Using
        Assert.Equal("削除済み", r.SeikyuuJouhou.Rows(0)("KihonStatusMei"))
        Using a As New Answerer()
            ' Once withdrawn it can't be withdrawn again: the server's refusal ends in Nothing.
            Assert.Null(SeamlessUtility.Torisage(JigyoshoNo, "202602", "13", "20260210000002", Nothing, False))
        End Using
    End Sub

    <Fact>
    Public Sub ConfirmTotatsuShowsTheResultFileInItsWindow()
        Dim resultFile As String = Path.Combine(ServerData, "T01_RESULT_1.xml")
        ' The result file holds the arrival number and the page as Base64 of its UTF-8 HTML.
        File.WriteAllText(resultFile, "<?xml version=""1.0"" encoding=""utf-8""?><Kekka><totatsuBango>20260110000001</totatsuBango><gamenHtml>" &
                          Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("<html><body>到達番号：20260110000001</body></html>")) & "</gamenHtml></Kekka>")
        Using a As New Answerer("frmChildFormBase")
            Assert.True(SeamlessUtility.ConfirmTotatsu("到達結果確認", "1.0.0", resultFile))
            Assert.Equal({"frmChildFormBase"}, a.Seen)
            ' A missing file (".none") makes ConfirmTotatsu return False, and the second recorded
            ' message is the system-link error.
            Assert.False(SeamlessUtility.ConfirmTotatsu("到達結果確認", "1.0.0", resultFile & ".none"))
            Assert.Contains("システム連携エラーです。", a.Seen(1))
        End Using
    End Sub

    ''' <summary>どの画面も、ログイン中の事業所で開き、メニューにアップデートの確認と（お知らせ以外は）チュートリアル・入力事例を持つ。</summary>
    <Fact>
    Public Sub EachWindowOpensWithItsMenu()
        Dim dst As New dstMaster
        Dim adapter As New dstMasterTableAdapters.clsM01TableAdapter()
        ' FillByKey returns the row count; the office is seeded only when none is stored, since
        ' the data folder may hold one already.
        If adapter.FillByKey(dst.M01, JigyoshoNo, True) = 0 Then SeedOffice(JigyoshoNo, "pass", "連携事業所")
        LogIn()
        clsTSLoginData.LoginJigyoshoNo = JigyoshoNo
        Try
            Using a As New Answerer()
                ' The four windows are each shown, checked, closed and disposed in turn.
                For Each f As frmFormBase In New frmFormBase() {New frmFormTorikomiSoshin, New frmFormSoshinRireki, New frmFormDairinin, New frmFormOshirase}
                    Dim shown As New List(Of String)
                    ' Recorders replace the delegates, so menu clicks open nothing and just record
                    ' which item ran.
                    f.DelegateShowTutorial = Sub() shown.Add("tutorial")
                    f.DelegateShowInputExample = Sub() shown.Add("example")
                    ' Only the notices window has a clsFormOshirase panel; it gets the login
                    ' office before it is shown.
                    For Each p As clsFormOshirase In f.Controls.OfType(Of clsFormOshirase)()
                        p.LoginJigyoshoNo = JigyoshoNo
                    Next
                    f.Show()
                    ' DoEvents lets Load run and lay out the window.
                    Application.DoEvents()
                    ' The screen sits between the menu and the status bar, and the import screen shows down to its import button.
                    Dim pnl As UserControl = f.Controls.OfType(Of UserControl)().Single()
                    ' The panel's top is between the menu's bottom and the status bar's top minus
                    ' the panel height, so the whole panel fits between them.
                    Assert.InRange(pnl.Top, f.mnuMain.Bottom, f.Controls.OfType(Of StatusStrip)().Single().Top - pnl.Height)
                    If TypeOf f Is frmFormTorikomiSoshin Then
                        Dim b As Control = pnl.Controls.Find("cmdTorikomi", True).Single()
                        ' The button's rectangle is mapped to screen and back into panel
                        ' coordinates, and must lie inside the panel's client area.
                        Assert.True(pnl.ClientRectangle.Contains(pnl.RectangleToClient(b.RectangleToScreen(b.ClientRectangle))))
                    End If
                    Dim items = f.mnuMain.Items.Cast(Of ToolStripItem).ToList()
                    Assert.NotEqual("電子請求受付システム（送信）", f.Text) ' the designer's caption until Load sets the screen's
                    Assert.Contains(items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "バージョン(&V)").DropDownItems.Cast(Of ToolStripItem), Function(i) i.Text = "アップデートの確認(&U)")
                    ' ?. skips items a window doesn't have.
                    items.FirstOrDefault(Function(i) i.Text = "チュートリアル(&T)")?.PerformClick()
                    items.FirstOrDefault(Function(i) i.Text = "入力事例(&I)")?.PerformClick()
                    ' The notices window has neither item.
                    Assert.Equal(If(TypeOf f Is frmFormOshirase, {}, {"tutorial", "example"}), shown)
                    f.Close()
                    f.Dispose()
                Next
                ' No message box appeared in any of the four windows.
                Assert.Empty(a.Seen)
            End Using
        Finally
            ' Cleared even on failure, so later tests don't inherit the login office.
            clsTSLoginData.LoginJigyoshoNo = String.Empty
        End Try
    End Sub

End Class
