' Runs file validation and send-data preparation behind a modal progress dialog. On Load the
' dialog scales itself and weights progress by file size, then starts bgWorker. DoWork runs each
' step on its own thread and polls the shared clsProgress value into the bar until that thread
' ends. The send-data step runs only if blnSendable is still True after the checks. Exceptions
' from either thread, or from DoWork itself, are stored in innerException, and closing is held
' back until the dialog has been shown for at least 500 ms.
Imports System.Threading

Public Class frmTorikomiProgress
    Private clsValidate As clsValidateFile
    Private errDataSet As dstError
    Private soshinInfo As clsSendData

    ''' <summary>
    ''' Set to False by any failed file check, a failed format/record-count check, or an exception
    ''' during checking; DoWork reads it to decide whether to build send data.
    ''' </summary>
    Public blnSendable As Boolean = True
    ''' <summary>
    ''' Counts from Load; FormClosing uses it to keep the dialog open for the minimum display time.
    ''' </summary>
    Private stopwatchForTorikomi As New Stopwatch

    ''' <summary>
    ''' Nothing unless a step failed; holds the exception from either worker thread or from DoWork.
    ''' </summary>
    Public innerException As Exception
    Private ReadOnly PCintMinDialogShowingTime As Integer = 500

    Public Sub New(ByVal clsValidate As clsValidateFile,
                   ByVal errDataSet As dstError,
                   ByVal SoshinInfo As clsSendData)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.clsValidate = clsValidate
        Me.errDataSet = errDataSet
        Me.soshinInfo = SoshinInfo
        Me.innerException = Nothing

    End Sub
    Private Sub frmTorikomiProgress_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Started first so the minimum display time counts from the moment the form loads.
        Me.stopwatchForTorikomi.Start()

        'ダイアログサイズの調整
        AdjustDialogSize()

        'プログレスバーの設定
        psbProgressStart()

        'BengetWorker でプログレスバーとファイル読込入力チェックを実行
        Me.bgWorker.WorkerReportsProgress = True
        ' DoWork runs off the UI thread, so the UI thread stays free to handle ProgressChanged and
        ' the Invoke calls from the worker threads.
        Me.bgWorker.RunWorkerAsync()

    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork

        ' psbUpdateProgressUntilJoin returns only when this thread has ended, so the check
        ' finishes before blnSendable is read below.
        Dim thCheckReadFile As New Thread(AddressOf pfnCheckReadFile)
        thCheckReadFile.Start()
        psbUpdateProgressUntilJoin(thCheckReadFile)

        '入力チェックの結果をデータセット(送信データ)にセットする
        If (Me.blnSendable) Then

            ' Skipped when any check failed or threw, so send data is built only from a fully
            ' passing batch.
            Dim thSetSendData As New Thread(AddressOf pfnSetSendData)
            thSetSendData.Start()
            psbUpdateProgressUntilJoin(thSetSendData)

        End If

    End Sub

    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        Me.progressBar.Value = e.ProgressPercentage
    End Sub


    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted

        ' e.Error only captures exceptions thrown in DoWork itself; exceptions from the inner
        ' threads reach innerException through gsbReThrowException.
        If (Not (e.Error Is Nothing)) Then
            Me.innerException = e.Error
        End If

        Me.Close()
    End Sub

    Private Sub frmTorikomiProgress_FormClosinng(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing


        'ダイアログがチラつく場合があるため、それを解消する
        While (Me.stopwatchForTorikomi.ElapsedMilliseconds < Me.PCintMinDialogShowingTime)

            ' Sleeping in small steps with DoEvents keeps the message loop running while waiting;
            ' e.g. if work ends at 120 ms, closing waits about 380 ms more.
            Thread.Sleep(50)
            Application.DoEvents()

        End While

    End Sub

    Private Sub psbUpdateProgressUntilJoin(ByVal th As Thread)
        Do

            ' Polls every 30 ms instead of joining, so the bar keeps moving while the thread runs.
            If (Not (th.IsAlive)) Then
                Exit Do
            End If

            ' Floors and clamps to the bar range, e.g. 37.8 gives 37, 105 gives 100, and -1 gives
            ' 0.
            Dim intNextProgress As Integer = Math.Max(Math.Min(CInt(Math.Floor(clsProgress.gsbGetCurrentProgress())), Me.progressBar.Maximum), Me.progressBar.Minimum)

            Me.bgWorker.ReportProgress(intNextProgress)
            Thread.Sleep(30)


        Loop
    End Sub

    Private Sub AdjustDialogSize()

        ' Captured before font scaling so the width difference below measures how much the label
        ' changed.
        Dim beforeSize As Size = Me.lblTorikomiProgressMessage.Size


        Dim grfx As Graphics = Graphics.FromHwnd(Me.Handle)

        ' At other DPIs fonts are scaled by 96/DpiX, e.g. 0.8 at 120 DPI.
        If (grfx.DpiX <> 96) Then
            clsControl.gsbAdjustFontSize(Me, (96 / grfx.DpiX))
        End If
        grfx.Dispose()

        Dim intDiffWidth As Integer = (Me.lblTorikomiProgressMessage.Size.Width - beforeSize.Width)

        If (Me.Font.Size > Me.lblTorikomiProgressMessage.Font.Size) Then
            ' Adds 100 px of extra width when the form font is larger than the label font.
            intDiffWidth = intDiffWidth + 100
        End If

        'ダイアログ調整の場合はラベルの位置を変更しない
        Me.Size = New Size(
                Me.Width + intDiffWidth,
                Me.Height + Me.lblTorikomiProgressMessage.Height - 12
            )


    End Sub
    Private Sub psbProgressStart()
        psbSetProgressWeighting()
        psbInitializeProgressBarSetting()
    End Sub

    Private Sub psbSetProgressWeighting()

        '初期データの取得
        Dim initializeData As New Dictionary(Of DataType, Long)
        ' Starts at 1 so the weight division never divides by zero; e.g. files of 300 and 699
        ' bytes give a total of 1000 and weights 0.3 and 0.699.
        Dim baseTotalSize As Long = 1

        For Each fileInfo In Me.soshinInfo.SeikyuFileArray

            Dim intFileSize As Long = clsFile.gfnGetFileInfo(fileInfo.FilePath, "情報").Length

            ' Add throws on a repeated FileType, so each file type may appear only once in
            ' SeikyuFileArray.
            initializeData.Add(fileInfo.FileType, intFileSize)
            baseTotalSize = baseTotalSize + intFileSize

        Next

        'プログレス初期化
        clsProgress.gsbInitializeProgress()

        For Each fileType As DataType In initializeData.Keys

            ' Each file type's weight is its share of the total byte size.
            clsProgress.FileWeights.Add(fileType.ToString(), New clsProgress.clsValidateWeight(initializeData(fileType) / baseTotalSize, False))

        Next

    End Sub


    Private Sub psbInitializeProgressBarSetting()

        With Me.progressBar

            .Enabled = True
            .Visible = True
            .Minimum = 0
            .Maximum = 100
            .Step = 1
            .Value = 0
            .Style = ProgressBarStyle.Blocks

        End With

        ' Paints the reset bar before the worker starts.
        Me.Refresh()

    End Sub

    Private Sub pfnCheckReadFile()

        Try

            ' Reset at the start of each run so a previous failure does not carry over.
            Me.blnSendable = True

            '入力チェックエラーのデータセットをクリア
            Me.errDataSet.Clear()

            For i As Integer = 0 To Me.soshinInfo.SeikyuFileArray.GetUpperBound(0)

                With Me.soshinInfo.SeikyuFileArray(i)

                    'ファイルの読込
                    Dim fileData As List(Of String()) = clsCsv.gfnGetCSVFileData(.FilePath)

                    ' Advances progress by this file type's CSV-read weight divided by the number
                    ' of files.
                    clsProgress.gsbIncrementProgress(clsProgress.FileWeights.Item(.FileType.ToString).SingleWeight.ReadCSV(False) / Me.soshinInfo.SeikyuFileArray.Length)

                    'データの入力チェック
                    Dim isOK As Boolean = Me.clsValidate.gfnValidateFile(.FilePath,
                                                                         .FileType.ToString,
                                                                         Me.soshinInfo.JigyoshoNo,
                                                                         Me.soshinInfo.SeikyuDate,
                                                                         Me.soshinInfo.KokuhoRengokaiCode,
                                                                         fileData)

                    'エラー件数
                    If (Me.clsValidate.Errors.Count > 0) Then
                        ' Merged after every file, so errDataSet collects errors from the whole
                        ' batch.
                        Me.errDataSet.Merge(Me.clsValidate.Errors)
                    End If

                    'エラーがあった場合
                    If (isOK = False) Then
                        ' One failing file marks the whole batch unsendable, but the loop goes on
                        ' so every file's errors are gathered.
                        blnSendable = False
                    End If

                End With
            Next

            '様式・レコード件数のチェック
            Dim ret As Boolean = Me.clsValidate.gfnYoshikiCheck(Me.soshinInfo.SeikyuFileArray,
                                                                Me.soshinInfo.JigyoshoNo)

            'エラー件数
            If (Me.clsValidate.Errors.Count > 0) Then
                Me.errDataSet.Merge(Me.clsValidate.Errors)
            End If

            ' The format/record-count check covers the whole file array, after all the per-file
            ' checks.
            If (ret = False) Then
                blnSendable = False
            End If


        Catch ex As Exception

            ' Marks the batch unsendable so DoWork does not go on to build send data.
            blnSendable = False

            ' Invoke runs the handler on the UI thread and waits for it; the thread then ends,
            ' which ends the progress polling.
            Me.Invoke(New gsbRethrowExceptionDelegate(AddressOf Me.gsbReThrowException), New Object() {ex})

            Return

        End Try

    End Sub

    Private Sub pfnSetSendData()

        Try

            Dim clsSend As New clsSend

            'データセット(送信データ)に結果をセット
            clsSend.gfnSetSendData(Me.soshinInfo)

        Catch ex As Exception

            ' A failure here is stored in innerException, and blnSendable is left as it was.
            Me.Invoke(New gsbRethrowExceptionDelegate(AddressOf Me.gsbReThrowException), New Object() {ex})

            Return

        End Try

    End Sub


    Public Delegate Sub gsbRethrowExceptionDelegate(ByVal ex As Exception)

    ''' <summary>
    ''' Only records the exception; callers on worker threads reach it through Invoke with
    ''' gsbRethrowExceptionDelegate.
    ''' </summary>
    Public Sub gsbReThrowException(ByVal ex As Exception)

        Me.innerException = ex

    End Sub

End Class
