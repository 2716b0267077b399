<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormSoshinRireki
    Inherits TS.frmFormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ClsFormSoshinRireki = New TS.clsFormSoshinRireki()
        Me.SuspendLayout()
        '
        'ClsFormSoshinRireki
        '
        Me.ClsFormSoshinRireki.BackColor = System.Drawing.SystemColors.Control
        Me.ClsFormSoshinRireki.ButtonPosition = ButtonPosition.Right
        Me.ClsFormSoshinRireki.Location = New System.Drawing.Point(8, 36)
        Me.ClsFormSoshinRireki.Name = "ClsFormSoshinRireki"
        Me.ClsFormSoshinRireki.Size = New System.Drawing.Size(770, 430)
        Me.ClsFormSoshinRireki.TabIndex = 10
        Me.ClsFormSoshinRireki.Title = "請求情報送信履歴"
        '
        'frmFormSoshinRireki
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(783, 496)
        Me.Controls.Add(Me.ClsFormSoshinRireki)
        Me.Name = "frmFormSoshinRireki"
        Me.Text = "電子請求受付システム（送信）"
        Me.Controls.SetChildIndex(Me.ClsFormSoshinRireki, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClsFormSoshinRireki As clsFormSoshinRireki
End Class
