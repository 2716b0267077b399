Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports TorneLix.SystemUpdate
Imports Xunit

''' <summary>
''' The update checks through UpdateManager, as the main program calls them, against the billing-server
''' stand-in; the installed layout (UPD beside the runner's BIN) gets the settings files as shipped.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Folder of the test assembly. The shipped UPD tree and UpdateProgram.exe are copied from
    ''' here.
    ''' </summary>
    Private ReadOnly bin As String = Path.GetDirectoryName(GetType(UpdateTests).Assembly.Location)
    ''' <summary>
    ''' The UPD folder under CmTestSupport.AppDir, deleted and rebuilt from the shipped copy by the
    ''' constructor before each test.
    ''' </summary>
    Private ReadOnly upd As String = Path.Combine(CmTestSupport.AppDir, "UPD")
    ''' <summary>
    ''' Each test instance gets its own temp folder, named with a GUID in "N" format (32 hex digits,
    ''' no dashes). It holds state.xml and files/, which the billing server process serves, so
    ''' assets from one test never reach another.
    ''' </summary>
    Private ReadOnly data As String = Path.Combine(Path.GetTempPath(), "upd-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Each dialog answered by Check adds one entry, "caption:first nested control text". The tests
    ''' read the message code by splitting on ':'.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Set by StartServer. Dispose kills it only while it is still running.
    ''' </summary>
    Private server As Process

    Public Sub New()
        ' Deleted first so that Install.log, staged RESOURCE exes and rewritten settings from an
        ' earlier test are gone. Without this, File.Copy (no overwrite) would throw on files that
        ' already exist.
        If Directory.Exists(upd) Then Directory.Delete(upd, True)
        For Each f As String In Directory.GetFiles(Path.Combine(bin, "UPD"), "*", SearchOption.AllDirectories)
            ' Relative path: the source root's length plus one for the separator is cut off. For
            ' example, bin\UPD\SETTING DATA\UpdateInfo.xml becomes upd\SETTING
            ' DATA\UpdateInfo.xml.
            Dim dest As String = Path.Combine(upd, f.Substring(Path.Combine(bin, "UPD").Length + 1))
            ' The nested target folder must exist before File.Copy can write into it.
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            File.Copy(f, dest)
        Next
        ' The installer's keys: the install path (the folder that holds 自立支援) and the version.
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\自立支援\取込送信V2")
            ' Two GetParent calls climb from AppDir to its grandparent, which is stored with a
            ' trailing "/".
            k.SetValue("SetupPath", Directory.GetParent(Directory.GetParent(CmTestSupport.AppDir).FullName).FullName & "/")
            ' The tests pass "1.0.0" as the running version, and the auto test expects this value
            ' to become "2.0.0" once the install finishes.
            k.SetValue("Version", "1.0.0")
        End Using
        ' files/ must exist before StartServer copies assets into it.
        Directory.CreateDirectory(Path.Combine(data, "files"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only a server that is still running is killed.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        CmTestSupport.Restore()
    End Sub

    ''' <summary>Starts the stand-in with the given assets (SystemKubun 4, UpdateKubun = kubun) and points the program at it.</summary>
    Private Sub StartServer(updateKubun As String, withAssets As Boolean, Optional extraAssets As String = "")
        ' Caller-supplied asset XML comes first. The master-change test passes withAssets False
        ' and describes all of its assets this way.
        Dim assets As String = extraAssets
        If withAssets Then
            ' Assets are served by bare name, so the update program is stored without its .exe
            ' extension.
            File.Copy(Path.Combine(bin, "UpdateProgram.exe"), Path.Combine(data, "files", "UpdateProgram"))
            ' The package asset is a zip with one entry, UpdateTest.txt, containing "2.0.0". The
            ' auto test later expects that file, with that text, in AppDir\BIN.
            Using zip As ZipArchive = ZipFile.Open(Path.Combine(data, "files", "TorneLixTS-2.0.0"), ZipArchiveMode.Create)
                Using w As New StreamWriter(zip.CreateEntry("UpdateTest.txt").Open())
                    w.Write("2.0.0")
                End Using
            End Using
            ' Two assets, both version 2.0.0 and SystemKubun 4, with the caller's UpdateKubun:
            ' ShisanKubun 00 for the update program and 04 for the system package.
            For Each a As String() In {New String() {"00", "UpdateProgram"}, New String() {"04", "TorneLixTS-2.0.0"}}
                assets &= "<Asset><ShisanKubun>" & a(0) & "</ShisanKubun><Version>2.0.0</Version><FileMei>" & a(1) & "</FileMei><SystemKubun>4</SystemKubun>" &
                          "<UpdateKubun>" & updateKubun & "</UpdateKubun><MessageHyoujiFlag>1</MessageHyoujiFlag><InstallKahiKubun>01</InstallKahiKubun></Asset>"
            Next
        End If
        ' With no assets this writes an empty <BillingServer/> body, which gives the menu test its
        ' up-to-date answer.
        File.WriteAllText(Path.Combine(data, "state.xml"), "<BillingServer>" & assets & "</BillingServer>")
        Dim port As Integer = FreePort()
        server = StartBillingServer(port, data)
        ' From here on the program talks to the local server on the chosen port.
        CmTestSupport.UseUrl("http://127.0.0.1:" & port & "/Shinsei/main")
    End Sub

    ''' <summary>Runs a check on the UI thread, answering every message with OK and keeping its text.</summary>
    Private Function Check(body As Func(Of Boolean)) As Boolean
        ' RunUi runs body on the UI thread. The second argument handles each window that appears
        ' while it runs.
        Return CmTestSupport.RunUi(body,
            Sub(f, text)
                ' Communication and download progress windows are left alone: they are not
                ' recorded and get no DialogResult.
                If TypeOf f Is TorneLix.CM.frmCommunicate OrElse TypeOf f Is TorneLix.CM.frmDownload Then Exit Sub
                ' The text comes from the first control one level below the form's top-level
                ' controls, since SelectMany flattens their children. If there is no such control,
                ' FirstOrDefault gives Nothing and the entry is just "caption:".
                messages.Add(f.Text & ":" & f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).Select(Function(c) c.Text).FirstOrDefault())
                ' Setting DialogResult closes a modal form, so every recorded message is answered
                ' OK.
                f.DialogResult = DialogResult.OK
            End Sub)
    End Function

    Private Sub SetUpdateKbn(kbn As String)
        ' The file is overwritten with UpdateKbn as its only setting. The settings-dialog test
        ' reads it back after choosing rdoManual.
        File.WriteAllText(Path.Combine(upd, "SETTING DATA", "UpdateSetting.xml"), "<dstUpdateSetting><tblUpdateSetting><UpdateKbn>" & kbn & "</UpdateKbn></tblUpdateSetting></dstUpdateSetting>")
    End Sub

    <Fact>
    Public Sub AutoCheckAtStartDownloadsTheUpdateAndHandsItToTheUpdateProgram()
        SetUpdateKbn("1")
        StartServer("03", True)

        ' Only the running version and one office number are given; every other argument is
        ' Nothing.
        Assert.True(Check(Function() UpdateManager.gfnCheckUpdateAuto("1.0.0", {"1310000001"}, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)))

        ' Exactly one message must appear, I0030, and its text must name the new version.
        Assert.Equal("I0030", messages.Single().Split(":"c)(0))
        Assert.Contains("2.0.0", messages(0))
        ' The update program applies the installer to BIN, logs it and sets the installed version.
        Dim log As String = Path.Combine(upd, "Install.log")
        ' The update program runs as its own process, so the log is polled every 200 ms for up to
        ' 20 s. AndAlso binds tighter than OrElse, so the loop stops on "log exists and contains
        ' OK" or on the deadline. ReadAllText runs only once the file exists. After a timeout, the
        ' asserts below fail and show the log text.
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until File.Exists(log) AndAlso File.ReadAllText(log).Contains("OK") OrElse Now > deadline
            Threading.Thread.Sleep(200)
        Loop
        Assert.Contains("1.0.0 -> 2.0.0 OK", File.ReadAllText(log))
        ' The zip entry written in StartServer lands in AppDir\BIN.
        Assert.Equal("2.0.0", File.ReadAllText(Path.Combine(CmTestSupport.AppDir, "BIN", "UpdateTest.txt")))
        Using k As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\自立支援\取込送信V2")
            Assert.Equal("2.0.0", k.GetValue("Version"))
        End Using
    End Sub

    <Fact>
    Public Sub ManualCheckFromTheMenuWithARegisteredOfficeSaysUpToDate()
        ' No assets, so the server offers nothing newer than the installed version.
        StartServer("03", False)
        ' The seeded office is removed in Finally even if the click throws.
        SeedOffice("1310000008", "pass", "更新確認事業所")
        Try
            ' The office-selection window's バージョン(V) → アップデートの確認(U), as the user picks it.
            Check(Function()
                      Using frm As New TorneLix.TS.frmJigyoshoSentaku()
                          ' The form is never shown. PerformClick runs the menu item's own
                          ' handler, and Using disposes the form afterwards.
                          Part(Of ToolStripMenuItem)(frm, "mnuCheckUpdate").PerformClick()
                      End Using
                      Return True
                  End Function)
        Finally
            DeleteOffice("1310000008")
        End Try

        Assert.Equal("I0070:取込送信システムは最新の状態です。", messages.Single())
        ' An up-to-date answer must leave RESOURCE without any staged exe.
        Assert.Empty(Directory.GetFiles(Path.Combine(upd, "RESOURCE"), "*.exe"))
    End Sub

    <Fact>
    Public Sub ManualCheckStagesTheUpdateForTheNextStart()
        StartServer("03", True)

        Assert.True(Check(Function() UpdateManager.gfnCheckUpdateManual("1.0.0", {"1310000001"}, Nothing, Nothing, Nothing)))

        ' Two messages in order: I0030, then I0050.
        Assert.Equal({"I0030", "I0050"}, messages.Select(Function(m) m.Split(":"c)(0)).ToArray())
        ' The staged file is named after the asset's FileMei, with ".exe" added.
        Assert.True(File.Exists(Path.Combine(upd, "RESOURCE", "TorneLixTS-2.0.0.exe")))
        Assert.Contains("<StartingUpdate>True</StartingUpdate>", File.ReadAllText(Path.Combine(upd, "SETTING DATA", "UpdateInfo.xml")))
    End Sub

    <Fact>
    Public Sub SendingIsBlockedByAStagedCompulsoryUpdate()
        StartServer("03", True)
        ' canSend starts True, so the assert shows that the call itself set it to False.
        Dim canSend As Boolean = True

        Assert.True(Check(Function() UpdateManager.gfnCheckUpdateSeikyuSend("1.0.0", canSend, {"1310000001"}, Nothing, Nothing, Nothing)))
        Assert.False(canSend)
        Assert.Equal({"I0080", "I0090"}, messages.Select(Function(m) m.Split(":"c)(0)).ToArray())

        ' Staged and not yet installed: the next send is refused at once.
        messages.Clear()
        ' Reset so the second call has to refuse again on its own.
        canSend = True
        Assert.True(Check(Function() UpdateManager.gfnCheckUpdateSeikyuSend("1.0.0", canSend, {"1310000001"}, Nothing, Nothing, Nothing)))
        Assert.False(canSend)
        Assert.Equal("E0040", messages.Single().Split(":"c)(0))
    End Sub

    <Fact>
    Public Sub MasterChangeInstallsTheCityMasterAtOnce()
        ' City masters (13) belong to the community-support input system (SystemKbn 3).
        Dim info As String = Path.Combine(upd, "SETTING DATA", "UpdateInfo.xml")
        ' The installed SystemKbn changes from 4 to 3 so that the SystemKubun 3 assets below
        ' apply.
        File.WriteAllText(info, File.ReadAllText(info).Replace("<SystemKbn>4</SystemKbn>", "<SystemKbn>3</SystemKbn>"))
        ' withAssets is False, so the update program is put in place by hand, and both assets come
        ' through extraAssets.
        File.Copy(Path.Combine(bin, "UpdateProgram.exe"), Path.Combine(data, "files", "UpdateProgram"))
        File.WriteAllText(Path.Combine(data, "files", "131016master"), "131016,千代田区,20250101")
        ' The city-master asset (ShisanKubun 13, city 131016) is version 20250101, newer than the
        ' 20240101 passed to the check.
        StartServer("03", False,
                    "<Asset><ShisanKubun>00</ShisanKubun><Version>2.0.0</Version><FileMei>UpdateProgram</FileMei><SystemKubun>3</SystemKubun><UpdateKubun>03</UpdateKubun></Asset>" &
                    "<Asset><ShisanKubun>13</ShisanKubun><ShichousonBangou>131016</ShichousonBangou><Version>20250101</Version>" &
                    "<FileMei>131016master</FileMei><SystemKubun>3</SystemKubun><UpdateKubun>03</UpdateKubun><MessageHyoujiFlag>1</MessageHyoujiFlag></Asset>")
        ' Starts False; the check must set it True.
        Dim mc01 As Boolean = False

        Assert.True(Check(Function() UpdateManager.gfnCheckUpdateMasterChange("1.0.0", mc01, {"1310000001"}, {"131016"}, {"千代田区"}, {"20240101"})))

        Assert.True(mc01)
        Assert.Equal("131016,千代田区,20250101", File.ReadAllText(Path.Combine(CmTestSupport.AppDir, "CONVERT", "131016master.CSV")))
        ' Unlike the auto test, the log is read at once with no polling.
        Assert.Contains("20240101 -> 20250101 OK", File.ReadAllText(Path.Combine(upd, "Install.log")))
    End Sub

    <Fact>
    Public Sub SettingsDialogWritesUpdateKbn()
        ' RunUi is called directly, so nothing is recorded. The handler selects rdoManual and
        ' clicks cmdEnter instead of answering OK.
        CmTestSupport.RunUi(
            Function()
                UpdateManager.gfnShowUpdateSetting()
                Return True
            End Function,
            Sub(f, text)
                DirectCast(f.Controls.Find("rdoManual", True)(0), RadioButton).Checked = True
                CmTestSupport.Click(f, "cmdEnter")
            End Sub)

        ' The manual choice is saved as UpdateKbn 2.
        Assert.Contains("<UpdateKbn>2</UpdateKbn>", File.ReadAllText(Path.Combine(upd, "SETTING DATA", "UpdateSetting.xml")))
    End Sub

End Class
