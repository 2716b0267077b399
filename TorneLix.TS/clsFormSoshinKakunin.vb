' Shows a confirmation screen for sending the billing data held in a clsSendData object, and on
' confirmation runs the send, updates the login session and records the result. The host must set
' SoshinInfo, DairininMode and ApplicationMode before Load, because Load reshapes the layout and
' grid columns from them and then fills the labels and rows through
' psbSetDisplayFromSoshinInfoClass. cmdSend_Click warns about previously sent duplicates, runs the
' update check and sends through clsSend. For a normal-mode send it also stores a history row
' through psbSaveSoshinResult. cmdPrint_Click and cmdSave_Click share
' psbTorikomiDetailInfoListEdit, which builds the Crystal Reports detail list and relies on
' psbPageBreakControl to mark the page breaks.
Imports TorneLix.SystemUpdate

<System.ComponentModel.ToolboxItem(True)>
Public Class clsFormSoshinKakunin
    Inherits clsUserControlBase

#Region "列挙体"
    ''' <summary>
    ''' データグリッドビューの列定義
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum DetailsDataRow
        ''' <summary>
        ''' Column indices into dgvDetails. ErrCount and SentCount exist only after Load appends
        ''' those columns in TS mode, so their indices are valid only then.
        ''' </summary>
        TeikyoNengetsu = 0
        SeikyuShoruiName = 1
        Count = 2
        ErrCount = 3
        SentCount = 4
    End Enum

    ''' <summary>
    ''' データグリッドビューに表示するレコード数
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum DetailCount
        ''' <summary>
        ''' Rows allowed per report section, chosen by psbPageBreakControl's section counter.
        ''' Section0 is the allowance used after a group has spilled onto a fresh page, and the
        ''' allowance never rises as the section number grows.
        ''' </summary>
        Section0 = 9
        Section1 = 9
        Section2 = 8
        Section3 = 8
        Section4 = 7
        Section5 = 7
        Section6 = 6
    End Enum

#End Region

#Region "フィールド"
    ''' <summary>
    ''' Read from the INI setting when the control is constructed; the DairininMode property can
    ''' overwrite it before Load.
    ''' </summary>
    Private pblnDairininMode As Boolean = clsINIFile.gfnIsDairininMode
    ''' <summary>
    ''' Must be assigned before Load. Load reads Kubun in TS mode, and
    ''' psbSetDisplayFromSoshinInfoClass throws when it is Nothing.
    ''' </summary>
    Private pSoshinInfo As clsSendData = Nothing
    ''' <summary>
    ''' Defaults to TS, which at Load adds the error and sent-count columns, shows the print and
    ''' save buttons and sets the 640/740 width.
    ''' </summary>
    Private pApplicationMode As ApplicationMode = ApplicationMode.TS
#End Region

    Private pErrMode As Boolean = False

#Region "プロパティ"
    ''' <summary>
    ''' Passes straight through to lblTitle; the value is not stored anywhere else.
    ''' </summary>
    Public Property Title() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Read at Load for the agent panel layout and again when building login data; changing it
    ''' after Load does not redo the layout.
    ''' </summary>
    Public Property DairininMode As Boolean
        Get
            Return pblnDairininMode
        End Get
        Set(ByVal value As Boolean)
            pblnDairininMode = value
        End Set
    End Property

    ''' <summary>
    ''' The send request shared by every handler here. cmdSend_Click writes UserId, DisabledUserId
    ''' and Password into it, and its error path replaces SendResultData.
    ''' </summary>
    Public Property SoshinInfo As clsSendData
        Get
            Return pSoshinInfo
        End Get
        Set(ByVal value As clsSendData)
            pSoshinInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Selects TS or Normal behaviour throughout: grid columns, duplicate warning, version
    ''' handling, tani arrays, login data, and the mode passed to the sender and the table adapter.
    ''' </summary>
    Public Property ApplicationMode As ApplicationMode
        Get
            Return pApplicationMode
        End Get
        Set(ByVal value As ApplicationMode)
            pApplicationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on the parent form's Shown event, wired up in Load. Clearing CurrentCell only after the
    ''' form is fully displayed leaves no cell selected.
    ''' </summary>
    Private Sub frmFormSoshinKakunin_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
        '画面が完全に表示された後に処理を行わせる必要がある物
        'グリッドビューの選択状態を解除する
        dgvDetails.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' ParentForm is used here, so the control must already sit on a form when Load fires.
    ''' </summary>
    Private Sub clsFormSoshinKakunin_Load(sender As Object, e As EventArgs) Handles Me.Load
        '画面が完全に表示された後に処理を行わせる必要がある物を決定
        AddHandler Me.ParentForm.Shown, AddressOf frmFormSoshinKakunin_Shown

        ' Without the agent panel, pnlMove moves into its slot. The grid moves up by the panel's
        ' height and grows by the same amount, so its bottom edge stays where it was.
        If DairininMode = False Then
            pnlDairinin.Visible = False
            pnlMove.Top = pnlDairinin.Top
            dgvDetails.Top -= pnlDairinin.Height
            dgvDetails.Height += pnlDairinin.Height
        End If

        If ApplicationMode = ApplicationMode.TS Then
            Dim oColErr = New DataGridViewTextBoxColumn()
            ' The designer's count column is relabelled as the send count. The appended columns
            ' are later addressed through DetailsDataRow.ErrCount and SentCount, so the error
            ' column must be added first.
            dgvDetails.Columns(DetailsDataRow.Count).HeaderText = "送信件数"
            oColErr.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            oColErr.HeaderText = "エラー件数"
            oColErr.ReadOnly = True
            oColErr.SortMode = DataGridViewColumnSortMode.NotSortable
            'エラー件数のカラムは最後に追加する
            dgvDetails.Columns.Add(oColErr)

            ' The sent-count column exists only for a normal-mode send, and
            ' psbSetDisplayFromSoshinInfoClass fills it only under the same condition.
            If SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True Then
                Dim oColSentCount = New DataGridViewTextBoxColumn()
                oColSentCount.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                oColSentCount.HeaderText = "送信済み件数"
                oColSentCount.ReadOnly = True
                oColSentCount.SortMode = DataGridViewColumnSortMode.NotSortable
                dgvDetails.Columns.Add(oColSentCount)
            End If

            cmdPrint.Visible = True
            cmdSave.Visible = True
            ' The width grows from 640 to 740 to make room for the extra sent-count column; the
            ' height limit is taken from the parent form.
            Dim intMaximumSizeWidth As Integer = 640
            If SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True Then
                intMaximumSizeWidth = 740
            End If
            Me.MaximumSize = New System.Drawing.Size(intMaximumSizeWidth, Me.ParentForm.MaximumSize.Height)
            Me.Width = intMaximumSizeWidth
        End If

        ' Must run after the columns are added, because it writes into the ErrCount and SentCount
        ' cells.
        psbSetDisplayFromSoshinInfoClass()
    End Sub

    ''' <summary>
    ''' Steps in order: optional duplicate warning, update check, hiding the windows, login data and
    ''' password, the send, session adjustment, history save in normal mode, then close. Any
    ''' exception records an error result and is rethrown, and the Finally block restores the owner
    ''' windows on every path.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSend.Click


        Try
            Dim strLCode = clsTSUtil.GetServiceByJigyoshoNo(SoshinInfo.JigyoshoNo)
            Dim Version = SoshinInfo.Version
            ' The office number is passed as a one-element array because the update check takes
            ' CityNo as an array.
            Dim CityNoArray = New String() {SoshinInfo.JigyoshoNo}
            Dim strTaniNoArray As String() = Nothing
            Dim strTaniNameArray As String() = Nothing
            Dim strTaniVersionArray As String() = Nothing

            ' The duplicate warning applies only to TS normal-mode sends.
            If ApplicationMode = ClsCommonConst.ApplicationMode.TS Then
                If SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True Then
                    For Each oDuplicationCheckInfo In SoshinInfo.DuplicationCheckArray
                        ' Identifiers in the first Case are passed over silently; only the other
                        ' identifiers are checked for an arrival number.
                        Select Case oDuplicationCheckInfo.ShikibetsuBango
                            Case ShikibetsuBango.J111, ShikibetsuBango.J211, ShikibetsuBango.K111, ShikibetsuBango.K112, ShikibetsuBango.K211, ShikibetsuBango.L111
                            Case Else
                                If (String.IsNullOrEmpty(oDuplicationCheckInfo.TotatsuBango) = False) Then
                                    ' The warning appears at most once. Cancel abandons the whole
                                    ' send; any other answer stops checking and carries on.
                                    If clsMessageBox.gfnShowWarningMessage(QuestionMessage.Kakunin12) = DialogResult.Cancel Then
                                        Exit Sub
                                    Else
                                        Exit For
                                    End If
                                End If

                        End Select
                    Next
                End If

            End If


            ' Normal mode copies TaniVersionArray into three parallel arrays with matching
            ' indices. In TS mode they are passed on as Nothing.
            If ApplicationMode = ClsCommonConst.ApplicationMode.Normal Then
                ReDim strTaniNoArray(SoshinInfo.TaniVersionArray.Length - 1)
                ReDim strTaniNameArray(SoshinInfo.TaniVersionArray.Length - 1)
                ReDim strTaniVersionArray(SoshinInfo.TaniVersionArray.Length - 1)
                For i As Integer = 0 To SoshinInfo.TaniVersionArray.Length - 1 Step 1
                    strTaniNoArray(i) = SoshinInfo.TaniVersionArray(i).CityNo
                    strTaniNameArray(i) = SoshinInfo.TaniVersionArray(i).CityName
                    strTaniVersionArray(i) = SoshinInfo.TaniVersionArray(i).Version
                Next i
            End If

            'バージョンのTS-Txxxxに関しては、SCVCKに渡す際は、数字のみのため、
            'それ以外の文字列を削除する
            If ApplicationMode = ClsCommonConst.ApplicationMode.TS Then
                ' Every occurrence of "TS" is removed, so a value such as "TS100" becomes "100".
                Version = Replace(Version, "TS", "")
            End If

            ' Starts True; sending goes ahead only if the flag is still True after the update
            ' check.
            Dim blnSendFlag As Boolean = True

            '請求処理(2-108)
            'CityNo,Version,TaniNo,CityName,TaniVersionは配列で渡すこと
            UpdateManager.gfnCheckUpdateSeikyuSend(Version, blnSendFlag, CityNoArray, strTaniNoArray, strTaniNameArray, strTaniVersionArray)

            ' When the update check clears the flag nothing is sent, but the parent form is still
            ' closed further down.
            If True = blnSendFlag Then

                ' During the send this form is hidden and its owner chain minimized; the Finally
                ' block sets the owners back to Normal whatever happens.
                Me.ParentForm.Visible = False
                Me.ParentForm.Owner.WindowState = FormWindowState.Minimized
                If IsNothing(Me.ParentForm.Owner.Owner) = False Then
                    Me.ParentForm.Owner.Owner.WindowState = FormWindowState.Minimized
                End If

                ' Only a TS normal-mode send passes DuplicationCheckUserId; every other
                ' combination passes an empty string.
                Dim oData As clsS1LoginUtil.LoginData

                If ApplicationMode = ClsCommonConst.ApplicationMode.TS Then
                    If SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True Then
                        oData = clsS1LoginUtil.CreateLoginData(DairininMode, SoshinInfo.Kubun, SoshinInfo.JigyoshoNo, SoshinInfo.KokuhoRengokaiCode, SoshinInfo.DuplicationCheckUserId)
                    Else
                        oData = clsS1LoginUtil.CreateLoginData(DairininMode, SoshinInfo.Kubun, SoshinInfo.JigyoshoNo, SoshinInfo.KokuhoRengokaiCode, String.Empty)
                    End If

                Else
                    oData = clsS1LoginUtil.CreateLoginData(DairininMode, SoshinInfo.Kubun, SoshinInfo.JigyoshoNo, SoshinInfo.KokuhoRengokaiCode, String.Empty)
                End If

                ' The IDs chosen during login are copied into SoshinInfo so that the session
                ' lookup and the sender use them.
                SoshinInfo.UserId = oData.UserId
                SoshinInfo.DisabledUserId = oData.DisabledUserId

                If (SoshinInfo.DairininFlag = False) OrElse
                   ((ApplicationMode = ClsCommonConst.ApplicationMode.TS) AndAlso (SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True) AndAlso (SoshinInfo.DairininFlag = True)) Then

                    'TS、または通常モードかつ、請求対象外一覧や補正一覧からの場合
                    SoshinInfo.Password = clsSessionManager.GetSessionPassword(SoshinInfo.UserId)
                Else
                    ' The remaining agent sends, Normal mode or TS outside normal mode, go out
                    ' with an empty password.
                    SoshinInfo.Password = String.Empty
                End If

                ' The URL is set before gfnSendFile is called; the timeout flag is inspected only
                ' after the call returns.
                Dim oSender = New clsSend()
                oSender.URL = clsConstNetwork.URL
                Dim blnSessionTimeout = False
                Dim blnRet = oSender.gfnSendFile(SoshinInfo, ApplicationMode, blnSessionTimeout)
                ' A failed send exits without saving history. Only a session timeout shows Error21
                ' and closes the forms; in every failure case Finally still restores the owner
                ' windows.
                If (blnRet = False) Then
                    If (blnSessionTimeout = True) Then
                        clsMessageBox.gfnShowErrorMessage(ErrorMessage.Error21)
                        If IsNothing(Me.ParentForm.Owner.Owner) = False Then
                            Me.ParentForm.Owner.Close()
                        End If

                        psbParentFormClose()
                    End If
                    Exit Sub
                End If

                ' A login error discards the cached session. Otherwise, a reported last-connect
                ' time renews the session for whatever part of the timeout remains.
                If SoshinInfo.SendResultData.HasLoginError Then
                    'セッション削除
                    clsSessionManager.ClearSession(SoshinInfo.SendResultData.UserId)
                ElseIf String.IsNullOrEmpty(SoshinInfo.SendResultData.LastConnectTime) = False Then
                    'V22.0.0 セッション延長
                    Dim connectTime As Date = Date.ParseExact(SoshinInfo.SendResultData.LastConnectTime, "yyyyMMddHHmmss", Nothing)
                    ' LastConnectTime must be exactly in yyyyMMddHHmmss form; if it is not,
                    ' ParseExact throws into the Catch below, which records an error result.
                    Dim sessionSpan As TimeSpan = (Now - connectTime)
                    ' Example: with a timeout value of 1,800,000 ms and 600,000 ms elapsed, the
                    ' session is recreated for 1,200,000 ms. If the elapsed time equals or exceeds
                    ' the timeout, no session is created.
                    If clsConstNetwork.GCintSessionTimeOutValue > CLng(sessionSpan.TotalMilliseconds) Then
                        Dim nextTimeOutValue As Long = clsConstNetwork.GCintSessionTimeOutValue - CLng(sessionSpan.TotalMilliseconds)
                        clsSessionManager.CreateSession(SoshinInfo.SendResultData.UserId, SoshinInfo.SendResultData.Password, nextTimeOutValue)
                    End If
                End If

                ' History is written only for a normal-mode send, both here and in the Catch
                ' block.
                If SoshinKubun.NormalMode.Equals(SoshinInfo.Kubun) Then
                    psbSaveSoshinResult()
                End If

                ' When the owner has its own owner, the intermediate owner window is closed along
                ' with this form.
                If IsNothing(Me.ParentForm.Owner.Owner) = False Then
                    Me.ParentForm.Owner.Close()
                End If

            End If
            ' Reached both after a successful send and when the update check stopped the send.
            psbParentFormClose()
        Catch exp As Exception
            ' Any exception becomes an error result with code "19" in normal mode or "29"
            ' otherwise, plus an empty arrival number. This way the history row still records the
            ' failed attempt before the exception is rethrown.
            Dim oResultData = New clsSendData.SendResultInfo
            '通常モード
            If SoshinKubun.NormalMode.Equals(SoshinInfo.Kubun) Then
                oResultData.ResultCode = "19"
            Else
                oResultData.ResultCode = "29"
            End If
            oResultData.ResultCodeCaption = "エラー"
            oResultData.ArriveNo = String.Empty
            SoshinInfo.SendResultData = oResultData
            '通常モード
            If SoshinKubun.NormalMode.Equals(SoshinInfo.Kubun) Then
                psbSaveSoshinResult()
            End If
            ' Handling is left to the caller; the Finally block runs on the way out and restores
            ' the owner windows.
            Throw exp
        Finally
            ' Runs on every exit path, including the early Exit Sub and the rethrow, so minimized
            ' owners always come back.
            If IsNothing(Me.ParentForm.Owner.Owner) = False Then
                Me.ParentForm.Owner.Owner.WindowState = FormWindowState.Normal
            End If

            Me.ParentForm.Owner.WindowState = FormWindowState.Normal
            Me.ParentForm.Owner.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Cancel only closes the parent form; nothing in SoshinInfo is changed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        psbParentFormClose()
    End Sub

    ''' <summary>
    ''' Printing needs at least one installed printer and a confirmation, and the report is built
    ''' afresh each time.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        If pfnCheckPrinterExist() = False Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.Error6)
            Exit Sub
        End If
        If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Kakunin11) = DialogResult.OK Then
            Dim oTorikomiDetailInfoList = New rptTorikomiDetailInfo()
            psbTorikomiDetailInfoListEdit(oTorikomiDetailInfoList)
            Try
                ' Prints one collated copy; start and end page 0 ask Crystal Reports for all
                ' pages.
                oTorikomiDetailInfoList.PrintToPrinter(1, True, 0, 0)
            Catch ex As Exception
                ' Print errors are shown as an information message and are not rethrown.
                clsMessageBox.gfnShowInfomationMessage(InfomationMessage.PrintError, ex.Message)
            Finally
                ' The report is closed and disposed whether or not printing failed.
                oTorikomiDetailInfoList.Close()
                oTorikomiDetailInfoList.Dispose()
                oTorikomiDetailInfoList = Nothing
            End Try

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Exports the same report that printing builds, as a PDF at a location the user chooses.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim strFileName As String = String.Empty
        SaveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim strDatetimeStr As String = DateTime.Now.ToString("yyyyMMddHHmmss")
        ' The default name has the form SendFile_<office number>_<yyyyMMddHHmmss>.PDF, using the
        ' current time.
        SaveFileDialog.FileName = String.Format("SendFile_{0}_{1}.PDF", SoshinInfo.JigyoshoNo, strDatetimeStr)

        Dim oTorikomiDetailInfoList As rptTorikomiDetailInfo
        If SaveFileDialog.ShowDialog() = DialogResult.OK Then
            strFileName = SaveFileDialog.FileName
            oTorikomiDetailInfoList = New rptTorikomiDetailInfo()
            ' There is no Catch, so a failure while building or exporting propagates to the caller
            ' after the report is closed and disposed.
            Try
                psbTorikomiDetailInfoListEdit(oTorikomiDetailInfoList)
                oTorikomiDetailInfoList.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, strFileName)
            Finally
                oTorikomiDetailInfoList.Close()
                oTorikomiDetailInfoList.Dispose()
                oTorikomiDetailInfoList = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the header fields into labels and writes one grid row per DataCountArray entry.
    ''' </summary>
    Private Sub psbSetDisplayFromSoshinInfoClass()
        If IsNothing(SoshinInfo) Then
            Throw New NullReferenceException("送信に必要な情報が取得できませんでした。")
        End If

        ' SeikyuDate is converted to a date and then shown as a numeric wareki string.
        lblSeikyuDate.Text = clsDate.ConvertToWarekiString(clsDate.ConvertToDate(SoshinInfo.SeikyuDate), WarekiDateFormat.Numeric)
        lblJigyoshoNo.Text = SoshinInfo.JigyoshoNo
        lblJigyoshoName.Text = SoshinInfo.JigyoshoName
        lblDairinin.Text = SoshinInfo.DairininName
        lblKokuhoRengokaiNo.Text = SoshinInfo.KokuhoRengokaiCode
        lblKokuhoRengokaiName.Text = SoshinInfo.KokuhoRengokaiName
        lblKubun.Text = clsLabeledEnumAttribute.GetLabel(SoshinInfo.Kubun)

        With Me.dgvDetails
            ' Setting RowCount first creates exactly one row per entry, so Rows(i) exists for
            ' every index in the loop.
            .RowCount = SoshinInfo.DataCountArray.Length
            For i As Integer = 0 To SoshinInfo.DataCountArray.GetUpperBound(0) Step 1
                Try
                    ' "01" is appended to the year-month, so "202404" becomes "20240401" before
                    ' conversion to era form. If that fails, the western yyyy年MM月 form is tried,
                    ' and as a last resort the raw text is shown.
                    .Rows(i).Cells(DetailsDataRow.TeikyoNengetsu).Value = clsDate.ConvertToWarekiString(clsDate.ConvertToDate(SoshinInfo.DataCountArray(i).TeikyoDate & "01"), WarekiDateFormat.GouNenGatsu)
                Catch ex As Exception

                    Try
                        .Rows(i).Cells(DetailsDataRow.TeikyoNengetsu).Value = Date.ParseExact(SoshinInfo.DataCountArray(i).TeikyoDate, "yyyyMM", Nothing).ToString("yyyy年MM月")
                    Catch ex2 As Exception
                        .Rows(i).Cells(DetailsDataRow.TeikyoNengetsu).Value = SoshinInfo.DataCountArray(i).TeikyoDate
                    End Try

                End Try
                .Rows(i).Cells(DetailsDataRow.SeikyuShoruiName).Value = SoshinInfo.DataCountArray(i).SyoruiName
                .Rows(i).Cells(DetailsDataRow.Count).Value = SoshinInfo.DataCountArray(i).Count
                ' Error counts are written only in TS mode, because only then does the ErrCount
                ' column exist.
                If ApplicationMode = ApplicationMode.TS Then
                    .Rows(i).Cells(DetailsDataRow.ErrCount).Value = SoshinInfo.DataCountArray(i).ErrCount
                End If
                If ApplicationMode = ApplicationMode.TS Then
                    If SoshinInfo.Kubun.Equals(SoshinKubun.NormalMode) = True Then
                        ' Rows whose RecordTypeCode is "05" get a grey, empty sent-count cell;
                        ' every other row shows SentCount.
                        If SoshinInfo.DataCountArray(i).RecordTypeCode.Equals("05") Then
                            .Rows(i).Cells(DetailsDataRow.SentCount).Style.BackColor = Color.LightGray
                        Else

                            .Rows(i).Cells(DetailsDataRow.SentCount).Value = SoshinInfo.DataCountArray(i).SentCount
                        End If
                    End If
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Builds one T01 history row from SoshinInfo and its send result and writes it through
    ''' T01TableAdapter. Called only for normal-mode sends, both after success and from the error
    ''' path.
    ''' </summary>
    Private Sub psbSaveSoshinResult()
        ' The row comes from the dataset's T01 table; it has to be added to that table before
        ' Update can persist it.
        Dim oT01Row = dstTransaction.T01.NewT01Row()
        With SoshinInfo
            oT01Row.JigyoshoNo = .JigyoshoNo

            Dim dtSeikyuNengappi As Date = clsDate.ConvertToDate(.SeikyuDate)
            oT01Row.SeikyuNengappi = clsDate.ConvertToWarekiString(dtSeikyuNengappi, WarekiDateFormat.Numeric)
            ' SoshinNichiji in yyyyMMddHHmmss form is also used below to name the arrival-result
            ' file, so both carry the same timestamp.
            oT01Row.SoshinNichiji = .SoshinDate.ToString("yyyyMMddHHmmss")
            oT01Row.SoshinNichijiDisp = clsDate.ConvertToWarekiString(.SoshinDate, WarekiDateFormat.GouNenTsuukiKanji)
            oT01Row.SoshinKekka = .SendResultData.ResultCodeCaption

            ' Each history entry fills one of four count columns by file type, with a "件" suffix.
            ' Other types are skipped, and when two entries map to the same column the later one
            ' wins.
            For Each oInfo In .RirekiArray
                Select Case oInfo.FileType
                    Case DataType.J11, DataType.J21, DataType.K11, DataType.K21, DataType.L11
                        oT01Row.SeikyushoMeisaisho = oInfo.Count.ToString() & "件"
                    Case DataType.J31, DataType.K31
                        oT01Row.RiyoKeikakuSakuseihi = oInfo.Count.ToString() & "件"
                    Case DataType.J41, DataType.K41
                        oT01Row.JogengakuKanrihyo = oInfo.Count.ToString() & "件"
                    Case DataType.J61, DataType.K61
                        oT01Row.JissekiKirokuhyo = oInfo.Count.ToString() & "件"
                    Case Else
                        Continue For
                End Select
            Next

            ' Only the fixed federation-name text is removed; the rest of the name becomes the
            ' billing destination.
            oT01Row.Seikyusaki = .KokuhoRengokaiName.Replace("国民健康保険団体連合会", String.Empty)
            oT01Row.TotatsuNo = .SendResultData.ArriveNo
            oT01Row.UserId = .SendResultData.UserId

            ' The arrival-result file is written only when the send returned result data;
            ' otherwise the return-file fields stay unset.
            If String.IsNullOrEmpty(.SendResultData.ArriveResultData) = False Then
                Dim strTotatsuDataFullPath = String.Format(clsConstPath.GCstrSoshinRirekiTotatsuKekkaFile, oT01Row.JigyoshoNo, oT01Row.SoshinNichiji)
                clsFile.gsbCreateFile(strTotatsuDataFullPath, .SendResultData.ArriveResultData, "請求受付連携結果")
                ' The stored path starts at the last "TSDATA" in the full path and gets a leading
                ' backslash: a path ending in \TSDATA\R\x.txt is stored as \TSDATA\R\x.txt in
                ' SoshinInfo.TotatsuKekkaFilePath. The full path must contain "TSDATA", since
                ' LastIndexOf would otherwise return -1 and Substring would throw.
                Dim iTotatsuFileStartPos As Integer = strTotatsuDataFullPath.LastIndexOf("TSDATA")
                Dim strTotatsuFilePath As String = strTotatsuDataFullPath.Substring(iTotatsuFileStartPos, strTotatsuDataFullPath.Length - iTotatsuFileStartPos)
                .TotatsuKekkaFilePath = "\" & strTotatsuFilePath
                oT01Row.SeikyuUketsukeReturnFileName = String.Format(clsConstPath.GCstrSoshinRirekiTotatsuKekkaFileName, oT01Row.SoshinNichiji)
            End If
        End With

        ' The row joins the table before Update, which persists the pending change for the current
        ' ApplicationMode.
        Me.dstTransaction.T01.AddT01Row(oT01Row)
        Me.T01TableAdapter.Update(Me.dstTransaction.T01, Me.ApplicationMode)
    End Sub

    ''' <summary>
    ''' 親フォームを終了させる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbParentFormClose()
        ' Closing the parent form ends the dialog on the cancel, update-check refusal, successful
        ' send and session-timeout paths.
        Me.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' プリンタの存在有無を調べる
    ''' </summary>
    ''' <returns>True:存在する / False:存在しない</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckPrinterExist() As Boolean
        ' Returns True when at least one installed printer is listed; with zero printers the
        ' result is False.
        Dim fnRet As Boolean = False
        If 0 < System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count Then
            fnRet = True
        End If
        Return fnRet
    End Function

    ''' <summary>
    ''' crystalreportに描画用のデータを設定する
    ''' </summary>
    ''' <param name="rptTorikomiDetailInfoList"></param>
    ''' <remarks></remarks>
    Private Sub psbTorikomiDetailInfoListEdit(ByRef rptTorikomiDetailInfoList As rptTorikomiDetailInfo)
        ' The data set is created fresh on every call, so printing and then saving does not
        ' duplicate rows. One report row is added per DuplicationCheckArray entry.
        Dim dstTorikomiDetail = New dstTorikomiDetailInfo
        Dim oTorikomiDetailInfoRow As dstTorikomiDetailInfo.TorikomiDetailInfoRow
        For Each oDuplicationCheckInfo In SoshinInfo.DuplicationCheckArray
            oTorikomiDetailInfoRow = dstTorikomiDetail.TorikomiDetailInfo.NewTorikomiDetailInfoRow
            oTorikomiDetailInfoRow.ShikibetsuBango = oDuplicationCheckInfo.ShikibetsuBango.ToString
            '請求情報名はクラス内の請求情報名を使用
            For i As Integer = 0 To SoshinInfo.DataCountArray.GetUpperBound(0) Step 1
                If oDuplicationCheckInfo.ShikibetsuBango.Equals(SoshinInfo.DataCountArray(i).ShikibetsuBango) = True Then
                    oTorikomiDetailInfoRow.SeikyuInfoName = SoshinInfo.DataCountArray(i).SyoruiName
                    Exit For
                End If
            Next
            oTorikomiDetailInfoRow.ServiceTeikyoNengetsu = oDuplicationCheckInfo.TeikyoDate
            ' Uses the same "01" suffix as the grid display, but no fallback wraps this
            ' conversion.
            Dim strWarekiDate = clsDate.ConvertToWarekiString(clsDate.ConvertToDate(oDuplicationCheckInfo.TeikyoDate & "01"), WarekiDateFormat.GouNenGatsu)
            oTorikomiDetailInfoRow.ServiceTeikyoNengetsuWareki = strWarekiDate
            oTorikomiDetailInfoRow.CityNo = oDuplicationCheckInfo.ShichosonBango
            oTorikomiDetailInfoRow.JukyushashoBango = oDuplicationCheckInfo.JukyushashoBango
            ' Hosoku1 holds the contract-information count for these four identifiers and a form
            ' title for J611 and K611. For any other identifier it stays unset.
            If oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.K122 OrElse
                oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.K121 OrElse
                oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.J121 OrElse
                oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.J131 Then
                oTorikomiDetailInfoRow.Hosoku1 = String.Format("{0}：{1}件", "契約情報", oDuplicationCheckInfo.KeiyakuInfoCount)
            ElseIf oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.J611 Then


                ' The form-type number picks the title; a code not listed leaves Hosoku1 unset.
                Select Case oDuplicationCheckInfo.YoshikiShubetsuBango
                    Case "0101"
                        oTorikomiDetailInfoRow.Hosoku1 = "居宅介護サービス提供実績記録票"
                    Case "0201"
                        oTorikomiDetailInfoRow.Hosoku1 = "行動援護サービス提供実績記録票"
                    Case "0301"
                        oTorikomiDetailInfoRow.Hosoku1 = "重度訪問介護サービス提供実績記録票（様式３－１）"
                    Case "0302"
                        oTorikomiDetailInfoRow.Hosoku1 = "重度訪問介護サービス提供実績記録票（様式３－２）"
                    Case "0401"
                        oTorikomiDetailInfoRow.Hosoku1 = "重度障害者等包括支援サービス提供実績記録票"
                    Case "0501"
                        oTorikomiDetailInfoRow.Hosoku1 = "児童デイサービス提供実績記録票"
                    Case "0601"
                        oTorikomiDetailInfoRow.Hosoku1 = "短期入所サービス提供実績記録票"
                    Case "0701"
                        oTorikomiDetailInfoRow.Hosoku1 = "生活介護サービス提供実績記録票"
                    Case "0801"
                        oTorikomiDetailInfoRow.Hosoku1 = "共同生活介護サービス提供実績記録票"
                    Case "0901"
                        oTorikomiDetailInfoRow.Hosoku1 = "施設入所支援提供実績記録票"
                    Case "1001"
                        oTorikomiDetailInfoRow.Hosoku1 = "旧法施設支援（入所）提供実績記録票"
                    Case "1101"
                        oTorikomiDetailInfoRow.Hosoku1 = "旧法施設支援（通勤寮）提供実績記録票"
                    Case "1201"
                        oTorikomiDetailInfoRow.Hosoku1 = "旧法施設支援（通所）提供実績記録票"
                    Case "1301"
                        oTorikomiDetailInfoRow.Hosoku1 = "自立訓練（機能訓練）サービス提供実績記録票"
                    Case "1401"
                        oTorikomiDetailInfoRow.Hosoku1 = "自立訓練（生活訓練）サービス提供実績記録票"
                    Case "1501"
                        oTorikomiDetailInfoRow.Hosoku1 = "宿泊型自立訓練サービス提供実績記録票"
                    Case "1601"
                        oTorikomiDetailInfoRow.Hosoku1 = "就労移行支援提供実績記録票"
                    Case "1701"
                        oTorikomiDetailInfoRow.Hosoku1 = "就労継続支援提供実績記録票"
                    Case "1801"
                        oTorikomiDetailInfoRow.Hosoku1 = "共同生活援助サービス提供実績記録票（様式１８－１）"
                    Case "1802"
                        oTorikomiDetailInfoRow.Hosoku1 = "共同生活援助サービス提供実績記録票（様式１８－２）"
                    Case "1901"
                        oTorikomiDetailInfoRow.Hosoku1 = "同行援護サービス提供実績記録票"
                    Case "2001"
                        oTorikomiDetailInfoRow.Hosoku1 = "地域移行支援提供実績記録票"
                    Case "2101"
                        oTorikomiDetailInfoRow.Hosoku1 = "地域定着支援提供実績記録票"
                    Case "2201"
                        oTorikomiDetailInfoRow.Hosoku1 = "就労定着支援提供実績記録票"
                    Case "2301"
                        oTorikomiDetailInfoRow.Hosoku1 = "自立生活援助提供実績記録票"
                    Case "2401"
                        oTorikomiDetailInfoRow.Hosoku1 = "就労選択支援提供実績記録票"
                End Select

            ElseIf oDuplicationCheckInfo.ShikibetsuBango = ShikibetsuBango.K611 Then

                Select Case oDuplicationCheckInfo.YoshikiShubetsuBango
                    Case "0101"
                        ' Six-digit yyyyMM strings compare in calendar order, so "201204" and
                        ' later take the first title, while "201203" and earlier take the second.
                        If oDuplicationCheckInfo.TeikyoDate > "201203" Then
                            oTorikomiDetailInfoRow.Hosoku1 = "障害児入所支援提供実績記録票"
                        Else
                            oTorikomiDetailInfoRow.Hosoku1 = "障害児施設支援（入所）提供実績記録票"
                        End If
                    Case "0201"
                        oTorikomiDetailInfoRow.Hosoku1 = "障害児施設支援（通所）提供実績記録票"
                    Case "0301"
                        oTorikomiDetailInfoRow.Hosoku1 = "児童発達支援提供実績記録票"
                    Case "0401"
                        oTorikomiDetailInfoRow.Hosoku1 = "医療型児童発達支援提供実績記録票"
                    Case "0501"
                        oTorikomiDetailInfoRow.Hosoku1 = "放課後等デイサービス提供実績記録票"
                    Case "0601"
                        oTorikomiDetailInfoRow.Hosoku1 = "保育所等訪問支援提供実績記録票"
                    Case "0701"
                        oTorikomiDetailInfoRow.Hosoku1 = "居宅訪問型児童発達支援提供実績記録票"
                End Select
            End If
            '同一の請求IDデータが既に送信済みの場合、補足情報として到達番号を追加
            If (String.IsNullOrEmpty(oDuplicationCheckInfo.TotatsuBango) = False) Then
                oTorikomiDetailInfoRow.Hosoku2_1 = "同一の請求情報が以下の到達番号で既に送信済みです。"
                oTorikomiDetailInfoRow.Hosoku2_2 = oDuplicationCheckInfo.TotatsuBango
            End If
            ' Kept on the row because it is one of the sort keys for both the report order and the
            ' page-break flagging.
            oTorikomiDetailInfoRow.YoshikiSyubetsuBango = oDuplicationCheckInfo.YoshikiShubetsuBango
            dstTorikomiDetail.TorikomiDetailInfo.AddTorikomiDetailInfoRow(oTorikomiDetailInfoRow)
        Next

        'datatableでソート
        psbPageBreakControl(dstTorikomiDetail)
        ' psbPageBreakControl has already set NewPageFlg on rows of this same table. This view
        ' sorts by ShikibetsuBango first and then by the same secondary keys that method used to
        ' pick each group's first row.
        Dim dv As DataView = New DataView(dstTorikomiDetail.TorikomiDetailInfo)
        dv.Sort = "ShikibetsuBango ASC, ServiceTeikyoNengetsu ASC, YoshikiSyubetsuBango ASC, CityNo ASC, JukyushashoBango ASC"
        ' Numbers the rows from 1 in sorted order. No is not a sort key, so writing it does not
        ' reorder the view during the loop.
        Dim iIdx As Integer = 1
        For Each dr As DataRowView In dv
            dr.Item("No") = iIdx
            iIdx = iIdx + 1
        Next
        rptTorikomiDetailInfoList.SetDataSource(dv)
        rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_SeikyuNengapoi.ParameterFieldName, clsDate.ConvertToWarekiString(clsDate.ConvertToDate(SoshinInfo.SeikyuDate), WarekiDateFormat.Numeric))
        rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_SeikyuJigyoshoBango.ParameterFieldName, SoshinInfo.JigyoshoNo)
        rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_SeikyuJigyoshoMei.ParameterFieldName, SoshinInfo.JigyoshoName)
        rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_SeikyusakiKokuhoRengokaiCode.ParameterFieldName, SoshinInfo.KokuhoRengokaiCode)
        rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_SeikyusakiKokuhoRengokaiMei.ParameterFieldName, SoshinInfo.KokuhoRengokaiName)
        ' Without an agent, the agent label and field are suppressed and the federation label and
        ' fields move up into their position.
        If SoshinInfo.DairininFlag = False Then
            Dim oTanibetsuCountDairiniinReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
            Dim oTxtSeikyusakiKokuhoRengokaiReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
            oTanibetsuCountDairiniinReportObject = rptTorikomiDetailInfoList.ReportDefinition.ReportObjects("lblDairinin")
            oTxtSeikyusakiKokuhoRengokaiReportObject = rptTorikomiDetailInfoList.ReportDefinition.ReportObjects("lblSeikyusakiKokuhoRengokai")
            oTanibetsuCountDairiniinReportObject.ObjectFormat.EnableSuppress = True
            oTxtSeikyusakiKokuhoRengokaiReportObject.Top = oTanibetsuCountDairiniinReportObject.Top

            rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_Dairinin.ParameterFieldName, String.Empty)
            Dim oDairiiniinReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
            Dim oTxtSekyusakiKokuhoRengokaiCode As CrystalDecisions.CrystalReports.Engine.ReportObject
            Dim oTxtSekyusakiKokuhoRengokaiMei As CrystalDecisions.CrystalReports.Engine.ReportObject
            oDairiiniinReportObject = rptTorikomiDetailInfoList.ReportDefinition.ReportObjects("txtDairinin")
            oTxtSekyusakiKokuhoRengokaiCode = rptTorikomiDetailInfoList.ReportDefinition.ReportObjects("txtSeikyusakiKokuhoRengokaiCode")
            oTxtSekyusakiKokuhoRengokaiMei = rptTorikomiDetailInfoList.ReportDefinition.ReportObjects("txtSeikyusakiKokuhoRengokaiName")
            oDairiiniinReportObject.ObjectFormat.EnableSuppress = True
            oTxtSekyusakiKokuhoRengokaiCode.Top = oDairiiniinReportObject.Top
            oTxtSekyusakiKokuhoRengokaiMei.Top = oDairiiniinReportObject.Top
        Else
            rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_Dairinin.ParameterFieldName, SoshinInfo.DairininName)
        End If

        ' The number-column heading depends on ServiceId: J and L share one heading, K uses
        ' another, and any other value leaves the parameter unset.
        Select Case SoshinInfo.ServiceId
            Case WorkMode.J, WorkMode.L
                rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_ChangeJigyoshoTodouhukentoBango.ParameterFieldName, "市町村" & vbCrLf & "番号")
            Case WorkMode.K
                rptTorikomiDetailInfoList.SetParameterValue(rptTorikomiDetailInfoList.Parameter_ChangeJigyoshoTodouhukentoBango.ParameterFieldName, "都道府県" & vbCrLf & "等番号")
        End Select
        ' A4 landscape applies to both printing and PDF export, since both go through this method.
        rptTorikomiDetailInfoList.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
        rptTorikomiDetailInfoList.PrintOptions.PaperOrientation = CrystalDecisions.[Shared].PaperOrientation.Landscape
    End Sub

    ''' <summary>
    ''' 改ページ制御
    ''' </summary>
    ''' <param name="adsTorikomiDetail"></param>
    ''' <remarks></remarks>
    Private Sub psbPageBreakControl(ByRef adsTorikomiDetail As dstTorikomiDetailInfo)
        'データの抜き取り(事前準備)
        Dim oTorikomiDetailInfo As DataView = New DataView(adsTorikomiDetail.TorikomiDetailInfo)
        ' Maps each identifier to its row count. Iterating in sorted key order lays the groups out
        ' ascending by ShikibetsuBango.
        Dim dictionary = New SortedDictionary(Of String, Integer)
        '各識別番号の存在有無を調べる
        Dim dtShikibetsuCountTable = oTorikomiDetailInfo.ToTable(True, _
                                                                "ShikibetsuBango")
        ' Each distinct identifier is counted by filtering the view; the filter is replaced again
        ' whenever a page break is flagged.
        For Each dr As DataRow In dtShikibetsuCountTable.Rows
            Dim strDrValue = dr("ShikibetsuBango").ToString
            oTorikomiDetailInfo.RowFilter = String.Format("ShikibetsuBango = '{0}'", strDrValue)
            dictionary.Add(strDrValue, oTorikomiDetailInfo.Count)
        Next
        ' Counting starts at section 1 with nothing placed. A group's allowance is its section's
        ' DetailCount minus intOffsetIndex, the rows already placed.
        Dim intSection As Integer = 1
        Dim intSectionCount As Integer = 0
        Dim intOffsetIndex As Integer = 0
        ' Example with groups of 5, 6 and 4 rows. The first gets 9-0=9, fits, and leaves section 2
        ' with offset 5. The second gets 8-5=3 and overflows: 3 rows remain, the allowance resets
        ' to 9 with section 0, the remainder fits, giving section 1 and offset 3. The third gets
        ' 9-3=6, fits, and leaves section 2 with offset 7.
        For Each pair In dictionary
            ' Section numbers 6 and above all use Section6.
            Select Case intSection
                Case 0
                    intSectionCount = DetailCount.Section0 - intOffsetIndex
                Case 1
                    intSectionCount = DetailCount.Section1 - intOffsetIndex
                Case 2
                    intSectionCount = DetailCount.Section2 - intOffsetIndex
                Case 3
                    intSectionCount = DetailCount.Section3 - intOffsetIndex
                Case 4
                    intSectionCount = DetailCount.Section4 - intOffsetIndex
                Case 5
                    intSectionCount = DetailCount.Section5 - intOffsetIndex
                Case Else
                    intSectionCount = DetailCount.Section6 - intOffsetIndex
            End Select

            ' An allowance of zero or less means the page is full. The group's first row is then
            ' flagged to start a new page, and counting restarts from Section1 with no offset.
            If intSectionCount <= 0 Then
                ' The flag goes on the group's first row under the report's secondary sort order,
                ' so the break falls before the row that prints first.
                oTorikomiDetailInfo.RowFilter = String.Format("ShikibetsuBango = '{0}'", pair.Key)
                oTorikomiDetailInfo.Sort = "ServiceTeikyoNengetsu ASC, YoshikiSyubetsuBango ASC, CityNo ASC, JukyushashoBango ASC"
                oTorikomiDetailInfo(0).Item("NewPageFlg") = "1"
                intSection = 1
                intSectionCount = DetailCount.Section1
                intOffsetIndex = 0
            End If

            ' Equal and smaller counts are handled alike: the group fits, the section advances and
            ' the offset grows by the group's size.
            Select Case True
                Case pair.Value = intSectionCount
                    intSection += 1
                    intOffsetIndex += pair.Value

                Case pair.Value < intSectionCount
                    intSection += 1
                    intOffsetIndex += pair.Value

                ' A larger group is used up across pages. Each overflow subtracts the current
                ' allowance, resets the allowance to Section1 and sets the section to 0. The final
                ' remainder becomes the new offset.
                Case pair.Value > intSectionCount
                    '残件数がintSectionCountより多い場合
                    Dim intDiffValue As Integer = pair.Value

                    Do Until intDiffValue = 0
                        If intDiffValue > intSectionCount Then
                            intDiffValue = intDiffValue - intSectionCount
                            intSectionCount = DetailCount.Section1
                            intSection = 0
                        Else
                            ' This branch always overflows at least once first, so intSection
                            ' always ends at 1 here.
                            intSection += 1
                            intOffsetIndex = intDiffValue
                            intDiffValue = 0
                        End If
                    Loop

            End Select

        Next

    End Sub

End Class
