' Edits the detail rows of the M03 table for one office number and one service kind, held in
' memory until the register button writes them to the database. Load fills the table through
' M03TableAdapter and psbShokiHyouji resets every input, so the properties must be set before
' Load. A row header double-click copies a row into the inputs, and the add, update and delete
' buttons validate those inputs and change the dataset.
' psbChangeCareerPathForTekiyouKaishiNengetsu and psbChangeShutarujigyoushoService rebuild the
' dependent combo lists from the entered month and delivery status. pblnExistsChangeData, set by
' edits and cleared by psbShokiHyouji, decides whether closing the parent form asks for
' confirmation.
Option Strict On

Public Class clsFormShoguKaizenDetail
    ''' <summary>
    ''' Office number; it filters the Load query, is shown in lblJgsNo and is written into each
    ''' added row.
    ''' </summary>
    Private _jigyoushoNo As String
    Property JigyoushoNo() As String
        Get
            Return _jigyoushoNo
        End Get
        Set(ByVal value As String)
            _jigyoushoNo = value
        End Set
    End Property

    Private _jigyoushoMeisho As String
    Property JigyoushoMeisho() As String
        Get
            Return _jigyoushoMeisho
        End Get
        Set(ByVal value As String)
            _jigyoushoMeisho = value
        End Set
    End Property

    ''' <summary>
    ''' Zero means the service is identified by ServiceShuruiK instead; Load, row creation, the
    ''' main-office service list and name lookup all branch on which of the two is zero.
    ''' </summary>
    Private _serviceShuruiJ As ServiceShuruiJ
    Property ServiceShuruiJ() As ServiceShuruiJ
        Get
            Return _serviceShuruiJ
        End Get
        Set(ByVal value As ServiceShuruiJ)
            _serviceShuruiJ = value
        End Set
    End Property

    ''' <summary>
    ''' Zero means the service is identified by ServiceShuruiJ; the non-zero one of the pair becomes
    ''' the service code string, e.g. an enum value of 12 gives "12".
    ''' </summary>
    Private _serviceShuruiK As ServiceShuruiK
    Property ServiceShuruiK() As ServiceShuruiK
        Get
            Return _serviceShuruiK
        End Get
        Set(ByVal value As ServiceShuruiK)
            _serviceShuruiK = value
        End Set
    End Property

    ''' <summary>
    ''' Shown in lblSrvShuNam, copied into added rows, and compared with the YouikuShiencenterF
    ''' label to choose the earliest allowed start month.
    ''' </summary>
    Private _serviceShuruiMeisho As String
    Property ServiceShuruiMeisho() As String
        Get
            Return _serviceShuruiMeisho
        End Get
        Set(ByVal value As String)
            _serviceShuruiMeisho = value
        End Set
    End Property

    ''' <summary>
    ''' データが変更されたかのフラグ
    ''' </summary>
    ''' <remarks>色々なタイミングに呼ばれるのでここでtrue,falseを判定するのは無理である.</remarks>
    Private pblnExistsChangeData As Boolean = False

    ''' <summary>
    ''' 前に選択した行インデックス
    ''' </summary>
    ''' <remarks></remarks>
    Private currentSelectIndex As Integer = -1

    ''' <summary>
    ''' 適用開始年月年の欄にて前にShift + Tabを押されたフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private pblnShiftTabInTekiyoYear As Boolean = False

    ''' <summary>
    ''' 各適用開始年月アイテムの一次的な保存
    ''' </summary>
    ''' <remarks></remarks>
    Private pstrItemTempList As New List(Of String)

    ''' <summary>
    ''' 適用開始年月チェック入力エラーが発生されたかどうかのフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private pblnTekiyoKaishiNengetsuInputError As Boolean = False

    ''' <summary>
    ''' The handler is attached to the parent form, so closing that form by any means goes through
    ''' the unsaved-change check.
    ''' </summary>
    Private Sub clsFormShoguKaizenDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' コントロール初期表示処理
        '親フォームが閉じられたときの処理を追加
        AddHandler Me.ParentForm.FormClosing, AddressOf Me.frmChildFormBase_FormClosing

        ' If J is zero the K code is used, otherwise if K is zero the J code is used; when both
        ' are non-zero neither branch runs and nothing is loaded.
        If (Me.ServiceShuruiJ = 0) Then
            Me.M03TableAdapter.FillBySearchKey(Me.DstMasterView.M03, Me.JigyoushoNo, Convert.ToInt32(Me.ServiceShuruiK).ToString())
        ElseIf (Me.ServiceShuruiK = 0) Then
            Me.M03TableAdapter.FillBySearchKey(Me.DstMasterView.M03, Me.JigyoushoNo, Convert.ToInt32(Me.ServiceShuruiJ).ToString())
        End If

        ' Runs after the fill so the next-number label and the grid numbering count the loaded
        ' rows.
        psbShokiHyouji()
    End Sub
