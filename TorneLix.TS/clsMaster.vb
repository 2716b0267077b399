' Edits one master record in a WinForms user control, either an office record (table M01) or a
' proxy record (table M02), chosen by MasterMode. On Load it picks the matching BindingSource,
' binds each text box to the column found from the box's name, and shows the required marks for
' that mode. psbSetDataToDisplay fills the dataset and sets which boxes and buttons can be used.
' Each box's Validating handler runs one field check in Input mode, and the register button runs
' every check again in Register mode, which alone adds required checks and error text on the box.
' All handlers share pstrItemTemp, which holds the last rejected value, and pblnExistsChangeData,
' which records unsaved edits.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Text

<System.ComponentModel.ToolboxItem(True)>
Public Class clsMaster

#Region "変数"

    ''' <summary>郵便番号の桁数</summary>
    Const PCintYubinBangoLength As Integer = 7

    ''' <summary>BindingSource</summary>
    Dim pBindingSource As BindingSource

    ''' <summary>行った入力チェック用の退避変数</summary>
    Dim pstrItemTemp As String = String.Empty

    ''' <summary>テキストボックス（漢字）Enter時点の値格納用</summary>
    Dim pstrItemTempEnter As String = String.Empty

    ''' <summary>マスタモード</summary>
    Dim pMasterMode As MasterMode = MasterMode.Jigyosho

    ''' <summary>Loadイベント時点で事業所情報を表示するかを表すフラグ</summary>
    Dim pIsReadJigyoshoOnLoadEvent As Boolean = True

    ''' <summary>Loadイベント時点で表示する事業所番号</summary>
    Dim pReadJigyoshoNoOnLoadEvent As String = String.Empty

    ''' <summary>テキストボックスの編集可能状態</summary>
    Dim pobjTextBoxEnabled As Boolean = False

    ''' <summary>編集中フラグ</summary>
    Dim pblnExistsChangeData As Boolean = False

#End Region

#Region "イベント"

    ''' <summary>戻るボタンクリック時に発生するイベント</summary>
    Public Event BackButtonClick(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "コンストラクタ"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' マスタモード(事業所・代理人)
    ''' </summary>
    Public Property MasterMode() As MasterMode
        Get
            ' Set this before Load: psbSetUpObject reads it only once to choose the BindingSource
            ' and the bindings, while every later branch reads the current value.
            Return pMasterMode
        End Get
        Set(ByVal Value As MasterMode)
            pMasterMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Loadイベント時点で事業所情報を表示するかを表すフラグ
    ''' </summary>
    Public Property IsReadJigyoshoOnLoadEvent() As Boolean
        Get
            ' True loads the existing office named by ReadJigyoshoNoOnLoadEvent; False starts a
            ' blank new office. psbSetJigyoshoData sets it to False when the key read does not
            ' return exactly one row, so from then on the control stays in new-entry mode.
            Return pIsReadJigyoshoOnLoadEvent
        End Get
        Set(ByVal value As Boolean)
            pIsReadJigyoshoOnLoadEvent = value
        End Set
    End Property

    ''' <summary>
    ''' Loadイベント時点で表示する事業所番号
    ''' </summary>
    Public Property ReadJigyoshoNoOnLoadEvent() As String
        Get
            ' Key passed to FillByKey; it is read only while IsReadJigyoshoOnLoadEvent is True.
            Return pReadJigyoshoNoOnLoadEvent
        End Get
        Set(ByVal value As String)
            pReadJigyoshoNoOnLoadEvent = value
        End Set
    End Property

    ''' <summary>
    ''' テキストボックスの編集可否状態
    ''' </summary>
    Public Property TextBoxControlsEnabled() As Boolean
        Get
            Return pobjTextBoxEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Applies the value to every TextBoxBase that clsControl.gfnGetControls returns for
            ' this control. Setting BackColor to Color.Empty drops any explicit colour, so a
            ' caller that wants a grey or white box must set the colour after this setter runs.
            For Each ctl As TextBoxBase In clsControl.gfnGetControls(Of TextBoxBase)(Me)
                ctl.Enabled = value
                ctl.BackColor = Color.Empty
                ctl.Refresh()
            Next

            ' The getter returns this stored value and does not read the boxes again.
            pobjTextBoxEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' 編集中フラグ
    ''' </summary>
    ''' <remarks>
    ''' 編集中かどうかはこの値を持ってくる
    ''' </remarks>
    Public ReadOnly Property ExistsChangeData() As Boolean
        Get
            ' Set True by the first TextChanged and set False again on Load and at the end of each
            ' data reload, so it means "edited since the last load".
            Return pblnExistsChangeData
        End Get
    End Property

#End Region

#Region "イベントハンドラ"

#Region "Load"
    ''' <summary>
    ''' Loadイベント
    ''' </summary>
    Private Sub clsMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load only picks the source, adds the bindings and shows the required marks; rows are
        ' loaded later by psbSetDataToDisplay, which gsbInit and the buttons call.
        psbSetUpObject()
        ' Adding bindings can set box text and raise TextChanged, so the edit flag is cleared
        ' after setup.
        pblnExistsChangeData = False
    End Sub
#End Region

#Region "ボタン"
    ''' <summary>
    ''' 登録ボタンクリックイベント
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegisterRight.Click, cmdRegisterBottom.Click

        ' Clears the old error text first, so after the checks only the marks from this click
        ' remain.
        psbClearControlsErrorMessage()

        ' pfnCheckRegister has already shown the message and moved focus to the first box that
        ' failed, so this only needs to stop.
        If pfnCheckRegister() = False Then
            Return
        End If

        ' The question uses the mode's label. On cancel, focus goes back to the first editable
        ' box: the office number if it can be edited, otherwise the name kana.
        If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q0001, clsLabeledEnumAttribute.GetLabel(MasterMode)) <> DialogResult.OK Then
            If MasterMode = MasterMode.Jigyosho AndAlso txtJigyoshoNo.ReadOnly = False Then
                txtJigyoshoNo.Focus()
            Else
                txtMeishoKana.Focus()
            End If
            Return
        End If

        Try
            ' EndEdit pushes pending bound values into the dataset row before the adapter writes,
            ' so the last box edited is saved too.
            pBindingSource.EndEdit()
            psbUpdate()
            clsMessageBox.gfnShowInfomationMessage(InfomationMessage.I0001, clsLabeledEnumAttribute.GetLabel(MasterMode))
        Finally
            ' Runs whether or not the update threw, so the screen shows the stored data again; an
            ' exception still propagates after the reload.
            psbSetDataToDisplay()
        End Try

    End Sub

    ''' <summary>
    ''' 削除ボタンクリックイベント
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteRight.Click, cmdDeleteBottom.Click
        ' Read before the row is removed, because after RemoveCurrent the bound text no longer
        ' shows this record; the related-table deletes need this number.
        Dim strJigyoshoNo As String = txtJigyoshoNo.Text

        If MasterMode = MasterMode.Jigyosho Then
            ' Joins the number and kanji name for the question, for example "1310000001" and "ABC"
            ' give "1310000001:ABC".
            Dim strJigyoshoNoMeisho As String = String.Concat(strJigyoshoNo, ":", txtMeishoKanji.Text)
            If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q0005, strJigyoshoNoMeisho) <> DialogResult.OK Then
                If MasterMode = MasterMode.Jigyosho AndAlso txtJigyoshoNo.ReadOnly = False Then
                    txtJigyoshoNo.Focus()
                Else
                    txtMeishoKana.Focus()
                End If
                Return
            End If

        Else
            ' Proxy mode asks with the mode's label and always returns focus to the name kana on
            ' cancel.
            If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q0002, clsLabeledEnumAttribute.GetLabel(MasterMode)) <> DialogResult.OK Then
                txtMeishoKana.Focus()
                Return
            End If

        End If

        Try
            ' Errors are cleared only after the user confirms, so a cancelled delete keeps the
            ' error marks already on screen.
            psbClearControlsErrorMessage()

            ' Removes the row only when there is a current row, so RemoveCurrent is never called
            ' on an empty list.
            If Not IsNothing(pBindingSource.Current) Then
                pBindingSource.RemoveCurrent()
            End If
            ' The removal marks the row for deletion; psbUpdate then sends the delete, and
            ' psbRelatedTablesUpdate removes the rows keyed by the same office number.
            pBindingSource.EndEdit()
            psbUpdate()
            psbRelatedTablesUpdate(strJigyoshoNo)

            clsMessageBox.gfnShowInfomationMessage(InfomationMessage.I0002, clsLabeledEnumAttribute.GetLabel(MasterMode))
        Finally
            ' In office mode the record shown is gone, so the parent form is closed; the flag is
            ' cleared first so that ExistsChangeData reads False while the form closes. This runs
            ' even if the delete threw.
            If MasterMode = MasterMode.Jigyosho Then
                pblnExistsChangeData = False
                Me.ParentForm.Close()
            Else
                ' Proxy mode stays open and reloads, which also turns the delete buttons off when
                ' no row is left.
                psbSetDataToDisplay()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' クリアボタンクリックイベント
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearRight.Click, cmdClearBottom.Click

        ' The clear question takes no parameter; on cancel focus goes to the same first editable
        ' box as in the other buttons.
        If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q0004) <> DialogResult.OK Then
            If MasterMode = MasterMode.Jigyosho AndAlso txtJigyoshoNo.ReadOnly = False Then
                txtJigyoshoNo.Focus()
            Else
                txtMeishoKana.Focus()
            End If
            Return
        End If

        ' Clearing throws away edits by reloading from the database, not by emptying the boxes.
        psbClearControlsErrorMessage()
        psbSetDataToDisplay()

    End Sub

    ''' <summary>
    ''' 戻るボタンクリックイベント
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click, cmdBackBottom.Click

        ' The control does not close itself; the parent handles this event and receives the button
        ' that was pressed as sender.
        RaiseEvent BackButtonClick(sender, e)

    End Sub

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' 編集中かどうかを判定するためのイベント。
    ''' </summary>
    Private Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJigyoshoNo.TextChanged,
        txtMeishoKana.TextChanged,
        txtMeishoKanji.TextChanged,
        txtYubinBango.TextChanged,
        txtJushoKana.TextChanged,
        txtJushoKanji.TextChanged,
        txtDenwa.TextChanged,
        txtFax.TextChanged,
        txtDaihyoshaSimeiKana.TextChanged,
        txtDaihyoshaSimeiKanji.TextChanged,
        txtDaihyoshaShokumei.TextChanged,
        txtMail.TextChanged

        ' Once set, the flag stays True until a reload clears it, so later changes return at once.
        If pblnExistsChangeData = True Then
            Return
        End If

        ' A combo box in drop-down-list style does not count as an edit.
        If TypeOf sender Is ComboBox Then
            If DirectCast(sender, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                Return
            End If
        End If

        pblnExistsChangeData = True
    End Sub

    ''' <summary>
    ''' テキストボックス（漢字）Enter時の値格納処理。
    ''' </summary>
    ''' <param name="sender">発生元のコントロール。</param>
    ''' <param name="e">イベントデータを格納している<see cref="System.EventArgs" />。</param>
    ''' <remarks>
    ''' 発生したコントロールのテキスト値を格納する。
    ''' </remarks>
    Private Sub Control_Enter(sender As Object, e As EventArgs) Handles txtMeishoKanji.Enter, txtJushoKanji.Enter, txtDaihyoshaSimeiKanji.Enter
        ' Stores the kanji box's text when it gains focus, so its Validating handler can tell
        ' whether the text changed and only then overwrite the matching kana box.
        pstrItemTempEnter = CType(sender, Control).Text
    End Sub

    ''' <summary>
    ''' パスワード入力フォーカス遷移処理
    ''' </summary>
    ''' <param name="sender">発生元のコントロール。</param>
    ''' <param name="e">イベントデータを格納している<see cref="System.EventArgs" />。</param>
    ''' <remarks>
    ''' PasswordCharを未設定にする
    ''' </remarks>
    Private Sub txtPassword_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.Enter
        If txtPassword.ReadOnly = False Then
            ' A PasswordChar of ChrW(0) shows the text plainly while the box has focus; a
            ' read-only box keeps its mask.
            txtPassword.PasswordChar = Microsoft.VisualBasic.ChrW(CharCode:=0)
        End If
    End Sub

    ''' <summary>
    ''' パスワードフォーカス解除処理
    ''' </summary>
    ''' <param name="sender">発生元のコントロール。</param>
    ''' <param name="e">イベントデータを格納している<see cref="System.EventArgs" />。</param>
    ''' <remarks>
    ''' PasswordCharを任意の値に設定する
    ''' </remarks>
    Private Sub txtPassword_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.Leave
        If txtPassword.ReadOnly = False Then
            ' ChrW(42) is '*', so the value is masked again once focus leaves the box.
            txtPassword.PasswordChar = Microsoft.VisualBasic.ChrW(CharCode:=42)
        End If
    End Sub

    ''' <summary>
    ''' Every Validating handler follows this pattern. It skips the check when pfnIsValidating says
    ''' focus is on a back, delete or clear button.
    ''' </summary>
    Private Sub cmbJigyoshoNo_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtJigyoshoNo.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        ' If the text equals the value rejected last time, the check is skipped once and the
        ' stored value is reset, so the same message is not shown twice. Because pstrItemTemp
        ' starts empty, an empty box is passed here; empty values are checked only at
        ' registration.
        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' On failure the box is emptied before its text is stored, so pstrItemTemp becomes an
        ' empty string, and Cancel keeps focus in the box.
        If pfnCheckJigyoshoNo(CheckType.Input) = False Then
            e.Cancel = True
            txtJigyoshoNo.Text = String.Empty
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtMeishoKana_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMeishoKana.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Cancel keeps focus in the box, and the rejected text is stored so the next Validating on
        ' the same text is skipped.
        If pfnCheckMeishoKana(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtMeishoKanji_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMeishoKanji.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' A valid kanji name that changed since Enter replaces the kana name with the kanji box's
        ' Furigana text.
        If pfnCheckMeishoKanji(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        Else
            If Not pstrItemTempEnter.Equals(txtMeishoKanji.Text) Then
                ' The copied text is cut to the kana box's MaxLength; for example, with a
                ' MaxLength of 20, a furigana of 25 characters keeps the first 20. Setting Text
                ' does not raise the kana box's Validating, so the copied value is next checked at
                ' registration or when that box is left.
                If txtMeishoKanji.Furigana.Length > txtMeishoKana.MaxLength Then
                    txtMeishoKana.Text = txtMeishoKanji.Furigana.Substring(0, txtMeishoKana.MaxLength)
                Else
                    txtMeishoKana.Text = txtMeishoKanji.Furigana
                End If
            End If
        End If

    End Sub

    Private Sub txtYubinBango_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYubinBango.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsMaskedTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' A failed postal code empties the masked box, puts focus back on it and sends one
        ' Backspace keystroke, which goes to the focused control.
        If pfnCheckYubinBango(CheckType.Input) = False Then
            e.Cancel = True
            txtYubinBango.Text = String.Empty
            txtYubinBango.Focus()
            SendKeys.Send("{BACKSPACE}")
            ' The text stored here is the masked box's text after clearing.
            pstrItemTemp = DirectCast(sender, clsMaskedTextBoxBase).Text
        End If

    End Sub

    Private Sub txtJushoKana_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtJushoKana.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Address kana is required only for an office and only at registration; during input only
        ' the character checks run.
        If pfnCheckJushoKana(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtJushoKanji_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtJushoKanji.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Same flow as the name pair: once a changed kanji address is valid, its furigana (cut to
        ' the kana box's MaxLength) replaces the kana address.
        If pfnCheckJushoKanji(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        Else
            If Not pstrItemTempEnter.Equals(txtJushoKanji.Text) Then
                If txtJushoKanji.Furigana.Length > txtJushoKana.MaxLength Then
                    txtJushoKana.Text = txtJushoKanji.Furigana.Substring(0, txtJushoKana.MaxLength)
                Else
                    txtJushoKana.Text = txtJushoKanji.Furigana
                End If
            End If
        End If

    End Sub

    Private Sub txtDenwa_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDenwa.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Phone is required only in office mode at registration; the format check runs on every
        ' validation.
        If pfnCheckDenwa(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtFax_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFax.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Fax is never required, but any text entered must pass the same phone format check.
        If pfnCheckFax(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtDaihyoshaSimeiKana_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaihyoshaSimeiKana.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Representative kana follows the half-width kana checks and is required only for an
        ' office.
        If pfnCheckDaihyoshaSimeiKana(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtDaihyoshaSimeiKanji_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaihyoshaSimeiKanji.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Once a changed representative name in kanji is valid, its furigana fills the kana box,
        ' cut to that box's MaxLength.
        If pfnCheckDaihyoshaSimeiKanji(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        Else
            If Not pstrItemTempEnter.Equals(txtDaihyoshaSimeiKanji.Text) Then
                If txtDaihyoshaSimeiKanji.Furigana.Length > txtDaihyoshaSimeiKana.MaxLength Then
                    txtDaihyoshaSimeiKana.Text = txtDaihyoshaSimeiKanji.Furigana.Substring(0, txtDaihyoshaSimeiKana.MaxLength)
                Else
                    txtDaihyoshaSimeiKana.Text = txtDaihyoshaSimeiKanji.Furigana
                End If
            End If
        End If

    End Sub

    Private Sub txtDaihyoshaShokumei_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDaihyoshaShokumei.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Title is always required at registration, in both modes.
        If pfnCheckDaihyoshaShokumei(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If

    End Sub

    Private Sub txtMail_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMail.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Mail is optional; any text entered must be half-width, free of prohibited characters and
        ' contain "@".
        If pfnCheckMail(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If
    End Sub

    Private Sub txtPassword_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPassword.Validating

        If pfnIsValidating() = False Then
            Return
        End If

        If pstrItemTemp.Equals(DirectCast(sender, clsTextBoxBase).Text) Then
            pstrItemTemp = String.Empty
            Return
        End If

        ' Checked only in office mode. On failure the check empties txtPassword, so the stored
        ' rejected value is an empty string.
        If pfnCheckPassword(CheckType.Input) = False Then
            e.Cancel = True
            pstrItemTemp = DirectCast(sender, clsTextBoxBase).Text
        End If
    End Sub

#End Region

#End Region

#Region "メソッド"

    ''' <summary>
    ''' クリア処理
    ''' </summary>
    Public Sub gsbInit()
        ' Clears the error marks and the stored rejected value, so the reload starts with no input
        ' check being skipped.
        psbClearControlsErrorMessage()
        pstrItemTemp = String.Empty

        psbSetDataToDisplay()
    End Sub

#Region "画面設定処理"

    ''' <summary>
    ''' 画面表示初期設定
    ''' </summary>
    Private Sub psbSetUpObject()
        ' The mode decides which binding source every later step uses; any other mode throws
        ' before a binding is added.
        Select Case MasterMode
            Case MasterMode.Jigyosho
                pBindingSource = M01BindingSource
            Case MasterMode.Dairinin
                pBindingSource = M02BindingSource
            Case Else
                Throw New Exception("マスタモードに対応するBindingSorceが見つかりません。")
        End Select

        ' The bindings need pBindingSource to be set, so this must follow the mode switch.
        psbSetDataBindings()
        psbSetRequiredLabel()
    End Sub

    ''' <summary>
    ''' DataBiningsの設定
    ''' </summary>
    Private Sub psbSetDataBindings()
        If MasterMode = MasterMode.Jigyosho Then
            ' Only office mode binds the number, because the proxy column map returns Nothing for
            ' that box and its ColumnName could not be read.
            txtJigyoshoNo.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtJigyoshoNo.Name).ColumnName)
        End If
        ' Each box binds its Text to the column that pfnGetDataColumn finds from the box's name in
        ' the current mode.
        txtMeishoKana.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtMeishoKana.Name).ColumnName)
        txtMeishoKanji.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtMeishoKanji.Name).ColumnName)
        txtYubinBango.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtYubinBango.Name).ColumnName)
        txtJushoKana.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtJushoKana.Name).ColumnName)
        txtJushoKanji.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtJushoKanji.Name).ColumnName)
        txtDenwa.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtDenwa.Name).ColumnName)
        txtFax.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtFax.Name).ColumnName)
        txtDaihyoshaSimeiKana.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtDaihyoshaSimeiKana.Name).ColumnName)
        txtDaihyoshaSimeiKanji.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtDaihyoshaSimeiKanji.Name).ColumnName)
        txtDaihyoshaShokumei.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtDaihyoshaShokumei.Name).ColumnName)
        txtMail.DataBindings.Add("Text", pBindingSource, pfnGetDataColumn(txtMail.Name).ColumnName)
    End Sub

    ''' <summary>
    ''' 必須ラベルの表示を設定する
    ''' </summary>
    Private Sub psbSetRequiredLabel()

        ' The visible marks match the required flags that the check functions pass. Office mode
        ' marks every listed field; proxy mode marks only kanji name, kanji address,
        ' representative kanji and title. Fax and mail are never marked.
        Select Case MasterMode
            Case MasterMode.Jigyosho
                lblJigyoshoNoReq.Visible = True
                lblMeishoKanaReq.Visible = True
                lblMeishoKanjiReq.Visible = True
                lblYubinBangoReq.Visible = True
                lblJushoKanaReq.Visible = True
                lblJushoKanjiReq.Visible = True
                lblDenwaReq.Visible = True
                lblDaihyoshaSimeiKanaReq.Visible = True
                lblDaihyoshaSimeiKanjiReq.Visible = True
                lblDaihyoshaShokumeiReq.Visible = True

            Case MasterMode.Dairinin
                lblJigyoshoNoReq.Visible = False
                lblMeishoKanaReq.Visible = False
                lblMeishoKanjiReq.Visible = True
                lblYubinBangoReq.Visible = False
                lblJushoKanaReq.Visible = False
                lblJushoKanjiReq.Visible = True
                lblDenwaReq.Visible = False
                lblDaihyoshaSimeiKanaReq.Visible = False
                lblDaihyoshaSimeiKanjiReq.Visible = True
                lblDaihyoshaShokumeiReq.Visible = True

        End Select
    End Sub

#End Region

#Region "表示項目値設定"

    ''' <summary>
    ''' Maps a box name to a column of the current mode's table; it returns Nothing for an unknown
    ''' mode or a name that is not in the map.
    ''' </summary>
    Private Function pfnGetDataColumn(ByVal astrTargetName As String) As DataColumn
        Dim objReturn As DataColumn = Nothing

        If MasterMode = MasterMode.Jigyosho Then
            objReturn = pfnGetDataColumnOfJigyosyo(astrTargetName)

        ElseIf MasterMode = MasterMode.Dairinin Then
            objReturn = pfnGetDataColumnOfDairinin(astrTargetName)
        End If

        Return objReturn
    End Function

    Private Function pfnGetDataColumnOfJigyosyo(ByVal astrTargetName As String) As DataColumn
        Dim objReturn As DataColumn = Nothing
        ' The office map covers all twelve bound boxes, including the office number.
        Dim dtMaster = Me.dstMaster.M01

        If astrTargetName.Equals(txtJigyoshoNo.Name) Then
            objReturn = dtMaster.JigyoshoNoColumn
        ElseIf astrTargetName.Equals(txtMeishoKana.Name) Then
            objReturn = dtMaster.MeishoKanaColumn
        ElseIf astrTargetName.Equals(txtMeishoKanji.Name) Then
            objReturn = dtMaster.MeishoKanjiColumn
        ElseIf astrTargetName.Equals(txtYubinBango.Name) Then
            objReturn = dtMaster.YubinBangoColumn
        ElseIf astrTargetName.Equals(txtJushoKana.Name) Then
            objReturn = dtMaster.JushoKanaColumn
        ElseIf astrTargetName.Equals(txtJushoKanji.Name) Then
            objReturn = dtMaster.JushoKanjiColumn
        ElseIf astrTargetName.Equals(txtDenwa.Name) Then
            objReturn = dtMaster.DenwaColumn
        ElseIf astrTargetName.Equals(txtFax.Name) Then
            objReturn = dtMaster.FaxColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaSimeiKana.Name) Then
            objReturn = dtMaster.DaihyoshaSimeiKanaColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaSimeiKanji.Name) Then
            objReturn = dtMaster.DaihyoshaSimeiKanjiColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaShokumei.Name) Then
            objReturn = dtMaster.DaihyoshaShokumeiColumn
        ElseIf astrTargetName.Equals(txtMail.Name) Then
            objReturn = dtMaster.MailColumn
        End If

        dtMaster = Nothing

        Return objReturn
    End Function

    Private Function pfnGetDataColumnOfDairinin(ByVal astrTargetName As String) As DataColumn
        Dim objReturn As DataColumn = Nothing
        Dim dtMaster = Me.dstMaster.M02

        ' The proxy map has no entry for the office number, so that name returns Nothing.
        If astrTargetName.Equals(txtMeishoKana.Name) Then
            objReturn = dtMaster.MeishoKanaColumn
        ElseIf astrTargetName.Equals(txtMeishoKanji.Name) Then
            objReturn = dtMaster.MeishoKanjiColumn
        ElseIf astrTargetName.Equals(txtYubinBango.Name) Then
            objReturn = dtMaster.YubinBangoColumn
        ElseIf astrTargetName.Equals(txtJushoKana.Name) Then
            objReturn = dtMaster.JushoKanaColumn
        ElseIf astrTargetName.Equals(txtJushoKanji.Name) Then
            objReturn = dtMaster.JushoKanjiColumn
        ElseIf astrTargetName.Equals(txtDenwa.Name) Then
            objReturn = dtMaster.DenwaColumn
        ElseIf astrTargetName.Equals(txtFax.Name) Then
            objReturn = dtMaster.FaxColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaSimeiKana.Name) Then
            objReturn = dtMaster.DaihyoshaSimeiKanaColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaSimeiKanji.Name) Then
            objReturn = dtMaster.DaihyoshaSimeiKanjiColumn
        ElseIf astrTargetName.Equals(txtDaihyoshaShokumei.Name) Then
            objReturn = dtMaster.DaihyoshaShokumeiColumn
        ElseIf astrTargetName.Equals(txtMail.Name) Then
            objReturn = dtMaster.MailColumn
        End If

        dtMaster = Nothing

        Return objReturn
    End Function

    ''' <summary>
    ''' 表示データのセットを実施する
    ''' </summary>
    Private Sub psbSetDataToDisplay()
        ' Loads the office data, then focuses the first editable box. ActiveControl is set as well
        ' as calling Focus, so the choice holds even when Focus does nothing.
        If MasterMode = MasterMode.Jigyosho Then
            psbSetJigyoshoData()
            If MasterMode = MasterMode.Jigyosho AndAlso txtJigyoshoNo.ReadOnly = False Then
                txtJigyoshoNo.Focus()
                Me.ActiveControl = txtJigyoshoNo
            Else
                txtMeishoKana.Focus()
                Me.ActiveControl = txtMeishoKana
            End If
        ElseIf MasterMode = MasterMode.Dairinin Then
            ' Proxy mode has no number box in use, so focus always goes to the name kana.
            psbSetDairinin()
            txtMeishoKana.Focus()
        End If
    End Sub

#Region "事業所情報セット処理"

    ''' <summary>
    ''' 事業所データのセットを実施する
    ''' </summary>
    Private Sub psbSetJigyoshoData()

        ' Drops the row currently shown before the table is refilled or a new row is added.
        If pBindingSource.Current IsNot Nothing Then
            pBindingSource.RemoveCurrent()
        End If
        If IsReadJigyoshoOnLoadEvent Then
            ' The key must return exactly one row. Zero or several rows send control back through
            ' gsbInit, which clears error marks and reloads as a new office, since the key no longer
            ' reads one.
            If (M01TableAdapter.FillByKey(Me.dstMaster.M01, ReadJigyoshoNoOnLoadEvent, True) <> 1) Then
                ' The flag is cleared before gsbInit, so the nested psbSetJigyoshoData takes the
                ' new-entry branch and the call does not repeat.
                IsReadJigyoshoOnLoadEvent = False
                gsbInit()
                Return
            End If
        Else
            ' New office: the table is emptied and one blank row is added through the office
            ' binding source, so every bound box edits that row.
            Me.dstMaster.M01.Clear()
            M01BindingSource.AddNew()
            ' The password box is read-only for a new office, so this default is the value that is
            ' saved when the record is registered.
            Me.txtPassword.Text = "0000"
            ' The read-only box never takes focus, so its binding is written here rather than on
            ' validation.
            Me.txtPassword.DataBindings("Text").WriteValue()
        End If

        ' Controls are set after the data so that the edit flag, cleared at the end, is not set
        ' again by loading.
        psbSetControlsOfJigyosho()
    End Sub

    Private Sub psbSetControlsOfJigyosho()
        ' Existing office: the number is fixed (read-only, grey, no tab stop), the password can be
        ' edited and is masked, delete is on and the warning label is shown. A new office gets the
        ' opposite settings.
        If IsReadJigyoshoOnLoadEvent Then
            ' This setter resets every box's BackColor, so the grey and white colours below must
            ' be set after it.
            TextBoxControlsEnabled = True
            cmdRegisterRight.Enabled = True
            cmdRegisterBottom.Enabled = True
            cmdDeleteRight.Enabled = True
            cmdDeleteBottom.Enabled = True
            txtJigyoshoNo.ReadOnly = True
            txtJigyoshoNo.TabStop = False
            txtJigyoshoNo.BackColor = Color.LightGray
            txtPassword.ReadOnly = False
            txtPassword.TabStop = True
            txtPassword.BackColor = Color.White
            txtPassword.PasswordChar = CChar("*")
            lblWarning.Visible = True
        Else
            TextBoxControlsEnabled = True
            cmdRegisterRight.Enabled = True
            cmdRegisterBottom.Enabled = True
            cmdDeleteRight.Enabled = False
            cmdDeleteBottom.Enabled = False
            txtJigyoshoNo.ReadOnly = False
            txtJigyoshoNo.TabStop = True
            txtJigyoshoNo.BackColor = Color.White
            txtPassword.ReadOnly = True
            txtPassword.TabStop = False
            txtPassword.BackColor = Color.LightGray
            ' A new office shows its read-only password unmasked.
            txtPassword.PasswordChar = CChar("")
            lblWarning.Visible = False
        End If
        ' Cleared last, because loading rows and setting text above raised TextChanged.
        pblnExistsChangeData = False
    End Sub

#End Region

#Region "代理人情報セット処理"

    ''' <summary>
    ''' 代理人データのセットを実施する
    ''' </summary>
    Private Sub psbSetDairinin()
        ' Boxes are enabled before the fill so the loaded or new row can be edited.
        TextBoxControlsEnabled = True

        ' The fill returns the number of rows read; a count of 0 means no proxy record is stored
        ' yet.
        Dim intRtn As Integer = M02TableAdapter.FillByKey(Me.dstMaster.M02)

        If intRtn = 0 Then
            ' Adds a blank row so the bound boxes have a record to edit, which Register then
            ' inserts.
            pBindingSource.AddNew()
        End If

        ' Delete is allowed only when a stored proxy row exists (count above 0).
        psbSetControlsOfDairinin(intRtn)

    End Sub

    Private Sub psbSetControlsOfDairinin(ByVal aintCount As Integer)
        If aintCount = 0 Then   'レコードが存在しない場合
            cmdDeleteBottom.Enabled = False
            cmdDeleteRight.Enabled = False
        Else
            cmdDeleteBottom.Enabled = True
            cmdDeleteRight.Enabled = True
        End If
        pblnExistsChangeData = False
    End Sub

#End Region

#End Region

#Region "テーブル操作"

    ''' <summary>
    ''' 追加・更新処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbUpdate()

        ' Each mode writes its own table through its own adapter, which sends the rows added,
        ' changed or removed through the binding source.
        If MasterMode = MasterMode.Jigyosho Then
            M01TableAdapter.Update(Me.dstMaster.M01, True)
        ElseIf MasterMode = MasterMode.Dairinin Then
            M02TableAdapter.Update(Me.dstMaster.M02)
        End If

    End Sub

    Private Sub psbRelatedTablesUpdate(ByVal astrJigyoshoNo As String)

        If MasterMode = MasterMode.Jigyosho Then
            ' Deletes the T01 rows for the office number; a False result shows E0005, but the
            ' later deletes still run.
            If Not T01TableAdapter.DeleteBySearchKey(astrJigyoshoNo) Then
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0005)
            End If
            ' Removes the office's M03 rows without checking the result.
            M03TableAdapter.DeleteBySearchKey(astrJigyoshoNo)

            '削除した事業所でログインされている場合をとりあえず考慮
            clsDataCommon.deleteTransactionDataByUserId(clsTSUtil.CreateUserIdForAllJigyosho(astrJigyoshoNo, SoshinKubun.Kesshi, Nothing))
            ' The second call repeats the transaction-data delete for the other send type, so user
            ' ids built from both SoshinKubun values are covered.
            clsDataCommon.deleteTransactionDataByUserId(clsTSUtil.CreateUserIdForAllJigyosho(astrJigyoshoNo, SoshinKubun.Kakutei, Nothing))

        ElseIf MasterMode = MasterMode.Dairinin Then

        End If

    End Sub

#End Region

#Region "入力チェック判定処理"

    ''' <summary>
    ''' 入力チェックを実施する契機かを判定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnIsValidating() As Boolean
        ' With no active control the field checks are skipped.
        If Me.ActiveControl Is Nothing Then

            Return False

        ElseIf Me.ActiveControl Is cmdBack Or Me.ActiveControl Is cmdBackBottom Then
            Return False

        ElseIf Me.ActiveControl Is cmdDeleteRight Or Me.ActiveControl Is cmdDeleteBottom Then
            Return False

        ElseIf Me.ActiveControl Is cmdClearRight Or Me.ActiveControl Is cmdClearBottom Then
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' 登録時の入力チェックを実施する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckRegister() As Boolean

        ' Fields are checked in screen order; the first failure focuses its box and stops, so one
        ' click shows at most one message.
        If pfnCheckJigyoshoNo(CheckType.Register) = False Then
            txtJigyoshoNo.Focus()
            Return False
        End If

        If pfnCheckMeishoKana(CheckType.Register) = False Then
            txtMeishoKana.Focus()
            Return False
        End If

        If pfnCheckMeishoKanji(CheckType.Register) = False Then
            txtMeishoKanji.Focus()
            Return False
        End If

        If pfnCheckYubinBango(CheckType.Register) = False Then
            txtYubinBango.Focus()
            Return False
        End If

        If pfnCheckJushoKana(CheckType.Register) = False Then
            txtJushoKana.Focus()
            Return False
        End If

        If pfnCheckJushoKanji(CheckType.Register) = False Then
            txtJushoKanji.Focus()
            Return False
        End If

        If pfnCheckDenwa(CheckType.Register) = False Then
            txtDenwa.Focus()
            Return False
        End If

        If pfnCheckFax(CheckType.Register) = False Then
            txtFax.Focus()
            Return False
        End If

        If pfnCheckDaihyoshaSimeiKana(CheckType.Register) = False Then
            txtDaihyoshaSimeiKana.Focus()
            Return False
        End If

        If pfnCheckDaihyoshaSimeiKanji(CheckType.Register) = False Then
            txtDaihyoshaSimeiKanji.Focus()
            Return False
        End If

        If pfnCheckDaihyoshaShokumei(CheckType.Register) = False Then
            txtDaihyoshaShokumei.Focus()
            Return False
        End If

        If pfnCheckMail(CheckType.Register) = False Then
            txtMail.Focus()
            Return False
        End If

        If pfnCheckPassword(CheckType.Register) = False Then
            txtPassword.Focus()
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckJigyoshoNo(ByVal aintChekType As CheckType) As Boolean
        ' Only office mode has an office number to check.
        If MasterMode <> MasterMode.Jigyosho Then
            Return True
        End If

        ' A read-only number belongs to a loaded record and is not checked again, including for
        ' duplicates.
        If txtJigyoshoNo.ReadOnly Then
            Return True
        End If

        If Not pfnCheckEmpty(txtJigyoshoNo, aintChekType, True) Then
            Return False
        End If

        ' The message parameters are the caption and MaxLength in wide digits from StrConv, for
        ' example 10 becomes "１０".
        If Not clsValidate.gfnChkKeta(txtJigyoshoNo.Text, txtJigyoshoNo.MaxLength) Then
            Dim strParams(1) As String
            strParams(0) = txtJigyoshoNo.CaptionText
            strParams(1) = StrConv(txtJigyoshoNo.MaxLength.ToString, VbStrConv.Wide)
            psbSetErrMessage(txtJigyoshoNo, aintChekType, ErrorMessage.E0040, strParams)

            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0040, strParams)
            Return False
        End If

        ' The box shows its caption while the dialog shows E0041 with no parameter.
        If Not clsValidate.gfnChkJigyoshoNo(txtJigyoshoNo.Text) Then
            psbSetErrMessage(txtJigyoshoNo, aintChekType, ErrorMessage.E0041, txtJigyoshoNo.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0041)
            Return False
        End If

        '連番を除く事業所番号のルールどおりかをチェック
        If txtJigyoshoNo.Text.Trim.Length > 0 Then
            ' The first two characters are read as a number that must be 1 to 47, for example
            ' "13…" passes and "48…" fails with E0022.
            Dim tmpText As String = txtJigyoshoNo.Text.Substring(0, 2)
            If Not (1 <= CInt(tmpText) And CInt(tmpText) <= 47) Then
                Dim p() As String = {txtJigyoshoNo.CaptionText, "上２桁は０１～４７の数値です。"}
                psbSetErrMessage(txtJigyoshoNo, aintChekType, ErrorMessage.E0022, p)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0022, p)
                Return False
            End If

            ' The third character must pass clsTSUtil.IsJigyoshoKubun, or the number fails with
            ' E0022.
            tmpText = txtJigyoshoNo.Text.Substring(2, 1)
            If Not clsTSUtil.IsJigyoshoKubun(tmpText) Then
                Dim p() As String = {txtJigyoshoNo.CaptionText, "上３桁目は１～８の数値です。"}
                psbSetErrMessage(txtJigyoshoNo, aintChekType, ErrorMessage.E0022, p)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0022, p)
                Return False
            End If
        End If

        ' A number already in the key view is rejected, so a new office must use an unused number;
        ' the message names that number.
        If Me.M01KeyViewTableAdapter.ExistsKeyData(txtJigyoshoNo.Text) Then
            psbSetErrMessage(txtJigyoshoNo, aintChekType, ErrorMessage.E0035, txtJigyoshoNo.Text)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0035, txtJigyoshoNo.Text)
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckMeishoKana(ByVal aintChekType As CheckType) As Boolean
        '登録時の必須チェックは事業所のみ
        If Not pfnCheckSeriesHalfKana(txtMeishoKana, aintChekType, MasterMode = MasterMode.Jigyosho) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckMeishoKanji(ByVal aintChekType As CheckType) As Boolean
        ' Kanji name is required in both modes at registration.
        If Not pfnCheckSeriesKanji(txtMeishoKanji, aintChekType, True) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckYubinBango(ByVal aintChekType As CheckType) As Boolean
        '登録時の必須チェックは事業所のみ
        If Not pfnCheckEmpty(txtYubinBango, aintChekType, MasterMode = MasterMode.Jigyosho) Then
            Return False
        End If

        ' The length is checked against PCintYubinBangoLength, and its plain digits go into the
        ' message, unlike the wide digits used for the office number.
        If Not clsValidate.gfnChkKeta(txtYubinBango.Text, PCintYubinBangoLength) Then
            Dim p() As String = {txtYubinBango.CaptionText, PCintYubinBangoLength.ToString}
            psbSetErrMessage(txtYubinBango, aintChekType, ErrorMessage.E0023, p)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0023, p)
            Return False
        End If

        ' After the length passes, every character must pass the digit check.
        If Not clsValidate.gfnChkDigit(txtYubinBango.Text) Then
            psbSetErrMessage(txtYubinBango, aintChekType, ErrorMessage.E0024, txtYubinBango.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0024, txtYubinBango.CaptionText)
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckJushoKana(ByVal aintChekType As CheckType) As Boolean
        '登録時の必須チェックは事業所のみ
        If Not pfnCheckSeriesHalfKana(txtJushoKana, aintChekType, MasterMode = MasterMode.Jigyosho) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckJushoKanji(ByVal aintChekType As CheckType) As Boolean
        ' Kanji address is required in both modes.
        If Not pfnCheckSeriesKanji(txtJushoKanji, aintChekType, True) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckDenwa(ByVal aintChekType As CheckType) As Boolean
        '登録時の必須チェックは事業所のみ
        If Not pfnCheckSeriesTel(txtDenwa, aintChekType, MasterMode = MasterMode.Jigyosho) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckFax(ByVal aintChekType As CheckType) As Boolean
        ' Fax is never required.
        If Not pfnCheckSeriesTel(txtFax, aintChekType, False) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckDaihyoshaSimeiKana(ByVal aintChekType As CheckType) As Boolean
        '登録時の必須チェックは事業所のみ
        If Not pfnCheckSeriesHalfKana(txtDaihyoshaSimeiKana, aintChekType, MasterMode = MasterMode.Jigyosho) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckDaihyoshaSimeiKanji(ByVal aintChekType As CheckType) As Boolean
        ' Representative kanji name is required in both modes.
        If Not pfnCheckSeriesKanji(txtDaihyoshaSimeiKanji, aintChekType, True) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckDaihyoshaShokumei(ByVal aintChekType As CheckType) As Boolean
        ' Title goes through the kanji checks and is required in both modes.
        If Not pfnCheckSeriesKanji(txtDaihyoshaShokumei, aintChekType, True) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckMail(ByVal aintChekType As CheckType) As Boolean
        ' Mail is never required.
        If Not pfnCheckSeriesMail(txtMail, aintChekType, False) Then
            Return False
        End If

        Return True
    End Function

    Private Function pfnCheckPassword(ByVal aintChekType As CheckType) As Boolean
        '事業所のパスワードだけチェック
        If MasterMode <> MasterMode.Jigyosho Then
            Return True
        End If

        ' The password is required whenever it is checked, which happens only in office mode.
        If Not pfnCheckSeriesPassword(txtPassword, aintChekType, True) Then
            Return False
        End If

        Return True
    End Function

#Region "子出し単体チェック処理"
    ''' <summary>
    ''' 必須チェックと入力可能文字属性チェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl"></param>
    ''' <param name="aintChekType"></param>
    ''' <param name="ablnRequired"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEmpty(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean

        ' A field counts as failing only when it is required, the check is Register and the text
        ' is empty; for example, an empty required box passes in Input mode and fails in Register
        ' mode.
        If ablnRequired = False Then
            Return True
        End If

        '必須チェック
        If aintChekType <> CheckType.Register Then
            Return True
        End If

        ' On failure the box shows E0031 with its caption only in Register mode, while the dialog
        ' shows in every mode.
        If Not clsValidate.gfnChkEmpty(aobjRequiredControl.Text, False) Then
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0031, aobjRequiredControl.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0031, aobjRequiredControl.CaptionText)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 必須チェックと一連のチェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl"></param>
    ''' <param name="aintChekType">チェックのタイプ</param>
    ''' <param name="ablnRequired">必須入力チェックをするかを表すフラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckSeriesHalfKana(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean
        Dim strMsg As String = String.Empty

        ' The empty check runs first, then the half-width check, then the allowed-character check;
        ' the first failure stops the rest.
        If Not pfnCheckEmpty(aobjRequiredControl, aintChekType, ablnRequired) Then
            Return False
        End If

        '全角チェック
        If Not clsValidate.gfnChkHalf(aobjRequiredControl.Text) Then
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0025, aobjRequiredControl.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0025, aobjRequiredControl.CaptionText)
            Return False

            '使用できない文字チェック
        ElseIf Not clsValidate.gfnChkHalfKana(aobjRequiredControl.Text, strMsg) Then
            Dim p() As String
            ReDim p(1)
            p(0) = aobjRequiredControl.CaptionText
            p(1) = strMsg
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0037, p)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0037, p)
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' 必須チェックと使用禁止文字チェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl">チェック対象のコントロール</param>
    ''' <param name="aintChekType">チェックのタイプ</param>
    ''' <param name="ablnRequired">必須入力チェックをするかを表すフラグ</param>
    ''' <returns>True:チェックOK, False:チェックNG</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckSeriesKanji(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean
        If Not pfnCheckEmpty(aobjRequiredControl, aintChekType, ablnRequired) Then
            Return False
        End If

        ' Unusable characters are collected first and joined with commas for the message, so every
        ' bad character appears in one message before the full-width check runs.
        Dim strarrNGWord As String() = clsValidate.gfnGetUnusableChars(aobjRequiredControl.Text)

        If strarrNGWord.Length > 0 Then
            Dim ps() As String
            ReDim ps(1)
            ps(0) = aobjRequiredControl.CaptionText
            ps(1) = pfnEditNGWord(strarrNGWord)
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0036, ps)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0036, ps)
            Return False

        ElseIf Not clsValidate.gfnChkFull(aobjRequiredControl.Text) Then
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0026, aobjRequiredControl.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0026, aobjRequiredControl.CaptionText)
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' 必須チェックと電話番号チェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl"></param>
    ''' <param name="aintChekType"></param>
    ''' <param name="ablnRequired"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckSeriesTel(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean

        If Not pfnCheckEmpty(aobjRequiredControl, aintChekType, ablnRequired) Then
            Return False
        End If

        Dim strMsg As String = String.Empty

        ' strMsg is filled by the validator and shown after the caption in E0028.
        If Not clsValidate.gfnChkTel(aobjRequiredControl.Text, strMsg) Then
            Dim p() As String
            ReDim p(1)
            p(0) = aobjRequiredControl.CaptionText
            p(1) = strMsg
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0028, p)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0028, p)
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' 必須チェック・半角チェック・禁止文字チェック・必須文字チェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl"></param>
    ''' <param name="aintChekType"></param>
    ''' <param name="ablnRequired"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckSeriesMail(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean

        If Not pfnCheckEmpty(aobjRequiredControl, aintChekType, ablnRequired) Then
            Return False
        End If

        '半角チェック
        If Not clsValidate.gfnChkHalf(aobjRequiredControl.Text) Then
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0027, aobjRequiredControl.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0027, aobjRequiredControl.CaptionText)
            Return False
        Else
            '禁止文字チェック
            Dim strMsg As String = String.Empty
            If Not clsValidate.gfnChkProhibitionCharacter(aobjRequiredControl.Text, strMsg) Then
                Dim p() As String
                ReDim p(1)
                p(0) = aobjRequiredControl.CaptionText
                p(1) = strMsg
                psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0029, p)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0029, p)
                Return False
            End If

            '必須文字チェック(@を含む)
            Dim varChars() As String = {"@"}
            If Not clsValidate.gfnChkIndispensableCharacter(aobjRequiredControl.Text, varChars) Then
                Dim p() As String
                ReDim p(1)
                p(0) = aobjRequiredControl.CaptionText
                p(1) = "@"
                psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0030, p)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0030, p)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' パスワードの文字列チェックを実施する
    ''' </summary>
    ''' <param name="aobjRequiredControl"></param>
    ''' <param name="aintChekType"></param>
    ''' <param name="ablnRequired"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckSeriesPassword(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean

        If Not pfnCheckEmpty(aobjRequiredControl, aintChekType, ablnRequired) Then
            Return False
        End If

        '半角チェック
        If Not clsValidate.gfnChkHalf(aobjRequiredControl.Text) Then
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0027, aobjRequiredControl.CaptionText)
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0027, aobjRequiredControl.CaptionText)
            Me.txtPassword.Text = String.Empty
            Return False
        Else
            '英数チェック
            Dim strMsg As String = String.Empty
            ' The alphanumeric check reuses E0037, the message also used for bad kana characters,
            ' with the validator's detail as the second parameter.
            If clsValidate.gfnChkAlphaNumber(aobjRequiredControl.Text, strMsg) = False Then
                Dim p() As String
                ReDim p(1)
                p(0) = aobjRequiredControl.CaptionText
                p(1) = strMsg
                psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.E0037, p)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0037, p)
                Me.txtPassword.Text = String.Empty
                Return False
            End If

        End If

        Return True
    End Function
