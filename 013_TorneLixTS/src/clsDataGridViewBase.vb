Imports System.ComponentModel

''' <summary>
''' 一覧表示に使うグリッドの基底クラスです。
''' </summary>
<ToolboxItem(True)>
Public Class clsDataGridViewBase
    Inherits System.Windows.Forms.DataGridView
End Class