#Region "イベント処理"
    ''' <summary>
    ''' 各コントロールの値が変更された時に<c>pblnExistsChangeData</c>をTrueに設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonth.TextChanged,
        cmbSyoKaiJyoSerShu.SelectionChangeKakuteigo, cmbSyoKaiJyoKofUmu.SelectionChangeKakuteigo,
        cmbSyoKaiJyoCarKbn.SelectionChangeKakuteigo, txtYear.TextChanged
        ' psbShokiHyouji also raises these events with its own writes, which is why it clears this
        ' flag as its last step.
        pblnExistsChangeData = True
    End Sub

    ''' <summary>
    ''' 交付の有無が変更された場合、キャリアパス区分の内容が変更される
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSyoKaiJyoKofUmu_SelectionChangeSokuji(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSyoKaiJyoKofUmu.SelectionChangeSokuji, cmbSyoKaiJyoKofUmu.PreviewTabDown
        ' When the status is the MasterIrai label, the main-office service combo (only when K is
        ' zero) and the career-path combo are greyed and cleared instead of being rebuilt. Also
        ' handling PreviewTabDown refreshes the lists when the user tabs away.
        If cmbSyoKaiJyoKofUmu.Text = clsLabeledEnumAttribute.GetLabel(KoufuJoutai.MasterIrai) Then
            If (Me.ServiceShuruiK = 0) Then
                cmbSyoKaiJyoSerShu.Enabled = False
                Me.cmbSyoKaiJyoSerShu.BackColor = Color.FromArgb(211, 211, 211)
                Me.cmbSyoKaiJyoSerShu.SelectedIndex = -1
                Me.lblSyoKaiJyoSrvShuNam.Text = ""
            End If
            cmbSyoKaiJyoCarKbn.Enabled = False
            Me.cmbSyoKaiJyoCarKbn.BackColor = Color.FromArgb(211, 211, 211)
            Me.cmbSyoKaiJyoCarKbn.SelectedIndex = -1

            Exit Sub
        End If

        ' Career path is rebuilt before the main-office service list; both only act when the
        ' status combo is at index 1.
        Me.psbChangeCareerPathForTekiyouKaishiNengetsu()
        psbChangeShutarujigyoushoService()

    End Sub

    ''' <summary>
    ''' 主たる事業所サービス種類が変更された場合、サービス種類名を更新する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbShutaruService_SelectionChangeSokuji(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSyoKaiJyoSerShu.SelectionChangeSokuji
        ' The combo holds only the numeric code, so the name label is refreshed from it on each
        ' selection.
        Me.lblSyoKaiJyoSrvShuNam.Text = pfnGetServiceShuruiNameOfServiceShuruiCode(Me.cmbSyoKaiJyoSerShu.Text)
    End Sub

    ''' <summary>
    ''' 適用開始年月区分の値が変更されたらすぐに数字変換
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TekiyouKaishiNengetsu_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtYear.TextChanged, txtMonth.TextChanged
        ' Strips every non-digit from the year or month box; e.g. "2a3" becomes "23".
        Dim tbox As clsTextBoxBase = DirectCast(sender, clsTextBoxBase)

        Dim changeText As New System.Text.StringBuilder(tbox.Text.Length)

        For Each ch As Char In tbox.Text
            If Char.IsDigit(ch) Then
                changeText.Append(ch)
            End If
        Next

        ' Only writes back when something was removed, so the TextChanged raised by the write sees
        ' equal lengths and does not loop.
        If tbox.TextLength <> changeText.Length Then
            ' Setting Text moves the caret, so the old selection is saved and restored afterwards.
            Dim sstart As Integer = tbox.SelectionStart
            Dim slen As Integer = tbox.SelectionLength
            tbox.Text = changeText.ToString
            If sstart >= 0 And slen >= 0 Then
                tbox.SelectionStart = sstart
                tbox.SelectionLength = slen
            End If
        End If
    End Sub

    ''' <summary>
    ''' 適用開始年のコントロールに入力後、Shift + Tabキー押されたら、前の状態をチェックする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtYear_PreviewKeyDown(sender As System.Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtYear.PreviewKeyDown
        ' Read by pfnIsValidatingForTekiyoKaishiNengetsu so that moving back to the back button
        ' with Shift+Tab still validates the year and month.
        If e.KeyCode = Keys.Tab AndAlso e.Shift Then
            Me.pblnShiftTabInTekiyoYear = True
        End If
    End Sub

    ''' <summary>
    ''' KeyUpイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtYear_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtYear.KeyUp
        ' The flag stays set until a key is released while txtYear receives KeyUp.
        pblnShiftTabInTekiyoYear = False
    End Sub

    ''' <summary>
    ''' 適用開始年の欄一覧から離れるとき、不正な入力値だった場合、自動に<c>Empty</c>にする
    ''' </summary>
    ''' <param name="sender">txtTekiyouKaishiNengetsuYear</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTekiyouKaishiNengetsuYear_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYear.Leave
        ' The box holds only digits at this point, so CInt parses it; "0" or "00" is cleared.
        If Not (Me.txtYear.Text.Equals(String.Empty)) AndAlso CInt(Me.txtYear.Text) < 1 Then
            Me.txtYear.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' 適用開始月の欄一覧から離れるとき、不正な入力値だった場合、自動に<c>Empty</c>にする
    ''' </summary>
    ''' <param name="sender">txtTekiyouKaishiNengetsuMonth</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTekiyouKaishiNengetsuMonth_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonth.Leave
        If Not (Me.txtMonth.Text.Equals(String.Empty)) Then
            ' Month must be 1 to 12; e.g. "13" or "00" is cleared when the box loses focus.
            If CInt(Me.txtMonth.Text) < 1 OrElse CInt(Me.txtMonth.Text) > 12 Then
                Me.txtMonth.Text = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' 適用開始年月の入力チェック <see cref="pfnIsValidatingForTekiyoKaishiNengetsu()"/>
    ''' TekiyoKaishiNengetsu：10日にて評価する
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTekiyouKaishiNengetsu_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtYear.Validating, txtMonth.Validating
        ' With both boxes read-only the values cannot have been edited, so no check runs.
        If Me.txtYear.ReadOnly AndAlso Me.txtMonth.ReadOnly Then
            Exit Sub
        End If

        'すべてのチェックが通らない場合、エラーメッセージ表示してフォーカスを当てる
        If pfnIsValidatingForTekiyoKaishiNengetsu() AndAlso Not pfnCheckTekiyouKaishiNengetsu(CheckType.Input) Then
            ' Lets the next Validating with the same year and month skip the check, so the same
            ' error is not shown twice in a row.
            Me.pblnTekiyoKaishiNengetsuInputError = True
            Me.txtYear.Focus()
        End If

    End Sub

    ''' <summary>
    ''' データグリッドビューのクリックされる行のデータを各コントロールに設定する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvShoguKaizen_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvShoguKaizen.RowHeaderMouseDoubleClick
        ' Update and delete later index M03BindingSourceView with this same value, so grid row
        ' positions and binding-source positions are used interchangeably.
        currentSelectIndex = e.RowIndex

        '"選択されたデータを取得し、各コントロールに設定する"
        For Each row As DataGridViewRow In Me.dgvShoguKaizen.Rows
            ' Only the chosen row stays highlighted.
            row.DefaultCellStyle.BackColor = Color.White
        Next

        Me.dgvShoguKaizen.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightCyan
        Me.cmdDetailDelete.Enabled = True
        Me.cmdDetailUpdate.Enabled = True

        Dim rowM03 As dstMaster.M03Row = DirectCast(DirectCast(Me.M03BindingSourceView(Me.currentSelectIndex), DataRowView).Row, dstMaster.M03Row)
        ' Cell 0 holds the 1-based number written by psbShokiHyouji, not a stored field.
        Me.lblMeiNum.Text = Me.dgvShoguKaizen.Rows(e.RowIndex).Cells(0).Value.ToString
        Me.txtYear.Text = clsDate.GetWarekiYear(rowM03.TekiyouKaishiNengetsuDisp)
        Me.txtMonth.Text = clsDate.GetWarekiMonth(rowM03.TekiyouKaishiNengetsuDisp)
        Me.cmbSyoKaiJyoKofUmu.Text = rowM03.KoufuJyoutai
        ' The handler is called directly so the dependent lists match the loaded status before the
        ' service code and career path are set.
        cmbSyoKaiJyoKofUmu_SelectionChangeSokuji(Me.cmbSyoKaiJyoKofUmu, e)


        ' A null code blanks the combo; the name label keeps whatever the status handler left.
        If rowM03.IsShutaruJigyoushoServiceShuruiCodeNull Then
            Me.cmbSyoKaiJyoSerShu.Text = String.Empty
        Else
            Me.cmbSyoKaiJyoSerShu.Text = rowM03.ShutaruJigyoushoServiceShuruiCode
            Me.lblSyoKaiJyoSrvShuNam.Text = rowM03.ShutaruJigyoushoServiceShuruiName
        End If

        Me.cmbSyoKaiJyoCarKbn.Text = rowM03.CareerPath

        ' Runs after the career path is set. For months from 201010 with the combo already
        ' enabled, the loaded value stays; otherwise the list is rebuilt and the loaded value is
        ' replaced.
        psbChangeCareerPathForTekiyouKaishiNengetsu()

        dgvShoguKaizen.ClearSelection()
        txtYear.Focus()
        ' Set after loading, so closing now asks for confirmation even if nothing was edited.
        pblnExistsChangeData = True
    End Sub

    ''' <summary>
    ''' 登録ボタン押されたらデータベースを更新する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Dim msgResult As DialogResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmRegister, "処遇改善情報(明細)")
        ' Any answer other than Cancel continues.
        If (msgResult <> DialogResult.Cancel) Then
            ' Update writes the added, changed and deleted rows; AcceptChanges must come after it,
            ' because accepting first would leave no pending changes to write.
            M03TableAdapter.Update(Me.DstMasterView.M03)
            Me.DstMasterView.AcceptChanges()
            ' Resets the inputs and clears the change flag, so closing right after registering
            ' does not prompt.
            psbShokiHyouji()
            clsMessageBox.gfnShowInfomationMessage(InfomationMessage.completelyRegister, "処遇改善情報(明細)")
        End If
    End Sub

    ''' <summary>
    ''' 閉じるボタン押されたら親フォームを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Closing the parent triggers frmChildFormBase_FormClosing, which may cancel it.
        Me.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' 処遇改善情報(明細)の内容にデータが変更されたら閉じる場合の対応
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">キャンセルか、OKか</param>
    ''' <remarks>OKの場合終了する</remarks>
    Private Sub frmChildFormBase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Dim msgResult As DialogResult

        '"内容にデータが変更された場合メッセージを表示する"
        If pblnExistsChangeData Then
            ' Unlike the other confirmations, only OK lets the close go ahead; every other answer
            ' cancels it.
            msgResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmCloseEdit)
            If (msgResult <> DialogResult.OK) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 明細追加ボタン押されたら入力チェックを行って明細を追加する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDetailAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetailAdd.Click
        ' Set before validation, so even a rejected add counts as a change for the close prompt.
        Me.pblnExistsChangeData = True

        If Not pfnCheckTekiyouKaishiNengetsu(CheckType.Execute) Then
            Me.txtYear.Focus()
            Exit Sub
        End If

        Dim strTekiyouKaishiNengetsuColName As String = Me.DstMasterView.M03.TekiyouKaishiNengetsuColumn.ColumnName
        '"計算用のため平成年月日形式で"""
        Dim dateData As DateTime = clsDate.ParseWareki(Me.pfnGetTekiyouKaishiNengetsu)
        ' The yyyyMM key has the same shape as the TekiyouKaishiNengetsu column, e.g. "201004".
        Dim strTekiyouKaishiNengetsu As String = dateData.ToString("yyyyMM")

        ' Rejects a second row for the same month; rows already deleted with the delete button are
        ' not matched by DataTable.Select.
        If Me.DstMasterView.M03.Select(strTekiyouKaishiNengetsuColName + " = '" + strTekiyouKaishiNengetsu + "'").Length > 0 Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.existsRecord, "適用開始年月")
            Me.txtYear.Focus()
            Exit Sub
        End If

        ' Career path is required only when the status is the IndivIrai label.
        If String.IsNullOrEmpty(Me.cmbSyoKaiJyoCarKbn.Text) AndAlso cmbSyoKaiJyoKofUmu.Text = clsLabeledEnumAttribute.GetLabel(KoufuJoutai.IndivIrai) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.actionRequiredOne, "キャリアパス区分")
            Me.cmbSyoKaiJyoCarKbn.Focus()
            Exit Sub
        End If

        Dim msgResult As DialogResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmAdd)

        If msgResult <> DialogResult.Cancel Then
            '"レコードを追加する"
            Dim newRecord As dstMaster.M03Row = Me.DstMasterView.M03.NewM03Row
            newRecord.JigyoshoNo = Me.JigyoushoNo
            newRecord.ServiceShuruiName = Me.ServiceShuruiMeisho

            ' Same J/K rule as Load, so the new row carries the code used to fill the table.
            If Me.ServiceShuruiJ = 0 Then
                newRecord.ServiceShuruiCode = Convert.ToInt32(Me.ServiceShuruiK).ToString()
            ElseIf (Me.ServiceShuruiK = 0) Then
                newRecord.ServiceShuruiCode = Convert.ToInt32(Me.ServiceShuruiJ).ToString()
            End If

            newRecord.KoufuJyoutai = Me.cmbSyoKaiJyoKofUmu.Text
            newRecord.CareerPath = Me.cmbSyoKaiJyoCarKbn.Text
            newRecord.ShutaruJigyoushoServiceShuruiCode = Me.cmbSyoKaiJyoSerShu.Text
            newRecord.ShutaruJigyoushoServiceShuruiName = Me.lblSyoKaiJyoSrvShuNam.Text

            ' With no main-office code, the display column is left unset on a new row.
            If Not (Me.cmbSyoKaiJyoSerShu.Text.Equals("")) Then
                newRecord.ShutaruJigyoushoServiceShuruiDisp = Me.cmbSyoKaiJyoSerShu.Text + " : " + Me.lblSyoKaiJyoSrvShuNam.Text
            End If

            ' The display text is rebuilt in yy_MM form and the yyyyMM key is derived from that
            ' text, so both columns describe the same month.
            newRecord.TekiyouKaishiNengetsuDisp = clsDate.ConvertToWarekiString(clsDate.ParseWareki(pfnGetTekiyouKaishiNengetsu), WarekiDateFormat.yy_MM)
            newRecord.TekiyouKaishiNengetsu = clsDate.ParseWareki(newRecord.TekiyouKaishiNengetsuDisp).ToString("yyyyMM")
            ' Timestamp down to milliseconds, as a string.
            newRecord.RegisterDate = Microsoft.VisualBasic.Now.ToString("yyyyMMddHHmmssfff")

            Me.DstMasterView.M03.AddM03Row(newRecord)

            Me.M03BindingSourceView.EndEdit()

            psbShokiHyouji()
            ' psbShokiHyouji clears the flag, but the dataset now holds an unsaved row, so it is
            ' set again.
            pblnExistsChangeData = True
        End If
    End Sub

    ''' <summary>
    ''' 明細修正ボタン押されたら入力チェックを行って修正する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDetailUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetailUpdate.Click
        Me.pblnExistsChangeData = True

        If Not pfnCheckTekiyouKaishiNengetsu(CheckType.Execute) Then
            Me.txtYear.Focus()
            Exit Sub
        End If

        Dim strTekiyouKaishiNengetsuDispColName As String = Me.DstMasterView.M03.TekiyouKaishiNengetsuDispColumn.ColumnName
        Dim strTekiyouKaishiNengetsuColName As String = Me.DstMasterView.M03.TekiyouKaishiNengetsuColumn.ColumnName
        '"計算用のため平成年月日形式で"""
        Dim dateDataNew As DateTime = clsDate.ParseWareki(Me.pfnGetTekiyouKaishiNengetsu)
        Dim strTekiyouKaishiNengetsuNew As String = dateDataNew.ToString("yyyyMM")
        ' The row's old month is read from the grid's display column at the selected position.
        Dim strDatas As String = Me.dgvShoguKaizen.Rows(currentSelectIndex).Cells(strTekiyouKaishiNengetsuDispColName).Value.ToString
        Dim dateDataOlder As DateTime = clsDate.ParseWareki(strDatas)
        Dim strTekiyouKaishiNengetsuOlder As String = dateDataOlder.ToString("yyyyMM")
        '"同じな年月があれば戻る"
        If Me.DstMasterView.M03.Select(strTekiyouKaishiNengetsuColName + " = '" + strTekiyouKaishiNengetsuNew + "'" + " And " + strTekiyouKaishiNengetsuColName + " <> '" + strTekiyouKaishiNengetsuOlder + "'").Length > 0 Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.existsRecord, "適用開始年月")
            Me.txtYear.Focus()
            Exit Sub
        End If

        If String.IsNullOrEmpty(Me.cmbSyoKaiJyoCarKbn.Text) AndAlso cmbSyoKaiJyoKofUmu.Text = clsLabeledEnumAttribute.GetLabel(KoufuJoutai.IndivIrai) Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.actionRequiredOne, "キャリアパス区分")
            Me.cmbSyoKaiJyoCarKbn.Focus()
            Exit Sub
        End If

        Dim msgResult As DialogResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmUpdate)
        If msgResult <> DialogResult.Cancel Then
            '"レコードを修正する
            Dim rowM03 As dstMaster.M03Row = DirectCast(DirectCast(Me.M03BindingSourceView(Me.currentSelectIndex), DataRowView).Row, dstMaster.M03Row)
            rowM03.CareerPath = Me.cmbSyoKaiJyoCarKbn.Text
            rowM03.KoufuJyoutai = Me.cmbSyoKaiJyoKofUmu.Text
            rowM03.ShutaruJigyoushoServiceShuruiCode = Me.cmbSyoKaiJyoSerShu.Text
            rowM03.ShutaruJigyoushoServiceShuruiName = Me.lblSyoKaiJyoSrvShuNam.Text

            ' Unlike add, an empty code also blanks the display column.
            If (Not (Me.cmbSyoKaiJyoSerShu.Text.Equals(""))) Then
                rowM03.ShutaruJigyoushoServiceShuruiDisp = Me.cmbSyoKaiJyoSerShu.Text + " : " + Me.lblSyoKaiJyoSrvShuNam.Text
            Else
                rowM03.ShutaruJigyoushoServiceShuruiDisp = ""
            End If
            ' Same display-then-key derivation as add, so the two columns stay consistent.
            rowM03.TekiyouKaishiNengetsuDisp = clsDate.ConvertToWarekiString(clsDate.ParseWareki(pfnGetTekiyouKaishiNengetsu), WarekiDateFormat.yy_MM)
            rowM03.TekiyouKaishiNengetsu = clsDate.ParseWareki(rowM03.TekiyouKaishiNengetsuDisp).ToString("yyyyMM")
            rowM03.UpdateDate = Microsoft.VisualBasic.Now.ToString("yyyyMMddHHmmssfff")

            psbShokiHyouji()
            ' Set again after the reset because the edited row is not yet written.
            pblnExistsChangeData = True
        End If
    End Sub

    ''' <summary>
    ''' 明細削除ボタン押されたとき対象行を削除する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDetailDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetailDelete.Click
        Dim msgResult As DialogResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmDelete)

        If msgResult <> DialogResult.Cancel Then
            ' Marks the row deleted in the dataset; the database changes only on register. The
            ' button is enabled only after a double-click has set currentSelectIndex.
            Me.M03BindingSourceView.RemoveAt(currentSelectIndex)
            psbShokiHyouji()
            pblnExistsChangeData = True
        End If
    End Sub

    ''' <summary>
    ''' 明細クリアボタン押されたとき各コントロールを初期状態にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDetailClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetailClear.Click
        psbShokiHyouji()
        ' The reset clears the flag, so it is set again and closing still prompts.
        pblnExistsChangeData = True
    End Sub

