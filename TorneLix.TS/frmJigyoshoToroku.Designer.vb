<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJigyoshoToroku
    Inherits TorneLix.TS.frmFormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ClsFormJigyosho = New TorneLix.TS.clsFormJigyosho()
        Me.SuspendLayout()
        '
        'ClsFormJigyosho
        '
        Me.ClsFormJigyosho.AfterLogin = False
        Me.ClsFormJigyosho.ButtonPosition = Global.TorneLix.TS.ButtonPosition.RIGHT_BOTTOM
        Me.ClsFormJigyosho.Location = New System.Drawing.Point(10, 30)
        Me.ClsFormJigyosho.Name = "ClsFormJigyosho"
        Me.ClsFormJigyosho.Size = New System.Drawing.Size(701, 433)
        Me.ClsFormJigyosho.TabIndex = 10
        Me.ClsFormJigyosho.Title = "事業所情報保守"
        '
        'frmJigyoshoToroku
        '
        Me.ClientSize = New System.Drawing.Size(723, 488)
        Me.Controls.Add(Me.ClsFormJigyosho)
        Me.Name = "frmJigyoshoToroku"
        Me.Controls.SetChildIndex(Me.ClsFormJigyosho, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClsFormJigyosho As clsFormJigyosho
End Class
