Imports System.ComponentModel

''' <summary>
''' 画面の余白を取る空のパネルです。
''' </summary>
<ToolboxItem(True)>
Public Class clsPanelBlank
    Inherits clsPanelBase
End Class
