Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Shared by the Cm*/Update* tests: the installed layout around the runner (tests/run), the
''' program's server URL pointed at a billing-server listener on 127.0.0.1, and a driver that
''' answers the dialogs the code shows.
''' </summary>
Public Class CmTestSupport

    Public Class Reply
        Public ContentType As String = "text/xml; charset=UTF-8"
        Public Body As Byte()
        Public Disposition As String
    End Class

    ''' <summary>Answers one request (form or query fields); the default answers 0001.</summary>
    Public Shared Handler As Func(Of Dictionary(Of String, String), Reply)
    Public Shared ReadOnly Requests As New List(Of Dictionary(Of String, String))
    Public Shared ReadOnly Port As Integer
    Public Shared ReadOnly AppDir As String
    Private Shared ReadOnly listener As New HttpListener

    Shared Sub New()
        AppDir = Directory.GetParent(Application.ExecutablePath).Parent.FullName
        Port = FreePort()
        listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Shared ReadOnly Property BaseUrl As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    Private Shared ReadOnly UrlField As FieldInfo = GetType(TorneLix.CM.clsConstNetwork).GetField("URL")
    Private Shared savedUrl As String

    ''' <summary>
    ''' Points the program's server URL (clsConstNetwork.URL, read once from NetworkInfo) at the
    ''' listener and resets its handler and request log for one test; Restore puts the URL back.
    ''' </summary>
    Public Shared Sub Reset(handler As Func(Of Dictionary(Of String, String), Reply))
        If savedUrl Is Nothing Then savedUrl = CStr(UrlField.GetValue(Nothing))
        UrlField.SetValue(Nothing, BaseUrl & "Shinsei/main")
        CmTestSupport.Handler = handler
        SyncLock Requests
            Requests.Clear()
        End SyncLock
    End Sub

    ''' <summary>Points the program's server URL at another server (the stand-in) until Restore.</summary>
    Public Shared Sub UseUrl(url As String)
        If savedUrl Is Nothing Then savedUrl = CStr(UrlField.GetValue(Nothing))
        UrlField.SetValue(Nothing, url)
    End Sub

    Public Shared Sub Restore()
        If savedUrl IsNot Nothing Then UrlField.SetValue(Nothing, savedUrl)
        savedUrl = Nothing
    End Sub

    Public Shared Function Xml(body As String) As Reply
        Return New Reply With {.Body = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?><Response>" & body & "</Response>")}
    End Function

    Public Shared Function Kekka(code As String, Optional messageId As String = "", Optional naiyou As String = "") As String
        Return "<ShoriKekkaJouhou><KekkaCode>" & code & "</KekkaCode><MessageId>" & messageId & "</MessageId><MessageNaiyou>" & naiyou & "</MessageNaiyou></ShoriKekkaJouhou>"
    End Function

    Private Shared Sub Serve()
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Dim query As String = ctx.Request.Url.Query.TrimStart("?"c)
                If ctx.Request.HttpMethod = "POST" Then
                    Using r As New StreamReader(ctx.Request.InputStream)
                        query = r.ReadToEnd()
                    End Using
                End If
                Dim form As New Dictionary(Of String, String)
                form("path") = ctx.Request.Url.AbsolutePath
                Dim parsed = Web.HttpUtility.ParseQueryString(query, Encoding.UTF8)
                For Each key As String In parsed.AllKeys
                    form(key) = parsed(key)
                Next
                SyncLock Requests
                    Requests.Add(form)
                End SyncLock
                Dim rep As Reply = If(Handler Is Nothing, Xml(Kekka("0001")), Handler(form))
                ctx.Response.ContentType = rep.ContentType
                If rep.Disposition IsNot Nothing Then ctx.Response.AddHeader("Content-Disposition", rep.Disposition)
                ctx.Response.OutputStream.Write(rep.Body, 0, rep.Body.Length)
            Catch ex As Exception
            End Try
            Try
                ctx.Response.Close()
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Shared uiControl As Control
    Private Shared uiTimer As Windows.Forms.Timer
    Private Shared currentAnswer As Action(Of Form, String)
    Private Shared ReadOnly handled As New HashSet(Of Form)

    ''' <summary>
    ''' One UI thread for the whole run (Mono's WinForms keeps to one): a message loop with a timer
    ''' that hands each modal dialog that opens to the current answer.
    ''' </summary>
    Private Shared Sub StartUiThread()
        Dim ready As New ManualResetEvent(False)
        Dim th As New Thread(
            Sub()
                uiControl = New Control()
                uiControl.CreateControl()
                Dim h As IntPtr = uiControl.Handle
                ' Mono's WindowsFormsSynchronizationContext posts (BackgroundWorker completions) to one
                ' static control, made on whichever thread touched the type first: make it this one.
                SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                Dim field As FieldInfo = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic)
                If field IsNot Nothing Then field.SetValue(Nothing, uiControl)
                uiTimer = New Windows.Forms.Timer With {.Interval = 100}
                AddHandler uiTimer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.Visible AndAlso f.Modal AndAlso Not handled.Contains(f) AndAlso IsTop(f) AndAlso currentAnswer IsNot Nothing Then
                                handled.Add(f)
                                Try
                                    currentAnswer(f, MessageText(f))
                                Catch ex As Exception
                                    f.Close()
                                End Try
                            End If
                        Next
                    End Sub
                ready.Set()
                Application.Run()
            End Sub) With {.IsBackground = True}
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        ready.WaitOne()
        ' Leave the message loop before the runner unloads the tests, so WinForms is not torn down under it.
        AddHandler AppDomain.CurrentDomain.DomainUnload,
            Sub()
                uiControl.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                th.Join(5000)
            End Sub
    End Sub

    ''' <summary>
    ''' Runs body on the UI thread while answer handles each modal dialog that opens (message boxes
    ''' arrive with their text). Returns body's result.
    ''' </summary>
    Public Shared Function RunUi(Of T)(body As Func(Of T), answer As Action(Of Form, String)) As T
        If uiControl Is Nothing Then StartUiThread()
        Dim result As T
        Dim failure As Exception = Nothing
        Dim ar As IAsyncResult = uiControl.BeginInvoke(New MethodInvoker(
            Sub()
                handled.Clear()
                currentAnswer = answer
                ' The timer runs only while a test drives the UI, so the idle thread leaves other tests' forms alone.
                uiTimer.Start()
                Try
                    result = body()
                Catch ex As Exception
                    failure = ex
                End Try
                uiTimer.Stop()
                currentAnswer = Nothing
            End Sub))
        If Not ar.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("UI did not finish: " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name & "/" & f.Visible)) & " requests=" & Requests.Count)
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
        Return result
    End Function

    Private Shared Function IsTop(f As Form) As Boolean
        ' The last opened modal form is the one waiting for input.
        Return Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).LastOrDefault() Is f
    End Function

    Private Shared Function MessageText(f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    ''' <summary>Clicks the named button of a designer form.</summary>
    Public Shared Sub Click(f As Form, name As String)
        DirectCast(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

End Class
