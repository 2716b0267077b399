' Shows the import errors held in DstError in a sorted grid and lets the user save them as a PDF,
' print them, open one error in a detail dialog, or go on to the send confirmation. Load and
' psbTorikomiErroListEdit both sort with GetSortKey, so the screen, the PDF and the printout list
' rows in the same order. Double-clicking a row header stores errRow, and only then is the detail
' button enabled. Sending first recounts errors into SoshinInfo.DataCountArray, then may run a
' pre-check, then opens clsFormSoshinKakunin and keeps the SoshinInfo it hands back. SoshinInfo
' must be assigned before Load runs, because Load and every button handler read it.
Imports CrystalDecisions.CrystalReports.Engine

<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class clsFormTorikomiError

#Region "Class Variables"
    '2018/09/11 ADD START
    Public Property DataSetError As dstError
        Get
            ' The getter hands out the live DstError instance that the grid binding and the report
            ' both read from.
            Return DstError
        End Get
        Set(value As dstError)
            ' Assigning merges instead of replacing: the rows of value are added into DstError,
            ' and rows already there stay, so assigning twice accumulates rows.
            DstError.Merge(value)
        End Set
    End Property
    '2018/09/11 ADD END

    Private pSoshinInfo As clsSendData = Nothing
    ''' <summary>
    ''' Read once from the INI helper when the panel is created; the DairininMode setter can
    ''' override it before the send is started.
    ''' </summary>
    Private pblnDairininMode As Boolean = clsINIFile.gfnIsDairininMode()
    ''' <summary>
    ''' When False, Load disables the send button, so it has to be set before the panel is loaded.
    ''' </summary>
    Private pblnSousinKahi As Boolean = True
    ''' <summary>
    ''' Height of the send-confirmation window; OverFormHeight is added on top of it when the window
    ''' is sized.
    ''' </summary>
    Private pintSubKakuninWindowHeight As Integer = 426
    ''' <summary>
    ''' -1 until a row header is double-clicked, after which it holds that row's index into
    ''' ErrorsBindingSource.
    ''' </summary>
    Private currentSelectIndex As Integer = -1
    ''' <summary>
    ''' Nothing until a row header is double-clicked; the detail button stays disabled until then,
    ''' so cmdSyosai_Click always has a row to copy.
    ''' </summary>
    Private errRow As dstError.ErrorsRow
#End Region

    ''' <summary>
    ''' Every handler and Load dereference this without a null check, so the host must set it before
    ''' showing the panel.
    ''' </summary>
    Public Property SoshinInfo() As clsSendData
        Get
            Return pSoshinInfo
        End Get
        Set(ByVal Value As clsSendData)
            pSoshinInfo = Value
        End Set
    End Property

    Public Property DairininMode() As Boolean
        Get
            Return pblnDairininMode
        End Get
        Set(ByVal Value As Boolean)
            pblnDairininMode = Value
        End Set
    End Property

    Public Property SousinKahi() As Boolean
        Get
            Return pblnSousinKahi
        End Get
        Set(ByVal Value As Boolean)
            pblnSousinKahi = Value
        End Set
    End Property

#Region "Form Events"

    ''' <summary>
    ''' イベントプロシージャ(フォームロード)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub clsFormTorikomiError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '''''''''''''''''
        '初期設定

        'データグリッドのカレントセルを外す。
        dgvDetailes.CurrentCell = Nothing

        '詳細ボタンを使用不可にする。
        cmdSyosai.Enabled = False

        '送信ボタンの状態取得
        If Not SousinKahi Then
            ' Only ever disables; when SousinKahi is True the button keeps whatever state the
            ' designer gave it.
            cmdSend.Enabled = False
        End If

        ' The service id picks the grid column header and the legend text; any other value leaves
        ' the designer texts unchanged. psbTorikomiErroListEdit repeats the same texts for the
        ' report, so the two must be changed together.
        Select Case SoshinInfo.ServiceId
            Case WorkMode.J, WorkMode.L
                ShichosonBangoDataGridViewTextBoxColumn.HeaderText = "市町村" & vbCrLf & "番号"
                lblSetsumei.Text = "※1 種別　　　　 ： 請…請求書、明…請求明細書、計…計画相談支援給付費請求書／サービス利用計画作成費請求書、" & vbCrLf &
                                   "　　　　　　　　　　サ…サービス提供実績記録票、利…利用者負担上限額管理結果票、複…利用者負担上限額管理結果票(複数児童)"

            ' K uses a different header for the number column, and its legend explains 計
            ' differently from J and L.
            Case WorkMode.K
                ShichosonBangoDataGridViewTextBoxColumn.HeaderText = "都道府県" & vbCrLf & "等番号"
                lblSetsumei.Text = "※1 種別　　　　 ： 請…請求書、明…請求明細書、計…障害児相談支援給付費請求書、サ…サービス提供実績記録票、" & vbCrLf &
                                   "　　　　　　　　　　利…利用者負担上限額管理結果票、複…利用者負担上限額管理結果票(複数児童)"
        End Select

        '2011/05/10 追加 ここから-------------------------------------------------
        ErrorsBindingSource.Sort = GetSortKey()
        '2011/05/10 追加 ここまで-------------------------------------------------

    End Sub

    ''' <summary>
    ''' イベントプロシージャ(ボタン:エラー内容保存)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        '変数定義
        Dim strSaveFilePath As String = String.Empty

        '印刷情報の設定
        SaveFileDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' A timestamp down to the second keeps default file names apart, e.g. JigyoshoNo 123 gives
        ' ErrFile_123_ followed by fourteen digits and .PDF.
        Dim strYMD As String = DateTime.Now.ToString("yyyyMMddHHmmss")
        SaveFileDialog.FileName = String.Format("ErrFile_{0}_{1}.PDF", SoshinInfo.JigyoshoNo, strYMD)
        '----------

        If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The user may change both folder and name in the dialog; the returned path is passed
            ' straight to the export.
            strSaveFilePath = SaveFileDialog.FileName

            ' A fresh report object per click, filled by psbTorikomiErroListEdit and released in
            ' the Finally block.
            Dim rptTorikomiError As New rptTorikomiError

            psbTorikomiErroListEdit(rptTorikomiError)

            ' Export exceptions are not caught here, unlike printing, but Finally still closes and
            ' disposes the report.
            Try
                rptTorikomiError.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, strSaveFilePath)
            Finally
                rptTorikomiError.Close()
                rptTorikomiError.Dispose()
                rptTorikomiError = Nothing
            End Try

        End If

    End Sub

    ''' <summary>
    ''' イベントプロシージャ(ボタン:閉じる)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        'ウィンドウを閉じる
        psbParentFormClose()

    End Sub

    ''' <summary>
    ''' イベントプロシージャ(ボタン:詳細表示)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub cmdSyosai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSyosai.Click
        '2018/09/11 UPD START
        Dim dsError As New dstError
        '2018/09/11 UPD END
        Dim frmChild As New frmChildFormBase(CType(Me.ParentForm, frmChildFormBase).ApplicationVersion)

        frmChild.WindowTitle() = "請求情報取込/送信"
        ' The detail panel gets its own dataset holding a copy of only the selected row, because
        ' ImportRow copies the row instead of moving it.
        Dim frmSubMenuPanel As New clsFormTorikomiErrorDetail
        '2018/09/11 UPD START
        dsError.Errors.ImportRow(errRow)
        ' Merging into the detail panel's DstError gives it the single copied row; changes made
        ' there do not reach this grid's rows.
        frmSubMenuPanel.DstError.Merge(dsError)
        '2018/09/11 UPD END
        frmSubMenuPanel.WorkMode = SoshinInfo.ServiceId
        frmChild.pnlHome.Controls.Add(frmSubMenuPanel)

        ' Fixed height of 564 plus the frame overhead; MaximumSize is pinned to the same height so
        ' the dialog cannot be made taller.
        Dim formHeight As Integer = 564 + frmChild.OverFormHeight
        frmChild.MaximumSize = New Size(Me.ParentForm.MaximumSize.Width, formHeight)
        frmChild.Height = formHeight

        frmChild.Owner = Me.ParentForm
        ' ShowDialog blocks until the detail window closes; a modal form is not disposed on close,
        ' hence the explicit Dispose.
        frmChild.ShowDialog()
        frmChild.Dispose()
    End Sub

    ''' <summary>
    ''' イベントプロシージャ(ボタン:印刷)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        'プリンタ設定の確認
        If pfnCheckPrinterExist() = False Then
            ' The printer check comes before the confirmation prompt, so the user is not asked to
            ' confirm a print that cannot run.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.ERR6)
            Exit Sub
        End If

        '帳票の印刷指示を行う。
        If (clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q10) = System.Windows.Forms.DialogResult.OK) Then
            ' Built only after the user confirms, and released in Finally whether printing
            ' succeeds or fails.
            Dim rptTorikomiError As New rptTorikomiError

            psbTorikomiErroListEdit(rptTorikomiError)

            ' PrintToPrinter asks for one collated copy, and start and end page 0 mean all pages;
            ' any failure is shown to the user with the exception text instead of propagating.
            Try
                '印刷処理実行
                rptTorikomiError.PrintToPrinter(1, True, 0, 0)

            Catch ex As Exception
                clsMessageBox.gfnShowInfomationMessage(InfomationMessage.INFO2, ex.Message)
            Finally
                rptTorikomiError.Close()
                rptTorikomiError.Dispose()
                rptTorikomiError = Nothing
            End Try
        End If

    End Sub

    ''' <summary>
    ''' イベントプロシージャ(ボタン:そのまま送信)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    Private Sub cmdSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSend.Click

        ' Nothing is recounted or sent unless the user confirms the warning.
        If (clsMessageBox.gfnShowWarningMessage(QuestionMessage.Q9) = Windows.Forms.DialogResult.OK) Then

            ' Error counts are recomputed first so the confirmation screen shows counts matching
            ' the current error list.
            psbSetDisplayFromErrInfoClass()

            ' 2019/08/02 add str
            If SoshinInfo.Kubun.Equals(SoshinKubun.PreCheck) Then
                ' Pre-check sends only: DuplicationCheckUserId is cleared and passed on to the
                ' fetch, and only the first six characters of SeikyuDate are used, e.g. "12345678"
                ' becomes "123456".
                Dim clsRenkei As clsDenshiSeikyuRenkei = New clsDenshiSeikyuRenkei()
                SoshinInfo.DuplicationCheckUserId = String.Empty

                Dim ds As DataSet = clsRenkei.gfnTenkenJohoShutoku(SoshinInfo.JigyoshoNo, DairininMode, SoshinInfo.SeikyuDate.Substring(0, 6), SoshinInfo.KokuhoRengokaiCode, String.Empty, SoshinInfo.DuplicationCheckUserId)

                ' Nothing from the fetch abandons the send without opening the confirmation
                ' window.
                If ds Is Nothing Then
                    Exit Sub
                ElseIf True.Equals(ds.Tables(0).Columns.Contains("KekkaCode") AndAlso ds.Tables(0).Rows(0)("KekkaCode").Equals("0002")) Then
                    Exit Sub
                ElseIf Not True.Equals(ds.Tables(0).Columns.Contains("KekkaCode") AndAlso ds.Tables(0).Rows(0)("KekkaCode").Equals("0001")) Then
                    Dim clsSousin As clsSend = New clsSend()
                    clsSousin.gsbDuplicateCheck(SoshinInfo, ds)
                End If

            End If
            ' 2019/08/02 add end

            Dim frmChild As New frmChildFormBase(CType(Me.ParentForm, frmChildFormBase).ApplicationVersion)
            ' The confirmation panel receives the same SoshinInfo object, so its changes are
            ' visible here even before the reassignment below.
            Dim frmSubMenuPanel As New clsFormSoshinKakunin
            frmChild.WindowTitle() = "請求情報取込/送信"
            frmSubMenuPanel.DairininMode = DairininMode
            frmSubMenuPanel.SoshinInfo = SoshinInfo
            frmSubMenuPanel.ApplicationMode = ApplicationMode.SEIKYU
            frmChild.pnlHome.Controls.Add(frmSubMenuPanel)

            'ウィンドウサイズの決定
            frmChild.MaximumSize = New System.Drawing.Size(frmChild.MaximumSize.Width, pintSubKakuninWindowHeight + frmChild.OverFormHeight)
            ' Height is the stored confirmation height plus frame overhead, with MaximumSize
            ' capped to match.
            frmChild.Height = pintSubKakuninWindowHeight + frmChild.OverFormHeight
            frmChild.Owner = Me.ParentForm
            frmChild.ShowDialog()

            '送信確認画面の内容を保持する。
            SoshinInfo = frmSubMenuPanel.SoshinInfo
            ' SoshinInfo is read back from the panel after the modal window closes and before the
            ' form is disposed.
            frmChild.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' イベントプロシージャ(データグリッド:行ヘッダダブルクリック)
    ''' </summary>
    ''' <param name="sender">イベントソース オブジェクト</param>
    ''' <param name="e">イベント パラメータ</param>
    ''' <remarks></remarks>
    '2018/09/11 UPD START
    Private Sub dgvDetailes_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDetailes.RowHeaderMouseDoubleClick

        ' The grid is bound to the sorted ErrorsBindingSource, so this index addresses the binding
        ' source item; indexing DstError.Errors.Rows would pick the wrong row once sorted.
        currentSelectIndex = e.RowIndex

        ' 選択解除
        For Each r As DataGridViewRow In dgvDetailes.Rows
            ' Every row is reset to white first, so only the double-clicked row stays highlighted.
            r.DefaultCellStyle.BackColor = Color.White
        Next

        ' 選択色に
        dgvDetailes.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightCyan

        ' 2018.01.11 UPD START
        ' SortしてるからgvDetailesのIndex順では取得できない
        errRow = DirectCast(CType(ErrorsBindingSource.Item(currentSelectIndex), DataRowView).Row, dstError.ErrorsRow)
        ' 2018.01.11 UPD END

        dgvDetailes.ClearSelection()

        ' Enabled only here, so the detail button always has errRow set when clicked.
        cmdSyosai.Enabled = True
        cmdSyosai.Focus()

    End Sub
    '2018/09/11 UPD END

