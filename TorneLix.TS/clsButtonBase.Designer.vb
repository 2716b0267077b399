<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsButtonBase
    Inherits System.Windows.Forms.Button

    'Control は、コンポーネント一覧に後処理を実行するために Dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'clsButtonBase
        '
        Me.ResumeLayout(False)

    End Sub

End Class
