Imports System.ComponentModel

''' <summary>
''' 一覧表示に使うグリッドの基底クラスです。
''' </summary>
<ToolboxItem(True)>
Public Class clsDataGridViewBase
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>読み取り専用の一覧には（.NET と同じく）追加用の新しい行を出しません。</summary>
    Protected Overrides Sub OnReadOnlyChanged(e As EventArgs)
        ' Only switching to read-only clears the flag; switching back does not restore it.
        If Me.ReadOnly Then Me.AllowUserToAddRows = False
        MyBase.OnReadOnlyChanged(e)
    End Sub

    ''' <summary>
    ''' 行の高さの自動調整（AutoSizeRowsMode）：折り返す列の文字が収まる高さにしてから行を描きます
    ''' （Mono はバインドした行の高さを折り返しに合わせず、文字の高さに余白と 4 px を足した高さに収まらない文字を描きません）。
    ''' </summary>
    Protected Overrides Sub OnRowPrePaint(e As DataGridViewRowPrePaintEventArgs)
        If Me.AutoSizeRowsMode <> DataGridViewAutoSizeRowsMode.None AndAlso e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = Me.Rows(e.RowIndex)
            ' Starting from the template height keeps rows at least that tall.
            Dim intHeight As Integer = Me.RowTemplate.Height
            For Each cell As DataGridViewCell In row.Cells
                Dim style As DataGridViewCellStyle = cell.InheritedStyle
                If style.WrapMode = DataGridViewTriState.True AndAlso cell.OwningColumn.Visible Then
                    ' Width is the column width minus horizontal padding and height is unbounded,
                    ' so WordBreak gives the full wrapped height.
                    Dim size As Size = TextRenderer.MeasureText(CStr(cell.FormattedValue), style.Font, New Size(cell.OwningColumn.Width - style.Padding.Horizontal, Integer.MaxValue), TextFormatFlags.WordBreak)
                    ' The margin is 2 px on .NET and 4 px when the Mono.Runtime type exists; e.g.
                    ' 30 px of text with 4 px vertical padding gives 36 on .NET, 38 on Mono.
                    intHeight = Math.Max(intHeight, size.Height + style.Padding.Vertical + If(Type.GetType("Mono.Runtime") Is Nothing, 2, 4))
                End If
            Next
            ' Rows only grow here, so a taller height set elsewhere is kept.
            If row.Height < intHeight Then row.Height = intHeight
        End If
        MyBase.OnRowPrePaint(e)
    End Sub

    ''' <summary>行ヘッダのダブルクリックを基底クラスが通知したか</summary>
    Private pblnRowHeaderDoubleClicked As Boolean = False

    Protected Overrides Sub OnRowHeaderMouseDoubleClick(e As DataGridViewCellMouseEventArgs)
        ' Set whenever this event is raised, by the base class or by the call below.
        pblnRowHeaderDoubleClicked = True
        MyBase.OnRowHeaderMouseDoubleClick(e)
    End Sub

    ''' <summary>行ヘッダのダブルクリックを RowHeaderMouseDoubleClick で通知します（Mono は通知しません）。</summary>
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        pblnRowHeaderDoubleClicked = False
        MyBase.OnMouseDoubleClick(e)
        Dim hit As HitTestInfo = Me.HitTest(e.X, e.Y)
        ' If the base class raised no row-header event while handling the double click, it is
        ' raised here with column index -1.
        If Not pblnRowHeaderDoubleClicked AndAlso hit.Type = DataGridViewHitTestType.RowHeader Then
            Me.OnRowHeaderMouseDoubleClick(New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X, e.Y, e))
        End If
    End Sub
End Class
