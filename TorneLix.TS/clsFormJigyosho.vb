''' <summary>
''' Turns clsMaster into an office maintenance screen, with two Load-time layouts chosen by
''' AfterLogin. After login, clsMaster is told to load the logged-in office number on its own load.
''' Otherwise, delete and clear are hidden and the back button is shown. The back event, init,
''' change detection and title are passed through to clsMaster, and cancel focus depends on whether
''' the office number is editable.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class clsFormJigyosho
    Inherits clsUserControlBase
    Implements impExistsChangeData
    Implements impFormControl

    Public Event BackButtonClick(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub clsFormJigyosho_Load(sender As Object, e As EventArgs) Handles Me.Load

        'ｸﾞﾙｰﾌﾟﾎﾞｯｸｽのタイトルセット
        Me.Title = "事業所情報保守"

        ' AfterLogin defaults to True, so this branch runs unless the host sets it to False before
        ' Load.
        If AfterLogin = True Then
            Me.clsMaster.cmdBackBottom.Visible = False
            Me.clsMaster.IsReadJigyoshoOnLoadEvent = True
            ' Tells clsMaster which office to read; this applies only while
            ' IsReadJigyoshoOnLoadEvent is True.
            Me.clsMaster.ReadJigyoshoNoOnLoadEvent = clsTSLoginData.LoginJigyoshoNo
        Else
            Me.clsMaster.cmdDeleteBottom.Visible = False
            Me.clsMaster.cmdClearBottom.Visible = False
            Me.clsMaster.cmdBackBottom.Visible = True
            ' Moves the back button into the delete button's slot before the panel is narrowed.
            Me.clsMaster.cmdBackBottom.Location = Me.clsMaster.cmdDeleteBottom.Location
            ' Narrows the panel by the clear button's width plus 5 pixels and shifts it right by
            ' the same amount, keeping the right edge fixed.
            Me.clsMaster.pnlActionBottom.Width = Me.clsMaster.pnlActionBottom.Width - Me.clsMaster.cmdClearBottom.Width - 5
            Me.clsMaster.pnlActionBottom.Left = Me.clsMaster.pnlActionBottom.Left + Me.clsMaster.cmdClearBottom.Width + 5
            Me.clsMaster.IsReadJigyoshoOnLoadEvent = False
        End If

    End Sub

    Private Sub BackButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles clsMaster.BackButtonClick
        RaiseEvent BackButtonClick(sender, e)
    End Sub

    Public Sub gsbInit() Implements impFormControl.gsbInit
        Me.clsMaster.gsbInit()
    End Sub

    Public Sub SetFocusOfDialogCancel() Implements impExistsChangeData.SetFocusOfDialogCancel
        ' Focuses the office number while it is editable (a new entry); otherwise it falls back to
        ' the kana name field.
        If Me.clsMaster.txtJigyoshoNo.ReadOnly = False Then
            Me.clsMaster.txtJigyoshoNo.Focus()
        Else
            Me.clsMaster.txtMeishoKana.Focus()
        End If
    End Sub

#Region " プロパティー "
    Public ReadOnly Property ExistsChangeData As Boolean Implements impExistsChangeData.ExistsChangeData
        Get
            Return Me.clsMaster.ExistsChangeData
        End Get
    End Property

    Public Property Title As String Implements impFormControl.Title
        Get
            Return Me.clsMaster.lblTitle.Text
        End Get
        Set(ByVal value As String)
            Me.clsMaster.lblTitle.Text = value
        End Set
    End Property

    Private pButtonPosition As ButtonPosition = TorneLix.TS.ButtonPosition.Bottom
    Public Property ButtonPosition As ButtonPosition
        Get
            Return pButtonPosition
        End Get
        Set(value As ButtonPosition)
            pButtonPosition = value
            ' Right or Bottom shows exactly one action panel; any other value hides both.
            Me.clsMaster.pnlActionRight.Visible = (pButtonPosition = TorneLix.TS.ButtonPosition.Right)
            Me.clsMaster.pnlActionBottom.Visible = (pButtonPosition = TorneLix.TS.ButtonPosition.Bottom)
        End Set
    End Property

    Private _afterLogin As Boolean = True
    Public Property AfterLogin As Boolean
        Get
            Return _afterLogin
        End Get
        Set(value As Boolean)
            ' Only stores the value, so the buttons and auto-read are affected only if it is set
            ' before Load.
            _afterLogin = value
        End Set
    End Property

#End Region

End Class
