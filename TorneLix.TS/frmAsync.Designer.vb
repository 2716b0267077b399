<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsync
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdYes = New System.Windows.Forms.Button()
        Me.cmdNo = New System.Windows.Forms.Button()
        Me.lblMessageBefore = New System.Windows.Forms.Label()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.labUrl_ = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblMessageAfter = New System.Windows.Forms.Label()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.pnlBefore = New System.Windows.Forms.Panel()
        Me.pnlAfter = New System.Windows.Forms.Panel()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.pnlBefore.SuspendLayout()
        Me.pnlAfter.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdYes
        '
        Me.cmdYes.Location = New System.Drawing.Point(1, 0)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.Size = New System.Drawing.Size(87, 20)
        Me.cmdYes.TabIndex = 11
        Me.cmdYes.Text = "OK"
        Me.cmdYes.UseVisualStyleBackColor = True
        '
        'cmdNo
        '
        Me.cmdNo.Location = New System.Drawing.Point(95, 0)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(87, 20)
        Me.cmdNo.TabIndex = 12
        Me.cmdNo.Text = "キャンセル"
        Me.cmdNo.UseVisualStyleBackColor = True
        '
        'lblMessageBefore
        '
        Me.lblMessageBefore.Location = New System.Drawing.Point(68, 28)
        Me.lblMessageBefore.Name = "lblMessageBefore"
        Me.lblMessageBefore.Size = New System.Drawing.Size(313, 24)
        Me.lblMessageBefore.TabIndex = 0
        Me.lblMessageBefore.Text = "お知らせ情報を読んだことを電子請求受付システムに反映します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "よろしいですか？"
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(48, 8)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(389, 12)
        Me.lblUrl.TabIndex = 0
        Me.lblUrl.Text = "■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■"
        '
        'labUrl_
        '
        Me.labUrl_.AutoSize = True
        Me.labUrl_.Location = New System.Drawing.Point(12, 8)
        Me.labUrl_.Name = "labUrl_"
        Me.labUrl_.Size = New System.Drawing.Size(27, 12)
        Me.labUrl_.TabIndex = 0
        Me.labUrl_.Text = "URL"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(354, 7)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(87, 20)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(9, 7)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(342, 20)
        Me.ProgressBar.TabIndex = 0
        '
        'lblMessageAfter
        '
        Me.lblMessageAfter.Location = New System.Drawing.Point(58, 28)
        Me.lblMessageAfter.Name = "lblMessageAfter"
        Me.lblMessageAfter.Size = New System.Drawing.Size(335, 24)
        Me.lblMessageAfter.TabIndex = 0
        Me.lblMessageAfter.Text = "お知らせ情報を読んだことを電子請求受付システムに反映しています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "しばらくお待ちください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        '
        'pnlBefore
        '
        Me.pnlBefore.Controls.Add(Me.cmdNo)
        Me.pnlBefore.Controls.Add(Me.cmdYes)
        Me.pnlBefore.Location = New System.Drawing.Point(133, 68)
        Me.pnlBefore.Name = "pnlBefore"
        Me.pnlBefore.Size = New System.Drawing.Size(183, 20)
        Me.pnlBefore.TabIndex = 10
        '
        'pnlAfter
        '
        Me.pnlAfter.Controls.Add(Me.cmdCancel)
        Me.pnlAfter.Controls.Add(Me.ProgressBar)
        Me.pnlAfter.Location = New System.Drawing.Point(3, 59)
        Me.pnlAfter.Name = "pnlAfter"
        Me.pnlAfter.Size = New System.Drawing.Size(444, 32)
        Me.pnlAfter.TabIndex = 20
        '
        'PictureBox
        '
        Me.PictureBox.Location = New System.Drawing.Point(16, 24)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox.TabIndex = 21
        Me.PictureBox.TabStop = False
        '
        'frmAsync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 95)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.pnlBefore)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.labUrl_)
        Me.Controls.Add(Me.pnlAfter)
        Me.Controls.Add(Me.lblMessageAfter)
        Me.Controls.Add(Me.lblMessageBefore)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAsync"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "確認"
        Me.pnlBefore.ResumeLayout(False)
        Me.pnlAfter.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdYes As System.Windows.Forms.Button
    Private WithEvents cmdNo As System.Windows.Forms.Button
    Private WithEvents lblMessageBefore As System.Windows.Forms.Label
    Private WithEvents lblUrl As System.Windows.Forms.Label
    Private WithEvents labUrl_ As System.Windows.Forms.Label
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Private WithEvents lblMessageAfter As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlBefore As System.Windows.Forms.Panel
    Friend WithEvents pnlAfter As System.Windows.Forms.Panel
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
End Class
