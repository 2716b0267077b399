''' -----------------------------------------------------------------------------------------
''' <summary>代理入力ユーザーID用のコンボボックス</summary>
''' <remarks></remarks>
''' -----------------------------------------------------------------------------------------
<System.ComponentModel.ToolboxItem(True)>
Public Class clsDairininUserIdCombo
    Inherits clsUserControlBase
    Implements impValidatable

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Sentinel item appended after the real IDs. Whenever the combo shows this text or is empty,
    ''' the handlers below switch to free entry in the text box. The comparisons are by string, so
    ''' editing this text changes every check at once.
    ''' </summary>
    Private Const GCstrAddNew As String = "(新規ユーザID入力)"

    ''' <summary>
    ''' Stays Nothing until the setter runs; the getter returns whatever list was last assigned,
    ''' including Nothing.
    ''' </summary>
    Private _userIdList As List(Of String) = Nothing

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ユーザID選択確定イベント</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Event UserIdSelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ユーザID検証イベント</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Event UserIdValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>コンボに設定するユーザIDリスト</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Property UserIdList As List(Of String)
        Get
            Return _userIdList
        End Get
        Set(ByVal value As List(Of String))
            ' Nothing leaves the controls as they are, but it is still stored below. Items are
            ' appended to whatever the combo already holds; the setter never clears them.
            If value IsNot Nothing Then
                ' With no IDs, the control starts in text-entry mode: text box and prefix label
                ' visible, and the combo removed from the tab order.
                If value.Count = 0 Then
                    txtUserIdNumber.Visible = True
                    txtUserIdNumber.TabStop = True
                    lblHD.Visible = True
                    cmbUserId.TabStop = False
                ElseIf value.Count = 1 Then
                    ' With one ID, for example {"A1"}, the items become "A1" and the sentinel.
                    ' Selecting index 0 preselects "A1", so `UserIdText` returns "A1" without user
                    ' action.
                    cmbUserId.Items.AddRange(value.ToArray())
                    cmbUserId.Items.Add(GCstrAddNew)
                    cmbUserId.SelectedIndex = 0
                    txtUserIdNumber.Visible = False
                    txtUserIdNumber.TabStop = False
                    lblHD.Visible = False
                    cmbUserId.TabStop = True
                ElseIf value.Count >= 2 Then
                    ' With two or more IDs, nothing is preselected. The combo text stays empty
                    ' until the user chooses, and `UserIdText` returns empty until then.
                    cmbUserId.Items.AddRange(value.ToArray())
                    cmbUserId.Items.Add(GCstrAddNew)
                    txtUserIdNumber.Visible = False
                    txtUserIdNumber.TabStop = False
                    lblHD.Visible = False
                    cmbUserId.TabStop = True
                End If
            End If
            _userIdList = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ユーザID</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public ReadOnly Property UserIdText As String
        Get
            ' ユーザIDテキストボックスが表示されているならそこから取得
            Dim myUserIdText As String = String.Empty
            ' The text box is read only while it is visible and the combo shows the sentinel or
            ' nothing. The result is `lblHD`'s text followed by the typed text; for example "K"
            ' and "123" give "K123".
            If txtUserIdNumber.Visible = True Then
                If cmbUserId.Text = GCstrAddNew OrElse String.IsNullOrEmpty(cmbUserId.Text) Then
                    myUserIdText = lblHD.Text & txtUserIdNumber.Text
                End If
            End If

            ' コンボボックスから取得
            If String.IsNullOrEmpty(myUserIdText) AndAlso Not String.IsNullOrEmpty(cmbUserId.Text) Then
                myUserIdText = cmbUserId.Text
            End If

            Return myUserIdText
        End Get
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ユーザID入力テキスト</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shadows Property Text As String Implements impValidatable.Text
        Get
            ' Returns only the typed part, without `lblHD`'s prefix and ignoring the combo. This
            ' differs from `UserIdText`.
            Return txtUserIdNumber.Text
        End Get
        Set(ByVal value As String)
            txtUserIdNumber.Text = value
        End Set
    End Property

    Public Property MaxLength As Integer
        Get
            Return txtUserIdNumber.MaxLength
        End Get
        Set(ByVal value As Integer)
            txtUserIdNumber.MaxLength = value
        End Set
    End Property

    Public Property ErrorMessage As String Implements impValidatable.ErrorMessage
        Get
            Return txtUserIdNumber.ErrorMessage
        End Get
        Set(ByVal value As String)
            txtUserIdNumber.ErrorMessage = value
        End Set
    End Property

    Public Property CaptionText As String Implements impCaptionText.CaptionText
        Get
            Return txtUserIdNumber.CaptionText
        End Get
        Set(ByVal value As String)
            txtUserIdNumber.CaptionText = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>コンボボックスモードか、テキストボックスモードか取得・設定する</summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Property SelectMode As Boolean
        Get
            ' True means combo mode. The setter toggles only the text box's visibility, not
            ' `lblHD` or any tab stops.
            Return Not txtUserIdNumber.Visible
        End Get
        Set(ByVal value As Boolean)
            txtUserIdNumber.Visible = Not value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>コンボボックスの項目集合</summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
        Get
            ' Exposes the live combo collection. Changes made through it skip the mode switching
            ' done in the `UserIdList` setter.
            Return cmbUserId.Items
        End Get
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ユーザid選択</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Sub SelectUserId(ByVal userId As String)
        ' Only assigns the combo's text. Any switch to or from the text box happens through the
        ' combo's event handlers below.
        cmbUserId.Text = userId
    End Sub

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ドロップダウン</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private Sub dropdownUserId()
        ' Opens the list and then moves focus to the combo. The text box's key handler calls it,
        ' so the list can open while the user is typing.
        cmbUserId.DroppedDown = True
        cmbUserId.Select()
    End Sub

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>初期化</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private Sub clsDairininUserIdCombo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUserIdNumber.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' When the user tabs away from the combo while it shows the sentinel or nothing, the text box
    ''' is revealed and focused. Tab stops are swapped so the next Tab stays in the box. Unlike the
    ''' commit handler, the typed text is kept.
    ''' </summary>
    Private Sub cmbUserId_PreviewTabDown(sender As Object, e As EventArgs) Handles cmbUserId.PreviewTabDown
        If cmbUserId.Text = GCstrAddNew OrElse String.IsNullOrEmpty(cmbUserId.Text) Then
            lblHD.Visible = True
            txtUserIdNumber.Visible = True
            txtUserIdNumber.Focus()
            txtUserIdNumber.TabStop = True
            cmbUserId.TabStop = False
        End If
    End Sub

    Private Sub cmbUserId_DropDownClosed(sender As Object, e As EventArgs) Handles cmbUserId.DropDownClosed
        ' Only moves focus. Showing the text box is left to the selection handlers.
        If cmbUserId.Text = GCstrAddNew OrElse String.IsNullOrEmpty(cmbUserId.Text) Then
            txtUserIdNumber.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Layout is suspended so the label and text box change visibility in one pass. Choosing the
    ''' sentinel clears earlier input and any error message. The combo's tab stop, turned off here,
    ''' is restored only by the `DropDown` handler.
    ''' </summary>
    Private Sub cmbUserId_SelectionChangeKakuteigo(sender As Object, e As EventArgs) Handles cmbUserId.SelectionChangeKakuteigo
        Me.SuspendLayout()
        If cmbUserId.Text = GCstrAddNew OrElse String.IsNullOrEmpty(cmbUserId.Text) Then
            lblHD.Visible = True
            txtUserIdNumber.Clear()
            txtUserIdNumber.Visible = True
            txtUserIdNumber.Focus()
            txtUserIdNumber.TabStop = True
            cmbUserId.TabStop = False
            Me.ErrorMessage = String.Empty
        Else
            lblHD.Visible = False
            txtUserIdNumber.Visible = False
            txtUserIdNumber.TabStop = False
        End If
        Me.ResumeLayout()

        ' Raised after the layout is resumed, so subscribers see the final visibility and focus
        ' state.
        RaiseEvent UserIdSelectionChangeCommitted(sender, e)
    End Sub

    ''' <summary>
    ''' Applies the same visibility rules on any index change, including programmatic ones such as
    ''' the `UserIdList` setter. It does not move focus, change tab stops or raise the commit event.
    ''' </summary>
    Private Sub cmbUserId_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUserId.SelectedIndexChanged
        Me.SuspendLayout()
        If cmbUserId.Text = GCstrAddNew OrElse String.IsNullOrEmpty(cmbUserId.Text) Then
            lblHD.Visible = True
            txtUserIdNumber.Clear()
            txtUserIdNumber.Visible = True
            Me.ErrorMessage = String.Empty
        Else
            lblHD.Visible = False
            txtUserIdNumber.Visible = False
        End If
        Me.ResumeLayout()
    End Sub

    Private Sub cmbUserId_DropDown(sender As Object, e As EventArgs) Handles cmbUserId.DropDown
        ' Opening the list puts the combo back into the tab order and takes the text box out.
        cmbUserId.TabStop = True
        txtUserIdNumber.TabStop = False
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the text box's `Validating` event. The same `CancelEventArgs`
    ''' is passed on, so a subscriber that sets `Cancel` keeps focus in the text box.
    ''' </summary>
    Private Sub cmbUserId_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtUserIdNumber.Validating
        RaiseEvent UserIdValidating(sender, e)
    End Sub

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>UP Down で展開</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private Sub txtUserIdNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUserIdNumber.KeyDown
        Select Case e.KeyCode
            ' Alt+Up or Alt+Down, or F4 on its own, opens the ID list from inside the text box.
            Case Keys.Up, Keys.Down
                If e.Alt Then
                    dropdownUserId()
                End If
            Case Keys.F4
                dropdownUserId()
                Exit Sub
        End Select
    End Sub


End Class
