<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormShoguKaizenBasic
    Inherits clsUserControlBase

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblTitle = New clsLabelTitle
        Me.lblJgsNamJ = New clsLabelValue
        Me.lblJgsNo = New clsLabelValue
        Me.lblCptJigyousho = New clsLabelCaption
        Me.txtMonth = New clsTextBoxBase
        Me.lblMonth = New clsLabelValue
        Me.lblYear = New clsLabelValue
        Me.txtYear = New clsTextBoxBase
        Me.lblNengou = New clsLabelValue
        Me.lblCptKijyunbi = New clsLabelCaption
        Me.ClsPanelBlank1 = New clsPanelBlank
        Me.cmdHyouji = New clsButtonBase
        Me.ClsPanelAction1 = New clsPanelAction
        Me.cmdBack = New clsButtonAction
        Me.ClsShoguKaizenJ = New TorneLix.TS.clsShoguKaizenJ
        Me.ClsShoguKaizenK = New TorneLix.TS.clsShoguKaizenK
        Me.pnlBlankNo = New clsPanelBlank
        Me.ClsPanelBlank1.SuspendLayout()
        Me.ClsPanelAction1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(653, 21)
        Me.lblTitle.Text = "処遇改善情報(基本)"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJgsNamJ
        '
        Me.lblJgsNamJ.AutoEllipsis = True
        Me.lblJgsNamJ.Location = New System.Drawing.Point(156, 21)
        Me.lblJgsNamJ.Name = "lblJgsNamJ"
        Me.lblJgsNamJ.Size = New System.Drawing.Size(195, 21)
        Me.lblJgsNamJ.Text = "事業所名"
        '
        'lblJgsNo
        '
        Me.lblJgsNo.Location = New System.Drawing.Point(73, 21)
        Me.lblJgsNo.Name = "lblJgsNo"
        Me.lblJgsNo.Size = New System.Drawing.Size(84, 21)
        Me.lblJgsNo.Text = "1351111111"
        Me.lblJgsNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptJigyousho
        '
        Me.lblCptJigyousho.Location = New System.Drawing.Point(0, 21)
        Me.lblCptJigyousho.Name = "lblCptJigyousho"
        Me.lblCptJigyousho.Size = New System.Drawing.Size(74, 21)
        Me.lblCptJigyousho.Text = "事業所名"
        Me.lblCptJigyousho.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMonth
        '
        Me.txtMonth.CaptionText = "基準年月"
        Me.txtMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMonth.Location = New System.Drawing.Point(178, 53)
        Me.txtMonth.MaxLength = 2
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.ShortcutsEnabled = False
        Me.txtMonth.Size = New System.Drawing.Size(25, 21)
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.Text = "99"
        Me.txtMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(202, 53)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(21, 21)
        Me.lblMonth.Text = "月"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(158, 53)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(21, 21)
        Me.lblYear.Text = "年"
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtYear
        '
        Me.txtYear.CaptionText = "基準年月"
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtYear.Location = New System.Drawing.Point(134, 53)
        Me.txtYear.MaxLength = 2
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ShortcutsEnabled = False
        Me.txtYear.Size = New System.Drawing.Size(25, 21)
        Me.txtYear.TabIndex = 0
        Me.txtYear.Text = "99"
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNengou
        '
        Me.lblNengou.Location = New System.Drawing.Point(93, 53)
        Me.lblNengou.Name = "lblNengou"
        Me.lblNengou.Size = New System.Drawing.Size(42, 21)
        Me.lblNengou.Text = "平成"
        Me.lblNengou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptKijyunbi
        '
        Me.lblCptKijyunbi.Location = New System.Drawing.Point(0, 53)
        Me.lblCptKijyunbi.Name = "lblCptKijyunbi"
        Me.lblCptKijyunbi.Size = New System.Drawing.Size(94, 21)
        Me.lblCptKijyunbi.Text = "基準年月"
        Me.lblCptKijyunbi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Controls.Add(Me.cmdHyouji)
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(222, 53)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(50, 21)
        Me.ClsPanelBlank1.TabIndex = 3
        '
        'cmdHyouji
        '
        Me.cmdHyouji.CaptionText = "基準年月時点の情報を表示"
        Me.cmdHyouji.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHyouji.Location = New System.Drawing.Point(-1, -1)
        Me.cmdHyouji.Name = "cmdHyouji"
        Me.cmdHyouji.Size = New System.Drawing.Size(50, 21)
        Me.cmdHyouji.TabIndex = 3
        Me.cmdHyouji.Text = "表示"
        Me.cmdHyouji.UseVisualStyleBackColor = True
        '
        'ClsPanelAction1
        '
        Me.ClsPanelAction1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelAction1.Controls.Add(Me.cmdBack)
        Me.ClsPanelAction1.Location = New System.Drawing.Point(663, 0)
        Me.ClsPanelAction1.Name = "ClsPanelAction1"
        Me.ClsPanelAction1.Size = New System.Drawing.Size(100, 42)
        Me.ClsPanelAction1.TabIndex = 8
        '
        'cmdBack
        '
        Me.cmdBack.ActionMode = ActionMode.Close
        Me.cmdBack.CaptionText = "閉じる"
        Me.cmdBack.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBack.Location = New System.Drawing.Point(5, 5)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'ClsShoguKaizenJ
        '
        Me.ClsShoguKaizenJ.Location = New System.Drawing.Point(0, 86)
        Me.ClsShoguKaizenJ.Name = "ClsShoguKaizenJ"
        Me.ClsShoguKaizenJ.Size = New System.Drawing.Size(765, 223)
        Me.ClsShoguKaizenJ.TabIndex = 6
        '
        'ClsShoguKaizenK
        '
        Me.ClsShoguKaizenK.Location = New System.Drawing.Point(0, 86)
        Me.ClsShoguKaizenK.Name = "ClsShoguKaizenK"
        Me.ClsShoguKaizenK.Size = New System.Drawing.Size(765, 104)
        Me.ClsShoguKaizenK.TabIndex = 7
        '
        'pnlBlankNo
        '
        Me.pnlBlankNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlankNo.Location = New System.Drawing.Point(350, 21)
        Me.pnlBlankNo.Name = "pnlBlankNo"
        Me.pnlBlankNo.Size = New System.Drawing.Size(303, 21)
        Me.pnlBlankNo.TabIndex = 9
        '
        'clsFormShoguKaizenBasic
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlBlankNo)
        Me.Controls.Add(Me.ClsShoguKaizenK)
        Me.Controls.Add(Me.ClsShoguKaizenJ)
        Me.Controls.Add(Me.ClsPanelAction1)
        Me.Controls.Add(Me.ClsPanelBlank1)
        Me.Controls.Add(Me.txtMonth)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.lblNengou)
        Me.Controls.Add(Me.lblCptKijyunbi)
        Me.Controls.Add(Me.lblJgsNamJ)
        Me.Controls.Add(Me.lblJgsNo)
        Me.Controls.Add(Me.lblCptJigyousho)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormShoguKaizenBasic"
        Me.Size = New System.Drawing.Size(763, 312)
        Me.ClsPanelBlank1.ResumeLayout(False)
        Me.ClsPanelAction1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents lblJgsNamJ As clsLabelValue
    Friend WithEvents lblJgsNo As clsLabelValue
    Friend WithEvents lblCptJigyousho As clsLabelCaption
    Friend WithEvents txtMonth As clsTextBoxBase
    Friend WithEvents lblMonth As clsLabelValue
    Friend WithEvents lblYear As clsLabelValue
    Friend WithEvents txtYear As clsTextBoxBase
    Friend WithEvents lblNengou As clsLabelValue
    Friend WithEvents lblCptKijyunbi As clsLabelCaption
    Friend WithEvents ClsPanelBlank1 As clsPanelBlank
    Friend WithEvents cmdHyouji As clsButtonBase
    Friend WithEvents ClsPanelAction1 As clsPanelAction
    Friend WithEvents cmdBack As clsButtonAction
    Friend WithEvents ClsShoguKaizenJ As clsShoguKaizenJ
    Friend WithEvents ClsShoguKaizenK As clsShoguKaizenK
    Friend WithEvents pnlBlankNo As clsPanelBlank

End Class
