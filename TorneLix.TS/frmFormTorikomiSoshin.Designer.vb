<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormTorikomiSoshin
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
        Me.clsFormTorikomiSoshin = New TS.clsFormTorikomiSoshin()
        Me.SuspendLayout()
        '
        'clsFormTorikomiSoshin
        '
        Me.clsFormTorikomiSoshin.BackColor = System.Drawing.SystemColors.Control
        Me.clsFormTorikomiSoshin.ButtonPosition = ButtonPosition.Right
        Me.clsFormTorikomiSoshin.DairininMode = Me.IsDairininMode
        Me.clsFormTorikomiSoshin.Location = New System.Drawing.Point(10, 40)
        Me.clsFormTorikomiSoshin.Name = "clsFormTorikomiSoshin"
        Me.clsFormTorikomiSoshin.Size = New System.Drawing.Size(625, 430)
        Me.clsFormTorikomiSoshin.SoshinInfo = Nothing
        Me.clsFormTorikomiSoshin.ApplicationMode = ApplicationMode.TorikomiSoshin
        Me.clsFormTorikomiSoshin.TabIndex = 10
        Me.clsFormTorikomiSoshin.Title = "請求情報送信"
        '
        'frmFormTorikomiSoshin
        '
        Me.ClientSize = New System.Drawing.Size(639, 498)
        Me.Controls.Add(Me.clsFormTorikomiSoshin)
        Me.Name = "frmFormTorikomiSoshin"
        Me.Text = "電子請求受付システム（送信）"
        Me.Controls.SetChildIndex(Me.clsFormTorikomiSoshin, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents clsFormTorikomiSoshin As clsFormTorikomiSoshin
End Class
