''' <summary>
''' コントロール共通処理
''' </summary>
Public NotInheritable Class clsControl

    ''' <summary>
    ''' The constructor is private because every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 画面のDPIに合わせてフォーム内のフォントを調整する（基準DPI:96）
    ''' </summary>
    Public Shared Sub gsbAjustForm(ByVal frm As Form)
        Dim ratio As Single
        Using g As Graphics = frm.CreateGraphics()
            ' With the documented basis of 96 and a 120 DPI screen, the ratio is 0.8, so every
            ' font is scaled down to 80 percent.
            ratio = clsConstForm.GCsngBasisDpi / g.DpiX
        End Using
        ' When the screen DPI equals the basis, nothing is changed.
        If ratio = 1 Then Exit Sub
        psbAdjustFontSize(frm, ratio)
    End Sub

    Private Shared Sub psbAdjustFontSize(ByVal container As Control, ByVal ratio As Single)
        ' Only child controls are scaled; the form's own Font is left as it is.
        For Each ctl As Control In container.Controls
            ' Nested controls are handled first by recursion, so each control is resized exactly
            ' once.
            If ctl.HasChildren Then psbAdjustFontSize(ctl, ratio)
            ctl.Font = New Font(ctl.Font.Name, ctl.Font.Size * ratio, ctl.Font.Style)
        Next
    End Sub

End Class
