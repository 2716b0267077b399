Imports System.ComponentModel

''' <summary>
''' 一覧表示に使うグリッドの基底クラスです。
''' </summary>
<ToolboxItem(True)>
Public Class clsDataGridViewBase
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>読み取り専用の一覧には（.NET と同じく）追加用の新しい行を出しません。</summary>
    Protected Overrides Sub OnReadOnlyChanged(e As EventArgs)
        If Me.ReadOnly Then Me.AllowUserToAddRows = False
        MyBase.OnReadOnlyChanged(e)
    End Sub
End Class
