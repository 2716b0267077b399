Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Downloads a list of assets one at a time. The calling thread blocks until each asset finishes,
''' while the WebClient events track progress, save each file and report to pfrm through Invoke. An
''' asset may take two requests: an XML reply that names a DownloadURL, then the data fetched from
''' that URL.
''' </summary>
Public Class clsDownloadLogic

    ''' <summary>
    ''' 画面
    ''' </summary>
    ''' <remarks></remarks>
    Dim pfrm As frmDownload
    ''' <summary>
    ''' ダウンロード用クライアント
    ''' </summary>
    ''' <remarks></remarks>
    Private dlClient As clsExtendWebClient
    ''' <summary>
    ''' I/F資産関連テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Private pclsIoShisanRelational As New clsIoShisanRelational()

    ''' <summary>
    ''' マルチスレッドの応答時間及び画面ステータス制御用
    ''' </summary>
    ''' <remarks></remarks>
    Private isBusy As Boolean = True

    ''' <summary>
    ''' 通信エラーキャンセルフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private isErrOrCancell As Boolean

    ''' <summary>
    ''' 現在通信中か否か（画面側から閉じる操作ができるか否かの制御に使用する）
    ''' </summary>
    ''' <remarks></remarks>
    Public isFileSaving As Boolean

    ''' <summary>
    ''' 保存先パス
    ''' </summary>
    ''' <remarks></remarks>
    Private pDownloadPath As String

    ''' <summary>
    ''' ダウンロードする資産のリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private pShisanDownloadJouhou As List(Of ShisanDownloadInfo)
    ''' <summary>
    ''' 今ダウンロードしているファイル情報
    ''' </summary>
    ''' <remarks></remarks>
    Private pNowShisanDownloadInfo As ShisanDownloadInfo
    ''' <summary>
    ''' 次にダウンロードする情報（初期化後は空）
    ''' </summary>
    ''' <remarks></remarks>
    Private pNextShisanDownloadInfo As ShisanDownloadInfo

    ''' <summary>
    ''' ダウンロード速度とベンチマークするためのストップウォッチオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Private stopwatchForDl As New Stopwatch()
    ''' <summary>
    ''' ダウンロード済みファイルのサイズ
    ''' </summary>
    ''' <remarks></remarks>
    Private pZumiFileSize As Long
    ''' <summary>
    ''' ダウンロード済みファイル全体のサイズ
    ''' </summary>
    ''' <remarks></remarks>
    Private pZumiFileSizeTotal As Long
    ''' <summary>
    ''' ダウンロード済みファイルの数
    ''' </summary>
    ''' <remarks></remarks>
    Private pZumiFileNum As Long
    ''' <summary>
    ''' ダウンロード済みファイル全体の数
    ''' </summary>
    ''' <remarks></remarks>
    Private pZumiFileNumTotal As Long

    ''' <summary>
    ''' timeとbytesReceivedのステート
    ''' </summary>
    ''' <remarks></remarks>
    Private plstMsBr As New List(Of Long())

    ''' <summary>
    ''' Keeps the form that every status, cancel and error report is sent to through Invoke.
    ''' </summary>
    Public Sub New(ByVal frm As frmDownload)
        pfrm = frm
    End Sub

    ''' <summary>
    ''' Leaves pfrm as Nothing. Every pfrm.Invoke call in this class sits inside a Try that swallows
    ''' the error, so the downloads still run without any screen updates.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 資産ダウンロード用ロジック
    ''' </summary>
    ''' <param name="strdownloadPath">保存先パス</param>
    ''' <param name="upShisanDownloadJouhou">ダウンロード対象資産情報</param>
    ''' <returns>処理結果</returns>
    ''' <remarks>新規</remarks>
    Public Function gsbDownloadShisan(ByVal strdownloadPath As String, ByVal upShisanDownloadJouhou As List(Of ShisanDownloadInfo)) As Boolean
        ' The totals below are the denominators for every percent shown. pZumiFileSizeTotal must
        ' be nonzero, because the percent figures use integer division by it.
        pDownloadPath = strdownloadPath
        pShisanDownloadJouhou = upShisanDownloadJouhou
        pZumiFileNumTotal = pShisanDownloadJouhou.Count
        For Each sdinfo As ShisanDownloadInfo In pShisanDownloadJouhou
            pZumiFileSizeTotal += sdinfo.FileSize
        Next sdinfo

        ' One client is built and reused for every asset, so its two event handlers are attached
        ' only once.
        Call psbCreateWebClient()

        For ii = 0 To pShisanDownloadJouhou.Count - 1
            pNowShisanDownloadInfo = pShisanDownloadJouhou(ii)
            ' For the last asset, pNextShisanDownloadInfo becomes a default structure whose
            ' ShisanKubun is Nothing. The completed handler and psbUpdateSavedState read that as
            ' the marker for the final download.
            If (ii + 1) <= (pShisanDownloadJouhou.Count - 1) Then
                pNextShisanDownloadInfo = pShisanDownloadJouhou(ii + 1)
            Else
                pNextShisanDownloadInfo = New ShisanDownloadInfo()
            End If
            ' Checked before each asset, so a cancel or an earlier failure stops the loop before
            ' the next request is sent.
            If isErrOrCancell Then Return False
            ' If the network check fails, the form is told to cancel and the method returns False
            ' without trying the remaining assets.
            If clsCMUtil.gfnCanNetworkConnection("アップデート資産をダウンロード") Then
                Dim uri = clsCMUtil.gfnCreateUriForGet(pfnCreateDownloadParam(pNowShisanDownloadInfo.ShisanKubun, pNowShisanDownloadInfo.ShichosonBangou))

                ' isBusy must be set before the async call starts, or the wait loop could pass
                ' straight through. Only the completed handler clears it.
                isBusy = True
                ' Restarting the stopwatch makes the millisecond stamps in plstMsBr relative to
                ' the start of this asset.
                stopwatchForDl.Reset()
                stopwatchForDl.Start()

                dlClient.DownloadDataAsync(uri)

                ' Blocks the calling thread, polling every 50 ms, until DownloadDataCompleted
                ' clears isBusy. If this ran on the form's UI thread it would stall that thread,
                ' since all updates go through pfrm.Invoke.
                While isBusy
                    System.Threading.Thread.Sleep(50)
                End While
                stopwatchForDl.Stop()
            Else
                Try
                    pfrm.Invoke(New frmDownload.gsbDownloadCancelDelegate(AddressOf pfrm.gsbDownloadCancel))
                Catch ex As Exception
                    ' ignore
                End Try
                Return False
            End If
        Next ii
        ' Returns True only when no completed handler or cancel call set isErrOrCancell.
        Return Not isErrOrCancell
    End Function

    ''' <summary>
    ''' データ送受信クライアントの生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbCreateWebClient()
        Dim clsExtendedWebClient As New clsExtendWebClient
        ' The timeout is applied by clsExtendWebClient, and its pblnIsTimeout flag is read later
        ' in the completed handler.
        clsExtendedWebClient.pintTimeOut = clsConstNetwork.GCintTimeOutValue
        clsExtendedWebClient.Proxy = clsNetworkManager.GetProxySetting()
        AddHandler clsExtendedWebClient.DownloadProgressChanged, AddressOf downloadClient_DownloadProgressChanged
        AddHandler clsExtendedWebClient.DownloadDataCompleted, AddressOf downloadClient_DownloadDataCompleted
        dlClient = clsExtendedWebClient
    End Sub

    ''' <summary>
    ''' 資産ダウンロードのためのgetパラメータ生成
    ''' </summary>
    ''' <param name="shisanKubun">資産区分</param>
    ''' <param name="shichosonBangou">市町村番号</param>
    ''' <returns>getパラメータ</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateDownloadParam(ByVal shisanKubun As String, ByVal shichosonBangou As String) As Dictionary(Of String, String)
        ' The GET parameters identify the asset by kind and municipality number. The response is
        ' either the data itself or XML that carries the real DownloadURL.
        Dim param As New Dictionary(Of String, String)
        param("uji.verb") = "doUketsukeRenkei"
        param("shoriMei") = ProcessName.shisanDownload.ToString
        param("shisanKubun") = shisanKubun
        param("shichosonBangou") = shichosonBangou

        Return param
    End Function

    ''' <summary>
    ''' ダウンロード済バイト数変化時イベント
    ''' </summary>
    ''' <param name="sender">発行元オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub downloadClient_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs)
        ' Keeps a sliding sample of (elapsed ms, bytes received) pairs for the transfer rate.
        Dim nowMs = stopwatchForDl.ElapsedMilliseconds
        Dim nowBr = e.BytesReceived
        Dim cnt = plstMsBr.Count
        Dim msbr As Long() = Nothing
        If cnt <> 0 Then
            msbr = plstMsBr(cnt - 1)
        End If
        '初回あるいは百ミリ秒以上間隔があるものは追加
        If (msbr Is Nothing OrElse nowMs >= msbr(0) + 100) Then
            plstMsBr.Add(New Long() {nowMs, nowBr})

            '百件以上は間引く
            If plstMsBr.Count > 100 Then
                ' With at most 100 samples, each at least 100 ms apart, the rate covers a moving
                ' window of roughly ten seconds or more.
                plstMsBr.RemoveAt(0)
            End If

            '最新状態に更新
            psbUpdateDownloadingState(nowBr)
        End If
    End Sub

    ''' <summary>
    ''' 画面の状態を更新
    ''' </summary>
    ''' <param name="br">受信済バイト数</param>
    ''' <remarks></remarks>
    Private Sub psbUpdateDownloadingState(br As Long)
        Dim rate As String = "-"
        ' The rate stays "-" until more than two samples exist. The samples are at least 100 ms
        ' apart, so msSpan is never zero here.
        If plstMsBr.Count > 2 Then
            Dim nowMsbr = plstMsBr(plstMsBr.Count - 1)
            Dim preMsbr = plstMsBr(0)
            If preMsbr IsNot Nothing AndAlso nowMsbr IsNot Nothing Then
                ' Worked example: if the oldest sample is (0 ms, 0 B) and the newest is (2000 ms,
                ' 1,048,576 B), then kbSpan rounds up to 1024 and kbps = 1024 / 2.0 = 512.
                Dim msSpan = nowMsbr(0) - preMsbr(0)
                Dim kbSpan = (nowMsbr(1) - preMsbr(1) + 1023) \ 1024
                Dim kbps = CLng(kbSpan / (msSpan / 1000))
                rate = clsMessage.gfnGetInfomationMessage(InfomationMessage.I1010, clsMessage.gfnGroupingDigit(kbps))
            End If
        End If
        Dim dic As New Dictionary(Of DownloadFormItems, String)
        ' The overall percent counts bytes from finished files plus bytes of the current one. For
        ' example, 4,000 finished plus 1,000 received out of 10,000 total gives 50.
        dic.Add(DownloadFormItems.percent, ((br + pZumiFileSize) * 100 \ pZumiFileSizeTotal).ToString())
        dic.Add(DownloadFormItems.fileName, pNowShisanDownloadInfo.DispFileName)
        dic.Add(DownloadFormItems.fileNum, clsMessage.gfnGroupingDigit(pZumiFileNum))
        dic.Add(DownloadFormItems.fileNumTotal, clsMessage.gfnGroupingDigit(pZumiFileNumTotal))
        ' Bytes received so far are rounded down to KB, while the size figures below are rounded
        ' up.
        dic.Add(DownloadFormItems.jushinchu, clsMessage.gfnGroupingDigit(br \ 1024))
        dic.Add(DownloadFormItems.jushinchuTotal, clsMessage.gfnGroupingDigit((pNowShisanDownloadInfo.FileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinzumi, clsMessage.gfnGroupingDigit((pZumiFileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinzumiTotal, clsMessage.gfnGroupingDigit((pZumiFileSizeTotal + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.transferRate, rate)
        Try
            ' Invoke runs the update on the form's thread and waits for it. A failure, such as a
            ' form that has already closed, is ignored.
            pfrm.Invoke(New frmDownload.gsbChangeDownloadStatusDelegate(AddressOf pfrm.gsbChangeDownloadStatus), dic)
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    ''' <summary>
    '''ダウンロード完了イベント（単一ファイルダウンロード完了の度に呼び出される）
    ''' </summary>
    ''' <param name="sender">発行元オブジェクト</param>
    ''' <param name="e">イベント情報</param>
    ''' <remarks></remarks>
    Private Sub downloadClient_DownloadDataCompleted(sender As Object, e As System.Net.DownloadDataCompletedEventArgs)
        ' A successful reply is first checked for an XML redirect before it is treated as the
        ' asset data.
        If Not e.Cancelled AndAlso e.Error Is Nothing Then
            '取得資産情報をもとにURIを作成
            Dim uri = pfnGetUriFromDownloadFileInfo(sender, e.Result)
            If uri IsNot Nothing Then
                'ダウンロード爆走！
                dlClient.DownloadDataAsync(uri)
                Exit Sub
            End If
        End If
        ' ShisanKubun being Nothing marks the final asset. If the Invoke fails here, the wait loop
        ' is released and the save steps below are skipped.
        If pNextShisanDownloadInfo.ShisanKubun = Nothing Then
            '最後のダウンロードに入ってしまったらキャンセルボタン押下不可にする
            Try
                pfrm.Invoke(New frmDownload.gsbUpdateCancelDisableDelegate(AddressOf pfrm.gsbUpdateCancelDisable))
            Catch ex As Exception
                ' ignore; the download loop still waits on isBusy, so it is released here.
                isBusy = False
                Exit Sub
            End Try
        End If

        '以下任意のタイミングでダウンロード呼び出し元によって破棄されても問題無いように
        '画面には触らないこと
        Try
            ' Stays True from here until the Finally block, covering the save.
            isFileSaving = True
            ' After a cancel, isErrOrCancell is already True from gsbCancelAsyncDownloadClient.
            ' The Finally block still releases the wait loop.
            If e.Cancelled Then
                Exit Sub
            End If
            If e.Error IsNot Nothing Then
                ' Rethrowing the error sends network failures into the same Catch as the
                ' validation errors below.
                Throw e.Error
            End If
            ' Shows the current file as fully received before the content check and the save.
            psbUpdateDownloadedState()

            Dim rslt As Byte() = e.Result
            ' pfnChkResultOfDownloadShisan either returns True or throws, so any reply that passes
            ' the check is saved.
            If pfnChkResultOfDownloadShisan(rslt) Then
                psbSaveDownloadFile(rslt)
            End If

            ' Counters move forward only after a save. The samples are cleared so the next file's
            ' rate does not mix with this one's.
            pZumiFileNum += 1
            pZumiFileSize += pNowShisanDownloadInfo.FileSize
            plstMsBr.Clear()

            psbUpdateSavedState()
            isBusy = False
        Catch ex As Exception
            ' Marks the run as failed so that gsbDownloadShisan returns False and starts no
            ' further assets.
            isErrOrCancell = True
            ' A client timeout is wrapped as a Timeout-status exception. Because its status
            ' changes, the ReceiveFailure check below does not wrap it again.
            If dlClient.pblnIsTimeout Then
                ex = New clsExtendedWebException(ex, Net.WebExceptionStatus.Timeout, clsCMUtil.GetWebExceptionRepMsg(ProcessName.shisanDownload))
            End If
            ' ReceiveFailure errors, including the ones the content check throws, keep their
            ' status and gain the replacement message.
            If TypeOf ex Is WebException AndAlso CType(ex, WebException).Status = WebExceptionStatus.ReceiveFailure Then
                ex = New clsExtendedWebException(CType(ex, WebException), clsCMUtil.GetWebExceptionRepMsg(ProcessName.shisanDownload))
            End If

            '画面描画エラーでない証拠に呼び出せれば正常でしょう
            Try
                ' The error is reported first, then the form is told to cancel.
                pfrm.Invoke(New frmDownload.gsbExceptionReceptForMultithreadDelegate(AddressOf pfrm.gsbExceptionReceptForMultithread), ex)
                pfrm.Invoke(New frmDownload.gsbDownloadCancelDelegate(AddressOf pfrm.gsbDownloadCancel))
            Catch ex2 As Exception
                ' ignore
            End Try
        Finally
            ' The Finally block runs on every path, so the blocking loop in gsbDownloadShisan is
            ' always released.
            isFileSaving = False
            isBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' ダウンロードし終えた状態を画面に反映
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbUpdateDownloadedState()
        Dim dic As New Dictionary(Of DownloadFormItems, String)
        ' pZumiFileSize does not yet include this file, so its FileSize is added. For example,
        ' 4,000 done plus a 2,000-byte file out of 10,000 gives 60.
        dic.Add(DownloadFormItems.percent, ((pNowShisanDownloadInfo.FileSize + pZumiFileSize) * 100 \ pZumiFileSizeTotal).ToString())
        dic.Add(DownloadFormItems.fileName, pNowShisanDownloadInfo.DispFileName)
        dic.Add(DownloadFormItems.fileNum, clsMessage.gfnGroupingDigit(pZumiFileNum))
        dic.Add(DownloadFormItems.fileNumTotal, clsMessage.gfnGroupingDigit(pZumiFileNumTotal))
        dic.Add(DownloadFormItems.jushinchu, clsMessage.gfnGroupingDigit((pNowShisanDownloadInfo.FileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinchuTotal, clsMessage.gfnGroupingDigit((pNowShisanDownloadInfo.FileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinzumi, clsMessage.gfnGroupingDigit((pZumiFileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinzumiTotal, clsMessage.gfnGroupingDigit((pZumiFileSizeTotal + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        ' No rate is shown once a file has completed.
        dic.Add(DownloadFormItems.transferRate, "-")
        Try
            pfrm.Invoke(New frmDownload.gsbChangeDownloadStatusDelegate(AddressOf pfrm.gsbChangeDownloadStatus), dic)
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    ''' <summary>
    ''' ダウンロードジョブ戻り値からURIを抽出する
    ''' </summary>
    ''' <param name="sender">戻り値発行オブジェクト</param>
    ''' <param name="rslt">戻り値</param>
    ''' <returns>URI</returns>
    ''' <remarks></remarks>
    Private Function pfnGetUriFromDownloadFileInfo(ByVal sender As Object, rslt As Byte()) As Uri
        ' A reply that is not XML is taken as the asset data itself, and Nothing is returned so
        ' the caller goes on to save it.
        If Not CType(sender, WebClient).ResponseHeaders("Content-Type").Contains("xml") Then
            'XMLでない場合はゴリ押し完了か異常
            Return Nothing
        End If
        ' A missing body is raised as a receive failure.
        If rslt Is Nothing Then
            Throw clsCMUtil.CreateWebExceptionOfReceiveFailure(ProcessName.shisanDownload, "レスポンスデータが存在しません。")
        End If

        Try
            '呼出元直上階層で判定
            Using strm As New MemoryStream(rslt)
                Using reader = New StreamReader(strm, Encoding.UTF8)
                    'ダウンロード対象の資産情報を抽出
                    Dim ds As DataSet = New DataSet
                    ' The reply is read into a plain DataSet, then merged into the typed
                    ' dstResponse. MissingSchemaAction.Ignore drops any tables or columns it does
                    ' not define.
                    ds.ReadXml(reader)
                    Dim dst As New dstResponse
                    dst.Merge(ds, True, MissingSchemaAction.Ignore)

                    Dim fileJouhou = dst.DownloadFileJouhou

                    If fileJouhou IsNot Nothing AndAlso fileJouhou.Rows.Count > 0 Then
                        ' Only the first DownloadFileJouhou row is used.
                        Dim fileInfo = fileJouhou(0)

                        If Not String.IsNullOrEmpty(fileInfo.DownloadURL) Then
                            'ダウンロードのための情報を取得
                            Return New Uri(fileInfo.DownloadURL)
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception
            '失敗してもリトライしない
        End Try

        'ダウンロード異常
        Return Nothing
    End Function

    ''' <summary>
    ''' 返却データによりダウンロード終了の判断を実施する
    ''' </summary>
    ''' <param name="rslt">返却データ</param>
    ''' <returns>データ規格チェック正常：True</returns>
    Private Function pfnChkResultOfDownloadShisan(ByVal rslt As Byte()) As Boolean
        If rslt Is Nothing Then
            Throw clsCMUtil.CreateWebExceptionOfReceiveFailure(ProcessName.shisanDownload, "レスポンスデータが存在しません。")
        End If
        Dim txt As String = Nothing
        ' The whole body is decoded as UTF-8 text so it can be searched for error markers.
        Using stream As New MemoryStream(rslt)
            Using reader = New StreamReader(stream, Encoding.UTF8)
                Try
                    txt = reader.ReadToEnd()
                Catch ex As Exception
                    'エラー情報としてここから先の検証が必要ないため握りつぶし
                End Try
            End Using
        End Using

        ' If the text cannot be read, the data is accepted as is.
        If txt Is Nothing Then
            'テキスト取得失敗ならゴリ押し完了処理
            Return True
        End If

        ' Any body that does not parse as XML is swallowed, and dt stays an empty table, so the
        ' code check below is skipped.
        Dim dt As New dstResponse.ShoriKekkaJouhouDataTable
        Try
            Dim tr As New StringReader(txt)
            Dim ds As DataSet = New DataSet
            ds.ReadXml(tr)

            Dim dst As New dstResponse
            dst.Merge(ds, True, MissingSchemaAction.Ignore)
            dt = dst.ShoriKekkaJouhou
        Catch ex As Exception
            'エラー情報としてここから先の検証が必要ないため握りつぶし
        End Try

        ' Only result code "0002" in the first ShoriKekkaJouhou row raises
        ' clsUketsukeRenkeiException, carrying that row's message and ID.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt(0).KekkaCode = "0002" Then
            'VPN接続は確立したが、内部的な通信に失敗した。
            Throw New clsUketsukeRenkeiException(dt(0).MessageNaiyou, dt(0).MessageId)
        End If

        Dim reKeyword As String = String.Empty
        ' The first keyword found wins, in this order. "S_ISF-SEH" is reported under the shorter
        ' code "ISF".
        If txt.Contains("ISF-IAP(SHINSEI)") Then
            reKeyword = "ISF-IAP(SHINSEI)"
        ElseIf txt.Contains("ISF-IWH") Then
            reKeyword = "ISF-IWH"
        ElseIf txt.Contains("ISF-IWS") Then
            reKeyword = "ISF-IWS"
        ElseIf txt.Contains("S_ISF-SEH") Then
            reKeyword = "ISF"
        End If

        ' Throws a ReceiveFailure WebException, which the completed handler wraps with the
        ' replacement message.
        If reKeyword <> String.Empty Then
            'レスポンスがある、かつレスポンスに纏わる例外を発生させないたの文字列が判明
            Throw New WebException("コード：" & reKeyword & _
                                   vbCrLf & "ご迷惑をお掛けしています。" & _
                                   vbCrLf & "現在大変込み合っているか、メンテナンス中です。" & _
                                   vbCrLf & "しばらく経ってから、アクセスしてください。", WebExceptionStatus.ReceiveFailure)

        End If

        '参照した情報で終了が判断されていますと断言する
        Return True
    End Function

    ''' <summary>
    ''' 資産情報をもとに資産ファイルの保存実施
    ''' </summary>
    ''' <param name="rslt">取得資産情報</param>
    ''' <remarks></remarks>
    Private Sub psbSaveDownloadFile(ByVal rslt As Byte())
        'ダウンロードしたファイルの保存
        pclsIoShisanRelational.UpdateByShisanKubun(pDownloadPath, pNowShisanDownloadInfo.ShisanKubun, pNowShisanDownloadInfo.SaveFileName, pNowShisanDownloadInfo.ShichosonBangou, rslt)
    End Sub

    ''' <summary>
    ''' ダウンロード済情報更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbUpdateSavedState()
        ' This runs after pZumiFileSize includes the saved file, so the percent covers completed
        ' files only.
        Dim dic As New Dictionary(Of DownloadFormItems, String)
        dic.Add(DownloadFormItems.percent, (pZumiFileSize * 100 \ pZumiFileSizeTotal).ToString())
        ' If there is a next asset, its name and size are shown with 0 received. For the last
        ' asset these keys are left out.
        If pNextShisanDownloadInfo.ShisanKubun IsNot Nothing Then
            dic.Add(DownloadFormItems.fileName, pNextShisanDownloadInfo.DispFileName)
            dic.Add(DownloadFormItems.jushinchu, "0")
            dic.Add(DownloadFormItems.jushinchuTotal, clsMessage.gfnGroupingDigit((pNextShisanDownloadInfo.FileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        End If
        dic.Add(DownloadFormItems.fileNum, clsMessage.gfnGroupingDigit(pZumiFileNum))
        dic.Add(DownloadFormItems.fileNumTotal, clsMessage.gfnGroupingDigit(pZumiFileNumTotal))
        dic.Add(DownloadFormItems.jushinzumi, clsMessage.gfnGroupingDigit((pZumiFileSize + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        dic.Add(DownloadFormItems.jushinzumiTotal, clsMessage.gfnGroupingDigit((pZumiFileSizeTotal + 1023) \ 1024))  '↑の表記と合わすため1024で割っておく
        Try
            pfrm.Invoke(New frmDownload.gsbChangeDownloadStatusDelegate(AddressOf pfrm.gsbChangeDownloadStatus), dic)
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    ''' <summary>
    ''' ダウンロード実施を停止する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub gsbCancelAsyncDownloadClient()
        ' The flag is set before the cancel, so the loop stops at its next check even when no
        ' request is active. CancelAsync makes DownloadDataCompleted fire with Cancelled set.
        isErrOrCancell = True
        If dlClient IsNot Nothing Then
            dlClient.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' ダウンロードのための資産情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure ShisanDownloadInfo

        ''' <summary>
        ''' 資産区分
        ''' </summary>
        ''' <remarks></remarks>
        Public ShisanKubun As String
        ''' <summary>
        ''' 市町村番号
        ''' </summary>
        ''' <remarks></remarks>
        Public ShichosonBangou As String
        ''' <summary>
        ''' 表示用ファイル名
        ''' </summary>
        ''' <remarks></remarks>
        Public DispFileName As String
        ''' <summary>
        ''' 保存用ファイル名
        ''' </summary>
        ''' <remarks></remarks>
        Public SaveFileName As String
        ''' <summary>
        ''' ファイルサイズ
        ''' </summary>
        ''' <remarks></remarks>
        Public FileSize As Long

    End Structure
End Class

''' <summary>
''' 取得リトライを行いたくない時などに個別メッセージを保持したいとき用のException拡張
''' </summary>
''' <remarks></remarks>
Public Class clsExtendedWebException
    Inherits WebException

    ''' <summary>
    ''' Holds a replacement message that is kept alongside the wrapped error.
    ''' </summary>
    Public Property errRepMsg As String = String.Empty

    Public Sub New(ex As WebException, ByVal errRepMsg As String)
        ' Copies the status and response of the original WebException.
        MyBase.New(ex.Message, ex, ex.Status, ex.Response)
        Me.errRepMsg = errRepMsg
    End Sub
    Public Sub New(ex As Exception, ByVal ws As WebExceptionStatus, ByVal errRepMsg As String)
        ' Takes the status explicitly and has no response. The completed handler uses this
        ' constructor to mark timeouts.
        MyBase.New(ex.Message, ex, ws, Nothing)
        Me.errRepMsg = errRepMsg
    End Sub

End Class

''' <summary>
''' 受付連携失敗時に特定エラーコードを保持する
''' </summary>
''' <remarks></remarks>
Public Class clsUketsukeRenkeiException
    Inherits Exception

    ''' <summary>
    ''' The message ID from the ShoriKekkaJouhou row that raised this exception.
    ''' </summary>
    Public Property errCode As String = String.Empty

    Public Sub New(message As String, errCode As String)
        MyBase.New(message)
        Me.errCode = errCode
    End Sub
End Class
