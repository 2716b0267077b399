Imports System.ComponentModel

''' <summary>
''' 値を表示するラベルです。
''' </summary>
<ToolboxItem(True)>
Public Class clsLabelValue
    Inherits clsLabelBase

    Public Sub New()
        MyBase.New()
        Me.BackColor = Color.White
        ' Left-aligned, vertically centred text on white, set after the base constructor so it
        ' overrides base defaults.
        Me.TextAlign = ContentAlignment.MiddleLeft
        Me.Font = New Font("ＭＳ ゴシック", 10.0!)
    End Sub
End Class
