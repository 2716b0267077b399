''' <summary>
''' Gathers the DetailButtonClick events of thirty WithEvents members, ClsServiceShuruiJ1 through
''' ClsServiceShuruiJ30, and re-raises each as this class's own DetailButtonClick, so an outer
''' subscriber can listen in one place instead of wiring thirty handlers.
''' </summary>
Public Class clsShoguKaizenJ

    Public Event DetailButtonClick(sender As Object, e As System.EventArgs)

    ''' <summary>
    ''' One handler serves all thirty members through its Handles list, so a member missing from the
    ''' list never has its click forwarded.
    ''' </summary>
    Private Sub ServiceShurui_DetailButtonClick(sender As Object, e As System.EventArgs) Handles _
       ClsServiceShuruiJ1.DetailButtonClick, ClsServiceShuruiJ2.DetailButtonClick, ClsServiceShuruiJ3.DetailButtonClick,
       ClsServiceShuruiJ4.DetailButtonClick, ClsServiceShuruiJ5.DetailButtonClick, ClsServiceShuruiJ6.DetailButtonClick,
       ClsServiceShuruiJ7.DetailButtonClick, ClsServiceShuruiJ8.DetailButtonClick, ClsServiceShuruiJ9.DetailButtonClick,
       ClsServiceShuruiJ10.DetailButtonClick, ClsServiceShuruiJ11.DetailButtonClick, ClsServiceShuruiJ12.DetailButtonClick,
       ClsServiceShuruiJ13.DetailButtonClick, ClsServiceShuruiJ14.DetailButtonClick, ClsServiceShuruiJ15.DetailButtonClick,
       ClsServiceShuruiJ16.DetailButtonClick, ClsServiceShuruiJ17.DetailButtonClick, ClsServiceShuruiJ18.DetailButtonClick,
       ClsServiceShuruiJ19.DetailButtonClick, ClsServiceShuruiJ20.DetailButtonClick, ClsServiceShuruiJ21.DetailButtonClick,
       ClsServiceShuruiJ22.DetailButtonClick, ClsServiceShuruiJ23.DetailButtonClick, ClsServiceShuruiJ24.DetailButtonClick,
       ClsServiceShuruiJ25.DetailButtonClick, ClsServiceShuruiJ26.DetailButtonClick, ClsServiceShuruiJ27.DetailButtonClick,
       ClsServiceShuruiJ28.DetailButtonClick, ClsServiceShuruiJ29.DetailButtonClick, ClsServiceShuruiJ30.DetailButtonClick
        ' Passes the original sender through unchanged, so subscribers get the member that was
        ' clicked rather than this class.
        RaiseEvent DetailButtonClick(sender, e)
    End Sub

End Class
