' A modal progress form that runs one network request on a BackgroundWorker. It reports the
' outcome through DialogResult and the public response field. The Shown handler starts a stopwatch
' and the worker. DoWork calls clsNetworkManager.gfnDenshiSeikyuRenkei and uses Invoke to hand the
' result, or any exception, back to the UI thread. Completion sets OK unless the worker ended with
' an error. The Cancel button, or closing the form during the request, asks for confirmation first
' and then ends with Cancel. isCommunicating and cancelFrm are shared across these handlers, so a
' worker that finishes can dismiss an open confirmation dialog.
Imports System.Net
Imports System.Windows.Forms
Imports System.Net.WebExceptionStatus
Imports System.ComponentModel

Public Class frmCommunicate

    Private callerProcessName As ProcessName
    Private renkeiData As Dictionary(Of String, String)

    Public response As clsNetworkManager.Response

    Private cancelFrm As frmQuestionDialog
    Private isCommunicating As Boolean = True

    ''' <summary>
    ''' Counts FormClosing calls; the wait loop there ends on the second call or once the stopwatch
    ''' passes 500 ms.
    ''' </summary>
    Private cntClosing As Integer
    Private stopwatchForDl As New Stopwatch

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="targetProcessName">呼出元処理名</param>
    ''' <param name="renkeiData">リクエストとセットで送る渡され期情報</param>
    ''' <remarks></remarks>
    Sub New(ByVal targetProcessName As ProcessName, _
            ByVal renkeiData As Dictionary(Of String, String))

        ' Stored before InitializeComponent. The dictionary is later read on the worker thread.
        Me.renkeiData = renkeiData
        Me.callerProcessName = targetProcessName

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        '' 処理名
        Me.Text = clsConstNetwork.URL

        Me.lblCommunicateMsg.Text = pfnGetCommunicateMsg(targetProcessName)
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub frmCommunicate_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sizeBeforeAjust As Size = Me.lblCommunicateMsg.Size

        ' Measures how much gsbAjustForm grows the label, so the form can widen by the same
        ' amount.
        clsControl.gsbAjustForm(Me)

        Dim plusWitdh As Integer = lblCommunicateMsg.Size.Width - sizeBeforeAjust.Width

        ' If the form's font is larger than the label's, 100 extra pixels are added: for example,
        ' a label that grew by 40 px widens the form by 140 px.
        If Me.Font.Size > Me.lblCommunicateMsg.Font.Size Then
            plusWitdh += 100
        End If

        ' The height grows by the label height minus 12, so a 30 px label adds 18 px.
        Me.Size = New Size(Me.Width + plusWitdh, Me.Height + Me.lblCommunicateMsg.Height - 12)

    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>ダウンロード処理</summary>
    ''-------------------------------------------------------------------------
    Private Sub frmCommunicate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Started in Shown rather than Load, so the form is already visible. The stopwatch feeds
        ' the 500 ms limit in FormClosing.
        stopwatchForDl.Start()
        Me.bgWorker.RunWorkerAsync()
    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>非同期処理</summary>
    ''-------------------------------------------------------------------------
    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork
        Try

            ' Runs on the worker thread, with the timeout taken from
            ' clsConstNetwork.GCintTimeOutValue.
            Dim result As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(callerProcessName, renkeiData, "", clsConstNetwork.GCintTimeOutValue, True, False, AsyncMode.NotDisplay, True)

            Try
                ' Invoke runs psbSetResult on the UI thread. If the form is already gone, the
                ' failure is swallowed and response keeps its previous value.
                Me.Invoke(New psbSetResultDelegate(AddressOf psbSetResult), New Object() {result})

            Catch ex As Exception ' フォームが消えてしまった場合
                ' 何もしない
            End Try

        Catch ex As Exception
            'Webエラーの場合はメッセージ生成
            If TypeOf ex Is WebException Then
                'タイムアウトやの受信エラーの場合追加情報を渡す。
                Dim webException As WebException = DirectCast(ex, WebException)
                Dim errStatus As WebExceptionStatus = webException.Status
                ' Only timeouts and receive failures are wrapped with process-specific text from
                ' clsCMUtil.GetWebExceptionRepMsg; other web errors pass on unchanged.
                If errStatus = Timeout OrElse _
                    errStatus = ReceiveFailure Then

                    ' エラーメッセージに表示する追加情報を取得し、設定する。
                    ex = New clsExtendedWebException(DirectCast(ex, WebException), _
                                                     clsCMUtil.GetWebExceptionRepMsg(callerProcessName))
                End If
            End If

            ' The error is reported on the UI thread first, then the cancel path runs. Because the
            ' exception is caught here, RunWorkerCompleted gets no e.Error for it.
            Try
                ' UIスレッドで例外処理実行
                Me.Invoke(New gsbExceptionReceptForMultithreadDelegate(AddressOf gsbExceptionReceptForMultithread), New Object() {ex})
                ' キャンセル通知
                Me.Invoke(New psbCommunicateCancelDelegate(AddressOf psbCommunicateCancel))
            Catch ex1 As Exception ' フォームが消えてしまった場合
                ' 何もしない
            End Try
        End Try
    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>非同期処理終了時の制御</summary>
    ''-------------------------------------------------------------------------
    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                Handles bgWorker.RunWorkerCompleted

        ' Cleared first, so a later FormClosing skips the confirmation and lets the form close.
        isCommunicating = False
        Me.cmdCancel.Enabled = False

        ' 中止確認ダイアログが表示されていれば閉じる
        If Not cancelFrm Is Nothing Then
            ' Closing the open confirmation with Cancel makes psbConfirmCommunicateCancel treat it
            ' as not confirmed and return False.
            cancelFrm.DialogResult = DialogResult.Cancel
        End If

        ' バックグラウンド処理で例外が発生した場合
        If Not e.Error Is Nothing Then
            ' Reached only for exceptions thrown outside DoWork's own handlers, for example while
            ' wrapping the web exception.
            Try
                ' UIスレッドで例外処理実行
                Me.Invoke(New gsbExceptionReceptForMultithreadDelegate(AddressOf gsbExceptionReceptForMultithread), New Object() {e.Error})
            Catch ex As Exception    'フォームが消えてしまった場合
                '何もしない
            End Try
            Exit Sub
        End If

        ' Success path: closes the modal form with OK, and the caller then reads response.
        Me.DialogResult = DialogResult.OK
    End Sub
    ''-------------------------------------------------------------------------
    '''<summary>キャンセルボタン押下処理</summary>
    ''-------------------------------------------------------------------------
    Private Sub cmdCancel_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Call psbConfirmCommunicateCancel()
    End Sub

    ''' <summary>
    ''' フォーム閉時に子スレッド完了を待つ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmCommunicate_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' フォームクローズする場合
        If isCommunicating Then
            ' While the request runs, closing asks for confirmation first. A refusal cancels the
            ' close, unless the worker finished while the dialog was open; in that case the close
            ' goes ahead.
            e.Cancel = Not psbConfirmCommunicateCancel()
            If e.Cancel AndAlso isCommunicating Then
                Exit Sub
            End If
            e.Cancel = False
        End If
        ' The wait loop sleeps in 50 ms steps and pumps messages with DoEvents. It stops on the
        ' second closing call or after the stopwatch passes 500 ms. Because the stopwatch started
        ' at Shown, a close that comes later than that skips the wait.
        cntClosing += 1
        ' 親スレッドが先に死なないように処理を待つ
        Do Until cntClosing >= 2
            If stopwatchForDl.ElapsedMilliseconds > 500 Then Exit Do
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Shared, so it needs no instance. Only updateKakunin has a message; every other process name
    ''' gives String.Empty.
    ''' </summary>
    Public Shared Function pfnGetCommunicateMsg(ByVal targetProcessName As ProcessName) As String
        Select Case targetProcessName
            Case ProcessName.updateKakunin
                Return clsMessage.gfnGetInfomationMessage(InfomationMessage.I1002, New String() {clsConstRepMsg.GCstrReplaceI1002_1})
            Case Else
        End Select
        Return String.Empty
    End Function

    ''-------------------------------------------------------------------------
    ''' <summary>
    ''' ダウンロードキャンセル時の動作を定義
    ''' </summary>
    ''' <remarks></remarks>
    ''-------------------------------------------------------------------------
    Private Function psbConfirmCommunicateCancel() As Boolean
        ' Button2 is the default button. cancelFrm holds the dialog while it is open, so the
        ' worker's completion or psbCommunicateCancel can close it.
        Dim cntxt As String = clsMessage.gfnGetQuestionMessage(QuestionMessage.Q1003, New String() {clsConstRepMsg.GCstrReplaceQ1003_1})
        cancelFrm = New frmQuestionDialog(cntxt, Windows.Forms.MessageBoxDefaultButton.Button2, False)
        Dim answer As DialogResult = cancelFrm.ShowDialog
        cancelFrm.Dispose()
        ' Returns True only when the user answers OK, after the cancel path has run; otherwise
        ' cancelFrm is cleared and False is returned.
        If answer = DialogResult.OK Then
            psbCommunicateCancel()
            Return True
        End If
        cancelFrm = Nothing
        Return False
    End Function

    ''-------------------------------------------------------------------------
    ''' <summary>
    ''' 通信キャンセル処理
    ''' </summary>
    ''' <remarks></remarks>
    ''-------------------------------------------------------------------------
    Private Sub psbCommunicateCancel()
        ' CancelAsync only flags a cancellation request. DoWork does not read CancellationPending,
        ' so the network call itself goes on while the form closes with Cancel.
        Me.bgWorker.CancelAsync()
        isCommunicating = False
        Me.cmdCancel.Enabled = False

        ' 中止確認ダイアログが表示されていれば閉じる
        If Not cancelFrm Is Nothing Then
            cancelFrm.DialogResult = DialogResult.OK
        End If

        ' ダイアログの値をキャンセルに設定
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub psbSetResult(ByVal result As clsNetworkManager.Response)
        ' Runs on the UI thread through Invoke, so a caller reading response after ShowDialog sees
        ' a value that was set before the worker completed.
        response = result
    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>例外処理(マルチスレッド)</summary>
    '''<para>バックグラウンドスレッドからメインスレッドへエラー処理を渡す際に使用</para>
    '''<param name="ex">[in]例外</param>
    ''-------------------------------------------------------------------------
    Public Sub gsbExceptionReceptForMultithread(ByVal ex As Exception)
        ' Passes the error to clsExceptionManager together with the communicate-form identifier
        ' and the application version.
        clsExceptionManager.gsbExceptionRecept(clsConstForm.GCstrFormCommunicate, clsCommonProperties.GPstrAppVer, ex)
    End Sub

#Region "Delegate"
    '================================================================================
    '   Delegate
    '================================================================================
    ' Asyncメソッドで例外処理を行うため
    Delegate Sub gsbExceptionReceptForMultithreadDelegate(ByVal ex As Exception)

    ''' <summary>
    ''' Delegate types matching the methods that DoWork hands to Control.Invoke.
    ''' </summary>
    Delegate Sub psbCommunicateCancelDelegate()
    Delegate Sub psbSetResultDelegate(ByVal result As clsNetworkManager.Response)

#End Region

End Class
