<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsButtonMenu
    Inherits clsButtonBase

    'Control は、コンポーネント一覧に後処理を実行するために Dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Control は Control デザイナで必要です。
    'Windows フォーム デザイナを使用して変更してください。
    'コード エディタを使って変更しないでください。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは、Windows フォーム デザイナで必要です。
    'このプロシージャは、Windows フォーム デザイナを使用しても変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

End Class
