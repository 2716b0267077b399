' Shows a confirmation dialog, then runs the login form's linkage call on a BackgroundWorker under
' a marquee progress bar and leaves the outcome in the login form's ResponseData before closing.
' In Question mode the call starts only after cmdYes; in Connect mode it starts as soon as the
' form loads. Each start goes through ShowLoginDialogAndStartThread, which may first ask for the
' password again. A Continue status from the worker loops back into that method. A Cancel click
' sets the worker's cancellation flag, which the login form's request and receive events read back
' through _loginForm_Connection.
Option Strict On

Imports System
Imports System.ComponentModel
Imports TorneLix.CM.frmLogin

Public Class frmAsync

    ''' <summary>
    ''' The login form supplies the URL and credentials and also holds the final ResponseData;
    ''' WithEvents lets _loginForm_Connection handle its request and receive events.
    ''' </summary>
    Private WithEvents _loginForm As New frmLogin

    Public Property LoginForm As frmLogin
        Get
            Return Me._loginForm
        End Get
        Set(value As frmLogin)
            Me._loginForm = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Question, so the dialog asks first unless the caller sets Connect before showing
    ''' it.
    ''' </summary>
    Private _startAsyncMode As AsyncMode = AsyncMode.Question

    Public Property StartAsyncMode As AsyncMode
        Get
            Return Me._startAsyncMode
        End Get
        Set(value As AsyncMode)
            Me._startAsyncMode = value
        End Set
    End Property

#Region "イベント処理"

    Private Sub frmSeikyuUketsukeAsync_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.PictureBox.Image = SystemIcons.Information.ToBitmap()
        Me.lblUrl.Text = Me.LoginForm.SendURL

        '入力モードを画面変換する
        Me.ConvertDisplay(StartAsyncMode)
        If StartAsyncMode = AsyncMode.Connect Then
            'OK/キャンセルボタンを表示しない場合はパスワードチェック
            '認証が取られていない場合はパスワードチェック
            ShowLoginDialogAndStartThread()
        End If
    End Sub

    Private Sub cmdYes_Click(sender As Object, e As EventArgs) Handles cmdYes.Click
        '画面変換
        ConvertDisplay(AsyncMode.Connect)

        '認証が取られていない場合はパスワードチェック
        ShowLoginDialogAndStartThread()
    End Sub

    Private Sub cmdNo_Click(sender As Object, e As EventArgs) Handles cmdNo.Click
        '前画面に戻らず、終了させる
        Me.Close()
    End Sub
    ''' <summary>
    ''' CancelAsync only raises the pending flag, and the form closes without waiting for the worker
    ''' to finish.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        '非同期処理を中断
        Me.BackgroundWorker.CancelAsync()
        Me.Close()
    End Sub

    ''' <summary>
    ''' During the exchange, each request or receive event is answered with the pending-cancel flag,
    ''' so a Cancel click asks the login form to stop at its next step.
    ''' </summary>
    Private Sub _loginForm_Connection(sender As Object, e As CancelEventArgs) Handles _loginForm.RequestComplete, _loginForm.RecieveComplete
        If Me.BackgroundWorker.CancellationPending Then
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "非同期実行"

    ''' <summary>
    ''' 処理完了のタイミングは判断しやすいように
    ''' フォームレベルで定義しておく
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        ' Complete yields the Response object and Continue yields the status value itself, so the
        ' completed handler tells them apart by type; any other status leaves Result as Nothing.
        Dim status As frmLogin.RenkeiStatus = Me.LoginForm.gfnDenshiSeikyuRenkeiOfLogin()
        Select Case status
            Case RenkeiStatus.Complete
                e.Result = Me.LoginForm.ResponseData
            Case RenkeiStatus.Continue
                e.Result = RenkeiStatus.Continue
            Case RenkeiStatus.Cancell
                e.Cancel = True
        End Select

    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted
        ' Clearing ResponseData on cancel means the caller sees no response at all.
        If e.Cancelled Then
            Me.LoginForm.ResponseData = Nothing
            Me.Close()
            Exit Sub
        End If

        If e.Error Is Nothing Then
            If e.Result IsNot Nothing Then
                If TypeOf e.Result Is clsNetworkManager.Response Then
                    Me.LoginForm.ResponseData = DirectCast(e.Result, clsNetworkManager.Response)
                End If
                If TypeOf e.Result Is frmLogin.RenkeiStatus Then
                    ' Continue shows the login prompt again when needed and restarts the worker;
                    ' Exit Sub keeps the dialog open for that second run.
                    If CType(e.Result, frmLogin.RenkeiStatus) = RenkeiStatus.Continue Then
                        ShowLoginDialogAndStartThread()
                        Exit Sub
                    End If
                End If
            End If
        Else
            '通信例外
            If TypeOf e.Error Is System.Net.WebException Then
                ' Failures are wrapped in a Response, so the caller still gets ResponseData; a
                ' WebException keeps its own Status, while other exceptions are tagged Success.
                Dim ex As System.Net.WebException = DirectCast(e.Error, System.Net.WebException)
                Me.LoginForm.ResponseData = New clsNetworkManager.Response("", Nothing, Nothing, Nothing, ex, ex.Status)
            Else
                Me.LoginForm.ResponseData = New clsNetworkManager.Response("", Nothing, Nothing, Nothing, e.Error, Net.WebExceptionStatus.Success)
            End If
        End If
        Me.Close()
    End Sub
#End Region

#Region "内部メソッド"
    ' ----------------------------------------------------------------------------
    '              名称 : 入力可能モード変換する
    '              機能 : 
    '              引数 : ARG1 WC/入力可能モード
    '            備考　:
    ' ----------------------------------------------------------------------------
    Private Sub ConvertDisplay(mode As AsyncMode)

        ' Question shows the icon, message and yes/no panel; Connect hides them and shows the
        ' second panel with a marquee bar.
        If mode = AsyncMode.Question Then

            '**Confirm
            Me.Text = "確認"
            Me.PictureBox.Visible = True
            Me.lblMessageBefore.Visible = True
            Me.pnlBefore.Visible = True

            Me.lblMessageAfter.Visible = False
            Me.pnlAfter.Visible = False
            Me.ProgressBar.Visible = False

        ElseIf mode = AsyncMode.Connect Then

            '**Connect
            Me.Text = "反映中"
            Me.PictureBox.Visible = False
            Me.lblMessageBefore.Visible = False
            Me.pnlBefore.Visible = False

            Me.lblMessageAfter.Visible = True
            Me.pnlAfter.Visible = True
            Me.pnlAfter.Focus()
            Me.ProgressBar.Style = ProgressBarStyle.Marquee
            Me.ProgressBar.Show()
        End If
    End Sub
    Private Sub ShowLoginDialogAndStartThread()
        ' Without a validated password, the password is cleared and the login form opens modally
        ' in input-only mode; Cancel there closes this dialog without starting the worker.
        If Not Me.LoginForm.HasValidatedPassword Then
            '有効期間外ならログインメッセージを表示し終了する。
            Me.LoginForm.Password = String.Empty
            Me.LoginForm.SetFocus()
            Me.LoginForm.InputOnly = True
            If Me.LoginForm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Me.Close()
                Exit Sub
            End If
        End If
        Me.BackgroundWorker.RunWorkerAsync()
    End Sub
    Public Enum AsyncMode As Integer
        Connect = 0
        Question = 1
    End Enum
#End Region

End Class
