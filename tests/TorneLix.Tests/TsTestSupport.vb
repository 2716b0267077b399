Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports TorneLix.TS

''' <summary>
''' 複数のテストが使う準備：127.0.0.1 の空きポート、請求受付サーバーの代わり（stubs/BillingServer）の起動、
''' 本体の NetworkInfo、事業所の登録と削除、メッセージボックスに答えるタイマー。
''' </summary>
Friend Module TsTestSupport

    ''' <summary>127.0.0.1 の空きポート。</summary>
    Function FreePort() As Integer
        ' Port 0 lets the system choose a free loopback port. The listener is stopped before
        ' returning, so the port is free for the server to bind.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>テストの横の BillingServer.exe を、data を状態フォルダとして port で起動し、待ち受けを始めてから返す。</summary>
    Function StartBillingServer(port As Integer, data As String) As Process
        Dim bin As String = Path.GetDirectoryName(GetType(TsTestSupport).Assembly.Location)
        ' Runs BillingServer.exe from the test folder under mono, with the quoted executable path,
        ' the port and the quoted data folder as arguments. Standard output is redirected so its
        ' first line can be awaited.
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(bin, "BillingServer.exe"), port, data)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the server prints its first line, so the caller gets the process
        ' only once it is listening.
        p.StandardOutput.ReadLine() ' listening
        Return p
    End Function

    ''' <summary>テストの横の SendingClient.exe を、送信ソフトの場所としてレジストリ（clsSend が読む Path）に書く。</summary>
    Sub RegisterSendingClient()
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(clsRegistry.GCstrKeyS1CLOfficeClient)
            k.SetValue(clsRegistry.GCstrValueNameS1CLOfficeClient, Path.Combine(Path.GetDirectoryName(GetType(TsTestSupport).Assembly.Location), "SendingClient.exe"))
        End Using
    End Sub

    ''' <summary>本体の NetworkInfo（clsConstNetwork.URL はプロセスで一度だけここから読む）に 127.0.0.1 の空きポートを書く。</summary>
    Sub WriteNetworkInfo()
        Dim network As New DataTable("ネットワーク情報")
        network.Columns.Add("URL")
        network.Columns.Add("SessionTime", GetType(Long))
        network.Rows.Add("http://127.0.0.1:" & FreePort() & "/Shinsei/main", 1800000L)
        ' Putting the table in a DataSet named 設定情報 means its written XML has that dataset as
        ' root.
        Call New DataSet("設定情報").Tables.Add(network)
        ' NetworkInfo is written encrypted through gsbWriteXmlEnc, into SETTING DATA under the
        ' program's data folder.
        clsXml.gsbWriteXmlEnc(Path.Combine(clsConstPath.GCstrDataFolder, "SETTING DATA", "NetworkInfo"), network)
    End Sub

    ''' <summary>事業所を M01 に直接登録する（ログインの前提）。</summary>
    Sub SeedOffice(no As String, password As String, name As String)
        Dim dst As New dstMaster
        Dim row As dstMaster.M01Row = dst.M01.NewM01Row()
        row(dst.M01.JigyoshoNoColumn) = no
        row.Password = password
        row.MeishoKanji = name
        dst.M01.AddM01Row(row)
        Call New dstMasterTableAdapters.clsM01TableAdapter().Update(dst.M01, True)
    End Sub

    ''' <summary>登録した事業所を M01 から消す。</summary>
    Sub DeleteOffice(no As String)
        Dim dst As New dstMaster
        Dim adapter As New dstMasterTableAdapters.clsM01TableAdapter()
        ' Deletes only when exactly one row is found, so a number that was never registered is a
        ' no-op.
        If adapter.FillByKey(dst.M01, no, True) = 1 Then
            dst.M01(0).Delete()
            adapter.Update(dst.M01, True)
        End If
    End Sub

    ''' <summary>画面の Friend な部品（WithEvents のプロパティ、なければフィールド）を名前で取り出す。</summary>
    Function Part(Of T)(owner As Object, name As String) As T
        Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, Flags)
        ' A property is looked up first, then a field. If neither exists, GetField returns Nothing
        ' and GetValue throws; a part of another type makes DirectCast throw.
        Return DirectCast(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, Flags).GetValue(owner)), T)
    End Function

    ''' <summary>開いたメッセージボックスに OK で答え、指定の画面は閉じて、見たものを記録する。</summary>
    Friend NotInheritable Class Answerer
        Implements IDisposable
        Public ReadOnly Seen As New List(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread every 50 ms while any message loop runs,
        ''' including that of a modal message box, so it can answer boxes opened inside a click.
        ''' </summary>
        Private ReadOnly _timer As New Timer With {.Interval = 50}

        Public Sub New(ParamArray closeForms As String())
            AddHandler _timer.Tick,
                Sub()
                    ' The open-form list is copied first, because closing a form changes
                    ' Application.OpenForms during the loop.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "MessageBoxForm" Then
                            ' MessageBoxForm and its private msgbox_text field belong to the Mono
                            ' message box. Setting DialogResult ends that box's modal loop.
                            Seen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                            f.DialogResult = DialogResult.OK
                        ElseIf closeForms.Contains(f.GetType().Name) AndAlso f.Visible Then
                            Seen.Add(f.GetType().Name)
                            f.Close()
                        End If
                    Next
                End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing stops the timer, so message boxes opened after the Using block are no
            ' longer answered.
            _timer.Dispose()
        End Sub
    End Class

End Module