#End Region

#Region "Boolean Function"

    ''' <summary>
    ''' サブルーチン(親フォームを閉じる)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbParentFormClose()
        ' Closing the host form also removes this panel, since the panel lives inside it.
        Me.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' 関数(プリンタ設定確認)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckPrinterExist() As Boolean

        ' Zero installed printers means printing is impossible.
        Const cintPrinterUnExist As Integer = 0     'プリンタ未設定

        Dim blnExist As Boolean = False

        ' Only counts installed printers; whether a default printer is set is not checked.
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > cintPrinterUnExist Then
            blnExist = True
        End If

        Return blnExist

    End Function

#End Region

#Region "Sub Functions"

    ''' <summary>
    ''' サブルーチン(送信対象情報保持クラス内容設定)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbSetDisplayFromErrInfoClass()

        'エラーのあった情報から件数を求める。
        Dim lstCheckList As New List(Of String)
        ' Every ErrCount is reset first, so clicking send again does not add to earlier counts.
        For i As Integer = 0 To SoshinInfo.DataCountArray.Length - 1
            SoshinInfo.DataCountArray(i).ErrCount = 0
        Next

        ' Rows are visited in table order, not in the grid's sort order; the order does not change
        ' the counts.
        For Each rowError As dstError.ErrorsRow In DataSetError.Errors.Rows

            Dim strShikibetsuBango As String = rowError.KokanJohoShikibetsuBango
            ' Enum.Parse maps the stored text onto the enum by member name, e.g. "J121" gives
            ' ShikibetsuBango.J121; text that is no member name throws.
            Dim intShikibetsu As ShikibetsuBango = CType([Enum].Parse(GetType(ShikibetsuBango), strShikibetsuBango), ShikibetsuBango)
            ' The key identifies one document, so several errors on the same document count once.
            Dim strKey As String = pfnGetCountKey(intShikibetsu, rowError.RecordShubetsuCode, rowError.ServiceTeikyoNengetsu, rowError.ShichosonBango, rowError.JukyushashoBango, rowError.YoshikiShubetsuBango)

            ' E.g. three errors for one recipient's J121 in the same month and municipality
            ' produce one key and add one to ErrCount.
            If (Not lstCheckList.Contains(strKey)) Then

                lstCheckList.Add(strKey)

                ' Only the first matching DataCountArray entry is incremented; if none matches,
                ' the error is not counted anywhere.
                For i As Integer = 0 To SoshinInfo.DataCountArray.Length - 1

                    ' Record type "05" must also match RecordTypeCode; other record types match on
                    ' ShikibetsuBango and TeikyoDate alone.
                    If (rowError.RecordShubetsuCode = "05") Then
                        ' 利用者負担上限額のみ、特殊な加算を行う

                        If (SoshinInfo.DataCountArray(i).ShikibetsuBango = intShikibetsu _
                            AndAlso SoshinInfo.DataCountArray(i).TeikyoDate = rowError.ServiceTeikyoNengetsu _
                            AndAlso SoshinInfo.DataCountArray(i).RecordTypeCode = rowError.RecordShubetsuCode _
                           ) Then
                            SoshinInfo.DataCountArray(i).ErrCount += 1
                            Exit For
                        End If
                    Else
                        If (SoshinInfo.DataCountArray(i).ShikibetsuBango = intShikibetsu _
                            AndAlso SoshinInfo.DataCountArray(i).TeikyoDate = rowError.ServiceTeikyoNengetsu _
                           ) Then
                            SoshinInfo.DataCountArray(i).ErrCount += 1
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' 関数(エラー件数キー取得)
    ''' </summary>
    ''' <param name="aiShikibetsuBango">識別</param>
    ''' <param name="astrRecordTypeCode">種類コード</param>
    ''' <param name="astrTeikyoDate">提供年月</param>
    ''' <param name="astrShichosonBango">市町村番号</param>
    ''' <param name="astrJukyushashoBango">受給者証番号</param>
    ''' <param name="astrYoshikiShubetsuBangou">様式種別番号</param>
    ''' <returns>キー</returns>
    ''' <remarks></remarks>
    Private Function pfnGetCountKey(ByVal aiShikibetsuBango As ShikibetsuBango, _
                                    ByVal astrRecordTypeCode As String, _
                                    ByVal astrTeikyoDate As String, _
                                    ByVal astrShichosonBango As String, _
                                    ByVal astrJukyushashoBango As String, _
                                    ByVal astrYoshikiShubetsuBangou As String _
                                    ) As String
        ' Identifiers not listed in any case return this empty string, so all such errors share
        ' one key and count once.
        Dim strKey As String = String.Empty

        Select Case aiShikibetsuBango
            Case ShikibetsuBango.J111, _
                 ShikibetsuBango.J211, _
                 ShikibetsuBango.K111, _
                 ShikibetsuBango.K112, _
                 ShikibetsuBango.K211, _
                 ShikibetsuBango.L111
                ' These identifiers leave out the recipient, so all errors for one month and
                ' municipality count as one. For example, month M, J111 and municipality C give
                ' M & "J111" & C. The enum name comes from ToString.
                strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango

            Case ShikibetsuBango.J121, _
                 ShikibetsuBango.J131, _
                 ShikibetsuBango.J141, _
                 ShikibetsuBango.J221, _
                 ShikibetsuBango.K121, _
                 ShikibetsuBango.K122, _
                 ShikibetsuBango.K221, _
                 ShikibetsuBango.L121
                ' The "05" suffix keeps record type 05 apart from the same recipient's other
                ' records, e.g. month M, J121, municipality C and recipient R give M J121 C R for
                ' other rows and M J121 C R 05 for "05" rows, two counts.
                If (astrRecordTypeCode = "05") Then
                    ' 利用者負担上限額のみ、特殊な加算を行う
                    strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango & astrJukyushashoBango & "05"
                Else
                    strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango & astrJukyushashoBango
                End If

            ' Same key shape as the non-05 branch above: one count per month, identifier,
            ' municipality and recipient.
            Case ShikibetsuBango.J311, _
                 ShikibetsuBango.J312, _
                 ShikibetsuBango.J321, _
                 ShikibetsuBango.K311, _
                 ShikibetsuBango.K321
                strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango & astrJukyushashoBango

            Case ShikibetsuBango.J411, _
                 ShikibetsuBango.K411
                strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango & astrJukyushashoBango

            Case ShikibetsuBango.J421, _
                 ShikibetsuBango.K421, _
                 ShikibetsuBango.J611, _
                 ShikibetsuBango.K611
                ' YoshikiShubetsuBango is added, so different form types for the same recipient
                ' and month are counted separately.
                strKey = astrTeikyoDate & aiShikibetsuBango.ToString() & astrShichosonBango & astrJukyushashoBango & astrYoshikiShubetsuBangou

        End Select

        Return strKey

    End Function

    ''' <summary>
    ''' サブルーチン(エラーリスト帳票編集処理)
    ''' </summary>
    ''' <param name="rptTorikomiError">帳票</param>
    ''' <remarks></remarks>
    Private Sub psbTorikomiErroListEdit(ByRef rptTorikomiError As rptTorikomiError)
        ' 2011/05/10 Add Start -------------------------------------------------------------------------
        ' ソートされているデータ順にレポートデータセットを作成したい
        ' 現在の表示順を取得するため、一度、現在のViewから作る
        Dim StackDefaultView As DataView = DstError.Errors.DefaultView
        ' The sort is applied to the Errors table's shared DefaultView and stays on it after this
        ' method returns.
        StackDefaultView.Sort = GetSortKey()

        Dim datasetTorikomiError As New dstTorikomiError
        ' ToTable copies the rows in view order into a fresh report dataset, so report rows follow
        ' the grid order; the merge matches columns by name.
        datasetTorikomiError.TorikomiError.Merge(StackDefaultView.ToTable)
        rptTorikomiError.SetDataSource(datasetTorikomiError)

        ' SeikyuDate is parsed into a date and printed as a Japanese era string in EEYYMMDD form.
        rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SeikyuNengapoi.ParameterFieldName, clsDate.ConvertToWarekiString(clsDate.ConvertToDate(SoshinInfo.SeikyuDate), WarekiDateFormat.EEYYMMDD))
        rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SeikyuJigyoshoBango.ParameterFieldName, SoshinInfo.JigyoshoNo)
        rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SeikyuJigyoshoMei.ParameterFieldName, SoshinInfo.JigyoshoName)

        rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SeikyusakiKokuhoRengokaiCode.ParameterFieldName, SoshinInfo.KokuhoRengokaiCode)
        rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SeikyusakiKokuhoRengokaiMei.ParameterFieldName, SoshinInfo.KokuhoRengokaiName)

        ' Without Dairinin the label and text are hidden and the Kokuho rows are moved up to their
        ' top position; the parameter still gets an empty value so it is not left unset.
        If SoshinInfo.DairininFlag = False Then
            Dim obj As ReportObject
            Dim obj2 As ReportObject
            obj = rptTorikomiError.ReportDefinition.ReportObjects("lblDairinin")
            obj2 = rptTorikomiError.ReportDefinition.ReportObjects("lblSeikyusakiKokuhoRengokai")
            obj.ObjectFormat.EnableSuppress = True
            ' The Kokuho label takes the hidden Dairinin label's vertical position, closing the
            ' gap.
            obj2.Top = obj.Top
            rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_Dairinin.ParameterFieldName, String.Empty)

            obj = rptTorikomiError.ReportDefinition.ReportObjects("txtDairinin")
            obj2 = rptTorikomiError.ReportDefinition.ReportObjects("txtSeikyusakiKokuhoRengokaiCode")
            Dim obj3 As ReportObject = rptTorikomiError.ReportDefinition.ReportObjects("txtSeikyusakiKokuhoRengokaiName")
            obj.ObjectFormat.EnableSuppress = True
            ' The Kokuho code and name fields both take the hidden Dairinin field's position.
            obj2.Top = obj.Top
            obj3.Top = obj.Top

        Else
            ' With Dairinin the name is printed and the layout is left as designed.
            rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_Dairinin.ParameterFieldName, SoshinInfo.DairininName)
        End If

        ' Mirrors Load so the printed header and legend match the screen; other service ids leave
        ' these parameters untouched.
        Select Case SoshinInfo.ServiceId

            Case WorkMode.J, WorkMode.L
                rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_ChangeJigyoshoTodouhukentoBango.ParameterFieldName, "市町村" & vbCrLf & "番号")
                rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SyubetsuSetsumei.ParameterFieldName, "※1 種別　　　　 ： 請…請求書、明…請求明細書、計…計画相談支援給付費請求書／サービス利用計画作成費請求書、" & vbCrLf &
                                   "　　　　　　　　　　サ…サービス提供実績記録票、利…利用者負担上限額管理結果票、複…利用者負担上限額管理結果票(複数児童)")

            Case WorkMode.K
                rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_ChangeJigyoshoTodouhukentoBango.ParameterFieldName, "都道府県" & vbCrLf & "等番号")
                rptTorikomiError.SetParameterValue(rptTorikomiError.Parameter_SyubetsuSetsumei.ParameterFieldName, "※1 種別　　　　 ： 請…請求書、明…請求明細書、計…障害児相談支援給付費請求書、サ…サービス提供実績記録票、" & vbCrLf &
                                  "　　　　　　　　　　利…利用者負担上限額管理結果票、複…利用者負担上限額管理結果票(複数児童)")

        End Select

        '帳票の設定を変更
        rptTorikomiError.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4 '用紙設定(A4)
        ' Paper is set to A4 landscape after the data and parameters, for both export and
        ' printing.
        rptTorikomiError.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape '用紙の向き設定(横)

    End Sub

    ' 2011/05/10 Add Start -----------------------------------------------------------------------------
    ''' <summary>
    ''' ソートキーを取得する
    ''' </summary>
    ''' <returns>ソートキー</returns>
    ''' <remarks></remarks>
    Public Function GetSortKey() As String
        ' バインドするデータセットのテーブルのカラムにアクセス
        Dim StrShichosonBango As String = Me.DstError.Errors.ShichosonBangoColumn.ColumnName
        Dim StrJukyushashoBango As String = Me.DstError.Errors.JukyushashoBangoColumn.ColumnName
        Dim StrShubetsuSortKey As String = Me.DstError.Errors.ShubetsuSortKeyColumn.ColumnName
        Dim StrServiceTeikyoNengetsu As String = Me.DstError.Errors.ServiceTeikyoNengetsuColumn.ColumnName
        Dim StrServiceShurui As String = Me.DstError.Errors.ServiceShuruiColumn.ColumnName
        Dim StrErrorCode As String = Me.DstError.Errors.ErrorCodeColumn.ColumnName


        ' ソートキーを返す
        Return String.Format("{0},{1},{2},{3},{4},{5} ASC", _
                             StrShichosonBango, StrJukyushashoBango, StrShubetsuSortKey, _
                             StrServiceTeikyoNengetsu, StrServiceShurui, StrErrorCode)
    End Function
    ' 2011/05/10 Add End -------------------------------------------------------------------------------

#End Region

End Class
