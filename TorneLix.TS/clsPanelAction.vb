Imports System.ComponentModel

''' <summary>
''' 登録・削除・戻る等のアクションボタンを並べるパネルです。
''' </summary>
<ToolboxItem(True)>
Public Class clsPanelAction
    Inherits clsPanelBase
End Class
