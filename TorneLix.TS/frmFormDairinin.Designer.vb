<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormDairinin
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
        Me.clsFormDairinin = New TS.clsFormDairinin()
        Me.SuspendLayout()
        '
        'clsFormDairinin
        '
        Me.clsFormDairinin.ButtonPosition = ButtonPosition.Right
        Me.clsFormDairinin.Location = New System.Drawing.Point(8, 34)
        Me.clsFormDairinin.Name = "clsFormDairinin"
        Me.clsFormDairinin.Size = New System.Drawing.Size(710, 333)
        Me.clsFormDairinin.TabIndex = 0
        Me.clsFormDairinin.Title = "代理人情報保守"
        '
        'frmFormDairinin
        '
        Me.ClientSize = New System.Drawing.Size(722, 398)
        Me.Controls.Add(Me.clsFormDairinin)
        Me.Name = "frmFormDairinin"
        Me.Text = "電子請求受付システム（送信）"
        Me.Controls.SetChildIndex(Me.clsFormDairinin, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents clsFormDairinin As clsFormDairinin
End Class
