Imports System.ComponentModel

''' <summary>
''' 入力項目の見出しを表示するラベルです。
''' </summary>
<ToolboxItem(True)>
Public Class clsLabelCaption
    Inherits clsLabelBase

    Public Sub New()
        MyBase.New()
        ' Set after the base constructor, so these override any defaults from clsLabelBase.
        Me.BackColor = Color.LightSteelBlue
        Me.Font = New Font("ＭＳ ゴシック", 10.0!)
    End Sub
End Class
