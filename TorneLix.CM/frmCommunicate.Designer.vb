<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommunicate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.prbCommunicating = New System.Windows.Forms.ProgressBar
        Me.lblCommunicateMsg = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.bgWorker = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'prbCommunicating
        '
        Me.prbCommunicating.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbCommunicating.Location = New System.Drawing.Point(12, 37)
        Me.prbCommunicating.MarqueeAnimationSpeed = 50
        Me.prbCommunicating.Name = "prbCommunicating"
        Me.prbCommunicating.Size = New System.Drawing.Size(314, 11)
        Me.prbCommunicating.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prbCommunicating.TabIndex = 0
        '
        'lblCommunicateMsg
        '
        Me.lblCommunicateMsg.AutoSize = True
        Me.lblCommunicateMsg.Location = New System.Drawing.Point(12, 9)
        Me.lblCommunicateMsg.Name = "lblCommunicateMsg"
        Me.lblCommunicateMsg.Size = New System.Drawing.Size(383, 15)
        Me.lblCommunicateMsg.TabIndex = 1
        Me.lblCommunicateMsg.Text = "電子請求受付システムと接続しています。しばらくお待ちください。"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(251, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'bgWorker
        '
        Me.bgWorker.WorkerReportsProgress = True
        Me.bgWorker.WorkerSupportsCancellation = True
        '
        'frmCommunicate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(338, 89)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblCommunicateMsg)
        Me.Controls.Add(Me.prbCommunicating)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(344, 121)
        Me.Name = "frmCommunicate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "https://claims.example/app/main"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents prbCommunicating As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCommunicateMsg As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker

End Class
