' A left-side menu user control that switches between two layouts and relays its button clicks to
' the hosting form as its own events. The DairininMode property shows one group box and panel pair
' and hides the other, then records the flag. Each private Click handler re-raises a matching
' public event, passing the original sender and arguments through unchanged. The host must
' therefore subscribe to these public events rather than to the buttons, which stay private to the
' control.
Imports TorneLix.TS.clsCommon
Imports TorneLix.TS.clsControls
Imports TorneLix.TS.clsMgr


Public Class clsFormLeftMenu : Inherits clsUserControlBase

#Region "　メソッド"

    ''' <summary>
    ''' Starts as True, but this field alone changes no visibility; the layout only switches once
    ''' the setter is called.
    ''' </summary>
    Private _dairininMode As Boolean = True

    Public Property DairininMode As Boolean
        Set(ByVal value As Boolean)
            ' True shows the dairinin group box and panel and hides gpbKihon and pnlJigyosho;
            ' False does the reverse, so after any assignment exactly one of each pair is visible.
            gpbKihonHasDairinin.Visible = value
            gpbKihon.Visible = Not value

            pnlDairinin.Visible = value
            pnlJigyosho.Visible = Not value

            _dairininMode = value
        End Set
        Get
            Return _dairininMode
        End Get
    End Property

#End Region

#Region "　イベント"

    Public Event cmdJigyoshoClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event cmdDairininClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event cmdTorikomiSoshinClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event cmdSoshinRirekiClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event cmdSetteiClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event cmdSystemLogoutClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event cmdShinchakuClick(ByVal sender As Object, ByVal e As EventArgs)

    Public Event cmdOshiraseClick(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub cmdTorikomiSoshin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTorikomiSoshin.Click
        RaiseEvent cmdTorikomiSoshinClick(sender, e)
    End Sub

    Private Sub cmdSoshinRireki_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSoshinRireki.Click
        RaiseEvent cmdSoshinRirekiClick(sender, e)
    End Sub

    Private Sub cmdDairinin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDairinin.Click
        RaiseEvent cmdDairininClick(sender, e)
    End Sub

    ''' <summary>
    ''' Handles two buttons, so either one raises cmdJigyoshoClick; the host can tell them apart
    ''' only by sender.
    ''' </summary>
    Private Sub cmdJigyosho_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdJigyosho.Click, cmdJigyosho2.Click
        RaiseEvent cmdJigyoshoClick(sender, e)
    End Sub

    ''' <summary>
    ''' The folder-settings button raises cmdSetteiClick, whose name does not match the button's.
    ''' </summary>
    Private Sub cmdFolderSettei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFolderSettei.Click
        RaiseEvent cmdSetteiClick(sender, e)
    End Sub

    Private Sub cmdSystemLogout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSystemLogout.Click
        RaiseEvent cmdSystemLogoutClick(sender, e)
    End Sub

    Private Sub cmdShinchaku_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShinchaku.Click
        RaiseEvent cmdShinchakuClick(sender, e)
    End Sub

    Private Sub cmdOshirase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOshirase.Click
        RaiseEvent cmdOshiraseClick(sender, e)
    End Sub

#End Region
End Class