#End Region

#Region "処理概要"
    ''' <summary>
    ''' 適用開始年月の入力チェック時に実行するかの判定(Validatingイベントの有効化)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnIsValidatingForTekiyoKaishiNengetsu() As Boolean
        '適応開始年月にフォーカスが当たっている場合、検証する必要がない
        If Me.ActiveControl Is Me.txtYear OrElse Me.ActiveControl Is Me.txtMonth Then
            ' While focus is still inside the year or month box, the pair is incomplete, so no
            ' check runs.
            Return False
        End If

        ' The Finally block runs on every return below, so the stored values always match the
        ' boxes and the error flag is always reset.
        Try
            '年月が空の場合、わざわざ検証する必要がない
            If String.IsNullOrEmpty(Me.txtYear.Text) OrElse _
               String.IsNullOrEmpty(Me.txtMonth.Text) Then
                Return False
            End If

            ' Whenever both fields are filled, the dependent lists follow the new month, even when
            ' validation is then skipped.
            psbChangeShutarujigyoushoService()
            psbChangeCareerPathForTekiyouKaishiNengetsu()

            '削除、クリア、登録、戻る(Shiftキー押された場合)から押された場合検証がいらない
            If (Me.ActiveControl Is Nothing) OrElse _
               (Me.ActiveControl Is Me.cmdDetailDelete) OrElse _
               (Me.ActiveControl Is Me.cmdDetailClear) OrElse _
               (Me.ActiveControl Is Me.cmdRegister) OrElse _
               (Me.ActiveControl Is Me.cmdBack AndAlso Not Me.pblnShiftTabInTekiyoYear) Then
                ' Leaving for delete, clear, register, or for back without Shift+Tab does not
                ' validate; ActiveControl Nothing is also exempt.
                Return False
            End If

            '前回と同じ値で既にエラーになっている場合は検証しない
            If Me.pstrItemTempList.Count = 2 AndAlso _
               Me.pstrItemTempList.Item(0).Equals(Me.txtYear.Text) AndAlso _
               Me.pstrItemTempList.Item(1).Equals(Me.txtMonth.Text) AndAlso _
               Me.pblnTekiyoKaishiNengetsuInputError Then
                Return False
            End If
        Finally
            '今回の入力値を保存する
            Me.pstrItemTempList.Clear()
            Me.pstrItemTempList.Add(Me.txtYear.Text)
            Me.pstrItemTempList.Add(Me.txtMonth.Text)

            Me.pblnTekiyoKaishiNengetsuInputError = False
        End Try

        ' Reached only when no exemption applied.
        Return True
    End Function

    ''' <summary>
    ''' 適用開始年月を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnGetTekiyouKaishiNengetsu() As String
        ' Builds the era text from the era label, year, year label, month and month label; with
        ' labels reading 平成, 年 and 月, year 23 and month 4 give "平成23年4月".
        Return String.Concat(
                            Me.lblNengou.Text, Me.txtYear.Text, Me.lblYear.Text,
                            Me.txtMonth.Text, Me.lblMonth.Text)
    End Function

    ''' <summary>
    ''' 適用開始年月の検証
    ''' </summary>
    ''' <param name="aintChekType"> </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckTekiyouKaishiNengetsu(ByVal aintChekType As CheckType) As Boolean
        'TekiyoKaishiNengetsuの入力チェック：入力チェック：有効な日付チェック（10日にて評価する）
        If Not clsValidate.gfnChkEmpty(Me.txtYear.Text, False) Then

            ' Each empty check shows the same illegal-input message and focuses the field that was
            ' rejected.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataIlleagal)
            txtYear.Focus()

            Return False
        End If

        If Not clsValidate.gfnChkEmpty(Me.txtMonth.Text, False) Then

            clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataIlleagal)
            txtMonth.Focus()

            Return False
        End If

        ' Day 10 is appended so the year and month can be checked as a complete date.
        Dim date10Str As String = String.Concat(Me.pfnGetTekiyouKaishiNengetsu, "10日")
        If Not clsValidate.gfnChkDateJpn(date10Str) Then

            clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataIlleagal)
            txtYear.Focus()

            Return False
        End If

        ' Compared as yyyyMMdd strings; e.g. 平成24年4月 gives "20120410", which is after "20120331"
        ' and is rejected.
        If clsDate.ParseWareki(date10Str).ToString("yyyyMMdd").CompareTo("20120331") > 0 Then

            clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataBefore, "適用開始年月", "平成24年03月", Nothing)
            txtYear.Focus()

            Return False
        End If

        ' YouikuShiencenterF services may start from 平成23年10月 and all others from 平成21年10月; e.g.
        ' 平成23年9月 gives "20110910", rejected for the former and accepted for the latter.
        If Me.ServiceShuruiMeisho.Equals(clsLabeledEnumAttribute.GetLabel2(ServiceShuruiJ.YouikuShiencenterF)) Then
            If clsDate.ParseWareki(date10Str).ToString("yyyyMMdd").CompareTo("20111001") < 0 Then

                clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataAfter, "適用開始年月", "平成23年10月", Nothing)
                txtYear.Focus()

                Return False
            End If
        Else
            If clsDate.ParseWareki(date10Str).ToString("yyyyMMdd").CompareTo("20091001") < 0 Then

                clsMessageBox.gfnShowErrorMessage(ErrorMessage.inputDataAfter, "適用開始年月", "平成21年10月", Nothing)
                txtYear.Focus()

                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' 適用開始年月を入力可能な範囲に収める
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbLimitTekiyouKaishiNengetsu()
        ' The result is a yyyyMM string, compared below as text.
        Dim strApplyStartDate As String = clsDate.ParseWareki(Me.pfnGetTekiyouKaishiNengetsu()).ToString("yyyyMM")

        ' Compares the 8-character bound with a 6-character value: "201204" makes the bound
        ' smaller and is clamped to 平成24年3月, while "201203" and earlier sort below the bound and
        ' stay.
        If "20120331".CompareTo(strApplyStartDate) < 0 Then
            Me.txtYear.Text = clsDate.ConvertToWarekiYear("20120331")
            Me.txtMonth.Text = clsDate.ConvertToWarekiMonth("20120331")
            Return
        End If

        ' Months before 200910 are raised to 21/10, the same floor as the general validation
        ' message.
        If strApplyStartDate.CompareTo("200910") < 0 Then
            Me.txtYear.Text = "21"
            Me.txtMonth.Text = "10"
        End If
    End Sub

    ''' <summary>
    ''' 適用開始年月によるキャリアパス区分の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbChangeCareerPathForTekiyouKaishiNengetsu()
        ' Acts only when the status combo is at index 1, the default set by psbShokiHyouji.
        If Me.cmbSyoKaiJyoKofUmu.SelectedIndex = 1 Then
            Dim strApplyStartDate As String
            Try
                strApplyStartDate = clsDate.ParseWareki(Me.pfnGetTekiyouKaishiNengetsu()).ToString("yyyyMM")
            Catch ex As Exception
                ' If the entered text is not a parseable date, the combo is left as it is.
                Return
            End Try

            Me.cmbSyoKaiJyoCarKbn.BeginUpdate()

            ' From 201010 the new career-path list applies; it is rebuilt only when the combo was
            ' disabled, so an enabled combo keeps the user's choice.
            If (strApplyStartDate.CompareTo("201010") >= 0) Then
                If Not (Me.cmbSyoKaiJyoCarKbn.Enabled) Then
                    Me.cmbSyoKaiJyoCarKbn.Items.Clear()
                    Me.cmbSyoKaiJyoCarKbn.Enabled = True
                    Me.cmbSyoKaiJyoCarKbn.BackColor = Color.White
                    'テーブル情報を追加する
                    For Each carPath As CareerPathKubunNew In System.Enum.GetValues(GetType(CareerPathKubunNew))
                        Me.cmbSyoKaiJyoCarKbn.Items.Add(clsLabeledEnumAttribute.GetLabel(carPath))
                    Next
                    Me.cmbSyoKaiJyoCarKbn.SelectedIndex = -1
                End If
            Else
                ' Before 201010 the old list is shown, locked and preset to its second item.
                Me.cmbSyoKaiJyoCarKbn.Enabled = False
                Me.cmbSyoKaiJyoCarKbn.BackColor = Color.FromArgb(211, 211, 211)
                Me.cmbSyoKaiJyoCarKbn.Items.Clear()

                'テーブル情報を追加する
                For Each carPath As CareerPathKubun In System.Enum.GetValues(GetType(CareerPathKubun))
                    Me.cmbSyoKaiJyoCarKbn.Items.Add(clsLabeledEnumAttribute.GetLabel(carPath))
                Next

                Me.cmbSyoKaiJyoCarKbn.SelectedIndex = 1
            End If

            Me.cmbSyoKaiJyoCarKbn.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' 適用開始年月/サービス種類による主たる事業所でのサービス種類の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbChangeShutarujigyoushoService()
        ' Same status gate as the career-path method; nothing changes unless the status is at
        ' index 1.
        If Me.cmbSyoKaiJyoKofUmu.SelectedIndex = 1 Then
            Dim strApplyStartDate As String
            Try
                strApplyStartDate = clsDate.ParseWareki(Me.pfnGetTekiyouKaishiNengetsu()).ToString("yyyyMM")
            Catch ex As Exception
                Return
            End Try

            Me.cmbSyoKaiJyoSerShu.BeginUpdate()

            ' The current code and change flag are saved so they can be restored after the
            ' rebuild.
            Dim orgSerShuCd As String = Me.cmbSyoKaiJyoSerShu.Text
            Dim orgExistsChangeData As Boolean = Me.pblnExistsChangeData
            Me.lblSyoKaiJyoSrvShuNam.Text = ""
            Me.cmbSyoKaiJyoSerShu.Items.Clear()

            ' Only a J-identified service offers main-office choices; the first item is blank so
            ' "none" stays selectable.
            If (Me.ServiceShuruiK = 0) Then
                ' ""を追加
                Me.cmbSyoKaiJyoSerShu.Items.Add("")

                Select Case Me.ServiceShuruiJ
                    Case ServiceShuruiJ.KyoshitsuF
                        Me.cmbSyoKaiJyoSerShu.Enabled = True
                        Me.cmbSyoKaiJyoSerShu.BackColor = Color.White
                        ' Offers every non-zero J code except KyuhoShisetsuF and KyoshitsuF
                        ' itself; YouikuShiencenterF appears only for months from 201110. Contains
                        ' prevents duplicate codes.
                        For Each serShu As ServiceShuruiJ In System.Enum.GetValues(GetType(ServiceShuruiJ))
                            If strApplyStartDate.CompareTo("201110") >= 0 OrElse serShu <> ServiceShuruiJ.YouikuShiencenterF Then
                                If serShu <> 0 And Not serShu = ServiceShuruiJ.KyuhoShisetsuF And Not serShu = ServiceShuruiJ.KyoshitsuF And Not Me.cmbSyoKaiJyoSerShu.Items.Contains(CStr(CInt(serShu))) Then
                                    Me.cmbSyoKaiJyoSerShu.Items.Add(CStr(CInt(serShu)))
                                End If
                            End If
                        Next

                    ' The range covers every enum value from ShiteinanbyouF to ShiteiryouyouF;
                    ' these services can only choose ShiteiiryoukikanF.
                    Case ServiceShuruiJ.DokoSienF, ServiceShuruiJ.ShiteinanbyouF To ServiceShuruiJ.ShiteiryouyouF
                        Me.cmbSyoKaiJyoSerShu.Enabled = True
                        Me.cmbSyoKaiJyoSerShu.BackColor = Color.White
                        Me.cmbSyoKaiJyoSerShu.Items.Add(CStr(CInt(ServiceShuruiJ.ShiteiiryoukikanF)))
                    Case Else
                        Me.cmbSyoKaiJyoSerShu.Enabled = False
                        Me.cmbSyoKaiJyoSerShu.BackColor = Color.FromArgb(211, 211, 211)
                End Select

            ElseIf (Me.ServiceShuruiJ = 0) Then
                Me.cmbSyoKaiJyoSerShu.Enabled = False
                Me.cmbSyoKaiJyoSerShu.BackColor = Color.FromArgb(211, 211, 211)
            End If

            ' The previous code is put back; if the rebuilt list no longer contains it, the combo
            ' is blanked.
            Me.cmbSyoKaiJyoSerShu.Text = orgSerShuCd
            If Me.cmbSyoKaiJyoSerShu.SelectedIndex = -1 Then
                Me.cmbSyoKaiJyoSerShu.Text = ""
            End If

            ' The name label is derived again from whichever code survived.
            Me.lblSyoKaiJyoSrvShuNam.Text = pfnGetServiceShuruiNameOfServiceShuruiCode(Me.cmbSyoKaiJyoSerShu.Text)
            ' 同じ値を選び直しただけなら変更とみなさない
            If Me.cmbSyoKaiJyoSerShu.Text = orgSerShuCd Then Me.pblnExistsChangeData = orgExistsChangeData

            Me.cmbSyoKaiJyoSerShu.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' 処遇改善情報(明細)の初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbShokiHyouji()
        ' Layout and the three combos are suspended until the end, so the many writes below redraw
        ' once.
        Me.SuspendLayout()

        cmbSyoKaiJyoKofUmu.BeginUpdate()
        cmbSyoKaiJyoSerShu.BeginUpdate()
        cmbSyoKaiJyoCarKbn.BeginUpdate()

        ' Clearing the current cell leaves no grid row looking selected after a reset.
        Me.dgvShoguKaizen.CurrentCell = Nothing

        Me.lblJgsNo.Text = Me.JigyoushoNo
        Me.lblJgsNamJ.Text = Me.JigyoushoMeisho
        Me.lblSrvShuNam.Text = Me.ServiceShuruiMeisho

        '"レコード数 + 1をNoの初期表示"
        Dim recordCount As Integer = Me.dgvShoguKaizen.RowCount
        ' The next row number is the existing count plus one; e.g. 3 rows show 4.
        Me.lblMeiNum.Text = (recordCount + 1).ToString

        Dim strSysDate As String
        strSysDate = If(Now.ToString("yyyyMMdd") > "20120331", "20120331", Now.ToString("yyyyMMdd")) ' 元号欄は平成のため、上限(平成24年3月)を超える今日は上限とする

        ' Year and month default to today, capped at the 平成 limit by the line above.
        Me.txtYear.Text = clsDate.ConvertToWarekiYear(strSysDate)
        Me.txtMonth.Text = clsDate.ConvertToWarekiMonth(strSysDate)

        ' 交付の有無
        Me.cmbSyoKaiJyoKofUmu.Items.Clear()
        '1.テーブル情報を追加する
        For Each koufuJyoutai As KoufuJoutai In System.Enum.GetValues(GetType(KoufuJoutai))
            ' Each label is added once, even if two enum values share a label.
            If Not Me.cmbSyoKaiJyoKofUmu.Items.Contains(clsLabeledEnumAttribute.GetLabel(koufuJyoutai)) Then Me.cmbSyoKaiJyoKofUmu.Items.Add(clsLabeledEnumAttribute.GetLabel(koufuJyoutai))
        Next
        '2.初期値を設定する
        Me.cmbSyoKaiJyoKofUmu.SelectedIndex = 1

        ' キャリアパス区分コード
        Me.cmbSyoKaiJyoCarKbn.Items.Clear()
        'テーブル情報を追加する
        If (Now.ToString("yyyyMMdd").CompareTo("201010") >= 0) Then
            For Each carPath As CareerPathKubunNew In System.Enum.GetValues(GetType(CareerPathKubunNew))
                Me.cmbSyoKaiJyoCarKbn.Items.Add(clsLabeledEnumAttribute.GetLabel(carPath))
            Next
            Me.cmbSyoKaiJyoCarKbn.SelectedIndex = -1
            Me.cmbSyoKaiJyoCarKbn.Enabled = True
            Me.cmbSyoKaiJyoCarKbn.BackColor = Color.White
        Else
            For Each carPath As CareerPathKubun In System.Enum.GetValues(GetType(CareerPathKubun))
                Me.cmbSyoKaiJyoCarKbn.Items.Add(clsLabeledEnumAttribute.GetLabel(carPath))
            Next
            Me.cmbSyoKaiJyoCarKbn.SelectedIndex = 1
            Me.cmbSyoKaiJyoCarKbn.Enabled = False
            Me.cmbSyoKaiJyoCarKbn.BackColor = Color.FromArgb(211, 211, 211)
        End If

        ' Update and delete stay disabled until a row header is double-clicked.
        Me.cmdDetailUpdate.Enabled = False
        Me.cmdDetailDelete.Enabled = False

        ' The month is clamped first, so the service-list rebuild parses an in-range month.
        psbLimitTekiyouKaishiNengetsu()
        psbChangeShutarujigyoushoService()

        ' Selects the first item, which is the blank entry when the service is J-identified.
        If (Me.cmbSyoKaiJyoSerShu.Items.Count > 0) Then
            Me.cmbSyoKaiJyoSerShu.SelectedIndex = 0
        End If

        Me.lblSyoKaiJyoSrvShuNam.Text = ""

        ' No row is selected after a reset; update and delete depend on this index.
        Me.currentSelectIndex = -1

        'M03 TekiyouKaishiNengetsu
        Dim strTekiyouKaishiNengetsuColName As String = Me.DstMasterView.M03.TekiyouKaishiNengetsuColumn.ColumnName
        '"適用開始年月で降順"
        Me.M03BindingSourceView.Sort = strTekiyouKaishiNengetsuColName + " DESC"

        '"No順番で表示"
        For Each dgvr As DataGridViewRow In Me.dgvShoguKaizen.Rows
            dgvr.DefaultCellStyle.BackColor = Color.White
            ' Renumbers cell 0 from 1 in display order after the sort; a double-click copies this
            ' number into lblMeiNum.
            dgvr.Cells(Me.dgvShoguKaizen.Columns(0).Name).Value = dgvr.Index + 1
        Next

        ' Cleared last because the text writes above raise Control_TextChanged.
        Me.pblnExistsChangeData = False

        cmbSyoKaiJyoKofUmu.EndUpdate()
        cmbSyoKaiJyoSerShu.EndUpdate()
        cmbSyoKaiJyoCarKbn.EndUpdate()

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' サービス種類コードからサービス種類名を返す
    ''' </summary>
    ''' <param name="serviceShuruiCode">サービス種類コード</param>
    ''' <returns>サービス種類コードが空の場合<c>String.empty</c>を返す</returns>
    ''' <remarks></remarks>
    Private Function pfnGetServiceShuruiNameOfServiceShuruiCode(ByVal serviceShuruiCode As String) As String
        ' 空の場合はString.Emptyを設定
        If serviceShuruiCode = String.Empty Then
            ' An empty code means no main-office service was chosen.
            Return String.Empty
        End If

        ' The combo items are numeric codes, so CInt parses them.
        Dim intServiceShuruiCode As Integer = CInt(serviceShuruiCode)

        ' The code is read as whichever enum the form's service uses; e.g. with K zero, "5" is
        ' looked up as ServiceShuruiJ value 5.
        If Me.ServiceShuruiK = 0 Then
            Return clsLabeledEnumAttribute.GetLabel2(CType(intServiceShuruiCode, ServiceShuruiJ))
        ElseIf Me.ServiceShuruiJ = 0 Then
            Return clsLabeledEnumAttribute.GetLabel2(CType(intServiceShuruiCode, ServiceShuruiK))
        End If

        ' Reached when both J and K are non-zero.
        Return String.Empty
    End Function
#End Region

End Class
