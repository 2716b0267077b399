Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 請求情報取込/送信：メイン画面（frmStandAloneForm）の左メニューから開いた取込画面で請求ファイルを取り込み、
''' 検証を経て送信確認画面または取込エラーリストに至る。処遇改善情報は取込画面から開いて M03 に登録する。
''' メッセージボックスと子画面は UI スレッドのタイマーで応答し、見たものを記録する。
''' </summary>
<Collection("TSDATA")>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' Office number used for the seeded office, the login and every generated record.
    ''' </summary>
    Private Const No As String = "1310000001"
    Private Const UserId As String = "HJ1310000001"
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Each test instance gets its own seeded master file, which Dispose deletes.
    ''' </summary>
    Private ReadOnly _master As String = MasterTests.CreateSeededMaster()
    ''' <summary>
    ''' Temporary import files written by SelectSeikyushoFile, deleted in Dispose.
    ''' </summary>
    Private ReadOnly _files As New List(Of String)
    Private ReadOnly _main As frmStandAloneForm
    Private ReadOnly _screen As clsFormTorikomiSoshin
    ''' <summary>
    ''' Set only by the test that starts the billing server; Dispose kills it if it is still
    ''' running.
    ''' </summary>
    Private _server As Process

    ''' <summary>開いたメッセージボックスには answer（既定は OK）で答え、子画面は中の部品を onChild に渡してから閉じる。</summary>
    Private NotInheritable Class Driver
        Implements IDisposable
        ''' <summary>
        ''' Holds message texts as strings, child screen panels as controls, and any exception
        ''' thrown while handling a child.
        ''' </summary>
        Public ReadOnly Seen As New List(Of Object)
        ''' <summary>
        ''' Forms already handled, so a form still open on a later tick is not answered or handled
        ''' twice.
        ''' </summary>
        Private ReadOnly _done As New List(Of Form)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, so it keeps firing while a modal dialog or
        ''' the click that opened it is still running.
        ''' </summary>
        Private ReadOnly _timer As New Timer With {.Interval = 50}

        Public Sub New(Optional onChild As Action(Of Control) = Nothing, Optional answer As DialogResult = DialogResult.OK)
            AddHandler _timer.Tick,
                Sub()
                    ' The open forms are copied into a list first, because closing forms during
                    ' the loop changes Application.OpenForms.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If _done.Contains(f) OrElse Not f.Visible Then Continue For
                        ' The message box is recognised by its type name, and its text is read by
                        ' reflection from the msgbox_text field.
                        If f.GetType().Name = "MessageBoxForm" Then
                            _done.Add(f)
                            Seen.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                            ' Setting DialogResult closes the modal message box with the chosen
                            ' answer.
                            f.DialogResult = answer
                        ElseIf TypeOf f Is frmChildFormBase Then
                            _done.Add(f)
                            ' The screen shown inside a child form is taken as the first control
                            ' of its pnlHome panel.
                            Dim panel As Control = DirectCast(f, frmChildFormBase).pnlHome.Controls(0)
                            Seen.Add(panel)
                            ' 子画面の操作は別のメッセージで行い、そこで開くダイアログにもタイマーが応答できるようにする
                            f.BeginInvoke(New MethodInvoker(Sub()
                                                                Try
                                                                    If onChild IsNot Nothing Then onChild(panel)
                                                                Catch ex As Exception
                                                                    Seen.Add(ex)
                                                                End Try
                                                                ' The child form is closed even when onChild threw,
                                                                ' so the modal loop ends and the exception is
                                                                ' reported by Dispose.
                                                                f.Close()
                                                            End Sub))
                        End If
                    Next
                End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The timer is stopped before any exception is rethrown, so no more dialogs are
            ' answered after the test step ends.
            _timer.Dispose()
            ' 子画面の操作で起きた例外（失敗した Assert を含む）はテストの失敗にする
            Dim ex As Exception = Seen.OfType(Of Exception).FirstOrDefault()
            If ex IsNot Nothing Then Throw New InvalidOperationException("子画面の操作に失敗しました。", ex)
        End Sub
    End Class

    Public Sub New()
        If Directory.Exists(clsConstPath.GCstrDataFolder) Then Directory.Delete(clsConstPath.GCstrDataFolder, True)
        ' The master lookup is pointed at this test's seeded file, and its cache is cleared so
        ' lookups from an earlier test do not carry over.
        clsTanisuhyoMaster.SetTanisuhyoMasterFilePath(_master)
        clsTanisuhyoMaster.ClearAllCache()
        SeedOffice(No, "pass1234", "テスト事業所")
        ' Sets the logged-in office number to the seeded office.
        clsTSLoginData.LoginJigyoshoNo = No
        ' 新着情報の取得先（clsConstNetwork.URL はプロセスで一度だけ NetworkInfo から読む）は 127.0.0.1 の空きポート
        WriteNetworkInfo()

        ' メイン画面を開き、左メニューの「請求情報取込/送信」で取込画面に切り替える
        _main = New frmStandAloneForm()
        ' The driver answers any message box or child screen that comes up while the main screen
        ' is shown.
        Using New Driver()
            _main.Show()
        End Using
        ' Clicks the left-menu button that switches the main screen to the import screen.
        Part(Of Button)(Part(Of Object)(_main, "clsFormLeftMenu"), "cmdTorikomiSoshin").PerformClick()
        _screen = Part(Of clsFormTorikomiSoshin)(_main, "pFormTorikomiSoshin")
        Assert.True(_screen.Visible)
        ' The confirmation test expects this year and month to give the billing date 20240501.
        Part(Of TextBox)(_screen, "txtSeikyuYear").Text = "6"
        Part(Of TextBox)(_screen, "txtSeikyuMonth").Text = "5"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The main screen is disposed first, then the server, the shared test settings, the master
        ' cache and the files are cleaned up.
        _main.Dispose()
        If _server IsNot Nothing AndAlso Not _server.HasExited Then _server.Kill()
        CmTestSupport.Restore()
        clsTanisuhyoMaster.ClearAllCache()
        File.Delete(_master)
        For Each f As String In _files : File.Delete(f) : Next
    End Sub

    ''' <summary>項目数 n のデータレコード（先頭8項目は共通、以降は values で上書き）</summary>
    Private Shared Function Rec(n As Integer, id As String, kind As String, Optional jukyusha As String = "",
                                Optional values As Dictionary(Of Integer, String) = Nothing) As String
        ' Every field starts empty; field 1 is left for the sequence number that
        ' SelectSeikyushoFile inserts later.
        Dim f(n - 1) As String
        For i As Integer = 0 To n - 1 : f(i) = "" : Next
        ' E.g. Rec(20, "J111", "01") gives "2,,J111,01,202404,131016,1310000001," followed by 12
        ' more empty fields, 20 fields in all.
        f(0) = "2" : f(2) = id : f(3) = kind : f(4) = "202404" : f(5) = "131016" : f(6) = No : f(7) = jukyusha
        If values IsNot Nothing Then
            ' Entries in values replace fields by index, e.g. {8, "11"} puts "11" in the ninth
            ' field.
            For Each kv In values : f(kv.Key) = kv.Value : Next
        End If
        Return String.Join(",", f)
    End Function

    ''' <summary>請求書・明細書情報（J11）の取込ファイルを Shift_JIS で書き、取込画面の1つ目のファイル欄に指定する。</summary>
    Private Sub SelectSeikyushoFile(Optional jukyusha As String = "1234567890")
        ' Two J111 records and one J121 record; only the J121 record has 40 fields and carries the
        ' recipient number.
        Dim records As String() = {Rec(20, "J111", "01"), Rec(20, "J111", "02", values:=New Dictionary(Of Integer, String) From {{8, "11"}}),
                                   Rec(40, "J121", "01", jukyusha)}
        ' The header line gives the record count (3) and the office number.
        Dim lines As New List(Of String) From {String.Format("1,1,0,{0},J11,0,{1},0,1,202405", records.Length, No)}
        For i As Integer = 0 To records.Length - 1
            lines.Add(records(i).Insert(2, CStr(i + 2)))
        Next
        ' The trailer line carries the next number, 3 + 2 = 5.
        lines.Add("3," & (records.Length + 2))
        Dim path As String = IO.Path.GetTempFileName()
        _files.Add(path)
        ' The file is written in Shift_JIS with CRLF after every line, including the last.
        File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, Encoding.GetEncoding("Shift_JIS"))
        Dim slot As clsSelectPath = Part(Of clsSelectPath)(Part(Of Object)(_screen, "ClsSelectWorkPath"), "ClsSelectPath1")
        ' The first file slot must be the one for J11 data before the file is assigned to it.
        Assert.Equal(DataType.J11, slot.DataType)
        slot.Checked = True
        slot.Path = path
    End Sub

    Private Function Import(Optional onChild As Action(Of Control) = Nothing) As Driver
        Dim d As New Driver(onChild)
        ' The driver is disposed once the click returns, so any exception thrown while handling a
        ' child screen fails the test here.
        Using d
            Part(Of Button)(_screen, "cmdTorikomi").PerformClick()
        End Using
        ' The returned driver is already disposed and is only used for what it saw.
        Return d
    End Function

    ''' <summary>確認画面の件数（書類名=件数/送信済み件数）。送信済みの請求情報は請求受付サーバーの代わりから、セッションのログインで取得する。</summary>
    <Fact>
    Public Sub WellFormedFileReachesTheConfirmationWithItsCountsAndOnceSentWithItsSentCount()
        ' Working folder for the billing server process, holding its state file.
        Dim data As String = Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "import-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(data)
        ' Registers the user and password that the session and the sending step log in with.
        File.WriteAllText(Path.Combine(data, "state.xml"), "<BillingServer><User><UserId>" & UserId & "</UserId><Password>Passw0rd</Password></User></BillingServer>")
        Dim url As String = "http://127.0.0.1:" & FreePort() & "/Shinsei/main"
        _server = StartBillingServer(New Uri(url).Port, data)
        CmTestSupport.UseUrl(url)
        TorneLix.CM.clsSessionManager.CreateSession(UserId, "Passw0rd")
        ' Turns each real grid row into "name=count/sent count" from columns 1, 2 and 4, skipping
        ' the new-row placeholder.
        Dim counts = Function(k As clsFormSoshinKakunin) Part(Of DataGridView)(k, "dgvDetails").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                         Select(Function(r) r.Cells(1).Value & "=" & r.Cells(2).Value & "/" & r.Cells(4).Value).ToArray()
        SelectSeikyushoFile()
        Dim seen = Import().Seen
        ' The confirmation screen is the only thing seen, so no message box came up during the
        ' import.
        Dim kakunin = Assert.IsType(Of clsFormSoshinKakunin)(Assert.Single(seen))
        Assert.Equal("202405" & "01", kakunin.SoshinInfo.SeikyuDate)
        Assert.Equal("13", kakunin.SoshinInfo.KokuhoRengokaiCode)
        ' The grid has one row per entry of DataCountArray.
        Assert.Equal(kakunin.SoshinInfo.DataCountArray.Length, counts(kakunin).Length)
        Assert.Equal({"介護給付費等請求書情報=1/0", "介護給付費等明細書情報=1/0"}, counts(kakunin))
        ' The hash of the first billing file is expected to be 64 characters long.
        Assert.Equal(64, kakunin.SoshinInfo.SeikyuFileArray(0).FileHash.Length)

        ' 送信して到達した請求情報を取り込み直すと、確認画面はそれを送信済みと数え、その利用者でログインする
        RegisterSendingClient()
        kakunin.SoshinInfo.UserId = UserId
        kakunin.SoshinInfo.Password = "Passw0rd"
        ' The send is expected to succeed with result code "10".
        Assert.True(New clsSend With {.URL = url}.gfnSendFile(kakunin.SoshinInfo, ApplicationMode.SEIKYU, False))
        Assert.Equal("10", kakunin.SoshinInfo.SendResultData.ResultCode)
        ' Importing the same file again must reach the confirmation screen again, now with one
        ' sent item for each document.
        Dim again = Assert.IsType(Of clsFormSoshinKakunin)(Assert.Single(Import().Seen))
        Assert.Equal({"介護給付費等請求書情報=1/1", "介護給付費等明細書情報=1/1"}, counts(again))
        ' The duplicate check is expected to be made as the logged-in user.
        Assert.Equal(UserId, again.SoshinInfo.DuplicationCheckUserId)
    End Sub

    <Fact>
    Public Sub BrokenFileReachesTheErrorListWithItsRowsItsDetailAndNoSending()
        ' An empty recipient number is what makes the import fail with error TS025.
        SelectSeikyushoFile(jukyusha:="")
        Dim seen = Import(
            Sub(panel)
                ' onChild is called for every child screen, including the detail screen opened
                ' below, so only the error list is handled here.
                If Not TypeOf panel Is clsFormTorikomiError Then Return
                Dim grid As DataGridView = Part(Of DataGridView)(panel, "dgvDetailes")
                ' 一行だけのエラー内容（TS025）も描かれる：Mono は文字の収まらない低い行を空白で描く
                Using bmp As New System.Drawing.Bitmap(grid.Width, grid.Height)
                    ' 最初の描画が行の高さを決め（OnRowPrePaint）、次の描画がその高さで描く
                    For i As Integer = 1 To 2
                        ' Drawn twice: the first drawing sets the row height and the second draws
                        ' the row at that height.
                        grid.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, grid.Width, grid.Height))
                    Next
                    ' Display rectangle of column 7 in the first row, the cell expected to hold
                    ' the error text.
                    Dim c As System.Drawing.Rectangle = grid.GetCellDisplayRectangle(7, 0, True)
                    ' Each index i is mapped to pixel (c.X + i Mod c.Width, c.Y + i \ c.Width),
                    ' e.g. width 100 and i = 250 give column 50, row 2; any pixel darker than 0.3
                    ' counts as drawn text.
                    Assert.True(Enumerable.Range(0, c.Width * c.Height).Any(Function(i) bmp.GetPixel(c.X + i Mod c.Width, c.Y + i \ c.Width).GetBrightness() < 0.3), "エラー内容が描かれていない")
                End Using
                ' 行ヘッダのダブルクリックで行を選び、エラー詳細表示を開く
                Dim r As System.Drawing.Rectangle = grid.GetCellDisplayRectangle(-1, 0, False)
                ' OnMouseDoubleClick is protected, so it is called by reflection with a double
                ' click 3 pixels inside the header.
                GetType(Control).GetMethod("OnMouseDoubleClick", Flags).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 2, r.X + 3, r.Y + 3, 0)})
                ' The detail screen opens while the error list is still open and is handled by the
                ' same timer, because onChild runs in a separate posted message.
                Part(Of Button)(panel, "cmdSyosai").PerformClick()
            End Sub).Seen
        ' The error list is seen first and the detail screen second, in the order they were
        ' opened.
        Dim errorList = Assert.IsType(Of clsFormTorikomiError)(seen(0))
        Assert.Contains(errorList.DataSetError.Errors.Cast(Of dstError.ErrorsRow), Function(r) r.ErrorCode = "TS025")
        ' Sending stays disabled while the error list shows errors.
        Assert.False(Part(Of Button)(errorList, "cmdSend").Enabled)
        Dim detail = Assert.IsType(Of clsFormTorikomiErrorDetail)(seen(1))
        Assert.Equal("TS025", Part(Of dstError)(detail, "DstError").Errors(0).ErrorCode)
    End Sub

    <Fact>
    Public Sub EmptyMonthOrNoFileIsRefusedByTheScreen()
        Part(Of TextBox)(_screen, "txtSeikyuMonth").Text = ""
        SelectSeikyushoFile()
        ' With no month the only thing seen is this message; no child screen opens.
        Assert.Equal({"請求年月を入力してください。"}, Import().Seen.ToArray())
        Part(Of TextBox)(_screen, "txtSeikyuMonth").Text = "5"
        ' With the file slot unchecked the screen refuses for lack of a file, even though the
        ' month is now set.
        Part(Of clsSelectPath)(Part(Of Object)(_screen, "ClsSelectWorkPath"), "ClsSelectPath1").Checked = False
        Assert.Equal({"取込ファイルを選択してください。"}, Import().Seen.ToArray())
    End Sub

    <Fact>
    Public Sub TreatmentImprovementRowIsAddedAndSavedToM03()
        ' Records whether the detail screen was reached, since the handler might never run if the
        ' basic screen fails first.
        Dim detailShown As Boolean = False
        Dim d As New Driver(
            Sub(panel)
                If TypeOf panel Is clsFormShoguKaizenBasic Then
                    Dim basic = DirectCast(panel, clsFormShoguKaizenBasic)
                    Assert.True(Part(Of Control)(basic, "ClsShoguKaizenJ").Visible)
                    Assert.False(Part(Of Control)(basic, "ClsShoguKaizenK").Visible)
                    ' Picks the first service type whose detail button is enabled and opens its
                    ' detail screen.
                    Dim service = clsControl.gfnGetControls(Of clsServiceShurui)(Part(Of Control)(basic, "ClsShoguKaizenJ")).First(Function(s) Part(Of Button)(s, "cmdServiceDetail").Enabled)
                    Part(Of Button)(service, "cmdServiceDetail").PerformClick()
                    ' 詳細を閉じると基準年月（平成24年3月）時点の状態を表示し直す
                    Assert.Equal("24", Part(Of TextBox)(basic, "txtYear").Text)
                    Assert.Equal(Mode.Ari, service.Mode)
                ElseIf TypeOf panel Is clsFormShoguKaizenDetail Then
                    detailShown = True
                    ' 明細は適用開始年月の上限（平成24年3月）で開く
                    Assert.Equal({"24", "3"}, {Part(Of TextBox)(panel, "txtYear").Text, Part(Of TextBox)(panel, "txtMonth").Text})
                    ' 閉じるへ移る時の年月の検証は一覧を作り直すだけで、編集中とはしない
                    DirectCast(panel, ContainerControl).ActiveControl = Part(Of Button)(panel, "cmdBack")
                    panel.GetType().GetMethod("txtTekiyouKaishiNengetsu_Validating", Flags).Invoke(panel, {panel, New System.ComponentModel.CancelEventArgs()})
                    ' The validation must not mark the screen as holding unsaved changes.
                    Assert.False(Part(Of Boolean)(panel, "pblnExistsChangeData"))
                    ' Year 22 and month 4 are expected to be stored as 201004.
                    Part(Of TextBox)(panel, "txtYear").Text = "22"
                    Part(Of TextBox)(panel, "txtMonth").Text = "4"
                    Part(Of ComboBox)(panel, "cmbSyoKaiJyoCarKbn").SelectedIndex = 0
                    Part(Of Button)(panel, "cmdDetailAdd").PerformClick()
                    ' Adding the row and then registering saves it to M03 before the detail screen
                    ' closes.
                    Part(Of Button)(panel, "cmdRegister").PerformClick()
                End If
            End Sub)
        Using d
            Part(Of Button)(_screen, "cmdShoguKaizen").PerformClick()
        End Using
        ' The seen messages and panels are joined into the failure message to show where the flow
        ' stopped.
        Assert.True(detailShown, String.Join("|", d.Seen))
        Dim dst As New dstMaster
        Assert.True(1 = New dstMasterTableAdapters.clsM03TableAdapter().FillBySearchKey(dst.M03, No), String.Join("|", d.Seen))
        Assert.Equal("201004", dst.M03(0).TekiyouKaishiNengetsu)
    End Sub

    <Fact>
    Public Sub MainMenuSwitchesScreensOpensTheHistoryAndLogsOut()
        Dim menu As Object = Part(Of Object)(_main, "clsFormLeftMenu")
        Dim screens As String() = {"pFormJigyosho", "pFormSettei", "pFormShinchaku", "pFormTorikomiSoshin"}
        ' Each pair is a left-menu button and the screen it must leave as the only visible one.
        For Each pair In {({"cmdJigyosho2", "pFormJigyosho"}), ({"cmdFolderSettei", "pFormSettei"}), ({"cmdShinchaku", "pFormShinchaku"}), ({"cmdTorikomiSoshin", "pFormTorikomiSoshin"})}
            Using New Driver()
                Part(Of Button)(menu, pair(0)).PerformClick()
            End Using
            ' Exactly one of the four screens is visible after each click, and it is the one
            ' paired with the button.
            Assert.Equal({pair(1)}, screens.Where(Function(n) Part(Of Control)(_main, n).Visible).ToArray())
        Next
        Assert.Contains("請求情報取込/送信", _main.Text)
        Using d As New Driver()
            Part(Of Button)(menu, "cmdSoshinRireki").PerformClick()
            ' The history button opens exactly one child screen, the send history screen.
            Assert.IsType(Of clsFormSoshinRirekiNew)(Assert.Single(d.Seen))
        End Using
        Using New Driver()
            Part(Of Button)(menu, "cmdSystemLogout").PerformClick()
        End Using
        ' After logout the main screen is no longer visible.
        Assert.False(_main.Visible)
    End Sub

    <Fact>
    Public Sub DecliningToDropUnsavedSettingsKeepsTheWindowAndTheSession()
        Using New Driver()
            Part(Of Button)(Part(Of Object)(_main, "clsFormLeftMenu"), "cmdFolderSettei").PerformClick()
        End Using
        ' Marks the settings screen's first file slot as changed, so closing the main window asks
        ' before dropping it.
        Part(Of clsSelectPath)(Part(Of Object)(Part(Of Object)(_main, "pFormSettei"), "ClsSelectWorkPath"), "ClsSelectPath1").ExistsChangeData = True
        TorneLix.CM.clsSessionManager.CreateSession(UserId, "pass1234")
        ' The question is answered with Cancel.
        Using d As New Driver(answer:=DialogResult.Cancel)
            _main.Close()
            ' Exactly one message box is seen, and nothing else.
            Assert.IsType(Of String)(Assert.Single(d.Seen))
        End Using
        Assert.True(_main.Visible)
        ' Declining keeps the window open and the session's password in place.
        Assert.Equal("pass1234", TorneLix.CM.clsSessionManager.GetSessionPassword(UserId))
    End Sub

    <Fact>
    Public Sub AgentModeNeedsAnAgentAndShowsIt()
        ' The constructor cleared the data folder, so no agent row exists and the first init
        ' fails.
        Using screen As New clsFormTorikomiSoshin With {.DairininMode = True}
            Dim ex = Assert.Throws(Of clsOpenFormException)(Sub() screen.gsbInit())
            ' The exception names the form that must be opened to register an agent.
            Assert.Equal("代理人情報保守", ex.FormName)
            Dim dst As New dstMaster
            Dim row As DataRow = dst.M02.NewRow()
            row("MeishoKanji") = "テスト代理人"
            dst.M02.Rows.Add(row)
            ' Once an M02 row is saved, init succeeds and shows that agent's name and panel.
            Call New dstMasterTableAdapters.clsM02TableAdapter().Update(dst.M02)
            screen.gsbInit()
            Assert.Equal("テスト代理人", Part(Of Label)(screen, "lblDairininName").Text)
            Assert.True(Part(Of Control)(screen, "pnlDairinin").Visible)
        End Using
    End Sub

End Class
