<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormOshirase
    Inherits TorneLix.TS.clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitleOshiraseSearch = New TorneLix.TS.clsLabelTitle()
        Me.lblCapJigyoshoNo = New TorneLix.TS.clsLabelCaption()
        Me.lblCapKiji = New TorneLix.TS.clsLabelCaption()
        Me.lblCapSeikyusaki = New TorneLix.TS.clsLabelCaption()
        Me.lblSeikyuSakiName = New TorneLix.TS.clsLabelValue()
        Me.lblJigyoshoName = New TorneLix.TS.clsLabelValue()
        Me.pnlKiji = New System.Windows.Forms.Panel()
        Me.cmbKiji = New TorneLix.TS.clsComboBoxBase()
        Me.pnlSeikyusaki = New System.Windows.Forms.Panel()
        Me.cmbSeikyuSaki = New TorneLix.TS.clsComboBoxBase()
        Me.lblSeikyuSaki = New TorneLix.TS.clsLabelValue()
        Me.lblJigyoshoNo = New TorneLix.TS.clsLabelValue()
        Me.ClsPanelBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.pnlSearch = New TorneLix.TS.clsPanelAction()
        Me.cmdSearch = New TorneLix.TS.clsButtonBase()
        Me.cmdClose = New TorneLix.TS.clsButtonBase()
        Me.lblSaishuShutokuNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblCapSaishuShutokuNichiji = New TorneLix.TS.clsLabelCaption()
        Me.lblTitleOshiraseIchiran = New TorneLix.TS.clsLabelTitle()
        Me.dgvOshiraseIchiran = New TorneLix.TS.clsDataGridViewBase()
        Me.KoushinNichijiDispDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.imgKidokuJotai = New System.Windows.Forms.DataGridViewImageColumn()
        Me.imgShinchakuJotai = New System.Windows.Forms.DataGridViewImageColumn()
        Me.imgSagyoIraiFlag = New System.Windows.Forms.DataGridViewImageColumn()
        Me.imgLoginOshiraseFlag = New System.Windows.Forms.DataGridViewImageColumn()
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TitleDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KidokuFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShinchakuJouhouFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SagyouIraiFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OshiraseShikibetsuKubun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OshiraseCategoryCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T02OshiraseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstTransaction = New TorneLix.TS.dstTransaction()
        Me.lblTitleOshiraseDetail = New TorneLix.TS.clsLabelTitle()
        Me.txtTeijiKigen = New TorneLix.TS.clsTextBoxBase()
        Me.txtCategory = New TorneLix.TS.clsTextBoxBase()
        Me.lblCapTeijiKigen = New TorneLix.TS.clsLabelCaption()
        Me.dgvTenpuFile = New TorneLix.TS.clsDataGridViewBase()
        Me.clmTenpuFileName = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.clmTenpuFileSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTenpuFileNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmOshiraseNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmJitsuKoshinNichiji = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmOshiraseShikibetsuKubun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCapCategory = New TorneLix.TS.clsLabelCaption()
        Me.pnlNaiyo = New System.Windows.Forms.Panel()
        Me.lblCapNaiyo = New TorneLix.TS.clsLabelCaption()
        Me.txtNaiyo = New TorneLix.TS.clsTextBoxReadOnly()
        Me.dgvTanisu = New TorneLix.TS.clsDataGridViewBase()
        Me.TodofukenMeiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShichousonMeiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileSizeDispDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaishinDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T02TanisuBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblTitleTanisu = New TorneLix.TS.clsLabelTitle()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.T02InfoTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT02InfoTableAdapter()
        Me.T02TanisuTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT02TanisuTableAdapter()
        Me.T02OshiraseTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT02OshiraseTableAdapter()
        Me.pcbTsuchinIcon = New System.Windows.Forms.PictureBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.lblKoshinHiduke = New TorneLix.TS.clsLabelValue()
        Me.lblIcons = New TorneLix.TS.clsLabelValue()
        Me.lblCategory = New TorneLix.TS.clsLabelValue()
        Me.lblOshiraseTitle = New TorneLix.TS.clsLabelValue()
        Me.lblTenpuFileName = New TorneLix.TS.clsLabelValue()
        Me.lblTenpuFileSize = New TorneLix.TS.clsLabelValue()
        Me.lblTodofuken = New TorneLix.TS.clsLabelValue()
        Me.lblShichoson = New TorneLix.TS.clsLabelValue()
        Me.lblKoshinNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblFileSize = New TorneLix.TS.clsLabelValue()
        Me.lblSaishin = New TorneLix.TS.clsLabelValue()
        Me.ClsPanelBlank2 = New TorneLix.TS.clsPanelBlank()
        Me.pnlSeikyusakiAllObj = New TorneLix.TS.clsPanelBase()
        Me.pnlKijiAllObj = New TorneLix.TS.clsPanelBase()
        Me.pnlJigyosho = New System.Windows.Forms.Panel()
        Me.pnlUserId = New System.Windows.Forms.Panel()
        Me.pnlUserIdCmb = New System.Windows.Forms.Panel()
        Me.cmbUserId = New TorneLix.TS.clsDairininUserIdCombo()
        Me.lblCapUserId = New TorneLix.TS.clsLabelCaption()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.dstMaster = New TorneLix.TS.dstMaster()
        Me.T02AuthTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT02AuthTableAdapter()
        Me.lblDispLocal = New System.Windows.Forms.Label()
        Me.SearchTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlKiji.SuspendLayout()
        Me.pnlSeikyusaki.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        CType(Me.dgvOshiraseIchiran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T02OshiraseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTenpuFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNaiyo.SuspendLayout()
        CType(Me.dgvTanisu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T02TanisuBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbTsuchinIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeikyusakiAllObj.SuspendLayout()
        Me.pnlKijiAllObj.SuspendLayout()
        Me.pnlJigyosho.SuspendLayout()
        Me.pnlUserId.SuspendLayout()
        Me.pnlUserIdCmb.SuspendLayout()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitleOshiraseSearch
        '
        Me.lblTitleOshiraseSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleOshiraseSearch.Location = New System.Drawing.Point(0, 0)
        Me.lblTitleOshiraseSearch.Name = "lblTitleOshiraseSearch"
        Me.lblTitleOshiraseSearch.Size = New System.Drawing.Size(626, 21)
        Me.lblTitleOshiraseSearch.Text = "お知らせ情報検索条件"
        Me.lblTitleOshiraseSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCapJigyoshoNo
        '
        Me.lblCapJigyoshoNo.Location = New System.Drawing.Point(-1, -1)
        Me.lblCapJigyoshoNo.Name = "lblCapJigyoshoNo"
        Me.lblCapJigyoshoNo.Size = New System.Drawing.Size(139, 21)
        Me.lblCapJigyoshoNo.Text = "事業所番号"
        Me.lblCapJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCapKiji
        '
        Me.lblCapKiji.Location = New System.Drawing.Point(-1, -1)
        Me.lblCapKiji.Name = "lblCapKiji"
        Me.lblCapKiji.Size = New System.Drawing.Size(139, 21)
        Me.lblCapKiji.Text = "記事"
        Me.lblCapKiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCapSeikyusaki
        '
        Me.lblCapSeikyusaki.Location = New System.Drawing.Point(-1, -1)
        Me.lblCapSeikyusaki.Name = "lblCapSeikyusaki"
        Me.lblCapSeikyusaki.Size = New System.Drawing.Size(139, 21)
        Me.lblCapSeikyusaki.Text = "請求先国保連合会"
        Me.lblCapSeikyusaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSeikyuSakiName
        '
        Me.lblSeikyuSakiName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeikyuSakiName.AutoEllipsis = True
        Me.lblSeikyuSakiName.Location = New System.Drawing.Point(182, -1)
        Me.lblSeikyuSakiName.Name = "lblSeikyuSakiName"
        Me.lblSeikyuSakiName.Size = New System.Drawing.Size(443, 21)
        Me.lblSeikyuSakiName.Text = "国民健康保険団体連合会国民健康保険団体連合会"
        '
        'lblJigyoshoName
        '
        Me.lblJigyoshoName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJigyoshoName.AutoEllipsis = True
        Me.lblJigyoshoName.Location = New System.Drawing.Point(252, -1)
        Me.lblJigyoshoName.Name = "lblJigyoshoName"
        Me.lblJigyoshoName.Size = New System.Drawing.Size(373, 21)
        Me.lblJigyoshoName.Text = "事業所事業所事業所事業所事業所"
        '
        'pnlKiji
        '
        Me.pnlKiji.BackColor = System.Drawing.Color.White
        Me.pnlKiji.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlKiji.Controls.Add(Me.cmbKiji)
        Me.pnlKiji.Location = New System.Drawing.Point(137, -1)
        Me.pnlKiji.Name = "pnlKiji"
        Me.pnlKiji.Size = New System.Drawing.Size(170, 21)
        Me.pnlKiji.TabIndex = 3
        '
        'cmbKiji
        '
        Me.cmbKiji.CaptionText = "記事"
        Me.cmbKiji.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbKiji.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKiji.FormattingEnabled = True
        Me.cmbKiji.Location = New System.Drawing.Point(-1, -1)
        Me.cmbKiji.Name = "cmbKiji"
        Me.cmbKiji.Size = New System.Drawing.Size(170, 22)
        Me.cmbKiji.TabIndex = 3
        '
        'pnlSeikyusaki
        '
        Me.pnlSeikyusaki.BackColor = System.Drawing.Color.White
        Me.pnlSeikyusaki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeikyusaki.Controls.Add(Me.cmbSeikyuSaki)
        Me.pnlSeikyusaki.Controls.Add(Me.lblSeikyuSaki)
        Me.pnlSeikyusaki.Location = New System.Drawing.Point(137, -1)
        Me.pnlSeikyusaki.Name = "pnlSeikyusaki"
        Me.pnlSeikyusaki.Size = New System.Drawing.Size(46, 21)
        Me.pnlSeikyusaki.TabIndex = 2
        '
        'cmbSeikyuSaki
        '
        Me.cmbSeikyuSaki.CaptionText = ""
        Me.cmbSeikyuSaki.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSeikyuSaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeikyuSaki.FormattingEnabled = True
        Me.cmbSeikyuSaki.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSeikyuSaki.Name = "cmbSeikyuSaki"
        Me.cmbSeikyuSaki.Size = New System.Drawing.Size(46, 22)
        Me.cmbSeikyuSaki.TabIndex = 2
        '
        'lblSeikyuSaki
        '
        Me.lblSeikyuSaki.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeikyuSaki.AutoEllipsis = True
        Me.lblSeikyuSaki.Location = New System.Drawing.Point(-1, -1)
        Me.lblSeikyuSaki.Name = "lblSeikyuSaki"
        Me.lblSeikyuSaki.Size = New System.Drawing.Size(46, 21)
        Me.lblSeikyuSaki.Text = "99"
        Me.lblSeikyuSaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJigyoshoNo
        '
        Me.lblJigyoshoNo.AutoEllipsis = True
        Me.lblJigyoshoNo.Location = New System.Drawing.Point(137, -1)
        Me.lblJigyoshoNo.Name = "lblJigyoshoNo"
        Me.lblJigyoshoNo.Size = New System.Drawing.Size(116, 21)
        Me.lblJigyoshoNo.Text = "1234567890"
        Me.lblJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(306, -1)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(319, 21)
        Me.ClsPanelBlank1.TabIndex = 133
        '
        'pnlSearch
        '
        Me.pnlSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearch.Controls.Add(Me.cmdSearch)
        Me.pnlSearch.Controls.Add(Me.cmdClose)
        Me.pnlSearch.Location = New System.Drawing.Point(632, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(118, 80)
        Me.pnlSearch.TabIndex = 10
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearch.CaptionText = "お知らせの検索を行います"
        Me.cmdSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.Color.Blue
        Me.cmdSearch.Location = New System.Drawing.Point(5, 6)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(106, 30)
        Me.cmdSearch.TabIndex = 10
        Me.cmdSearch.Text = "検索"
        Me.cmdSearch.UseVisualStyleBackColor = True
        Me.cmdSearch.ViewTsushinIcon = True
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.CaptionText = "この画面を閉じます"
        Me.cmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.Purple
        Me.cmdClose.Location = New System.Drawing.Point(5, 42)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(106, 30)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.ViewTsushinIcon = True
        '
        'lblSaishuShutokuNichiji
        '
        Me.lblSaishuShutokuNichiji.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuShutokuNichiji.AutoEllipsis = True
        Me.lblSaishuShutokuNichiji.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSaishuShutokuNichiji.Location = New System.Drawing.Point(580, 86)
        Me.lblSaishuShutokuNichiji.Name = "lblSaishuShutokuNichiji"
        Me.lblSaishuShutokuNichiji.Size = New System.Drawing.Size(170, 21)
        Me.lblSaishuShutokuNichiji.Text = "平成99年99月00日 99:99"
        Me.lblSaishuShutokuNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCapSaishuShutokuNichiji
        '
        Me.lblCapSaishuShutokuNichiji.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCapSaishuShutokuNichiji.Location = New System.Drawing.Point(468, 86)
        Me.lblCapSaishuShutokuNichiji.Name = "lblCapSaishuShutokuNichiji"
        Me.lblCapSaishuShutokuNichiji.Size = New System.Drawing.Size(113, 21)
        Me.lblCapSaishuShutokuNichiji.Text = "最終取得日時"
        Me.lblCapSaishuShutokuNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitleOshiraseIchiran
        '
        Me.lblTitleOshiraseIchiran.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleOshiraseIchiran.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitleOshiraseIchiran.Location = New System.Drawing.Point(0, 113)
        Me.lblTitleOshiraseIchiran.Name = "lblTitleOshiraseIchiran"
        Me.lblTitleOshiraseIchiran.Size = New System.Drawing.Size(750, 21)
        Me.lblTitleOshiraseIchiran.Text = "お知らせ一覧"
        Me.lblTitleOshiraseIchiran.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvOshiraseIchiran
        '
        Me.dgvOshiraseIchiran.AllowUserToAddRows = False
        Me.dgvOshiraseIchiran.AllowUserToDeleteRows = False
        Me.dgvOshiraseIchiran.AllowUserToResizeColumns = False
        Me.dgvOshiraseIchiran.AllowUserToResizeRows = False
        Me.dgvOshiraseIchiran.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOshiraseIchiran.AutoGenerateColumns = False
        Me.dgvOshiraseIchiran.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvOshiraseIchiran.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOshiraseIchiran.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dgvOshiraseIchiran.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvOshiraseIchiran.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KoushinNichijiDispDataGridViewTextBoxColumn, Me.imgKidokuJotai, Me.imgShinchakuJotai, Me.imgSagyoIraiFlag, Me.imgLoginOshiraseFlag, Me.OshiraseCategoryMeiDataGridViewTextBoxColumn, Me.TitleDataGridViewTextBoxColumn, Me.KidokuFlag, Me.ShinchakuJouhouFlag, Me.SagyouIraiFlag, Me.OshiraseShikibetsuKubun, Me.OshiraseCategoryCode})
        Me.dgvOshiraseIchiran.DataSource = Me.T02OshiraseBindingSource
        Me.dgvOshiraseIchiran.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvOshiraseIchiran.Location = New System.Drawing.Point(0, 133)
        Me.dgvOshiraseIchiran.MultiSelect = False
        Me.dgvOshiraseIchiran.Name = "dgvOshiraseIchiran"
        Me.dgvOshiraseIchiran.ReadOnly = True
        Me.dgvOshiraseIchiran.RowHeadersVisible = False
        Me.dgvOshiraseIchiran.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle21.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvOshiraseIchiran.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvOshiraseIchiran.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvOshiraseIchiran.RowTemplate.Height = 21
        Me.dgvOshiraseIchiran.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvOshiraseIchiran.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOshiraseIchiran.Size = New System.Drawing.Size(750, 125)
        Me.dgvOshiraseIchiran.StandardTab = True
        Me.dgvOshiraseIchiran.TabIndex = 50
        '
        'KoushinNichijiDispDataGridViewTextBoxColumn
        '
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.DataPropertyName = "KoushinNichijiDisp"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle22
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.HeaderText = "更新日付"
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.Name = "KoushinNichijiDispDataGridViewTextBoxColumn"
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.ReadOnly = True
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KoushinNichijiDispDataGridViewTextBoxColumn.Width = 110
        '
        'imgKidokuJotai
        '
        Me.imgKidokuJotai.HeaderText = ""
        Me.imgKidokuJotai.Name = "imgKidokuJotai"
        Me.imgKidokuJotai.ReadOnly = True
        Me.imgKidokuJotai.Width = 30
        '
        'imgShinchakuJotai
        '
        Me.imgShinchakuJotai.HeaderText = ""
        Me.imgShinchakuJotai.Name = "imgShinchakuJotai"
        Me.imgShinchakuJotai.ReadOnly = True
        Me.imgShinchakuJotai.Width = 42
        '
        'imgSagyoIraiFlag
        '
        Me.imgSagyoIraiFlag.HeaderText = ""
        Me.imgSagyoIraiFlag.Name = "imgSagyoIraiFlag"
        Me.imgSagyoIraiFlag.ReadOnly = True
        Me.imgSagyoIraiFlag.Width = 15
        '
        'imgLoginOshiraseFlag
        '
        Me.imgLoginOshiraseFlag.HeaderText = ""
        Me.imgLoginOshiraseFlag.Name = "imgLoginOshiraseFlag"
        Me.imgLoginOshiraseFlag.ReadOnly = True
        Me.imgLoginOshiraseFlag.Width = 30
        '
        'OshiraseCategoryMeiDataGridViewTextBoxColumn
        '
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.DataPropertyName = "OshiraseCategoryMei"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle23
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.HeaderText = "カテゴリ"
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.Name = "OshiraseCategoryMeiDataGridViewTextBoxColumn"
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.ReadOnly = True
        Me.OshiraseCategoryMeiDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TitleDataGridViewTextBoxColumn
        '
        Me.TitleDataGridViewTextBoxColumn.DataPropertyName = "Title"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TitleDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle24
        Me.TitleDataGridViewTextBoxColumn.HeaderText = "タイトル"
        Me.TitleDataGridViewTextBoxColumn.Name = "TitleDataGridViewTextBoxColumn"
        Me.TitleDataGridViewTextBoxColumn.ReadOnly = True
        Me.TitleDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TitleDataGridViewTextBoxColumn.Width = 403
        '
        'KidokuFlag
        '
        Me.KidokuFlag.DataPropertyName = "KidokuFlag"
        Me.KidokuFlag.HeaderText = "KidokuFlag"
        Me.KidokuFlag.Name = "KidokuFlag"
        Me.KidokuFlag.ReadOnly = True
        Me.KidokuFlag.Visible = False
        '
        'ShinchakuJouhouFlag
        '
        Me.ShinchakuJouhouFlag.DataPropertyName = "ShinchakuJouhouFlag"
        Me.ShinchakuJouhouFlag.HeaderText = "ShinchakuJouhouFlag"
        Me.ShinchakuJouhouFlag.Name = "ShinchakuJouhouFlag"
        Me.ShinchakuJouhouFlag.ReadOnly = True
        Me.ShinchakuJouhouFlag.Visible = False
        '
        'SagyouIraiFlag
        '
        Me.SagyouIraiFlag.DataPropertyName = "SagyouIraiFlag"
        Me.SagyouIraiFlag.HeaderText = "SagyouIraiFlag"
        Me.SagyouIraiFlag.Name = "SagyouIraiFlag"
        Me.SagyouIraiFlag.ReadOnly = True
        Me.SagyouIraiFlag.Visible = False
        '
        'OshiraseShikibetsuKubun
        '
        Me.OshiraseShikibetsuKubun.DataPropertyName = "OshiraseShikibetsuKubun"
        Me.OshiraseShikibetsuKubun.HeaderText = "OshiraseShikibetsuKubun"
        Me.OshiraseShikibetsuKubun.Name = "OshiraseShikibetsuKubun"
        Me.OshiraseShikibetsuKubun.ReadOnly = True
        Me.OshiraseShikibetsuKubun.Visible = False
        '
        'OshiraseCategoryCode
        '
        Me.OshiraseCategoryCode.DataPropertyName = "OshiraseCategoryCode"
        Me.OshiraseCategoryCode.HeaderText = "OshiraseCategoryCode"
        Me.OshiraseCategoryCode.Name = "OshiraseCategoryCode"
        Me.OshiraseCategoryCode.ReadOnly = True
        Me.OshiraseCategoryCode.Visible = False
        '
        'T02OshiraseBindingSource
        '
        Me.T02OshiraseBindingSource.DataMember = "T02Oshirase"
        Me.T02OshiraseBindingSource.DataSource = Me.dstTransaction
        '
        'dstTransaction
        '
        Me.dstTransaction.DataSetName = "dstTransaction"
        Me.dstTransaction.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblTitleOshiraseDetail
        '
        Me.lblTitleOshiraseDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleOshiraseDetail.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitleOshiraseDetail.Location = New System.Drawing.Point(0, 265)
        Me.lblTitleOshiraseDetail.Name = "lblTitleOshiraseDetail"
        Me.lblTitleOshiraseDetail.Size = New System.Drawing.Size(750, 21)
        Me.lblTitleOshiraseDetail.Text = "お知らせ詳細"
        Me.lblTitleOshiraseDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTeijiKigen
        '
        Me.txtTeijiKigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTeijiKigen.BackColor = System.Drawing.Color.White
        Me.txtTeijiKigen.CaptionText = ""
        Me.txtTeijiKigen.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTeijiKigen.Location = New System.Drawing.Point(610, 285)
        Me.txtTeijiKigen.MaxLength = 2
        Me.txtTeijiKigen.Name = "txtTeijiKigen"
        Me.txtTeijiKigen.ReadOnly = True
        Me.txtTeijiKigen.ShortcutsEnabled = False
        Me.txtTeijiKigen.Size = New System.Drawing.Size(140, 21)
        Me.txtTeijiKigen.TabIndex = 61
        Me.txtTeijiKigen.TabStop = False
        Me.txtTeijiKigen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCategory
        '
        Me.txtCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCategory.BackColor = System.Drawing.Color.White
        Me.txtCategory.CaptionText = ""
        Me.txtCategory.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCategory.Location = New System.Drawing.Point(101, 285)
        Me.txtCategory.MaxLength = 2
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.ReadOnly = True
        Me.txtCategory.ShortcutsEnabled = False
        Me.txtCategory.Size = New System.Drawing.Size(409, 21)
        Me.txtCategory.TabIndex = 60
        Me.txtCategory.TabStop = False
        '
        'lblCapTeijiKigen
        '
        Me.lblCapTeijiKigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCapTeijiKigen.Location = New System.Drawing.Point(509, 285)
        Me.lblCapTeijiKigen.Name = "lblCapTeijiKigen"
        Me.lblCapTeijiKigen.Size = New System.Drawing.Size(102, 21)
        Me.lblCapTeijiKigen.Text = "提示期限"
        Me.lblCapTeijiKigen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvTenpuFile
        '
        Me.dgvTenpuFile.AllowUserToAddRows = False
        Me.dgvTenpuFile.AllowUserToDeleteRows = False
        Me.dgvTenpuFile.AllowUserToResizeColumns = False
        Me.dgvTenpuFile.AllowUserToResizeRows = False
        Me.dgvTenpuFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTenpuFile.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgvTenpuFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTenpuFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTenpuFileName, Me.clmTenpuFileSize, Me.clmTenpuFileNo, Me.clmOshiraseNo, Me.clmJitsuKoshinNichiji, Me.clmOshiraseShikibetsuKubun})
        Me.dgvTenpuFile.Location = New System.Drawing.Point(0, 413)
        Me.dgvTenpuFile.MultiSelect = False
        Me.dgvTenpuFile.Name = "dgvTenpuFile"
        Me.dgvTenpuFile.ReadOnly = True
        Me.dgvTenpuFile.RowHeadersVisible = False
        DataGridViewCellStyle26.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTenpuFile.RowsDefaultCellStyle = DataGridViewCellStyle26
        Me.dgvTenpuFile.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTenpuFile.RowTemplate.Height = 21
        Me.dgvTenpuFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTenpuFile.Size = New System.Drawing.Size(750, 129)
        Me.dgvTenpuFile.StandardTab = True
        Me.dgvTenpuFile.TabIndex = 70
        '
        'clmTenpuFileName
        '
        Me.clmTenpuFileName.ActiveLinkColor = System.Drawing.Color.Blue
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.Color.Blue
        Me.clmTenpuFileName.DefaultCellStyle = DataGridViewCellStyle27
        Me.clmTenpuFileName.HeaderText = "添付ファイル名"
        Me.clmTenpuFileName.Name = "clmTenpuFileName"
        Me.clmTenpuFileName.ReadOnly = True
        Me.clmTenpuFileName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmTenpuFileName.VisitedLinkColor = System.Drawing.Color.Blue
        Me.clmTenpuFileName.Width = 597
        '
        'clmTenpuFileSize
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.Black
        Me.clmTenpuFileSize.DefaultCellStyle = DataGridViewCellStyle28
        Me.clmTenpuFileSize.HeaderText = "ファイルサイズ"
        Me.clmTenpuFileSize.Name = "clmTenpuFileSize"
        Me.clmTenpuFileSize.ReadOnly = True
        Me.clmTenpuFileSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmTenpuFileSize.Width = 150
        '
        'clmTenpuFileNo
        '
        Me.clmTenpuFileNo.HeaderText = "添付ファイル番号"
        Me.clmTenpuFileNo.Name = "clmTenpuFileNo"
        Me.clmTenpuFileNo.ReadOnly = True
        Me.clmTenpuFileNo.Visible = False
        '
        'clmOshiraseNo
        '
        Me.clmOshiraseNo.HeaderText = "お知らせ番号"
        Me.clmOshiraseNo.Name = "clmOshiraseNo"
        Me.clmOshiraseNo.ReadOnly = True
        Me.clmOshiraseNo.Visible = False
        '
        'clmJitsuKoshinNichiji
        '
        Me.clmJitsuKoshinNichiji.HeaderText = "実更新日時"
        Me.clmJitsuKoshinNichiji.Name = "clmJitsuKoshinNichiji"
        Me.clmJitsuKoshinNichiji.ReadOnly = True
        Me.clmJitsuKoshinNichiji.Visible = False
        '
        'clmOshiraseShikibetsuKubun
        '
        Me.clmOshiraseShikibetsuKubun.HeaderText = "お知らせ識別区分"
        Me.clmOshiraseShikibetsuKubun.Name = "clmOshiraseShikibetsuKubun"
        Me.clmOshiraseShikibetsuKubun.ReadOnly = True
        Me.clmOshiraseShikibetsuKubun.Visible = False
        '
        'lblCapCategory
        '
        Me.lblCapCategory.Location = New System.Drawing.Point(0, 285)
        Me.lblCapCategory.Name = "lblCapCategory"
        Me.lblCapCategory.Size = New System.Drawing.Size(102, 21)
        Me.lblCapCategory.Text = "カテゴリ"
        Me.lblCapCategory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNaiyo
        '
        Me.pnlNaiyo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNaiyo.BackColor = System.Drawing.Color.White
        Me.pnlNaiyo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNaiyo.Controls.Add(Me.lblCapNaiyo)
        Me.pnlNaiyo.Controls.Add(Me.txtNaiyo)
        Me.pnlNaiyo.Location = New System.Drawing.Point(0, 305)
        Me.pnlNaiyo.Name = "pnlNaiyo"
        Me.pnlNaiyo.Size = New System.Drawing.Size(750, 110)
        Me.pnlNaiyo.TabIndex = 149
        '
        'lblCapNaiyo
        '
        Me.lblCapNaiyo.Location = New System.Drawing.Point(-1, -1)
        Me.lblCapNaiyo.Name = "lblCapNaiyo"
        Me.lblCapNaiyo.Size = New System.Drawing.Size(102, 110)
        Me.lblCapNaiyo.Text = "内容"
        Me.lblCapNaiyo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNaiyo
        '
        Me.txtNaiyo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaiyo.Location = New System.Drawing.Point(100, -1)
        Me.txtNaiyo.Multiline = True
        Me.txtNaiyo.Name = "txtNaiyo"
        Me.txtNaiyo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNaiyo.Size = New System.Drawing.Size(649, 110)
        Me.txtNaiyo.TabIndex = 63
        Me.txtNaiyo.TabStop = False
        '
        'dgvTanisu
        '
        Me.dgvTanisu.AllowUserToAddRows = False
        Me.dgvTanisu.AllowUserToDeleteRows = False
        Me.dgvTanisu.AllowUserToResizeColumns = False
        Me.dgvTanisu.AllowUserToResizeRows = False
        Me.dgvTanisu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTanisu.AutoGenerateColumns = False
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTanisu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.dgvTanisu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTanisu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TodofukenMeiDataGridViewTextBoxColumn, Me.ShichousonMeiDataGridViewTextBoxColumn, Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn, Me.FileSizeDispDataGridViewTextBoxColumn, Me.SaishinDataGridViewTextBoxColumn})
        Me.dgvTanisu.DataSource = Me.T02TanisuBindingSource
        Me.dgvTanisu.Location = New System.Drawing.Point(0, 569)
        Me.dgvTanisu.MultiSelect = False
        Me.dgvTanisu.Name = "dgvTanisu"
        Me.dgvTanisu.ReadOnly = True
        Me.dgvTanisu.RowHeadersVisible = False
        Me.dgvTanisu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle30.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTanisu.RowsDefaultCellStyle = DataGridViewCellStyle30
        Me.dgvTanisu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTanisu.RowTemplate.Height = 21
        Me.dgvTanisu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTanisu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTanisu.Size = New System.Drawing.Size(750, 66)
        Me.dgvTanisu.StandardTab = True
        Me.dgvTanisu.TabIndex = 80
        Me.dgvTanisu.TabStop = False
        '
        'TodofukenMeiDataGridViewTextBoxColumn
        '
        Me.TodofukenMeiDataGridViewTextBoxColumn.DataPropertyName = "TodofukenMei"
        Me.TodofukenMeiDataGridViewTextBoxColumn.HeaderText = "都道府県"
        Me.TodofukenMeiDataGridViewTextBoxColumn.Name = "TodofukenMeiDataGridViewTextBoxColumn"
        Me.TodofukenMeiDataGridViewTextBoxColumn.ReadOnly = True
        Me.TodofukenMeiDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ShichousonMeiDataGridViewTextBoxColumn
        '
        Me.ShichousonMeiDataGridViewTextBoxColumn.DataPropertyName = "ShichousonMei"
        Me.ShichousonMeiDataGridViewTextBoxColumn.HeaderText = "市町村"
        Me.ShichousonMeiDataGridViewTextBoxColumn.Name = "ShichousonMeiDataGridViewTextBoxColumn"
        Me.ShichousonMeiDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShichousonMeiDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShichousonMeiDataGridViewTextBoxColumn.Width = 280
        '
        'MasterKoushinNengappiDispDataGridViewTextBoxColumn
        '
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.DataPropertyName = "MasterKoushinNengappiDisp"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle31
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.HeaderText = "更新日時"
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.Name = "MasterKoushinNengappiDispDataGridViewTextBoxColumn"
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.ReadOnly = True
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MasterKoushinNengappiDispDataGridViewTextBoxColumn.Width = 142
        '
        'FileSizeDispDataGridViewTextBoxColumn
        '
        Me.FileSizeDispDataGridViewTextBoxColumn.DataPropertyName = "FileSizeDisp"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FileSizeDispDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle32
        Me.FileSizeDispDataGridViewTextBoxColumn.HeaderText = "ファイルサイズ"
        Me.FileSizeDispDataGridViewTextBoxColumn.Name = "FileSizeDispDataGridViewTextBoxColumn"
        Me.FileSizeDispDataGridViewTextBoxColumn.ReadOnly = True
        Me.FileSizeDispDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FileSizeDispDataGridViewTextBoxColumn.Width = 150
        '
        'SaishinDataGridViewTextBoxColumn
        '
        Me.SaishinDataGridViewTextBoxColumn.DataPropertyName = "Saishin"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SaishinDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle33
        Me.SaishinDataGridViewTextBoxColumn.HeaderText = "最新"
        Me.SaishinDataGridViewTextBoxColumn.Name = "SaishinDataGridViewTextBoxColumn"
        Me.SaishinDataGridViewTextBoxColumn.ReadOnly = True
        Me.SaishinDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SaishinDataGridViewTextBoxColumn.Width = 58
        '
        'T02TanisuBindingSource
        '
        Me.T02TanisuBindingSource.DataMember = "T02Tanisu"
        Me.T02TanisuBindingSource.DataSource = Me.dstTransaction
        '
        'lblTitleTanisu
        '
        Me.lblTitleTanisu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleTanisu.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitleTanisu.Location = New System.Drawing.Point(0, 549)
        Me.lblTitleTanisu.Name = "lblTitleTanisu"
        Me.lblTitleTanisu.Size = New System.Drawing.Size(750, 21)
        Me.lblTitleTanisu.Text = "単位数表マスタ"
        Me.lblTitleTanisu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(222, 21)
        Me.lblTitle.Text = "お知らせ情報"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Visible = False
        '
        'T02InfoTableAdapter
        '
        Me.T02InfoTableAdapter.ClearBeforeFill = True
        '
        'T02TanisuTableAdapter
        '
        Me.T02TanisuTableAdapter.ClearBeforeFill = True
        '
        'T02OshiraseTableAdapter
        '
        Me.T02OshiraseTableAdapter.ClearBeforeFill = True
        '
        'pcbTsuchinIcon
        '
        Me.pcbTsuchinIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.pcbTsuchinIcon.Location = New System.Drawing.Point(3, 417)
        Me.pcbTsuchinIcon.Name = "pcbTsuchinIcon"
        Me.pcbTsuchinIcon.Size = New System.Drawing.Size(15, 15)
        Me.pcbTsuchinIcon.TabIndex = 150
        Me.pcbTsuchinIcon.TabStop = False
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "すべてのファイル (*.*)|*.*"
        Me.SaveFileDialog.RestoreDirectory = True
        '
        'Timer
        '
        Me.Timer.Interval = 3000
        '
        'lblKoshinHiduke
        '
        Me.lblKoshinHiduke.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Underline)
        Me.lblKoshinHiduke.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblKoshinHiduke.Location = New System.Drawing.Point(0, 133)
        Me.lblKoshinHiduke.Name = "lblKoshinHiduke"
        Me.lblKoshinHiduke.Size = New System.Drawing.Size(112, 24)
        Me.lblKoshinHiduke.Tag = "0"
        Me.lblKoshinHiduke.Text = "更新日付"
        Me.lblKoshinHiduke.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIcons
        '
        Me.lblIcons.Location = New System.Drawing.Point(111, 133)
        Me.lblIcons.Name = "lblIcons"
        Me.lblIcons.Size = New System.Drawing.Size(118, 24)
        Me.lblIcons.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Underline)
        Me.lblCategory.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCategory.Location = New System.Drawing.Point(228, 133)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(101, 24)
        Me.lblCategory.Tag = "5"
        Me.lblCategory.Text = "カテゴリ"
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOshiraseTitle
        '
        Me.lblOshiraseTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Underline)
        Me.lblOshiraseTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOshiraseTitle.Location = New System.Drawing.Point(328, 133)
        Me.lblOshiraseTitle.Name = "lblOshiraseTitle"
        Me.lblOshiraseTitle.Size = New System.Drawing.Size(404, 24)
        Me.lblOshiraseTitle.Tag = "6"
        Me.lblOshiraseTitle.Text = "タイトル"
        Me.lblOshiraseTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTenpuFileName
        '
        Me.lblTenpuFileName.Location = New System.Drawing.Point(0, 413)
        Me.lblTenpuFileName.Name = "lblTenpuFileName"
        Me.lblTenpuFileName.Size = New System.Drawing.Size(599, 23)
        Me.lblTenpuFileName.Text = "添付ファイル名"
        Me.lblTenpuFileName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTenpuFileSize
        '
        Me.lblTenpuFileSize.Location = New System.Drawing.Point(598, 413)
        Me.lblTenpuFileSize.Name = "lblTenpuFileSize"
        Me.lblTenpuFileSize.Size = New System.Drawing.Size(152, 23)
        Me.lblTenpuFileSize.Text = "ファイルサイズ"
        Me.lblTenpuFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTodofuken
        '
        Me.lblTodofuken.Location = New System.Drawing.Point(0, 569)
        Me.lblTodofuken.Name = "lblTodofuken"
        Me.lblTodofuken.Size = New System.Drawing.Size(102, 23)
        Me.lblTodofuken.Text = "都道府県"
        Me.lblTodofuken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblShichoson
        '
        Me.lblShichoson.Location = New System.Drawing.Point(101, 569)
        Me.lblShichoson.Name = "lblShichoson"
        Me.lblShichoson.Size = New System.Drawing.Size(281, 23)
        Me.lblShichoson.Text = "市町村"
        Me.lblShichoson.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKoshinNichiji
        '
        Me.lblKoshinNichiji.Location = New System.Drawing.Point(381, 569)
        Me.lblKoshinNichiji.Name = "lblKoshinNichiji"
        Me.lblKoshinNichiji.Size = New System.Drawing.Size(143, 23)
        Me.lblKoshinNichiji.Text = "更新日時"
        Me.lblKoshinNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFileSize
        '
        Me.lblFileSize.Location = New System.Drawing.Point(523, 569)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(151, 23)
        Me.lblFileSize.Text = "ファイルサイズ"
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaishin
        '
        Me.lblSaishin.Location = New System.Drawing.Point(673, 569)
        Me.lblSaishin.Name = "lblSaishin"
        Me.lblSaishin.Size = New System.Drawing.Size(59, 23)
        Me.lblSaishin.Text = "最新"
        Me.lblSaishin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanelBlank2
        '
        Me.ClsPanelBlank2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank2.Location = New System.Drawing.Point(306, -1)
        Me.ClsPanelBlank2.Name = "ClsPanelBlank2"
        Me.ClsPanelBlank2.Size = New System.Drawing.Size(319, 21)
        Me.ClsPanelBlank2.TabIndex = 133
        '
        'pnlSeikyusakiAllObj
        '
        Me.pnlSeikyusakiAllObj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSeikyusakiAllObj.Controls.Add(Me.lblCapSeikyusaki)
        Me.pnlSeikyusakiAllObj.Controls.Add(Me.pnlSeikyusaki)
        Me.pnlSeikyusakiAllObj.Controls.Add(Me.lblSeikyuSakiName)
        Me.pnlSeikyusakiAllObj.Location = New System.Drawing.Point(0, 60)
        Me.pnlSeikyusakiAllObj.Name = "pnlSeikyusakiAllObj"
        Me.pnlSeikyusakiAllObj.Size = New System.Drawing.Size(626, 21)
        Me.pnlSeikyusakiAllObj.TabIndex = 2
        '
        'pnlKijiAllObj
        '
        Me.pnlKijiAllObj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKijiAllObj.Controls.Add(Me.lblCapKiji)
        Me.pnlKijiAllObj.Controls.Add(Me.ClsPanelBlank1)
        Me.pnlKijiAllObj.Controls.Add(Me.pnlKiji)
        Me.pnlKijiAllObj.Location = New System.Drawing.Point(0, 80)
        Me.pnlKijiAllObj.Name = "pnlKijiAllObj"
        Me.pnlKijiAllObj.Size = New System.Drawing.Size(626, 21)
        Me.pnlKijiAllObj.TabIndex = 3
        '
        'pnlJigyosho
        '
        Me.pnlJigyosho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlJigyosho.BackColor = System.Drawing.Color.White
        Me.pnlJigyosho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlJigyosho.Controls.Add(Me.lblJigyoshoName)
        Me.pnlJigyosho.Controls.Add(Me.lblJigyoshoNo)
        Me.pnlJigyosho.Controls.Add(Me.lblCapJigyoshoNo)
        Me.pnlJigyosho.Location = New System.Drawing.Point(0, 20)
        Me.pnlJigyosho.Name = "pnlJigyosho"
        Me.pnlJigyosho.Size = New System.Drawing.Size(626, 21)
        Me.pnlJigyosho.TabIndex = 156
        '
        'pnlUserId
        '
        Me.pnlUserId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUserId.BackColor = System.Drawing.Color.White
        Me.pnlUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserId.Controls.Add(Me.pnlUserIdCmb)
        Me.pnlUserId.Controls.Add(Me.lblCapUserId)
        Me.pnlUserId.Controls.Add(Me.ClsPanelBlank2)
        Me.pnlUserId.Location = New System.Drawing.Point(0, 40)
        Me.pnlUserId.Name = "pnlUserId"
        Me.pnlUserId.Size = New System.Drawing.Size(626, 21)
        Me.pnlUserId.TabIndex = 1
        '
        'pnlUserIdCmb
        '
        Me.pnlUserIdCmb.BackColor = System.Drawing.Color.White
        Me.pnlUserIdCmb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserIdCmb.Controls.Add(Me.cmbUserId)
        Me.pnlUserIdCmb.Location = New System.Drawing.Point(137, -1)
        Me.pnlUserIdCmb.Name = "pnlUserIdCmb"
        Me.pnlUserIdCmb.Size = New System.Drawing.Size(170, 21)
        Me.pnlUserIdCmb.TabIndex = 1
        '
        'cmbUserId
        '
        Me.cmbUserId.CaptionText = "ユーザID"
        Me.cmbUserId.ErrorMessage = ""
        Me.cmbUserId.Location = New System.Drawing.Point(-1, -1)
        Me.cmbUserId.MaxLength = 10
        Me.cmbUserId.MinimumSize = New System.Drawing.Size(0, 21)
        Me.cmbUserId.Name = "cmbUserId"
        Me.cmbUserId.SelectMode = False
        Me.cmbUserId.Size = New System.Drawing.Size(170, 21)
        Me.cmbUserId.TabIndex = 1
        Me.cmbUserId.UserIdList = Nothing
        Me.cmbUserId.Text = ""
        '
        'lblCapUserId
        '
        Me.lblCapUserId.Location = New System.Drawing.Point(-1, -1)
        Me.lblCapUserId.Name = "lblCapUserId"
        Me.lblCapUserId.Size = New System.Drawing.Size(139, 21)
        Me.lblCapUserId.Text = "ユーザID"
        Me.lblCapUserId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'M01TableAdapter
        '
        Me.M01TableAdapter.ClearBeforeFill = True
        '
        'dstMaster
        '
        Me.dstMaster.DataSetName = "dstMaster"
        Me.dstMaster.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'T02AuthTableAdapter
        '
        Me.T02AuthTableAdapter.ClearBeforeFill = True
        '
        'lblDispLocal
        '
        Me.lblDispLocal.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDispLocal.ForeColor = System.Drawing.Color.Red
        Me.lblDispLocal.Location = New System.Drawing.Point(1, 90)
        Me.lblDispLocal.Name = "lblDispLocal"
        Me.lblDispLocal.Size = New System.Drawing.Size(461, 17)
        Me.lblDispLocal.TabIndex = 157
        Me.lblDispLocal.Text = "最新のお知らせ情報が取得できなかったため、前回取得した情報を表示しています。"
        '
        'SearchTimer
        '
        Me.SearchTimer.Interval = 500
        '
        'clsFormOshirase
        '
        Me.Controls.Add(Me.lblDispLocal)
        Me.Controls.Add(Me.pnlUserId)
        Me.Controls.Add(Me.pnlKijiAllObj)
        Me.Controls.Add(Me.pnlSeikyusakiAllObj)
        Me.Controls.Add(Me.pcbTsuchinIcon)
        Me.Controls.Add(Me.lblOshiraseTitle)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.lblTenpuFileSize)
        Me.Controls.Add(Me.lblTenpuFileName)
        Me.Controls.Add(Me.lblSaishin)
        Me.Controls.Add(Me.lblFileSize)
        Me.Controls.Add(Me.lblKoshinNichiji)
        Me.Controls.Add(Me.lblShichoson)
        Me.Controls.Add(Me.lblTodofuken)
        Me.Controls.Add(Me.lblIcons)
        Me.Controls.Add(Me.lblKoshinHiduke)
        Me.Controls.Add(Me.lblTitleTanisu)
        Me.Controls.Add(Me.dgvTanisu)
        Me.Controls.Add(Me.txtTeijiKigen)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.lblCapTeijiKigen)
        Me.Controls.Add(Me.dgvTenpuFile)
        Me.Controls.Add(Me.lblCapCategory)
        Me.Controls.Add(Me.pnlNaiyo)
        Me.Controls.Add(Me.lblTitleOshiraseDetail)
        Me.Controls.Add(Me.dgvOshiraseIchiran)
        Me.Controls.Add(Me.lblTitleOshiraseIchiran)
        Me.Controls.Add(Me.lblSaishuShutokuNichiji)
        Me.Controls.Add(Me.lblCapSaishuShutokuNichiji)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.lblTitleOshiraseSearch)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pnlJigyosho)
        Me.Name = "clsFormOshirase"
        Me.Size = New System.Drawing.Size(750, 635)
        Me.pnlKiji.ResumeLayout(False)
        Me.pnlSeikyusaki.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        CType(Me.dgvOshiraseIchiran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T02OshiraseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTenpuFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNaiyo.ResumeLayout(False)
        Me.pnlNaiyo.PerformLayout()
        CType(Me.dgvTanisu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T02TanisuBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbTsuchinIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeikyusakiAllObj.ResumeLayout(False)
        Me.pnlKijiAllObj.ResumeLayout(False)
        Me.pnlJigyosho.ResumeLayout(False)
        Me.pnlUserId.ResumeLayout(False)
        Me.pnlUserIdCmb.ResumeLayout(False)
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitleOshiraseSearch As TorneLix.TS.clsLabelTitle
    Friend WithEvents lblCapJigyoshoNo As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblCapKiji As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblCapSeikyusaki As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblSeikyuSakiName As TorneLix.TS.clsLabelValue
    Friend WithEvents lblJigyoshoName As TorneLix.TS.clsLabelValue
    Friend WithEvents pnlKiji As System.Windows.Forms.Panel
    Friend WithEvents pnlSeikyusaki As System.Windows.Forms.Panel
    Friend WithEvents lblSeikyuSaki As TorneLix.TS.clsLabelValue
    Friend WithEvents lblJigyoshoNo As TorneLix.TS.clsLabelValue
    Friend WithEvents ClsPanelBlank1 As TorneLix.TS.clsPanelBlank
    Friend WithEvents cmbKiji As TorneLix.TS.clsComboBoxBase
    Friend WithEvents cmbSeikyuSaki As TorneLix.TS.clsComboBoxBase
    Friend WithEvents pnlSearch As TorneLix.TS.clsPanelAction
    Friend WithEvents lblSaishuShutokuNichiji As TorneLix.TS.clsLabelValue
    Friend WithEvents lblCapSaishuShutokuNichiji As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblTitleOshiraseIchiran As TorneLix.TS.clsLabelTitle
    Friend WithEvents lblTitleOshiraseDetail As TorneLix.TS.clsLabelTitle
    Friend WithEvents txtTeijiKigen As TorneLix.TS.clsTextBoxBase
    Friend WithEvents txtCategory As TorneLix.TS.clsTextBoxBase
    Friend WithEvents lblCapTeijiKigen As TorneLix.TS.clsLabelCaption
    Friend WithEvents dgvTenpuFile As TorneLix.TS.clsDataGridViewBase
    Friend WithEvents lblCapCategory As TorneLix.TS.clsLabelCaption
    Friend WithEvents pnlNaiyo As System.Windows.Forms.Panel
    Friend WithEvents lblCapNaiyo As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblTitleTanisu As TorneLix.TS.clsLabelTitle
    Friend WithEvents lblTitle As TorneLix.TS.clsLabelTitle
    Friend WithEvents dstTransaction As TorneLix.TS.dstTransaction
    Friend WithEvents T02OshiraseBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents T02InfoTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT02InfoTableAdapter
    Friend WithEvents T02TanisuTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT02TanisuTableAdapter
    Friend WithEvents T02TanisuBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents T02OshiraseTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT02OshiraseTableAdapter
    Friend WithEvents pcbTsuchinIcon As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSearch As TorneLix.TS.clsButtonBase
    Friend WithEvents cmdClose As TorneLix.TS.clsButtonBase
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtNaiyo As TorneLix.TS.clsTextBoxReadOnly
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents lblKoshinHiduke As TorneLix.TS.clsLabelValue
    Friend WithEvents lblIcons As TorneLix.TS.clsLabelValue
    Friend WithEvents lblCategory As TorneLix.TS.clsLabelValue
    Friend WithEvents lblOshiraseTitle As TorneLix.TS.clsLabelValue
    Friend WithEvents lblTenpuFileName As TorneLix.TS.clsLabelValue
    Friend WithEvents lblTenpuFileSize As TorneLix.TS.clsLabelValue
    Friend WithEvents lblTodofuken As TorneLix.TS.clsLabelValue
    Friend WithEvents lblShichoson As TorneLix.TS.clsLabelValue
    Friend WithEvents lblKoshinNichiji As TorneLix.TS.clsLabelValue
    Friend WithEvents lblFileSize As TorneLix.TS.clsLabelValue
    Friend WithEvents lblSaishin As TorneLix.TS.clsLabelValue
    Friend WithEvents ClsPanelBlank2 As TorneLix.TS.clsPanelBlank
    Friend WithEvents pnlSeikyusakiAllObj As TorneLix.TS.clsPanelBase
    Friend WithEvents pnlKijiAllObj As TorneLix.TS.clsPanelBase
    Friend WithEvents pnlJigyosho As System.Windows.Forms.Panel
    Friend WithEvents pnlUserId As System.Windows.Forms.Panel
    Friend WithEvents lblCapUserId As TorneLix.TS.clsLabelCaption
    Friend WithEvents pnlUserIdCmb As System.Windows.Forms.Panel
    Friend WithEvents clmTenpuFileName As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents clmTenpuFileSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTenpuFileNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmOshiraseNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmJitsuKoshinNichiji As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmOshiraseShikibetsuKubun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbUserId As TorneLix.TS.clsDairininUserIdCombo
    Friend WithEvents dgvTanisu As TorneLix.TS.clsDataGridViewBase
    Friend WithEvents TodofukenMeiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShichousonMeiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MasterKoushinNengappiDispDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileSizeDispDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaishinDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents dgvOshiraseIchiran As TorneLix.TS.clsDataGridViewBase
    Friend WithEvents M01TableAdapter As TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents dstMaster As TorneLix.TS.dstMaster
    Friend WithEvents T02AuthTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT02AuthTableAdapter
    Friend WithEvents KoushinNichijiDispDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imgKidokuJotai As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents imgShinchakuJotai As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents imgSagyoIraiFlag As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents imgLoginOshiraseFlag As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents OshiraseCategoryMeiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TitleDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KidokuFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShinchakuJouhouFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SagyouIraiFlag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OshiraseShikibetsuKubun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OshiraseCategoryCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDispLocal As System.Windows.Forms.Label
    Friend WithEvents SearchTimer As System.Windows.Forms.Timer

End Class