#End Region

    ''' <summary>
    ''' NGワードの配列を前カンマつづりの文字列に変換
    ''' </summary>
    ''' <param name="astrNgArray">NGワードの配列</param>
    ''' <returns>前カンマつづりの文字列</returns>
    ''' <remarks></remarks>
    Private Function pfnEditNGWord(ByVal astrNgArray() As String) As String

        Dim sb As New StringBuilder

        ' Joins the items with commas and no trailing comma, for example {"A","B","C"} gives
        ' "A,B,C"; an empty array gives an empty string because the loop runs 0 To -1.
        For i As Integer = 0 To astrNgArray.GetUpperBound(0)
            sb.Append(astrNgArray(i))
            If i <> astrNgArray.GetUpperBound(0) Then
                sb.Append(",")
            End If
        Next

        Return sb.ToString()

    End Function
#End Region

#Region "入力チェックエラーメッセージ"

    ''' <summary>
    ''' コントロールのエラーメッセージ表示をクリアする
    ''' </summary>
    Private Sub psbClearControlsErrorMessage()

        ' Read-only text boxes keep their error text; every other validatable control is cleared.
        For Each ctl As impValidatable In clsControl.gfnGetControls(Of impValidatable)(Me)
            '入力不能(読み取り専用)のテキストボックス以外のコントロールのエラーをクリア
            If TypeOf ctl Is clsTextBoxBase Then
                If Not CType(ctl, clsTextBoxBase).ReadOnly Then
                    ctl.ErrorMessage = String.Empty
                End If
            Else
                ctl.ErrorMessage = String.Empty
            End If
        Next
    End Sub

    ''' <summary>
    ''' エラーメッセージ表示処理
    ''' </summary>
    ''' <param name="aobjRequiredControl">表示対象のコントロール</param>
    ''' <param name="astrMsgCode"></param>
    ''' <remarks></remarks>
    Private Sub psbSetErrMessage(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal astrMsgCode As ErrorMessage, ByVal ParamArray astrParamArray() As String)
        ' Input checks only show the dialog; Register checks also leave the message on the
        ' control, so marks build up only from a register click.
        If aintChekType = CheckType.Register Then
            aobjRequiredControl.ErrorMessage = clsMessage.gfnGetErrorMessage(astrMsgCode, astrParamArray)
        End If
    End Sub

#End Region

#End Region

End Class
