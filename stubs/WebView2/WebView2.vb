' Stand-in for the WebView2 control (NuGet Microsoft.Web.WebView2): its WinForms control cannot initialise under Mono
' (CoreWebView2Environment.CreateAsync needs the Windows-only WebView2Loader.dll and Edge runtime). Compiled into
' TorneLix.TS under Namespace Global.Microsoft.Web.WebView2. The control loads the page that Source names (a file or
' http URL) and shows it as plain text: block elements on lines, table cells side by side. The page's links and
' buttons are shown below it: a link that opens a new window raises NewWindowRequested (and, if not handled, is
' opened here), another link is followed, and a button that saves the page (saveHtml()) raises DownloadStarting and
' writes the page to the ResultFilePath unless cancelled. Only the members the program calls.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports System.Windows.Forms

Namespace Global.Microsoft.Web.WebView2.Core

    Public Class CoreWebView2Environment
        Public ReadOnly Property UserDataFolder As String

        Private Sub New(folder As String)
            UserDataFolder = folder
        End Sub

        ''' <summary>
        ''' Only creates the folder and returns a completed task. The real CreateAsync looks for the
        ''' WebView2 runtime and throws when it is missing.
        ''' </summary>
        Public Shared Function CreateAsync(Optional browserExecutableFolder As String = Nothing, Optional userDataFolder As String = Nothing, Optional options As Object = Nothing) As Task(Of CoreWebView2Environment)
            If userDataFolder IsNot Nothing Then Directory.CreateDirectory(userDataFolder)
            Return Task.FromResult(New CoreWebView2Environment(userDataFolder))
        End Function
    End Class

    Public Class CoreWebView2Settings
        Public Property AreDefaultContextMenusEnabled As Boolean = True
        Public Property AreDevToolsEnabled As Boolean = True
        Public Property IsZoomControlEnabled As Boolean = True
        Public Property AreBrowserAcceleratorKeysEnabled As Boolean = True
        Public Property IsPinchZoomEnabled As Boolean = True
        Public Property IsSwipeNavigationEnabled As Boolean = True
    End Class

    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
        Public Property IsSuccess As Boolean = True
    End Class

    Public Class CoreWebView2NewWindowRequestedEventArgs
        Inherits EventArgs
        Public Property Uri As String
        Public Property Handled As Boolean
    End Class

    Public Class CoreWebView2DownloadStartingEventArgs
        Inherits EventArgs
        Public Property ResultFilePath As String
        Public Property Cancel As Boolean
    End Class

    Public Class CoreWebView2
        ''' <summary>
        ''' Nothing in this stub reads these settings, so setting them changes nothing. In the real
        ''' control they switch browser features.
        ''' </summary>
        Public ReadOnly Property Settings As New CoreWebView2Settings
        Public Event NewWindowRequested As EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)
        Public Event DownloadStarting As EventHandler(Of CoreWebView2DownloadStartingEventArgs)

        Friend Sub RaiseNewWindowRequested(e As CoreWebView2NewWindowRequestedEventArgs)
            RaiseEvent NewWindowRequested(Me, e)
        End Sub

        Friend Sub RaiseDownloadStarting(e As CoreWebView2DownloadStartingEventArgs)
            RaiseEvent DownloadStarting(Me, e)
        End Sub
    End Class

End Namespace

