''' <summary>
''' KXʂ̃C[WΉ[U[Rg[N
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class clsShoguKaizenK
    Inherits clsUserControlBase

    ''' <summary>
    ''' Lets a host form handle detail button clicks from all fourteen child service controls
    ''' through one subscription.
    ''' </summary>
    Public Event DetailButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' A child control added later forwards its clicks only if it is also listed in this Handles
    ''' clause.
    ''' </summary>
    Private Sub ServiceShurui_DetailButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClsServiceShurui1.DetailButtonClick, ClsServiceShurui2.DetailButtonClick, ClsServiceShurui3.DetailButtonClick, ClsServiceShurui4.DetailButtonClick, ClsServiceShurui5.DetailButtonClick, ClsServiceShurui6.DetailButtonClick, ClsServiceShurui7.DetailButtonClick, ClsServiceShurui8.DetailButtonClick, ClsServiceShurui9.DetailButtonClick, ClsServiceShurui10.DetailButtonClick, ClsServiceShurui11.DetailButtonClick, ClsServiceShurui12.DetailButtonClick, ClsServiceShurui13.DetailButtonClick, ClsServiceShurui14.DetailButtonClick
        ' Passes on the child's own sender rather than Me, so listeners can tell which child was
        ' clicked.
        RaiseEvent DetailButtonClick(sender, e)
    End Sub
End Class
