<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTorikomiProgress
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTorikomiProgressMessage = New System.Windows.Forms.Label()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.bgWorker = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'lblTorikomiProgressMessage
        '
        Me.lblTorikomiProgressMessage.AutoSize = True
        Me.lblTorikomiProgressMessage.Location = New System.Drawing.Point(14, 15)
        Me.lblTorikomiProgressMessage.Name = "lblTorikomiProgressMessage"
        Me.lblTorikomiProgressMessage.Size = New System.Drawing.Size(270, 12)
        Me.lblTorikomiProgressMessage.TabIndex = 0
        Me.lblTorikomiProgressMessage.Text = "請求情報取込を実行しています。しばらくお待ちください。"
        '
        'progressBar
        '
        Me.progressBar.Location = New System.Drawing.Point(12, 40)
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(424, 20)
        Me.progressBar.TabIndex = 1
        '
        'frmTorikomiProgress
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(449, 69)
        Me.ControlBox = False
        Me.Controls.Add(Me.progressBar)
        Me.Controls.Add(Me.lblTorikomiProgressMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTorikomiProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求情報取込"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTorikomiProgressMessage As Label
    Friend WithEvents progressBar As ProgressBar
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
End Class
