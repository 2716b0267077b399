Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports TorneLix.TS
Imports Xunit

''' <summary>
''' 起動（My.MyApplication）、事業所選択・ログイン、事業所登録を、プログラムが使う画面のとおりに動かす。
''' メッセージボックスと開いた子画面は UI スレッドのタイマーで応答し、その文言を記録する。
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Startup reads Version under this HKLM key. SetVersion writes or removes it, and the
    ''' constructor and Dispose both reset it to "1.0.0".
    ''' </summary>
    Private Const KeyTS As String = "SOFTWARE\自立支援\取込送信V2"
    ''' <summary>
    ''' MyApplication's startup handler, constructor and MainForm are not public, so every
    ''' reflective lookup includes NonPublic.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    '''<summary>旧版（Version1.0）の事業所ファイル：暗号化されていない M01_番号.xml を、アダプタと同じ名前で書く。</summary>
    Private NotInheritable Class OldM01Writer
        Inherits dstMasterTableAdapters.clsM01TableAdapter
        ''' <summary>
        ''' Deriving from the adapter gives access to its name conversion. The table is converted to
        ''' the file's names, written without encryption, then restored so the in-memory table keeps
        ''' the program's names.
        ''' </summary>
        Public Sub Write(table As dstMaster.M01DataTable, no As String)
            ConvertNameForXmlFile(table)
            clsXml.gsbWriteXml(String.Format(clsConstPath.GCstrJigyoshoFile, no), table)
            RestoreNameForProgram(table)
        End Sub
    End Class

    '''<summary>入力欄に値を入れ、欄を離れたときと同じくバインド先の行へ書く（名前, 値, 名前, 値, ...）。</summary>
    Private Shared Sub Fill(master As Object, ParamArray nameValues As String())
        ' The arguments are read as name/value pairs. An odd count makes nameValues(i + 1) throw
        ' on the last name.
        For i As Integer = 0 To nameValues.Length - 1 Step 2
            Dim box = Part(Of Control)(master, nameValues(i))
            box.Text = nameValues(i + 1)
            ' WriteValue pushes the text into the bound row at once, as leaving the field would.
            ' Without it, the register buttons would validate the row's old, empty value.
            box.DataBindings("Text").WriteValue()
        Next
    End Sub

    Private Shared Sub SetVersion(value As String)
        ' CreateSubKey opens or creates the key. Nothing removes the value, and DeleteValue with
        ' False does not throw when the value is already gone.
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(KeyTS)
            If value Is Nothing Then k.DeleteValue("Version", False) Else k.SetValue("Version", value)
        End Using
    End Sub

    Private Shared Function FindOffice(no As String) As dstMaster.M01Row
        Dim dst As New dstMaster
        ' Returns Nothing unless the adapter finds exactly one row for the number.
        If New dstMasterTableAdapters.clsM01TableAdapter().FillByKey(dst.M01, no, True) <> 1 Then Return Nothing
        Return dst.M01(0)
    End Function

    '''<summary>日本語の Windows（ANSI コードページ 932）で動くプログラムなので、カルチャを ja-JP にする。</summary>
    Private ReadOnly _culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        SetVersion("1.0.0")
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetVersion("1.0.0")
        Threading.Thread.CurrentThread.CurrentCulture = _culture
    End Sub

    Private Shared Function RunStartup(app As Object) As StartupEventArgs
        Dim args As New StartupEventArgs(New ReadOnlyCollection(Of String)(New String() {}))
        ' Calls the private Startup handler directly with no sender and no command-line arguments.
        ' Its exceptions arrive wrapped in TargetInvocationException, and the args are returned so
        ' Cancel can be checked.
        app.GetType().GetMethod("MyApplication_Startup", Flags).Invoke(app, New Object() {Nothing, args})
        Return args
    End Function

    <Fact>
    Public Sub StartupReachesOfficeSelectionAndLogsTheConversions()
        ' パスワードのない旧版の事業所ファイルは、起動時の変換 C001 でパスワード "0000" を得て暗号化される
        Const Old As String = "1310000006"
        ' The old office row has a number and a name but no password, and it is written through
        ' OldM01Writer as an unencrypted file.
        Dim oldDst As New dstMaster
        Dim oldRow As dstMaster.M01Row = oldDst.M01.NewM01Row()
        oldRow(oldDst.M01.JigyoshoNoColumn) = Old
        oldRow.MeishoKanji = "旧版事業所"
        oldDst.M01.AddM01Row(oldRow)
        Call New OldM01Writer().Write(oldDst.M01, Old)

        Dim appType As Type = GetType(frmFormBase).Assembly.GetType("TorneLix.TS.My.MyApplication")
        ' MyApplication has no public constructor, so it is created with nonPublic set to True.
        Dim app As Object = Activator.CreateInstance(appType, True)
        Using a As New Answerer()
            Assert.False(RunStartup(app).Cancel)
            ' Startup is expected to raise exactly one message box, answered by the timer.
            Assert.Equal(1, a.Seen.Count)
        End Using
        ' After conversion, the adapter finds the office with password "0000", and the unencrypted
        ' file is gone.
        Assert.Equal("0000", FindOffice(Old).Password)
        Assert.False(IO.File.Exists(String.Format(clsConstPath.GCstrJigyoshoFile, Old)))
        DeleteOffice(Old)
        ' OnCreateMainForm sets MainForm, which must be the office selection screen.
        appType.GetMethod("OnCreateMainForm", Flags).Invoke(app, Nothing)
        Assert.IsType(Of frmJigyoshoSentaku)(appType.GetProperty("MainForm", Flags).GetValue(app))

        Dim dst As New dstTransaction
        Call New dstTransactionTableAdapters.clsT06TableAdapter().Fill(dst.T06)
        ' The conversion log in T06 must hold OK rows for both C001 and C002. NotEmpty also
        ' accepts rows left by earlier runs.
        Assert.NotEmpty(dst.T06.Select("ConvertId = 'C001' AND ConvertResult = 'OK'"))
        Assert.NotEmpty(dst.T06.Select("ConvertId = 'C002' AND ConvertResult = 'OK'"))
    End Sub

    <Fact>
    Public Sub StartupWithoutTheVersionKeyFailsWithTheCodesMessage()
        ' Removes Version so that the startup handler throws. The constructor's reset puts it back
        ' for later tests.
        SetVersion(Nothing)
        Dim app As Object = Activator.CreateInstance(GetType(frmFormBase).Assembly.GetType("TorneLix.TS.My.MyApplication"), True)
        Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() RunStartup(app))
        Assert.Equal("取込送信のレジストリ値が取得できません。", ex.InnerException.Message)
    End Sub

    <Fact>
    Public Sub LoginChecksThePasswordOfTheChosenOffice()
        Const No As String = "1310000002"
        SeedOffice(No, "pass1234", "テスト事業所")
        Try
            Using frm As New frmJigyoshoSentaku()
                frm.Show()
                Dim cmb = Part(Of ComboBox)(frm, "cmbJigyoshoNo")
                Dim txt = Part(Of TextBox)(frm, "txtPassword")
                Dim login = Part(Of Button)(frm, "cmdLogin")
                ' Chooses the office by its exact number; the name label must follow the
                ' selection.
                cmb.SelectedIndex = cmb.FindStringExact(No)
                Assert.Equal("テスト事業所", Part(Of Label)(frm, "lblJigyoshoName").Text)

                txt.Text = "wrong"
                ' With a wrong password, exactly one message box mentioning パスワード appears, no main
                ' screen opens, and LoginJigyoshoNo stays empty.
                Using a As New Answerer("frmStandAloneForm")
                    login.PerformClick()
                    Assert.Equal(1, a.Seen.Count)
                    Assert.Contains("パスワード", a.Seen(0))
                End Using
                Assert.Equal(String.Empty, clsTSLoginData.LoginJigyoshoNo)

                txt.Text = "pass1234"
                Using a As New Answerer("frmStandAloneForm")
                    login.PerformClick()
                    ' With the right password, no message box appears; the only thing seen is the
                    ' main screen, which the answerer closes.
                    Assert.Equal({"frmStandAloneForm"}, a.Seen.ToArray())
                End Using
                ' メイン画面を閉じると選択画面に戻り、ログインしていた事業所が前回分として残る
                Assert.Equal(No, clsTSLoginData.BeforeLoginJigyoshoNo)
                Assert.Equal("テスト事業所", clsTSLoginData.LoginJigyoshoName)
            End Using
        Finally
            ' The office is deleted even when an assertion fails, so later tests can seed the same
            ' number.
            DeleteOffice(No)
        End Try
    End Sub

    <Fact>
    Public Sub RegisteringAnOfficeRefusesAnEmptyRequiredFieldThenSaves()
        Const No As String = "1310000003"
        Try
            Using frm As New frmJigyoshoToroku()
                frm.Show()
                ' The register screen's fields and buttons live on clsMaster inside
                ' ClsFormJigyosho.
                Dim master As Object = Part(Of Object)(Part(Of Object)(frm, "ClsFormJigyosho"), "clsMaster")
                Fill(master, "txtJigyoshoNo", No)
                Fill(master, "txtMeishoKanji", "テスト事業所", "txtYubinBango", "1000001", "txtJushoKana", "ﾄｳｷｮｳﾄ", "txtJushoKanji", "東京都",
                     "txtDenwa", "03-1234-5678", "txtDaihyoshaSimeiKana", "ﾃｽﾄ ﾀﾛｳ", "txtDaihyoshaSimeiKanji", "テスト太郎", "txtDaihyoshaShokumei", "代表")
                Dim register = Part(Of Button)(master, "cmdRegisterBottom")

                ' Every required field except 名称(カナ) is filled, so registering gives one message
                ' naming that field and saves nothing.
                Using a As New Answerer()
                    register.PerformClick()
                    Assert.Equal(1, a.Seen.Count)
                    Assert.Contains("名称(カナ)", a.Seen(0))
                End Using
                Assert.Null(FindOffice(No))

                Fill(master, "txtMeishoKana", "ﾃｽﾄｼﾞｷﾞｮｳｼｮ")
                Using a As New Answerer()
                    register.PerformClick()
                    ' Once the kana name is filled, registering raises two message boxes, counted
                    ' but not read, and the office is saved.
                    Assert.Equal(2, a.Seen.Count)
                End Using
            End Using
            Dim saved = FindOffice(No)
            Assert.NotNull(saved)
            Assert.Equal("ﾃｽﾄｼﾞｷﾞｮｳｼｮ", saved(DirectCast(saved.Table, dstMaster.M01DataTable).MeishoKanaColumn))
            ' A newly registered office gets password "0000" without one being entered.
            Assert.Equal("0000", saved.Password)
        Finally
            DeleteOffice(No)
        End Try
    End Sub

    <Fact>
    Public Sub FolderSettingsRefuseAMissingFileThenSaveThePath()
        Dim csv As String = IO.Path.GetTempFileName()
        ' The CSV is written in Shift_JIS, the program's ANSI encoding.
        IO.File.WriteAllText(csv, "1,事業所" & vbCrLf, Text.Encoding.GetEncoding("Shift_JIS"))
        Using frm As New Form()
            Dim settei As New clsFormSettei()
            frm.Controls.Add(settei)
            frm.Show()
            settei.gsbInit()
            ' There are four path selectors, ClsSelectPath1 to ClsSelectPath4, inside
            ' ClsSelectWorkPath. All are unchecked, so only path1 is validated below.
            Dim paths = Enumerable.Range(1, 4).Select(Function(i) Part(Of clsSelectPath)(Part(Of Object)(settei, "ClsSelectWorkPath"), "ClsSelectPath" & i)).ToArray()
            Dim path1 = paths(0)
            For Each p In paths
                p.Checked = False
            Next
            Dim register = Part(Of Button)(settei, "cmdRegister")

            path1.Checked = True
            ' A path with ".none" appended does not exist, so registering gives one message
            ' containing ありません.
            path1.Path = csv & ".none"
            Using a As New Answerer()
                register.PerformClick()
                Assert.Equal(1, a.Seen.Count)
                Assert.Contains("ありません", a.Seen(0))
            End Using

            path1.Path = csv
            Using a As New Answerer()
                register.PerformClick()
                ' With the real file, registering raises two message boxes, and exactly one
                ' PathInfo row is stored, with that path as Path1.
                Assert.Equal(2, a.Seen.Count)
            End Using
        End Using
        Dim dst As New dstSetting
        Assert.Equal(1, New dstSettingTableAdapters.clsPathInfoTableAdapter().Fill(dst.PathInfo))
        Assert.Equal(csv, dst.PathInfo(0).Path1)
    End Sub

    <Fact>
    Public Sub OfficeMaintenanceUpdatesThenDeletesTheOfficeWithItsRows()
        Const No As String = "1310000005"
        SeedOffice(No, "pass1234", "保守前")
        Dim ms As New dstMaster
        Dim m03 = ms.M03.NewM03Row()
        ' An M03 row tied to the office shows, after the delete, that the office's rows are
        ' removed with it.
        m03("JigyoshoNo") = No : m03("ServiceShuruiCode") = "11" : m03("RegisterDate") = "20240401000000000"
        m03("TekiyouKaishiNengetsu") = "202404" : m03("KoufuJyoutai") = "届出済"
        ms.M03.AddM03Row(m03)
        Call New dstMasterTableAdapters.clsM03TableAdapter().Update(ms.M03)
        ' The logged-in office tells gsbInit which office to load for maintenance. It is reset in
        ' Finally.
        clsTSLoginData.LoginJigyoshoNo = No
        Try
            Using frm As New Form()
                ' ButtonPosition.Right is what makes the cmdRegisterRight and cmdDeleteRight
                ' buttons used below the ones clicked.
                Dim jigyosho As New clsFormJigyosho With {.ButtonPosition = ButtonPosition.Right}
                frm.Controls.Add(jigyosho)
                frm.Show()
                jigyosho.gsbInit()
                Dim master As Object = Part(Of Object)(jigyosho, "clsMaster")
                Fill(master, "txtMeishoKana", "ﾎｼｭｺﾞ", "txtMeishoKanji", "保守後", "txtYubinBango", "1000001", "txtJushoKana", "ﾄｳｷｮｳﾄ",
                     "txtJushoKanji", "東京都", "txtDenwa", "03-1234-5678", "txtDaihyoshaSimeiKana", "ﾃｽﾄ ﾀﾛｳ", "txtDaihyoshaSimeiKanji", "テスト太郎",
                     "txtDaihyoshaShokumei", "代表")
                Using a As New Answerer()
                    Part(Of Button)(master, "cmdRegisterRight").PerformClick()
                    Assert.Equal(2, a.Seen.Count)
                End Using
                Assert.Equal("保守後", FindOffice(No).MeishoKanji)

                Using a As New Answerer()
                    Part(Of Button)(master, "cmdDeleteRight").PerformClick()
                    ' The answerer confirms the delete. The first message must name the office
                    ' number.
                    Assert.Contains(No, a.Seen(0))
                End Using
            End Using
            Assert.Null(FindOffice(No))
            ' Both the M01 row and the office's M03 rows must be gone.
            Assert.Equal(0, New dstMasterTableAdapters.clsM03TableAdapter().FillBySearchKey(ms.M03, No))

            ' The logged-in office is gone now, so the screen opens on a new office.
            Using frm As New Form()
                Dim jigyosho As New clsFormJigyosho With {.ButtonPosition = ButtonPosition.Right}
                frm.Controls.Add(jigyosho)
                frm.Show()
                jigyosho.gsbInit()
                ' An editable office-number box means the screen opened for a new office.
                Assert.False(Part(Of TextBox)(Part(Of Object)(jigyosho, "clsMaster"), "txtJigyoshoNo").ReadOnly)
            End Using
        Finally
            clsTSLoginData.LoginJigyoshoNo = String.Empty
            DeleteOffice(No)
        End Try
    End Sub

    <Fact>
    Public Sub RegisteringAnAgentRefusesAnEmptyRequiredFieldThenSaves()
        Dim m02 As New dstMaster
        Dim adapter As New dstMasterTableAdapters.clsM02TableAdapter()
        Try
            Using frm As New frmDairininToroku()
                frm.Show()
                Dim master As Object = Part(Of Object)(Part(Of Object)(frm, "ClsFormDairinin"), "clsMaster")
                ' Every required field except 名称(漢字) and the kana name is filled, so registering
                ' gives one message naming 名称(漢字) and stores no M02 row.
                Fill(master, "txtJushoKanji", "東京都", "txtDaihyoshaSimeiKanji", "代理太郎", "txtDaihyoshaShokumei", "代表")
                Dim register = Part(Of Button)(master, "cmdRegisterRight")
                Using a As New Answerer()
                    register.PerformClick()
                    Assert.Equal(1, a.Seen.Count)
                    Assert.Contains("名称(漢字)", a.Seen(0))
                End Using
                ' FillByKey with no key counts every agent row; the Finally deletes the first row
                ' so that a rerun starts from zero.
                Assert.Equal(0, adapter.FillByKey(m02.M02))

                Fill(master, "txtMeishoKanji", "テスト代理人", "txtMeishoKana", "ﾃｽﾄﾀﾞｲﾘﾆﾝ")
                Using a As New Answerer()
                    register.PerformClick()
                    Assert.Equal(2, a.Seen.Count)
                End Using
            End Using
            Assert.Equal(1, adapter.FillByKey(m02.M02))
            Assert.Equal("テスト代理人", m02.M02(0)(m02.M02.MeishoKanjiColumn))

            ' 登録した代理人を開き、何も入力せずに戻る（Mono は閉じるときにどの欄も検証する）
            Using frm As New frmDairininToroku()
                frm.Show()
                Dim back = Part(Of Button)(Part(Of Object)(Part(Of Object)(frm, "ClsFormDairinin"), "clsMaster"), "cmdBack")
                ' Focus is placed on the back button, so leaving the previously focused field runs
                ' validation before the click. No message may appear, and the form must close.
                back.Focus()
                Using a As New Answerer()
                    back.PerformClick()
                    Assert.Empty(a.Seen)
                End Using
                Assert.False(frm.Visible)
            End Using
        Finally
            ' Deletes the agent saved by this test, if any, even when an assertion failed.
            If adapter.FillByKey(m02.M02) > 0 Then
                m02.M02(0).Delete()
                adapter.Update(m02.M02)
            End If
        End Try
    End Sub

End Class
