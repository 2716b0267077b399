''' <summary>
''' Turns the shared master editor clsMaster into one maintenance screen: its Load handler hides the
''' office and password panels, sets the title, and arranges the action buttons. The back-button
''' event is re-raised to the host, while init, change detection, cancel focus and title are passed
''' straight to clsMaster. AfterLogin must be set before Load runs, because only the Load handler
''' reads it. ButtonPosition picks which action panel is visible.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class clsFormDairinin
    Inherits clsUserControlBase
    Implements impExistsChangeData
    Implements impFormControl

    Public Event BackButtonClick(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub clsFormDairinin_Load(sender As Object, e As EventArgs) Handles Me.Load

        'ｸﾞﾙｰﾌﾟﾎﾞｯｸｽのタイトルセット
        Me.Title = "代理人情報保守"

        ''事業所関連非表示
        Me.clsMaster.pnlJigyosho.Visible = False
        ' Moves pnlMove up by the hidden panel's height so no empty gap is left where pnlJigyosho
        ' was.
        Me.clsMaster.pnlMove.Top = Me.clsMaster.pnlMove.Top - Me.clsMaster.pnlJigyosho.Height
        ' パスワードは非表示
        Me.clsMaster.pnlPassword.Visible = False

        ' AfterLogin defaults to True, so the back button stays hidden unless the host sets it to
        ' False before Load.
        If AfterLogin = True Then
            Me.clsMaster.cmdClearBottom.Visible = False
            Me.clsMaster.cmdBackBottom.Visible = False
            ' Shrinks the panel by the clear button's width plus a 5-pixel gap and moves its left
            ' edge right by the same amount, so the right edge stays fixed; e.g. width 400, button
            ' 80 gives width 315, left +85.
            Me.clsMaster.pnlActionBottom.Width = Me.clsMaster.pnlActionBottom.Width - Me.clsMaster.cmdClearBottom.Width - 5
            Me.clsMaster.pnlActionBottom.Left = Me.clsMaster.pnlActionBottom.Left + Me.clsMaster.cmdClearBottom.Width + 5
        Else
            Me.clsMaster.cmdClearBottom.Visible = False
            Me.clsMaster.cmdBackBottom.Visible = True
        End If
        Me.clsMaster.cmdClearRight.Visible = False
        ' Does the same for the right panel's height, then puts cmdBack in the hidden clear
        ' button's slot.
        Me.clsMaster.pnlActionRight.Height = Me.clsMaster.pnlActionRight.Height - Me.clsMaster.cmdClearRight.Height - 5
        Me.clsMaster.cmdBack.Top = Me.clsMaster.cmdClearRight.Top

    End Sub

    Private Sub BackButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles clsMaster.BackButtonClick
        ' Passes clsMaster's sender and arguments on unchanged.
        RaiseEvent BackButtonClick(sender, e)
    End Sub

    Public Sub gsbInit() Implements impFormControl.gsbInit
        Me.clsMaster.gsbInit()
    End Sub

    Public Sub SetFocusOfDialogCancel() Implements impExistsChangeData.SetFocusOfDialogCancel
        Me.clsMaster.txtMeishoKana.Focus()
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
            ' Right or Bottom shows exactly one panel; any other value hides both.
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
            ' Only stores the value; the button layout changes only when Load reads it.
            _afterLogin = value
        End Set
    End Property

#End Region

End Class
