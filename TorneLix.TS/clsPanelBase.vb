Imports System.ComponentModel

''' <summary>
''' 入力項目を囲むパネルの基底クラスです。
''' </summary>
<ToolboxItem(True)>
Public Class clsPanelBase
    Inherits System.Windows.Forms.Panel
End Class
