<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormSoshinRirekiNew
    Inherits clsUserControlBase

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.lblCapSeikyuNengetsu = New TorneLix.TS.clsLabelCaption()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbSeikyuNengetsu = New TorneLix.TS.clsComboBoxBase()
        Me.lblCapSeikyuSaki = New TorneLix.TS.clsLabelCaption()
        Me.lblSeikyuSaki = New TorneLix.TS.clsLabelValue()
        Me.cmdSaishin = New TorneLix.TS.clsButtonBase()
        Me.cmdClose = New TorneLix.TS.clsButtonBase()
        Me.lblCpaSaishuShutokuNichiji = New TorneLix.TS.clsLabelCaption()
        Me.lblSaishuShutokuNichiji = New TorneLix.TS.clsLabelValue()
        Me.dgvSoshinRireki = New TorneLix.TS.clsDataGridViewBase()
        Me.ColumnSeikyuNengappi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSoshinNichijiDisp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSoshinKekka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSeikyushoMeisaisho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnRiyoKeikakuSakuseihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnJogengakuKanrihyo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnJissekiKirokuhyo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnTotatsuNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnJigyoshoNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSoshinNichiji = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSeikyusaki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSeikyuNengetsu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T01BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstTransaction = New TorneLix.TS.dstTransaction()
        Me.cmdTorisage = New TorneLix.TS.clsButtonBase()
        Me.cmdTotatsuKekkaKakunin = New TorneLix.TS.clsButtonBase()
        Me.lblTitleTsuchi = New TorneLix.TS.clsLabelTitle()
        Me.dgvTsuchiBunsho = New TorneLix.TS.clsDataGridViewBase()
        Me.Sentaku = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataTypeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShoruiMeiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JigyoshoNoDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SeikyuNengetsuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SeikyusakiDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T04TsuchiBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.cmdTsuchiShoruiShutoku = New TorneLix.TS.clsButtonBase()
        Me.pnlSeikyusaki = New System.Windows.Forms.Panel()
        Me.cmbSeikyuSaki = New TorneLix.TS.clsComboBoxBase()
        Me.T01TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter()
        Me.T04TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT04TableAdapter()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.dstMaster = New TorneLix.TS.dstMaster()
        Me.T01InfoTableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01InfoTableAdapter()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.lblHeaderSentaku = New TorneLix.TS.clsLabelValue()
        Me.pnlTsuchishoruiIchiran = New System.Windows.Forms.Panel()
        Me.lblJuryoKakuninNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderShokuinHakkoNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderTsuchiShoruiMei = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderShubetsu = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderJissekiKiroku = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderJogengakuKanri = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderRiyoKeikaku = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderSeikyuMeisai = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderToutatsuBangou = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderSeikyuJoukyou = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderSoushinNichiji = New TorneLix.TS.clsLabelValue()
        Me.lblHeaderSeikyuNengappi = New TorneLix.TS.clsLabelValue()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvSoshinRireki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTsuchiBunsho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T04TsuchiBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeikyusaki.SuspendLayout()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTsuchishoruiIchiran.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 70)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(750, 21)
        Me.lblTitle.Text = "請求情報送信履歴"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCapSeikyuNengetsu
        '
        Me.lblCapSeikyuNengetsu.Location = New System.Drawing.Point(0, 4)
        Me.lblCapSeikyuNengetsu.Name = "lblCapSeikyuNengetsu"
        Me.lblCapSeikyuNengetsu.Size = New System.Drawing.Size(100, 21)
        Me.lblCapSeikyuNengetsu.Text = "請求年月"
        Me.lblCapSeikyuNengetsu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmbSeikyuNengetsu)
        Me.Panel1.Location = New System.Drawing.Point(99, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(124, 21)
        Me.Panel1.TabIndex = 1
        '
        'cmbSeikyuNengetsu
        '
        Me.cmbSeikyuNengetsu.CaptionText = "請求年月"
        Me.cmbSeikyuNengetsu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSeikyuNengetsu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeikyuNengetsu.FormattingEnabled = True
        Me.cmbSeikyuNengetsu.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSeikyuNengetsu.Name = "cmbSeikyuNengetsu"
        Me.cmbSeikyuNengetsu.Size = New System.Drawing.Size(124, 22)
        Me.cmbSeikyuNengetsu.TabIndex = 1
        '
        'lblCapSeikyuSaki
        '
        Me.lblCapSeikyuSaki.Location = New System.Drawing.Point(239, 4)
        Me.lblCapSeikyuSaki.Name = "lblCapSeikyuSaki"
        Me.lblCapSeikyuSaki.Size = New System.Drawing.Size(100, 21)
        Me.lblCapSeikyuSaki.Text = "請求先"
        Me.lblCapSeikyuSaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSeikyuSaki
        '
        Me.lblSeikyuSaki.Location = New System.Drawing.Point(338, 4)
        Me.lblSeikyuSaki.Name = "lblSeikyuSaki"
        Me.lblSeikyuSaki.Size = New System.Drawing.Size(97, 21)
        Me.lblSeikyuSaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSaishin
        '
        Me.cmdSaishin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaishin.CaptionText = "最新情報に更新"
        Me.cmdSaishin.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSaishin.ForeColor = System.Drawing.Color.Blue
        Me.cmdSaishin.Location = New System.Drawing.Point(453, 0)
        Me.cmdSaishin.Name = "cmdSaishin"
        Me.cmdSaishin.Size = New System.Drawing.Size(144, 30)
        Me.cmdSaishin.TabIndex = 10
        Me.cmdSaishin.Text = "最新情報更新"
        Me.cmdSaishin.UseVisualStyleBackColor = True
        Me.cmdSaishin.ViewTsushinIcon = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.CaptionText = "この画面を閉じます"
        Me.cmdClose.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.Purple
        Me.cmdClose.Location = New System.Drawing.Point(606, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(144, 30)
        Me.cmdClose.TabIndex = 20
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblCpaSaishuShutokuNichiji
        '
        Me.lblCpaSaishuShutokuNichiji.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCpaSaishuShutokuNichiji.Location = New System.Drawing.Point(460, 38)
        Me.lblCpaSaishuShutokuNichiji.Name = "lblCpaSaishuShutokuNichiji"
        Me.lblCpaSaishuShutokuNichiji.Size = New System.Drawing.Size(121, 21)
        Me.lblCpaSaishuShutokuNichiji.Text = "最終取得日時"
        Me.lblCpaSaishuShutokuNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaishuShutokuNichiji
        '
        Me.lblSaishuShutokuNichiji.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaishuShutokuNichiji.Location = New System.Drawing.Point(580, 38)
        Me.lblSaishuShutokuNichiji.Name = "lblSaishuShutokuNichiji"
        Me.lblSaishuShutokuNichiji.Size = New System.Drawing.Size(170, 21)
        Me.lblSaishuShutokuNichiji.Text = "平成99年99月99日 99:99"
        Me.lblSaishuShutokuNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvSoshinRireki
        '
        Me.dgvSoshinRireki.AllowUserToAddRows = False
        Me.dgvSoshinRireki.AllowUserToDeleteRows = False
        Me.dgvSoshinRireki.AllowUserToResizeColumns = False
        Me.dgvSoshinRireki.AllowUserToResizeRows = False
        Me.dgvSoshinRireki.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSoshinRireki.AutoGenerateColumns = False
        Me.dgvSoshinRireki.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSoshinRireki.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvSoshinRireki.ColumnHeadersHeight = 40
        Me.dgvSoshinRireki.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSoshinRireki.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSeikyuNengappi, Me.ColumnSoshinNichijiDisp, Me.ColumnSoshinKekka, Me.ColumnSeikyushoMeisaisho, Me.ColumnRiyoKeikakuSakuseihi, Me.ColumnJogengakuKanrihyo, Me.ColumnJissekiKirokuhyo, Me.ColumnTotatsuNo, Me.ColumnJigyoshoNo, Me.ColumnSoshinNichiji, Me.ColumnSeikyusaki, Me.ColumnSeikyuNengetsu})
        Me.dgvSoshinRireki.DataSource = Me.T01BindingSource
        Me.dgvSoshinRireki.Location = New System.Drawing.Point(0, 90)
        Me.dgvSoshinRireki.MultiSelect = False
        Me.dgvSoshinRireki.Name = "dgvSoshinRireki"
        Me.dgvSoshinRireki.ReadOnly = True
        Me.dgvSoshinRireki.RowHeadersVisible = False
        DataGridViewCellStyle9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvSoshinRireki.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvSoshinRireki.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvSoshinRireki.RowTemplate.Height = 35
        Me.dgvSoshinRireki.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSoshinRireki.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSoshinRireki.Size = New System.Drawing.Size(750, 217)
        Me.dgvSoshinRireki.StandardTab = True
        Me.dgvSoshinRireki.TabIndex = 29
        '
        'ColumnSeikyuNengappi
        '
        Me.ColumnSeikyuNengappi.DataPropertyName = "SeikyuNengappi"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnSeikyuNengappi.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColumnSeikyuNengappi.HeaderText = "請求年月日"
        Me.ColumnSeikyuNengappi.Name = "ColumnSeikyuNengappi"
        Me.ColumnSeikyuNengappi.ReadOnly = True
        Me.ColumnSeikyuNengappi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyuNengappi.Width = 110
        '
        'ColumnSoshinNichijiDisp
        '
        Me.ColumnSoshinNichijiDisp.DataPropertyName = "SoshinNichijiDisp"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnSoshinNichijiDisp.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColumnSoshinNichijiDisp.HeaderText = "送信日時"
        Me.ColumnSoshinNichijiDisp.Name = "ColumnSoshinNichijiDisp"
        Me.ColumnSoshinNichijiDisp.ReadOnly = True
        Me.ColumnSoshinNichijiDisp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSoshinNichijiDisp.Width = 104
        '
        'ColumnSoshinKekka
        '
        Me.ColumnSoshinKekka.DataPropertyName = "SoshinKekka"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnSoshinKekka.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColumnSoshinKekka.HeaderText = "請求状況"
        Me.ColumnSoshinKekka.Name = "ColumnSoshinKekka"
        Me.ColumnSoshinKekka.ReadOnly = True
        Me.ColumnSoshinKekka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColumnSeikyushoMeisaisho
        '
        Me.ColumnSeikyushoMeisaisho.DataPropertyName = "SeikyushoMeisaisho"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSeikyushoMeisaisho.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColumnSeikyushoMeisaisho.HeaderText = "請求書" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "明細書"
        Me.ColumnSeikyushoMeisaisho.Name = "ColumnSeikyushoMeisaisho"
        Me.ColumnSeikyushoMeisaisho.ReadOnly = True
        Me.ColumnSeikyushoMeisaisho.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyushoMeisaisho.Width = 70
        '
        'ColumnRiyoKeikakuSakuseihi
        '
        Me.ColumnRiyoKeikakuSakuseihi.DataPropertyName = "RiyoKeikakuSakuseihi"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnRiyoKeikakuSakuseihi.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColumnRiyoKeikakuSakuseihi.HeaderText = "利用計画" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "作成費"
        Me.ColumnRiyoKeikakuSakuseihi.Name = "ColumnRiyoKeikakuSakuseihi"
        Me.ColumnRiyoKeikakuSakuseihi.ReadOnly = True
        Me.ColumnRiyoKeikakuSakuseihi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnRiyoKeikakuSakuseihi.Width = 80
        '
        'ColumnJogengakuKanrihyo
        '
        Me.ColumnJogengakuKanrihyo.DataPropertyName = "JogengakuKanrihyo"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnJogengakuKanrihyo.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColumnJogengakuKanrihyo.HeaderText = "上限額" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "管理票"
        Me.ColumnJogengakuKanrihyo.Name = "ColumnJogengakuKanrihyo"
        Me.ColumnJogengakuKanrihyo.ReadOnly = True
        Me.ColumnJogengakuKanrihyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnJogengakuKanrihyo.Width = 70
        '
        'ColumnJissekiKirokuhyo
        '
        Me.ColumnJissekiKirokuhyo.DataPropertyName = "JissekiKirokuhyo"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnJissekiKirokuhyo.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColumnJissekiKirokuhyo.HeaderText = "実績" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "記録票"
        Me.ColumnJissekiKirokuhyo.Name = "ColumnJissekiKirokuhyo"
        Me.ColumnJissekiKirokuhyo.ReadOnly = True
        Me.ColumnJissekiKirokuhyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnJissekiKirokuhyo.Width = 70
        '
        'ColumnTotatsuNo
        '
        Me.ColumnTotatsuNo.DataPropertyName = "TotatsuNo"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnTotatsuNo.DefaultCellStyle = DataGridViewCellStyle17
        Me.ColumnTotatsuNo.HeaderText = "到達番号"
        Me.ColumnTotatsuNo.Name = "ColumnTotatsuNo"
        Me.ColumnTotatsuNo.ReadOnly = True
        Me.ColumnTotatsuNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnTotatsuNo.Width = 125
        '
        'ColumnJigyoshoNo
        '
        Me.ColumnJigyoshoNo.DataPropertyName = "JigyoshoNo"
        Me.ColumnJigyoshoNo.HeaderText = "事業所番号"
        Me.ColumnJigyoshoNo.Name = "ColumnJigyoshoNo"
        Me.ColumnJigyoshoNo.ReadOnly = True
        Me.ColumnJigyoshoNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnJigyoshoNo.Visible = False
        '
        'ColumnSoshinNichiji
        '
        Me.ColumnSoshinNichiji.DataPropertyName = "SoshinNichiji"
        Me.ColumnSoshinNichiji.HeaderText = "送信日時"
        Me.ColumnSoshinNichiji.Name = "ColumnSoshinNichiji"
        Me.ColumnSoshinNichiji.ReadOnly = True
        Me.ColumnSoshinNichiji.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSoshinNichiji.Visible = False
        '
        'ColumnSeikyusaki
        '
        Me.ColumnSeikyusaki.DataPropertyName = "Seikyusaki"
        Me.ColumnSeikyusaki.HeaderText = "請求先"
        Me.ColumnSeikyusaki.Name = "ColumnSeikyusaki"
        Me.ColumnSeikyusaki.ReadOnly = True
        Me.ColumnSeikyusaki.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyusaki.Visible = False
        '
        'ColumnSeikyuNengetsu
        '
        Me.ColumnSeikyuNengetsu.HeaderText = "請求年月"
        Me.ColumnSeikyuNengetsu.Name = "ColumnSeikyuNengetsu"
        Me.ColumnSeikyuNengetsu.ReadOnly = True
        Me.ColumnSeikyuNengetsu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyuNengetsu.Visible = False
        '
        'T01BindingSource
        '
        Me.T01BindingSource.DataMember = "T01"
        Me.T01BindingSource.DataSource = Me.dstTransaction
        '
        'dstTransaction
        '
        Me.dstTransaction.DataSetName = "dstTransaction"
        Me.dstTransaction.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'cmdTorisage
        '
        Me.cmdTorisage.CaptionText = "請求情報の取下げを行います"
        Me.cmdTorisage.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTorisage.ForeColor = System.Drawing.Color.Blue
        Me.cmdTorisage.Location = New System.Drawing.Point(606, 313)
        Me.cmdTorisage.Name = "cmdTorisage"
        Me.cmdTorisage.Size = New System.Drawing.Size(144, 30)
        Me.cmdTorisage.TabIndex = 40
        Me.cmdTorisage.Text = "取下げ"
        Me.cmdTorisage.UseVisualStyleBackColor = True
        Me.cmdTorisage.ViewTsushinIcon = True
        '
        'cmdTotatsuKekkaKakunin
        '
        Me.cmdTotatsuKekkaKakunin.CaptionText = "到達結果確認画面を起動"
        Me.cmdTotatsuKekkaKakunin.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTotatsuKekkaKakunin.ForeColor = System.Drawing.Color.Blue
        Me.cmdTotatsuKekkaKakunin.Location = New System.Drawing.Point(453, 313)
        Me.cmdTotatsuKekkaKakunin.Name = "cmdTotatsuKekkaKakunin"
        Me.cmdTotatsuKekkaKakunin.Size = New System.Drawing.Size(144, 30)
        Me.cmdTotatsuKekkaKakunin.TabIndex = 30
        Me.cmdTotatsuKekkaKakunin.Text = "到達結果確認"
        Me.cmdTotatsuKekkaKakunin.UseVisualStyleBackColor = True
        '
        'lblTitleTsuchi
        '
        Me.lblTitleTsuchi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleTsuchi.Location = New System.Drawing.Point(0, 354)
        Me.lblTitleTsuchi.Name = "lblTitleTsuchi"
        Me.lblTitleTsuchi.Size = New System.Drawing.Size(750, 21)
        Me.lblTitleTsuchi.Text = "通知書類一覧"
        Me.lblTitleTsuchi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvTsuchiBunsho
        '
        Me.dgvTsuchiBunsho.AllowUserToAddRows = False
        Me.dgvTsuchiBunsho.AllowUserToDeleteRows = False
        Me.dgvTsuchiBunsho.AllowUserToResizeColumns = False
        Me.dgvTsuchiBunsho.AllowUserToResizeRows = False
        Me.dgvTsuchiBunsho.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTsuchiBunsho.AutoGenerateColumns = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTsuchiBunsho.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvTsuchiBunsho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTsuchiBunsho.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sentaku, Me.DataTypeDataGridViewTextBoxColumn, Me.ShoruiMeiDataGridViewTextBoxColumn, Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn, Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn, Me.JigyoshoNoDataGridViewTextBoxColumn1, Me.SeikyuNengetsuDataGridViewTextBoxColumn, Me.SeikyusakiDataGridViewTextBoxColumn1, Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn, Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn, Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn, Me.JuryouKakuninNichijiDataGridViewTextBoxColumn})
        Me.dgvTsuchiBunsho.DataSource = Me.T04TsuchiBindingSource
        Me.dgvTsuchiBunsho.Location = New System.Drawing.Point(0, 374)
        Me.dgvTsuchiBunsho.MultiSelect = False
        Me.dgvTsuchiBunsho.Name = "dgvTsuchiBunsho"
        Me.dgvTsuchiBunsho.RowHeadersVisible = False
        Me.dgvTsuchiBunsho.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTsuchiBunsho.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvTsuchiBunsho.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvTsuchiBunsho.RowTemplate.Height = 24
        Me.dgvTsuchiBunsho.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTsuchiBunsho.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTsuchiBunsho.Size = New System.Drawing.Size(750, 142)
        Me.dgvTsuchiBunsho.StandardTab = True
        Me.dgvTsuchiBunsho.TabIndex = 49
        '
        'Sentaku
        '
        Me.Sentaku.HeaderText = "選択"
        Me.Sentaku.Name = "Sentaku"
        Me.Sentaku.Width = 40
        '
        'DataTypeDataGridViewTextBoxColumn
        '
        Me.DataTypeDataGridViewTextBoxColumn.DataPropertyName = "DataType"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataTypeDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataTypeDataGridViewTextBoxColumn.HeaderText = "種別"
        Me.DataTypeDataGridViewTextBoxColumn.Name = "DataTypeDataGridViewTextBoxColumn"
        Me.DataTypeDataGridViewTextBoxColumn.ReadOnly = True
        Me.DataTypeDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataTypeDataGridViewTextBoxColumn.Width = 60
        '
        'ShoruiMeiDataGridViewTextBoxColumn
        '
        Me.ShoruiMeiDataGridViewTextBoxColumn.DataPropertyName = "ShoruiMei"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ShoruiMeiDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.ShoruiMeiDataGridViewTextBoxColumn.HeaderText = "通知書類名"
        Me.ShoruiMeiDataGridViewTextBoxColumn.Name = "ShoruiMeiDataGridViewTextBoxColumn"
        Me.ShoruiMeiDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShoruiMeiDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShoruiMeiDataGridViewTextBoxColumn.Width = 345
        '
        'ShokuinHakkouNichijiDispDataGridViewTextBoxColumn
        '
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.DataPropertyName = "ShokuinHakkouNichijiDisp"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.HeaderText = "職員発行日時"
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.Name = "ShokuinHakkouNichijiDispDataGridViewTextBoxColumn"
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShokuinHakkouNichijiDispDataGridViewTextBoxColumn.Width = 142
        '
        'JuryouKakuninNichijiDispDataGridViewTextBoxColumn
        '
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.DataPropertyName = "JuryouKakuninNichijiDisp"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.HeaderText = "受領確認日時"
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.Name = "JuryouKakuninNichijiDispDataGridViewTextBoxColumn"
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.ReadOnly = True
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JuryouKakuninNichijiDispDataGridViewTextBoxColumn.Width = 142
        '
        'JigyoshoNoDataGridViewTextBoxColumn1
        '
        Me.JigyoshoNoDataGridViewTextBoxColumn1.DataPropertyName = "JigyoshoNo"
        Me.JigyoshoNoDataGridViewTextBoxColumn1.HeaderText = "事業所番号"
        Me.JigyoshoNoDataGridViewTextBoxColumn1.Name = "JigyoshoNoDataGridViewTextBoxColumn1"
        Me.JigyoshoNoDataGridViewTextBoxColumn1.ReadOnly = True
        Me.JigyoshoNoDataGridViewTextBoxColumn1.Visible = False
        '
        'SeikyuNengetsuDataGridViewTextBoxColumn
        '
        Me.SeikyuNengetsuDataGridViewTextBoxColumn.DataPropertyName = "SeikyuNengetsu"
        Me.SeikyuNengetsuDataGridViewTextBoxColumn.HeaderText = "請求年月"
        Me.SeikyuNengetsuDataGridViewTextBoxColumn.Name = "SeikyuNengetsuDataGridViewTextBoxColumn"
        Me.SeikyuNengetsuDataGridViewTextBoxColumn.ReadOnly = True
        Me.SeikyuNengetsuDataGridViewTextBoxColumn.Visible = False
        '
        'SeikyusakiDataGridViewTextBoxColumn1
        '
        Me.SeikyusakiDataGridViewTextBoxColumn1.DataPropertyName = "Seikyusaki"
        Me.SeikyusakiDataGridViewTextBoxColumn1.HeaderText = "請求先"
        Me.SeikyusakiDataGridViewTextBoxColumn1.Name = "SeikyusakiDataGridViewTextBoxColumn1"
        Me.SeikyusakiDataGridViewTextBoxColumn1.ReadOnly = True
        Me.SeikyusakiDataGridViewTextBoxColumn1.Visible = False
        '
        'TsuuchiBunshoBangouDataGridViewTextBoxColumn
        '
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn.DataPropertyName = "TsuuchiBunshoBangou"
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn.HeaderText = "通知文書番号"
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn.Name = "TsuuchiBunshoBangouDataGridViewTextBoxColumn"
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn.ReadOnly = True
        Me.TsuuchiBunshoBangouDataGridViewTextBoxColumn.Visible = False
        '
        'JuryouKakuninJoutaiDataGridViewTextBoxColumn
        '
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn.DataPropertyName = "JuryouKakuninJoutai"
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn.HeaderText = "受領確認状態"
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn.Name = "JuryouKakuninJoutaiDataGridViewTextBoxColumn"
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn.ReadOnly = True
        Me.JuryouKakuninJoutaiDataGridViewTextBoxColumn.Visible = False
        '
        'ShokuinHakkouNichijiDataGridViewTextBoxColumn
        '
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn.DataPropertyName = "ShokuinHakkouNichiji"
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn.HeaderText = "職員発行日時(元)"
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn.Name = "ShokuinHakkouNichijiDataGridViewTextBoxColumn"
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShokuinHakkouNichijiDataGridViewTextBoxColumn.Visible = False
        '
        'JuryouKakuninNichijiDataGridViewTextBoxColumn
        '
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn.DataPropertyName = "JuryouKakuninNichiji"
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn.HeaderText = "受領確認日時(元)"
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn.Name = "JuryouKakuninNichijiDataGridViewTextBoxColumn"
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn.ReadOnly = True
        Me.JuryouKakuninNichijiDataGridViewTextBoxColumn.Visible = False
        '
        'T04TsuchiBindingSource
        '
        Me.T04TsuchiBindingSource.DataMember = "T04Tsuchi"
        Me.T04TsuchiBindingSource.DataSource = Me.dstTransaction
        '
        'cmdTsuchiShoruiShutoku
        '
        Me.cmdTsuchiShoruiShutoku.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTsuchiShoruiShutoku.CaptionText = "通知書類を取得"
        Me.cmdTsuchiShoruiShutoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTsuchiShoruiShutoku.ForeColor = System.Drawing.Color.Blue
        Me.cmdTsuchiShoruiShutoku.Location = New System.Drawing.Point(606, 522)
        Me.cmdTsuchiShoruiShutoku.Name = "cmdTsuchiShoruiShutoku"
        Me.cmdTsuchiShoruiShutoku.Size = New System.Drawing.Size(144, 30)
        Me.cmdTsuchiShoruiShutoku.TabIndex = 50
        Me.cmdTsuchiShoruiShutoku.Text = "通知書類取得"
        Me.cmdTsuchiShoruiShutoku.UseVisualStyleBackColor = True
        Me.cmdTsuchiShoruiShutoku.ViewTsushinIcon = True
        '
        'pnlSeikyusaki
        '
        Me.pnlSeikyusaki.BackColor = System.Drawing.Color.White
        Me.pnlSeikyusaki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeikyusaki.Controls.Add(Me.cmbSeikyuSaki)
        Me.pnlSeikyusaki.Location = New System.Drawing.Point(338, 4)
        Me.pnlSeikyusaki.Name = "pnlSeikyusaki"
        Me.pnlSeikyusaki.Size = New System.Drawing.Size(97, 21)
        Me.pnlSeikyusaki.TabIndex = 2
        '
        'cmbSeikyuSaki
        '
        Me.cmbSeikyuSaki.CaptionText = "請求先"
        Me.cmbSeikyuSaki.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSeikyuSaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeikyuSaki.FormattingEnabled = True
        Me.cmbSeikyuSaki.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSeikyuSaki.Name = "cmbSeikyuSaki"
        Me.cmbSeikyuSaki.Size = New System.Drawing.Size(97, 22)
        Me.cmbSeikyuSaki.TabIndex = 2
        '
        'T01TableAdapter
        '
        Me.T01TableAdapter.ClearBeforeFill = True
        '
        'T04TableAdapter
        '
        Me.T04TableAdapter.ClearBeforeFill = True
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
        'T01InfoTableAdapter
        '
        Me.T01InfoTableAdapter.ClearBeforeFill = True
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "すべてのファイル (*.*)|*.*"
        Me.SaveFileDialog.RestoreDirectory = True
        '
        'lblHeaderSentaku
        '
        Me.lblHeaderSentaku.Location = New System.Drawing.Point(0, 0)
        Me.lblHeaderSentaku.Name = "lblHeaderSentaku"
        Me.lblHeaderSentaku.Size = New System.Drawing.Size(42, 21)
        Me.lblHeaderSentaku.Text = "選択"
        Me.lblHeaderSentaku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTsuchishoruiIchiran
        '
        Me.pnlTsuchishoruiIchiran.Controls.Add(Me.lblJuryoKakuninNichiji)
        Me.pnlTsuchishoruiIchiran.Controls.Add(Me.lblHeaderShokuinHakkoNichiji)
        Me.pnlTsuchishoruiIchiran.Controls.Add(Me.lblHeaderTsuchiShoruiMei)
        Me.pnlTsuchishoruiIchiran.Controls.Add(Me.lblHeaderShubetsu)
        Me.pnlTsuchishoruiIchiran.Controls.Add(Me.lblHeaderSentaku)
        Me.pnlTsuchishoruiIchiran.Location = New System.Drawing.Point(0, 374)
        Me.pnlTsuchishoruiIchiran.Name = "pnlTsuchishoruiIchiran"
        Me.pnlTsuchishoruiIchiran.Size = New System.Drawing.Size(731, 21)
        Me.pnlTsuchishoruiIchiran.TabIndex = 52
        '
        'lblJuryoKakuninNichiji
        '
        Me.lblJuryoKakuninNichiji.Location = New System.Drawing.Point(588, 0)
        Me.lblJuryoKakuninNichiji.Name = "lblJuryoKakuninNichiji"
        Me.lblJuryoKakuninNichiji.Size = New System.Drawing.Size(143, 21)
        Me.lblJuryoKakuninNichiji.Text = "取得日時"
        Me.lblJuryoKakuninNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderShokuinHakkoNichiji
        '
        Me.lblHeaderShokuinHakkoNichiji.Location = New System.Drawing.Point(446, 0)
        Me.lblHeaderShokuinHakkoNichiji.Name = "lblHeaderShokuinHakkoNichiji"
        Me.lblHeaderShokuinHakkoNichiji.Size = New System.Drawing.Size(143, 21)
        Me.lblHeaderShokuinHakkoNichiji.Text = "発行日時"
        Me.lblHeaderShokuinHakkoNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderTsuchiShoruiMei
        '
        Me.lblHeaderTsuchiShoruiMei.Location = New System.Drawing.Point(101, 0)
        Me.lblHeaderTsuchiShoruiMei.Name = "lblHeaderTsuchiShoruiMei"
        Me.lblHeaderTsuchiShoruiMei.Size = New System.Drawing.Size(346, 21)
        Me.lblHeaderTsuchiShoruiMei.Text = "通知書類名"
        Me.lblHeaderTsuchiShoruiMei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderShubetsu
        '
        Me.lblHeaderShubetsu.Location = New System.Drawing.Point(41, 0)
        Me.lblHeaderShubetsu.Name = "lblHeaderShubetsu"
        Me.lblHeaderShubetsu.Size = New System.Drawing.Size(61, 21)
        Me.lblHeaderShubetsu.Text = "種別"
        Me.lblHeaderShubetsu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderJissekiKiroku
        '
        Me.lblHeaderJissekiKiroku.Location = New System.Drawing.Point(535, 90)
        Me.lblHeaderJissekiKiroku.Name = "lblHeaderJissekiKiroku"
        Me.lblHeaderJissekiKiroku.Size = New System.Drawing.Size(71, 41)
        Me.lblHeaderJissekiKiroku.Text = "実績" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "記録票"
        Me.lblHeaderJissekiKiroku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderJogengakuKanri
        '
        Me.lblHeaderJogengakuKanri.Location = New System.Drawing.Point(465, 90)
        Me.lblHeaderJogengakuKanri.Name = "lblHeaderJogengakuKanri"
        Me.lblHeaderJogengakuKanri.Size = New System.Drawing.Size(71, 41)
        Me.lblHeaderJogengakuKanri.Text = "上限額" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "管理票"
        Me.lblHeaderJogengakuKanri.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderRiyoKeikaku
        '
        Me.lblHeaderRiyoKeikaku.Location = New System.Drawing.Point(385, 90)
        Me.lblHeaderRiyoKeikaku.Name = "lblHeaderRiyoKeikaku"
        Me.lblHeaderRiyoKeikaku.Size = New System.Drawing.Size(81, 41)
        Me.lblHeaderRiyoKeikaku.Text = "相談支援･利用計画"
        Me.lblHeaderRiyoKeikaku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderSeikyuMeisai
        '
        Me.lblHeaderSeikyuMeisai.Location = New System.Drawing.Point(315, 90)
        Me.lblHeaderSeikyuMeisai.Name = "lblHeaderSeikyuMeisai"
        Me.lblHeaderSeikyuMeisai.Size = New System.Drawing.Size(71, 41)
        Me.lblHeaderSeikyuMeisai.Text = "請求書･明細書"
        Me.lblHeaderSeikyuMeisai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderToutatsuBangou
        '
        Me.lblHeaderToutatsuBangou.Location = New System.Drawing.Point(605, 90)
        Me.lblHeaderToutatsuBangou.Name = "lblHeaderToutatsuBangou"
        Me.lblHeaderToutatsuBangou.Size = New System.Drawing.Size(126, 41)
        Me.lblHeaderToutatsuBangou.Text = "到達番号"
        Me.lblHeaderToutatsuBangou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderSeikyuJoukyou
        '
        Me.lblHeaderSeikyuJoukyou.Location = New System.Drawing.Point(215, 90)
        Me.lblHeaderSeikyuJoukyou.Name = "lblHeaderSeikyuJoukyou"
        Me.lblHeaderSeikyuJoukyou.Size = New System.Drawing.Size(101, 41)
        Me.lblHeaderSeikyuJoukyou.Text = "請求状況"
        Me.lblHeaderSeikyuJoukyou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderSoushinNichiji
        '
        Me.lblHeaderSoushinNichiji.Location = New System.Drawing.Point(111, 90)
        Me.lblHeaderSoushinNichiji.Name = "lblHeaderSoushinNichiji"
        Me.lblHeaderSoushinNichiji.Size = New System.Drawing.Size(105, 41)
        Me.lblHeaderSoushinNichiji.Text = "送信日時"
        Me.lblHeaderSoushinNichiji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeaderSeikyuNengappi
        '
        Me.lblHeaderSeikyuNengappi.Location = New System.Drawing.Point(0, 90)
        Me.lblHeaderSeikyuNengappi.Name = "lblHeaderSeikyuNengappi"
        Me.lblHeaderSeikyuNengappi.Size = New System.Drawing.Size(112, 41)
        Me.lblHeaderSeikyuNengappi.Text = "請求年月日"
        Me.lblHeaderSeikyuNengappi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clsFormSoshinRirekiNew
        '
        Me.Controls.Add(Me.lblHeaderSeikyuJoukyou)
        Me.Controls.Add(Me.lblHeaderJissekiKiroku)
        Me.Controls.Add(Me.lblHeaderToutatsuBangou)
        Me.Controls.Add(Me.lblHeaderJogengakuKanri)
        Me.Controls.Add(Me.lblHeaderSoushinNichiji)
        Me.Controls.Add(Me.lblHeaderRiyoKeikaku)
        Me.Controls.Add(Me.lblHeaderSeikyuNengappi)
        Me.Controls.Add(Me.lblHeaderSeikyuMeisai)
        Me.Controls.Add(Me.pnlTsuchishoruiIchiran)
        Me.Controls.Add(Me.dgvTsuchiBunsho)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdTotatsuKekkaKakunin)
        Me.Controls.Add(Me.cmdTsuchiShoruiShutoku)
        Me.Controls.Add(Me.cmdTorisage)
        Me.Controls.Add(Me.cmdSaishin)
        Me.Controls.Add(Me.lblSaishuShutokuNichiji)
        Me.Controls.Add(Me.lblSeikyuSaki)
        Me.Controls.Add(Me.pnlSeikyusaki)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCpaSaishuShutokuNichiji)
        Me.Controls.Add(Me.lblCapSeikyuSaki)
        Me.Controls.Add(Me.lblCapSeikyuNengetsu)
        Me.Controls.Add(Me.lblTitleTsuchi)
        Me.Controls.Add(Me.dgvSoshinRireki)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormSoshinRirekiNew"
        Me.Size = New System.Drawing.Size(750, 580)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvSoshinRireki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTsuchiBunsho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T04TsuchiBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeikyusaki.ResumeLayout(False)
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTsuchishoruiIchiran.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As TorneLix.TS.clsLabelTitle
    Friend WithEvents lblCapSeikyuNengetsu As TorneLix.TS.clsLabelCaption
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbSeikyuNengetsu As clsComboBoxBase
    Friend WithEvents lblCapSeikyuSaki As TorneLix.TS.clsLabelCaption
    Friend WithEvents lblSeikyuSaki As TorneLix.TS.clsLabelValue
    Friend WithEvents cmdSaishin As TorneLix.TS.clsButtonBase
    Friend WithEvents cmdClose As TorneLix.TS.clsButtonBase
    Friend WithEvents lblCpaSaishuShutokuNichiji As clsLabelCaption
    Friend WithEvents lblSaishuShutokuNichiji As clsLabelValue
    Friend WithEvents dgvSoshinRireki As clsDataGridViewBase
    Friend WithEvents dstTransaction As TorneLix.TS.dstTransaction
    Friend WithEvents T01BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cmdTorisage As clsButtonBase
    Friend WithEvents cmdTotatsuKekkaKakunin As TorneLix.TS.clsButtonBase
    Friend WithEvents lblTitleTsuchi As TorneLix.TS.clsLabelTitle
    Friend WithEvents T04TsuchiBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents cmdTsuchiShoruiShutoku As clsButtonBase
    Friend WithEvents pnlSeikyusaki As System.Windows.Forms.Panel
    Friend WithEvents cmbSeikyuSaki As clsComboBoxBase
    Friend WithEvents T01TableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter
    Friend WithEvents T04TableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT04TableAdapter
    Friend WithEvents M01TableAdapter As TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents dstMaster As TorneLix.TS.dstMaster
    Friend WithEvents T01InfoTableAdapter As TorneLix.TS.dstTransactionTableAdapters.clsT01InfoTableAdapter
    Friend WithEvents ColumnSeikyuNengappi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSoshinNichijiDisp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSoshinKekka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSeikyushoMeisaisho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnRiyoKeikakuSakuseihi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnJogengakuKanrihyo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnJissekiKirokuhyo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnTotatsuNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnJigyoshoNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSoshinNichiji As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSeikyusaki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSeikyuNengetsu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents KoushinNichijiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents dgvTsuchiBunsho As clsDataGridViewBase
    Friend WithEvents lblHeaderSentaku As clsLabelValue
    Friend WithEvents pnlTsuchishoruiIchiran As System.Windows.Forms.Panel
    Friend WithEvents lblHeaderTsuchiShoruiMei As clsLabelValue
    Friend WithEvents lblHeaderShubetsu As clsLabelValue
    Friend WithEvents lblJuryoKakuninNichiji As clsLabelValue
    Friend WithEvents lblHeaderShokuinHakkoNichiji As clsLabelValue
    Friend WithEvents lblHeaderRiyoKeikaku As clsLabelValue
    Friend WithEvents lblHeaderSeikyuMeisai As clsLabelValue
    Friend WithEvents lblHeaderJissekiKiroku As clsLabelValue
    Friend WithEvents lblHeaderJogengakuKanri As clsLabelValue
    Friend WithEvents Sentaku As DataGridViewCheckBoxColumn
    Friend WithEvents DataTypeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ShoruiMeiDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ShokuinHakkouNichijiDispDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents JuryouKakuninNichijiDispDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents JigyoshoNoDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents SeikyuNengetsuDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents SeikyusakiDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents TsuuchiBunshoBangouDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents JuryouKakuninJoutaiDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ShokuinHakkouNichijiDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents JuryouKakuninNichijiDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents lblHeaderToutatsuBangou As clsLabelValue
    Friend WithEvents lblHeaderSeikyuJoukyou As clsLabelValue
    Friend WithEvents lblHeaderSoushinNichiji As clsLabelValue
    Friend WithEvents lblHeaderSeikyuNengappi As clsLabelValue
End Class
