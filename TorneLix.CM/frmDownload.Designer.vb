<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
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
        Me.lblDownloadMsg = New System.Windows.Forms.Label()
        Me.prbShinchoku = New System.Windows.Forms.ProgressBar()
        Me.lblJushinchuTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblTensoRitsuTitle = New System.Windows.Forms.Label()
        Me.lblJushinzumiTitle = New System.Windows.Forms.Label()
        Me.lblJushinchu = New System.Windows.Forms.Label()
        Me.lblJushinzumi = New System.Windows.Forms.Label()
        Me.lblTensoRitsu = New System.Windows.Forms.Label()
        Me.bgWorker = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'lblDownloadMsg
        '
        Me.lblDownloadMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDownloadMsg.AutoSize = True
        Me.lblDownloadMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblDownloadMsg.Location = New System.Drawing.Point(12, 12)
        Me.lblDownloadMsg.Name = "lblDownloadMsg"
        Me.lblDownloadMsg.Size = New System.Drawing.Size(293, 12)
        Me.lblDownloadMsg.TabIndex = 0
        Me.lblDownloadMsg.Text = "ダウンロードしています。しばらくお待ちください。"
        Me.lblDownloadMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prbShinchoku
        '
        Me.prbShinchoku.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbShinchoku.Location = New System.Drawing.Point(14, 37)
        Me.prbShinchoku.Name = "prbShinchoku"
        Me.prbShinchoku.Size = New System.Drawing.Size(518, 11)
        Me.prbShinchoku.TabIndex = 1
        '
        'lblJushinchuTitle
        '
        Me.lblJushinchuTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJushinchuTitle.AutoSize = True
        Me.lblJushinchuTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblJushinchuTitle.Location = New System.Drawing.Point(12, 62)
        Me.lblJushinchuTitle.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblJushinchuTitle.Name = "lblJushinchuTitle"
        Me.lblJushinchuTitle.Size = New System.Drawing.Size(53, 16)
        Me.lblJushinchuTitle.TabIndex = 2
        Me.lblJushinchuTitle.Text = "受信中 :"
        Me.lblJushinchuTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(431, 113)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(101, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblTensoRitsuTitle
        '
        Me.lblTensoRitsuTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTensoRitsuTitle.AutoSize = True
        Me.lblTensoRitsuTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblTensoRitsuTitle.Location = New System.Drawing.Point(12, 94)
        Me.lblTensoRitsuTitle.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblTensoRitsuTitle.Name = "lblTensoRitsuTitle"
        Me.lblTensoRitsuTitle.Size = New System.Drawing.Size(53, 16)
        Me.lblTensoRitsuTitle.TabIndex = 4
        Me.lblTensoRitsuTitle.Text = "転送率 :"
        Me.lblTensoRitsuTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJushinzumiTitle
        '
        Me.lblJushinzumiTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJushinzumiTitle.AutoSize = True
        Me.lblJushinzumiTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblJushinzumiTitle.Location = New System.Drawing.Point(12, 78)
        Me.lblJushinzumiTitle.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblJushinzumiTitle.Name = "lblJushinzumiTitle"
        Me.lblJushinzumiTitle.Size = New System.Drawing.Size(53, 16)
        Me.lblJushinzumiTitle.TabIndex = 5
        Me.lblJushinzumiTitle.Text = "受信済 :"
        Me.lblJushinzumiTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJushinchu
        '
        Me.lblJushinchu.AutoEllipsis = True
        Me.lblJushinchu.AutoSize = True
        Me.lblJushinchu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblJushinchu.Location = New System.Drawing.Point(71, 62)
        Me.lblJushinchu.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblJushinchu.Name = "lblJushinchu"
        Me.lblJushinchu.Size = New System.Drawing.Size(11, 16)
        Me.lblJushinchu.TabIndex = 6
        Me.lblJushinchu.Text = "-"
        Me.lblJushinchu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJushinzumi
        '
        Me.lblJushinzumi.AutoEllipsis = True
        Me.lblJushinzumi.AutoSize = True
        Me.lblJushinzumi.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblJushinzumi.Location = New System.Drawing.Point(71, 78)
        Me.lblJushinzumi.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblJushinzumi.Name = "lblJushinzumi"
        Me.lblJushinzumi.Size = New System.Drawing.Size(11, 16)
        Me.lblJushinzumi.TabIndex = 7
        Me.lblJushinzumi.Text = "-"
        Me.lblJushinzumi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTensoRitsu
        '
        Me.lblTensoRitsu.AutoEllipsis = True
        Me.lblTensoRitsu.AutoSize = True
        Me.lblTensoRitsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblTensoRitsu.Location = New System.Drawing.Point(71, 94)
        Me.lblTensoRitsu.MinimumSize = New System.Drawing.Size(0, 16)
        Me.lblTensoRitsu.Name = "lblTensoRitsu"
        Me.lblTensoRitsu.Size = New System.Drawing.Size(11, 16)
        Me.lblTensoRitsu.TabIndex = 8
        Me.lblTensoRitsu.Text = "-"
        Me.lblTensoRitsu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bgWorker
        '
        Me.bgWorker.WorkerReportsProgress = True
        Me.bgWorker.WorkerSupportsCancellation = True
        '
        'frmDownload
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(544, 152)
        Me.Controls.Add(Me.lblTensoRitsu)
        Me.Controls.Add(Me.lblJushinzumi)
        Me.Controls.Add(Me.lblJushinchu)
        Me.Controls.Add(Me.lblJushinzumiTitle)
        Me.Controls.Add(Me.lblTensoRitsuTitle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblJushinchuTitle)
        Me.Controls.Add(Me.prbShinchoku)
        Me.Controls.Add(Me.lblDownloadMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 180)
        Me.Name = "frmDownload"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "0% / https://www.service.example/Shinsei/main"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDownloadMsg As System.Windows.Forms.Label
    Friend WithEvents prbShinchoku As System.Windows.Forms.ProgressBar
    Friend WithEvents lblJushinchuTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblTensoRitsuTitle As System.Windows.Forms.Label
    Friend WithEvents lblJushinzumiTitle As System.Windows.Forms.Label
    Friend WithEvents lblJushinchu As System.Windows.Forms.Label
    Friend WithEvents lblJushinzumi As System.Windows.Forms.Label
    Friend WithEvents lblTensoRitsu As System.Windows.Forms.Label
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
End Class
