' Progress window that drives a download of the given file list and shows its status. Load widens
' and centres the form, and Shown starts bgWorker, which runs clsDownloadLogic.gsbDownloadShisan
' off the UI thread and stores its result in shorikekkaFlag. When the worker finishes, any open
' confirmation dialog is dismissed, errors are reported on the form's thread, and gsbShowComplete
' closes the form. The flags isDownloading and isLastFile, together with the logic's isFileSaving,
' decide whether a close is confirmed, refused, or delayed until saving ends.
Partial Public Class frmDownload

    'ダウンロードロジック
    Private pclsDownloadLogic As New clsDownloadLogic(Me)

    ''' <summary>
    ''' Holds the cancel confirmation dialog while it is open. Other methods set its DialogResult to
    ''' dismiss it when the download ends or can no longer be cancelled.
    ''' </summary>
    Private cancelFrm As frmQuestionDialog

    ''' <summary>
    ''' Starts True, so closing before completion asks for confirmation. gsbShowComplete,
    ''' gsbDownloadCancel and gsbUpdateCancelDisable set it to False.
    ''' </summary>
    Private isDownloading As Boolean = True
    ''' <summary>
    ''' Set True only by gsbUpdateCancelDisable. Together with isFileSaving, it makes FormClosing
    ''' refuse to close.
    ''' </summary>
    Private isLastFile As Boolean
    ''' <summary>
    ''' Holds the Boolean returned by gsbDownloadShisan. It is written on the worker thread and is
    ''' public so the caller can read it after the form closes.
    ''' </summary>
    Public shorikekkaFlag As Boolean

    Private pDownloadPath As String
    Private pShisanDownloadJouhou As List(Of clsDownloadLogic.ShisanDownloadInfo)

    Public Sub New(downloadPath As String, shisanDownloadJouhou As List(Of clsDownloadLogic.ShisanDownloadInfo))
        pDownloadPath = downloadPath
        pShisanDownloadJouhou = shisanDownloadJouhou
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The caption starts with "0" as the percent argument. gsbShowComplete later passes "100"
        ' and gsbChangeDownloadStatus passes the current percent.
        Me.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1007, {"0", clsConstNetwork.URL})
        lblDownloadMsg.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1002,
                                                   {clsDownloadConst.GCstrShoriName & "しています。"})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Private Sub frmDownload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォームサイズの調整
        Call clsControl.gsbAjustForm(Me)
        'フォーム最大長の調整
        gsbAjstFrmSize()
        '親ウィンドウ内での中央に表示
        Dim pwa As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Me)
        ' Integer centring within the working area. For example, with the area at X 0 and 1920
        ' wide and the form 600 wide, X = 0 + (1920 - 600) \ 2 = 660.
        pwa.Location = New Point(pwa.X + (pwa.Width - Me.Width) \ 2,
                                 pwa.Y + (pwa.Height - Me.Height) \ 2)
        Me.Location = pwa.Location
    End Sub

    Private Sub frmDownload_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Started from Shown rather than Load, so the window is already visible before work
        ' begins.
        bgWorker.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork
        ' Runs on the worker thread, so an exception here reaches RunWorkerCompleted as e.Error.
        Me.shorikekkaFlag = Me.pclsDownloadLogic.gsbDownloadShisan(Me.pDownloadPath, Me.pShisanDownloadJouhou)
    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        If Not cancelFrm Is Nothing Then
            ' Forcing Cancel ends that dialog's ShowDialog, so psbConfirmDownloadCancel returns
            ' False instead of cancelling a download that has already finished.
            cancelFrm.DialogResult = DialogResult.Cancel
        End If

        If e.Cancelled Then
            '何もしない
            Exit Sub
        End If

        If Not e.Error Is Nothing Then
            ' エラー(例外発生)時の処理を行う。
            Try
                ' Marshals the report onto the form's thread. Any failure of Invoke itself is
                ' swallowed, so the completion step below still runs.
                Me.Invoke(New gsbExceptionReceptForMultithreadDelegate(AddressOf gsbExceptionReceptForMultithread), e.Error)
            Catch ex As Exception
            End Try
        End If

        ' 処理完了画面と処理完了音声を出力する。
        Call gsbShowComplete()
    End Sub

    Public Delegate Sub gsbDownloadCancelDelegate()
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        psbConfirmDownloadCancel()
    End Sub

    ''' <summary>
    ''' There are three cases. While downloading, the user is asked, and only an OK answer lets the
    ''' close proceed. After the last file starts saving, the close is refused. Otherwise, the form
    ''' waits for saving to end.
    ''' </summary>
    Private Sub frmDownload_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'ダウンロード処理中の時
        If isDownloading Then
            'cancelがtrueの場合、処理を中断する
            e.Cancel = Not psbConfirmDownloadCancel()
            If e.Cancel Then
                Exit Sub
            End If

            '最後のファイルをダウンロード中、且つそのファイルの保存処理が行われている時
        ElseIf isLastFile AndAlso pclsDownloadLogic.isFileSaving Then
            e.Cancel = True
            Exit Sub
        End If

        cmdCancel.Enabled = False
        'ファイルの保存処理が終了するまで待機する
        While pclsDownloadLogic.isFileSaving
            ' Polls every 50 ms and pumps messages so the window stays responsive. The loop ends
            ' only once isFileSaving becomes False.
            System.Threading.Thread.Sleep(50)
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Every close that reaches here reports Cancel, including the close that follows
        ' gsbShowComplete.
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' フォームサイズの調整（Form長さの調整）
    ''' </summary>
    ''' <remarks></remarks>	
    Public Sub gsbAjstFrmSize()

        ' Tracks the largest Shift_JIS byte count of the status text across all files. With an
        ' empty list it stays 0.
        Dim intMaxFileNameByte As Integer = 0
        For Each fileInfo As clsDownloadLogic.ShisanDownloadInfo In Me.pShisanDownloadJouhou
            ' Rounds up to whole KB. For example, 1025 bytes gives (1025 + 1023) \ 1024 = 2, and 0
            ' bytes gives 0.
            Dim strFileSize As String = clsMessage.gfnGroupingDigit((fileInfo.FileSize + 1023) \ 1024) 'KB単位

            Dim str As String = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1008,
                                                                   {strFileSize, strFileSize, fileInfo.DispFileName})

            ' Shift_JIS counts full-width characters as 2 bytes and half-width as 1, which serves
            ' as a rough width measure.
            Dim intByteCount As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str)

            If intMaxFileNameByte < intByteCount Then
                intMaxFileNameByte = intByteCount
            End If

        Next

        'フォームの最大長を算出
        Dim intMaxLengthOfForm As Integer = intMaxFileNameByte * 6 + CM.clsDownloadConst.GCintJushinChuWidthForForm
        ' Allows 6 pixels per byte plus the label allowance. For example, 50 bytes gives 50 * 6 +
        ' 85 = 385.
        Dim intWidthOfScreen As Integer = Screen.GetWorkingArea(Me).Width

        'フォーム長も画面の最大長を超えない場合、全てのファイルのフルパスを表示する。
        Me.Width = Math.Max(Me.Width, Math.Min(intMaxLengthOfForm, intWidthOfScreen))

        '「受信中 :」以降の文字数もフォームの幅によって表示する。（「...」で省略）
        lblJushinchu.MaximumSize = New Size(Math.Min(intMaxLengthOfForm, Me.Width - CM.clsDownloadConst.GCintJushinChuWidthForLabel), lblJushinchu.Height)
    End Sub

    Public Delegate Sub gsbChangeDownloadStatusDelegate(dc As Dictionary(Of DownloadFormItems, String))
    ''' <summary>
    ''' ダウンロード状態表示の変更
    ''' </summary>
    ''' <remarks></remarks>	
    Public Sub gsbChangeDownloadStatus(dc As Dictionary(Of DownloadFormItems, String))

        ' The percent, jushinzumi, jushinzumiTotal, fileNum and fileNumTotal keys must be present,
        ' because Item throws on a missing key.
        Me.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1007, {dc.Item(DownloadFormItems.percent), CM.clsConstNetwork.URL})
        ' The percent text must convert to an integer within the progress bar's range, or setting
        ' Value throws.
        prbShinchoku.Value = CInt(dc.Item(DownloadFormItems.percent))

        ' The jushinchu line is optional, but when it is given, jushinchuTotal and fileName are
        ' required too.
        If dc.ContainsKey(DownloadFormItems.jushinchu) Then
            lblJushinchu.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1008,
                                                                   {dc.Item(DownloadFormItems.jushinchu),
                                                                    dc.Item(DownloadFormItems.jushinchuTotal),
                                                                    dc.Item(DownloadFormItems.fileName)})
        End If

        lblJushinzumi.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1009,
                                                                {dc.Item(DownloadFormItems.jushinzumi),
                                                                 dc.Item(DownloadFormItems.jushinzumiTotal),
                                                                 dc.Item(DownloadFormItems.fileNum),
                                                                 dc.Item(DownloadFormItems.fileNumTotal)})

        ' The transfer rate label keeps its previous text when this key is absent.
        If dc.ContainsKey(DownloadFormItems.transferRate) Then
            lblTensoRitsu.Text = dc.Item(DownloadFormItems.transferRate)
        End If

    End Sub

    ''' <summary>
    ''' ダウンロード完了表示
    ''' </summary>
    ''' <remarks></remarks>	
    Public Sub gsbShowComplete()
        'ダウンロード処理中フラグをFalse
        isDownloading = False

        ' Shows 100 percent whatever the last reported value was.
        Me.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1007, {"100", CM.clsConstNetwork.URL})
        lblJushinchu.Text = "-"
        ' isDownloading is already False, so the Close that follows skips the confirmation in
        ' FormClosing.
        cmdCancel.Enabled = False

        'ダイアログを閉じる
        Me.Close()
    End Sub

    ''' <summary>
    ''' ダウンロードキャンセル確認
    ''' </summary>
    Private Function psbConfirmDownloadCancel() As Boolean

        Dim strQuestionMessage As String = clsMessage.gfnGetQuestionMessage(QuestionMessage.Q1003, {clsDownloadConst.GCstrShoriName})

        ' Button2 is the default, so pressing Enter does not confirm cancellation.
        cancelFrm = New frmQuestionDialog(strQuestionMessage, Windows.Forms.MessageBoxDefaultButton.Button2, False)
        Dim answer As DialogResult = cancelFrm.ShowDialog()
        ' The answer is read before disposal, so disposing here is harmless to the result.
        cancelFrm.Dispose()
        ' Only OK cancels the download, and returning True lets FormClosing proceed.
        If answer = DialogResult.OK Then
            gsbDownloadCancel()
            Return True
        End If

        ' Cleared so that later completion or gsbUpdateCancelDisable calls don't touch the
        ' dismissed dialog.
        cancelFrm = Nothing
        Return False
    End Function

    ''' <summary>
    ''' ダウンロード中断処理
    ''' </summary>
    ''' <remarks></remarks>	
    Public Sub gsbDownloadCancel()

        'ダウンロード処理中フラグをFalse
        isDownloading = False

        ' Stops the logic's transfer first, then requests cancellation of the worker.
        pclsDownloadLogic.gsbCancelAsyncDownloadClient()

        bgWorker.CancelAsync()
        If Not cancelFrm Is Nothing Then
            cancelFrm.DialogResult = DialogResult.OK
        End If

        ' On a modally shown form this ends the dialog. Because isDownloading is already False,
        ' FormClosing does not ask again.
        DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' 例外発生時（共通時）　エラーメッセージ出力（例外の発生が確定している場合）
    ''' </summary>
    ''' <param name="ex">例外</param>
    ''' <remarks></remarks>	
    Public Delegate Sub gsbExceptionReceptForMultithreadDelegate(ex As Exception)
    Public Sub gsbExceptionReceptForMultithread(ex As Exception)
        ' Passes the processing name and application version to the common exception handler.
        Call clsExceptionManager.gsbExceptionRecept(clsDownloadConst.GCstrShoriName,
                                           clsCommonProperties.GPstrAppVer, ex)
    End Sub

    ''' <summary>
    ''' キャンセルボタンDisable
    ''' </summary>
    ''' <remarks></remarks>	
    Public Delegate Sub gsbUpdateCancelDisableDelegate()
    ''' <summary>
    ''' Called once the last file is reached. It removes every way to cancel, including dismissing
    ''' an open confirmation with Cancel, so that the final save is not interrupted. FormClosing
    ''' then refuses to close while isFileSaving is set.
    ''' </summary>
    Public Sub gsbUpdateCancelDisable()
        'ダウンロード処理中フラグをFalse
        isDownloading = False
        isLastFile = True

        'キャンセルボタンDisable
        cmdCancel.Enabled = False

        If Not cancelFrm Is Nothing Then
            cancelFrm.DialogResult = DialogResult.Cancel
        End If

    End Sub

End Class