Namespace Global.Microsoft.Web.WebView2.WinForms

    Public Class CoreWebView2CreationProperties
    End Class

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        ' A RichTextBox: Mono's TextBox sets its height back to its own (one line) when its handle is made, under Dock Fill.
        Private ReadOnly _text As New RichTextBox With {.ReadOnly = True, .ScrollBars = RichTextBoxScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .BackColor = Color.White}
        Private ReadOnly _actions As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        Private _source As Uri
        Private _html As String = ""

        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property DefaultBackgroundColor As Color = Color.White
        Public Property ZoomFactor As Double = 1.0R
        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2
        Public Event CoreWebView2InitializationCompleted As EventHandler(Of Core.CoreWebView2InitializationCompletedEventArgs)

        Public Sub New()
            Controls.Add(_text)
            Controls.Add(_actions)
        End Sub

        ''' <summary>
        ''' Completes at once and raises CoreWebView2InitializationCompleted inside this call, with
        ''' IsSuccess always True, and ignores environment. The real control initialises
        ''' asynchronously and raises the event later.
        ''' </summary>
        Public Function EnsureCoreWebView2Async(Optional environment As Core.CoreWebView2Environment = Nothing) As Task
            If _CoreWebView2 Is Nothing Then
                _CoreWebView2 = New Core.CoreWebView2()
                RaiseEvent CoreWebView2InitializationCompleted(Me, New Core.CoreWebView2InitializationCompletedEventArgs())
            End If
            Return Task.FromResult(0)
        End Function

        ''' <summary>The page shown: setting it loads and shows the page.</summary>
        Public Property Source As Uri
            Get
                Return _source
            End Get
            Set(value As Uri)
                ' Loads the page synchronously inside the setter, so read or download errors reach
                ' the caller. The real setter only starts an asynchronous navigation.
                _source = value
                If value.IsFile Then
                    _html = File.ReadAllText(value.LocalPath)
                Else
                    Using client As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                        _html = client.DownloadString(value)
                    End Using
                End If
                ShowPage(_html)
            End Set
        End Property

        Private Sub ShowPage(html As String)
            Dim body As String = Regex.Replace(html, "<(script|style|head)\b.*?</\1\s*>|<!--.*?-->", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            body = Regex.Replace(body, "\s+", " ")
            body = Regex.Replace(body, "<br\s*/?>|</(p|div|tr|h\d|li|table|form)\s*>", vbCrLf, RegexOptions.IgnoreCase)
            body = Regex.Replace(body, "</t[dh]\s*>", "　", RegexOptions.IgnoreCase)
            body = WebUtility.HtmlDecode(Regex.Replace(body, "<[^>]*>", ""))
            _text.Text = String.Join(vbCrLf, Array.ConvertAll(body.Split({vbCrLf}, StringSplitOptions.None), Function(l) l.Trim()))
            _actions.Controls.Clear()
            For Each m As Match In Regex.Matches(html, "<a\b([^>]*)>(.*?)</a>|<(?:input|button)\b([^>]*)>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Dim attributes As String = m.Groups(1).Value & m.Groups(3).Value
                Dim label As String = WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]*>", "").Trim())
                If label = "" Then label = Attribute(attributes, "value")
                Dim href As String = Attribute(attributes, "href"), onclick As String = Attribute(attributes, "onclick")
                Dim action As Action = Nothing
                If onclick.Contains("saveHtml()") Then
                    action = AddressOf SavePage
                ElseIf href <> "" AndAlso Not href.StartsWith("#") AndAlso Not href.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) Then
                    Dim target As New Uri(_source, href)
                    Dim newWindow As Boolean = Attribute(attributes, "target") = "_blank"
                    action = Sub() Follow(target, newWindow)
                End If
                If action Is Nothing OrElse label = "" Then Continue For
                Dim link As New LinkLabel With {.Text = label, .AutoSize = True}
                AddHandler link.LinkClicked, Sub() action()
                _actions.Controls.Add(link)
            Next
        End Sub

        Private Shared Function Attribute(attributes As String, name As String) As String
            Dim m As Match = Regex.Match(attributes, "\b" & name & "\s*=\s*(""([^""]*)""|'([^']*)'|(\S+))", RegexOptions.IgnoreCase)
            Return If(m.Success, WebUtility.HtmlDecode(m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value), "")
        End Function

        Private Sub Follow(target As Uri, newWindow As Boolean)
            If newWindow Then
                Dim e As New Core.CoreWebView2NewWindowRequestedEventArgs With {.Uri = target.ToString()}
                CoreWebView2.RaiseNewWindowRequested(e)
                If e.Handled Then Return
            End If
            ' A new-window link that no handler takes opens in this same control. The real control
            ' opens a separate popup window.
            Source = target
        End Sub

        ''' <summary>The page's save button: a download of the page, named after the page's file.</summary>
        Private Sub SavePage()
            Dim e As New Core.CoreWebView2DownloadStartingEventArgs With {
                .ResultFilePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads", Path.GetFileName(_source.LocalPath))}
            CoreWebView2.RaiseDownloadStarting(e)
            ' Writes the page's HTML text, where a real download writes the bytes sent by the
            ' server.
            If Not e.Cancel Then File.WriteAllText(e.ResultFilePath, _html)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
