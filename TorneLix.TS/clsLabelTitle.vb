Imports System.ComponentModel

''' <summary>
''' 画面タイトルを表示するラベルです。
''' </summary>
<ToolboxItem(True)>
Public Class clsLabelTitle
    Inherits clsLabelBase

    Public Sub New()
        MyBase.New()
        ' White bold 10.5-point text on steel blue, set after the base constructor so it overrides
        ' base defaults.
        Me.BackColor = Color.SteelBlue
        Me.ForeColor = Color.White
        Me.Font = New Font("ＭＳ ゴシック", 10.5!, FontStyle.Bold)
    End Sub
End Class
