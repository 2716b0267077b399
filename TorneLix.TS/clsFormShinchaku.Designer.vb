<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class clsFormShinchaku
    Inherits clsUserControlBase

    'UserControl はファイルを破棄するコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblSaishuShutokuNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblSaishuShutokuNichijiCaption = New TorneLix.TS.clsLabelCaption()
        Me.lblJidoTsushinKankaku = New System.Windows.Forms.Label()
        Me.chkJidoTsushinSettei = New TorneLix.TS.clsCheckBoxBase()
        Me.gpbSeikyuJoho = New System.Windows.Forms.GroupBox()
        Me.lblSaishuSoshinBiHeader = New TorneLix.TS.clsLabelCaption()
        Me.lblSaishuSoshinKekkaHeader = New TorneLix.TS.clsLabelCaption()
        Me.lblSaishuSoshinKekka = New TorneLix.TS.clsLabelBase()
        Me.lblSaishuSoshinBi = New TorneLix.TS.clsLabelBase()
        Me.dgvShinchaku = New TorneLix.TS.clsDataGridViewBase()
        Me.ShinchakuTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShinchakuData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TodofukenCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T03BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DstTransaction = New TorneLix.TS.dstTransaction()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.cmdShinchakuJohoShutoku = New TorneLix.TS.clsButtonBase()
        Me.T03InfoTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT03InfoTableAdapter()
        Me.T01TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter()
        Me.T03OshiraseTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT03OshiraseTableAdapter()
        Me.gpbSeikyuJoho.SuspendLayout()
        CType(Me.dgvShinchaku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T03BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSaishuShutokuNichiji
        '
        Me.lblSaishuShutokuNichiji.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuShutokuNichiji.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSaishuShutokuNichiji.Location = New System.Drawing.Point(457, 3)
        Me.lblSaishuShutokuNichiji.Name = "lblSaishuShutokuNichiji"
        Me.lblSaishuShutokuNichiji.Size = New System.Drawing.Size(170, 21)
        Me.lblSaishuShutokuNichiji.Text = "-"
        Me.lblSaishuShutokuNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaishuShutokuNichijiCaption
        '
        Me.lblSaishuShutokuNichijiCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuShutokuNichijiCaption.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSaishuShutokuNichijiCaption.Location = New System.Drawing.Point(345, 3)
        Me.lblSaishuShutokuNichijiCaption.Name = "lblSaishuShutokuNichijiCaption"
        Me.lblSaishuShutokuNichijiCaption.Size = New System.Drawing.Size(113, 21)
        Me.lblSaishuShutokuNichijiCaption.Text = "最終取得日時"
        Me.lblSaishuShutokuNichijiCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJidoTsushinKankaku
        '
        Me.lblJidoTsushinKankaku.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblJidoTsushinKankaku.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJidoTsushinKankaku.ForeColor = System.Drawing.Color.Red
        Me.lblJidoTsushinKankaku.Location = New System.Drawing.Point(0, 411)
        Me.lblJidoTsushinKankaku.Name = "lblJidoTsushinKankaku"
        Me.lblJidoTsushinKankaku.Size = New System.Drawing.Size(627, 21)
        Me.lblJidoTsushinKankaku.TabIndex = 0
        Me.lblJidoTsushinKankaku.Text = "現在、電子請求受付システムが混み合っているため、新着情報の自動取得は5日20時間30分間隔に制限されています。"
        Me.lblJidoTsushinKankaku.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkJidoTsushinSettei
        '
        Me.chkJidoTsushinSettei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkJidoTsushinSettei.AutoSize = True
        Me.chkJidoTsushinSettei.Location = New System.Drawing.Point(8, 386)
        Me.chkJidoTsushinSettei.Name = "chkJidoTsushinSettei"
        Me.chkJidoTsushinSettei.Size = New System.Drawing.Size(390, 18)
        Me.chkJidoTsushinSettei.TabIndex = 1
        Me.chkJidoTsushinSettei.Text = "自動的に電子請求受付システムから新着情報を取得する。"
        Me.chkJidoTsushinSettei.UseVisualStyleBackColor = True
        '
        'gpbSeikyuJoho
        '
        Me.gpbSeikyuJoho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbSeikyuJoho.Controls.Add(Me.lblSaishuSoshinBiHeader)
        Me.gpbSeikyuJoho.Controls.Add(Me.lblSaishuSoshinKekkaHeader)
        Me.gpbSeikyuJoho.Controls.Add(Me.lblSaishuSoshinKekka)
        Me.gpbSeikyuJoho.Controls.Add(Me.lblSaishuSoshinBi)
        Me.gpbSeikyuJoho.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!, System.Drawing.FontStyle.Bold)
        Me.gpbSeikyuJoho.ForeColor = System.Drawing.Color.Black
        Me.gpbSeikyuJoho.Location = New System.Drawing.Point(6, 296)
        Me.gpbSeikyuJoho.Name = "gpbSeikyuJoho"
        Me.gpbSeikyuJoho.Size = New System.Drawing.Size(621, 73)
        Me.gpbSeikyuJoho.TabIndex = 0
        Me.gpbSeikyuJoho.TabStop = False
        Me.gpbSeikyuJoho.Text = "請求情報"
        '
        'lblSaishuSoshinBiHeader
        '
        Me.lblSaishuSoshinBiHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuSoshinBiHeader.AutoEllipsis = True
        Me.lblSaishuSoshinBiHeader.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.lblSaishuSoshinBiHeader.Location = New System.Drawing.Point(490, 23)
        Me.lblSaishuSoshinBiHeader.Name = "lblSaishuSoshinBiHeader"
        Me.lblSaishuSoshinBiHeader.Size = New System.Drawing.Size(125, 21)
        Me.lblSaishuSoshinBiHeader.Text = "最終送信日"
        Me.lblSaishuSoshinBiHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaishuSoshinKekkaHeader
        '
        Me.lblSaishuSoshinKekkaHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuSoshinKekkaHeader.AutoEllipsis = True
        Me.lblSaishuSoshinKekkaHeader.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.lblSaishuSoshinKekkaHeader.Location = New System.Drawing.Point(6, 23)
        Me.lblSaishuSoshinKekkaHeader.Name = "lblSaishuSoshinKekkaHeader"
        Me.lblSaishuSoshinKekkaHeader.Size = New System.Drawing.Size(485, 21)
        Me.lblSaishuSoshinKekkaHeader.Text = "最終送信結果情報"
        Me.lblSaishuSoshinKekkaHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaishuSoshinKekka
        '
        Me.lblSaishuSoshinKekka.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuSoshinKekka.BackColor = System.Drawing.Color.White
        Me.lblSaishuSoshinKekka.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.lblSaishuSoshinKekka.Location = New System.Drawing.Point(6, 43)
        Me.lblSaishuSoshinKekka.Name = "lblSaishuSoshinKekka"
        Me.lblSaishuSoshinKekka.Size = New System.Drawing.Size(485, 21)
        Me.lblSaishuSoshinKekka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSaishuSoshinBi
        '
        Me.lblSaishuSoshinBi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuSoshinBi.BackColor = System.Drawing.Color.White
        Me.lblSaishuSoshinBi.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.lblSaishuSoshinBi.Location = New System.Drawing.Point(490, 43)
        Me.lblSaishuSoshinBi.Name = "lblSaishuSoshinBi"
        Me.lblSaishuSoshinBi.Size = New System.Drawing.Size(125, 21)
        Me.lblSaishuSoshinBi.Text = "-"
        Me.lblSaishuSoshinBi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvShinchaku
        '
        Me.dgvShinchaku.AllowUserToAddRows = False
        Me.dgvShinchaku.AllowUserToDeleteRows = False
        Me.dgvShinchaku.AllowUserToResizeColumns = False
        Me.dgvShinchaku.AllowUserToResizeRows = False
        Me.dgvShinchaku.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvShinchaku.AutoGenerateColumns = False
        Me.dgvShinchaku.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle35.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvShinchaku.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.dgvShinchaku.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvShinchaku.ColumnHeadersVisible = False
        Me.dgvShinchaku.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ShinchakuTitle, Me.ShinchakuData, Me.UserIdDataGridViewTextBoxColumn, Me.TodofukenCodeDataGridViewTextBoxColumn})
        Me.dgvShinchaku.DataSource = Me.T03BindingSource
        Me.dgvShinchaku.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvShinchaku.Location = New System.Drawing.Point(3, 52)
        Me.dgvShinchaku.MultiSelect = False
        Me.dgvShinchaku.Name = "dgvShinchaku"
        Me.dgvShinchaku.ReadOnly = True
        Me.dgvShinchaku.RowHeadersVisible = False
        Me.dgvShinchaku.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle37.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvShinchaku.RowsDefaultCellStyle = DataGridViewCellStyle37
        Me.dgvShinchaku.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvShinchaku.RowTemplate.Height = 50
        Me.dgvShinchaku.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvShinchaku.Size = New System.Drawing.Size(624, 233)
        Me.dgvShinchaku.StandardTab = True
        Me.dgvShinchaku.TabIndex = 0
        Me.dgvShinchaku.TabStop = False
        '
        'ShinchakuTitle
        '
        Me.ShinchakuTitle.DataPropertyName = "ShinchakuTitle"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShinchakuTitle.DefaultCellStyle = DataGridViewCellStyle38
        Me.ShinchakuTitle.HeaderText = "ShinchakuTitle"
        Me.ShinchakuTitle.Name = "ShinchakuTitle"
        Me.ShinchakuTitle.ReadOnly = True
        Me.ShinchakuTitle.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ShinchakuTitle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShinchakuTitle.Width = 145
        '
        'ShinchakuData
        '
        Me.ShinchakuData.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ShinchakuData.DataPropertyName = "ShinchakuData"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShinchakuData.DefaultCellStyle = DataGridViewCellStyle36
        Me.ShinchakuData.HeaderText = "ShinchakuData"
        Me.ShinchakuData.Name = "ShinchakuData"
        Me.ShinchakuData.ReadOnly = True
        Me.ShinchakuData.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ShinchakuData.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UserIdDataGridViewTextBoxColumn
        '
        Me.UserIdDataGridViewTextBoxColumn.DataPropertyName = "UserId"
        Me.UserIdDataGridViewTextBoxColumn.HeaderText = "UserId"
        Me.UserIdDataGridViewTextBoxColumn.Name = "UserIdDataGridViewTextBoxColumn"
        Me.UserIdDataGridViewTextBoxColumn.ReadOnly = True
        Me.UserIdDataGridViewTextBoxColumn.Visible = False
        '
        'TodofukenCodeDataGridViewTextBoxColumn
        '
        Me.TodofukenCodeDataGridViewTextBoxColumn.DataPropertyName = "TodofukenCode"
        Me.TodofukenCodeDataGridViewTextBoxColumn.HeaderText = "TodofukenCode"
        Me.TodofukenCodeDataGridViewTextBoxColumn.Name = "TodofukenCodeDataGridViewTextBoxColumn"
        Me.TodofukenCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.TodofukenCodeDataGridViewTextBoxColumn.Visible = False
        '
        'T03BindingSource
        '
        Me.T03BindingSource.DataMember = "T03"
        Me.T03BindingSource.DataSource = Me.DstTransaction
        '
        'DstTransaction
        '
        Me.DstTransaction.DataSetName = "dstTransaction"
        Me.DstTransaction.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(3, 32)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(624, 21)
        Me.lblTitle.Text = "新着情報"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdShinchakuJohoShutoku
        '
        Me.cmdShinchakuJohoShutoku.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShinchakuJohoShutoku.CaptionText = "新着情報取得"
        Me.cmdShinchakuJohoShutoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cmdShinchakuJohoShutoku.ForeColor = System.Drawing.Color.Blue
        Me.cmdShinchakuJohoShutoku.Location = New System.Drawing.Point(471, 379)
        Me.cmdShinchakuJohoShutoku.Name = "cmdShinchakuJohoShutoku"
        Me.cmdShinchakuJohoShutoku.Size = New System.Drawing.Size(156, 30)
        Me.cmdShinchakuJohoShutoku.TabIndex = 2
        Me.cmdShinchakuJohoShutoku.Text = "新着情報取得"
        Me.cmdShinchakuJohoShutoku.UseVisualStyleBackColor = True
        Me.cmdShinchakuJohoShutoku.ViewTsushinIcon = True
        '
        'T03InfoTableAdapter
        '
        Me.T03InfoTableAdapter.ClearBeforeFill = True
        '
        'T01TableAdapter
        '
        Me.T01TableAdapter.ClearBeforeFill = True
        '
        'T03OshiraseTableAdapter
        '
        Me.T03OshiraseTableAdapter.ClearBeforeFill = True
        '
        'clsFormShinchaku
        '
        Me.Controls.Add(Me.cmdShinchakuJohoShutoku)
        Me.Controls.Add(Me.lblSaishuShutokuNichiji)
        Me.Controls.Add(Me.lblSaishuShutokuNichijiCaption)
        Me.Controls.Add(Me.lblJidoTsushinKankaku)
        Me.Controls.Add(Me.chkJidoTsushinSettei)
        Me.Controls.Add(Me.gpbSeikyuJoho)
        Me.Controls.Add(Me.dgvShinchaku)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormShinchaku"
        Me.Size = New System.Drawing.Size(630, 435)
        Me.gpbSeikyuJoho.ResumeLayout(False)
        CType(Me.dgvShinchaku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T03BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSaishuShutokuNichijiCaption As clsLabelCaption
    Friend WithEvents chkJidoTsushinSettei As clsCheckBoxBase
    Friend WithEvents gpbSeikyuJoho As System.Windows.Forms.GroupBox
    Friend WithEvents lblSaishuSoshinKekka As clsLabelBase
    Friend WithEvents lblSaishuSoshinBi As clsLabelBase
    Public WithEvents dgvShinchaku As clsDataGridViewBase
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents cmdShinchakuJohoShutoku As clsButtonBase
    Friend WithEvents T03BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents T03InfoTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT03InfoTableAdapter
    Friend WithEvents T01TableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter
    Friend WithEvents T03OshiraseTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT03OshiraseTableAdapter
    Friend WithEvents ShinchakuTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShinchakuData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserIdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TodofukenCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSaishuSoshinKekkaHeader As clsLabelCaption
    Friend WithEvents lblSaishuSoshinBiHeader As clsLabelCaption
    Public WithEvents lblJidoTsushinKankaku As System.Windows.Forms.Label
    Public WithEvents lblSaishuShutokuNichiji As clsLabelValue
    Public WithEvents DstTransaction As TorneLix.TS.dstTransaction
End Class
