''' <summary>
''' A user control whose WorkMode setter relabels the number caption for the chosen mode, and whose
''' close button closes the form that hosts it.
''' </summary>
Public Class clsFormTorikomiErrorDetail
    Inherits clsUserControlBase


#Region "プロパティ"

    '作業モード
    Private _workMode As WorkMode = WorkMode.J
    Public Property WorkMode() As WorkMode
        Get
            Return Me._workMode
        End Get
        Set(ByVal value As WorkMode)
            ' Modes other than J, L and K leave the caption unchanged.
            Select Case value
                Case WorkMode.J, WorkMode.L
                    Me.ShichousonBangouLabel.Text = "市町村番号"
                Case WorkMode.K
                    Me.ShichousonBangouLabel.Text = "都道府県等番号"
            End Select

            ' The mode is stored even when no case matched.
            Me._workMode = value
        End Set
    End Property
#End Region

#Region "親子画面でのデータ連携"
    ''' <summary>
    ''' Closes the whole containing form rather than only removing this control.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        'フォームを閉じる
        Me.ParentForm.Close()
    End Sub
#End Region
End Class
