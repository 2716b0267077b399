<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.ComponentModel.ToolboxItem(True)>
Partial Class clsFormSoshinRireki
    Inherits clsUserControlBase 'TorneLix.TS.clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.lblJigyosho = New TorneLix.TS.clsLabelCaption()
        Me.cmbJigyoshoNo = New TorneLix.TS.clsComboBoxBase()
        Me.M01KeyViewBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstMaster = New TorneLix.TS.dstMaster()
        Me.pnlAction = New TorneLix.TS.clsPanelAction()
        Me.cmdBack = New TorneLix.TS.clsButtonAction()
        Me.dgvSoshinRireki = New TorneLix.TS.clsDataGridViewBase()
        Me.T01BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstTransaction = New TorneLix.TS.dstTransaction()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblJigyoshoName = New TorneLix.TS.clsLabelValue()
        Me.M01BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.M01KeyViewTableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01KeyViewTableAdapter()
        Me.T01TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.LabelExplanation = New System.Windows.Forms.Label()
        Me.ColumnSeikyuNengappi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSoshinNichiji = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSoshinKekka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSeikyushoMeisaisho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnRiyoKeikakuSakuseihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnJogengakuKanrihyo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnJissekiKirokuhyo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSeikyusaki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnTotatsuNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAction.SuspendLayout()
        CType(Me.dgvSoshinRireki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.M01BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(654, 21)
        Me.lblTitle.Text = "請求情報送信履歴"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJigyosho
        '
        Me.lblJigyosho.Location = New System.Drawing.Point(0, 20)
        Me.lblJigyosho.Name = "lblJigyosho"
        Me.lblJigyosho.Size = New System.Drawing.Size(125, 21)
        Me.lblJigyosho.Text = "事業所番号"
        Me.lblJigyosho.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbJigyoshoNo
        '
        Me.cmbJigyoshoNo.CaptionText = "事業所番号"
        Me.cmbJigyoshoNo.DataSource = Me.M01KeyViewBindingSource
        Me.cmbJigyoshoNo.DisplayMember = "JigyoshoNo"
        Me.cmbJigyoshoNo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbJigyoshoNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJigyoshoNo.FormattingEnabled = True
        Me.cmbJigyoshoNo.Location = New System.Drawing.Point(4, -1)
        Me.cmbJigyoshoNo.Name = "cmbJigyoshoNo"
        Me.cmbJigyoshoNo.Size = New System.Drawing.Size(100, 22)
        Me.cmbJigyoshoNo.TabIndex = 1
        Me.cmbJigyoshoNo.ValueMember = "JigyoshoNo"
        '
        'M01KeyViewBindingSource
        '
        Me.M01KeyViewBindingSource.DataMember = "M01KeyView"
        Me.M01KeyViewBindingSource.DataSource = Me.dstMaster
        '
        'dstMaster
        '
        Me.dstMaster.DataSetName = "dstMaster"
        Me.dstMaster.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'pnlAction
        '
        Me.pnlAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAction.Controls.Add(Me.cmdBack)
        Me.pnlAction.Location = New System.Drawing.Point(664, 3)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(100, 43)
        Me.pnlAction.TabIndex = 1
        '
        'cmdBack
        '
        Me.cmdBack.ActionMode = TorneLix.TS.ActionMode.Back
        Me.cmdBack.CaptionText = "戻る"
        Me.cmdBack.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBack.Location = New System.Drawing.Point(5, 5)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'dgvSoshinRireki
        '
        Me.dgvSoshinRireki.AllowUserToAddRows = False
        Me.dgvSoshinRireki.AllowUserToDeleteRows = False
        Me.dgvSoshinRireki.AllowUserToResizeColumns = False
        Me.dgvSoshinRireki.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.dgvSoshinRireki.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSoshinRireki.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSoshinRireki.AutoGenerateColumns = False
        Me.dgvSoshinRireki.CausesValidation = False
        Me.dgvSoshinRireki.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.dgvSoshinRireki.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSoshinRireki.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSoshinRireki.ColumnHeadersHeight = 40
        Me.dgvSoshinRireki.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSoshinRireki.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSeikyuNengappi, Me.ColumnSoshinNichiji, Me.ColumnSoshinKekka, Me.ColumnSeikyushoMeisaisho, Me.ColumnRiyoKeikakuSakuseihi, Me.ColumnJogengakuKanrihyo, Me.ColumnJissekiKirokuhyo, Me.ColumnSeikyusaki, Me.ColumnTotatsuNo})
        Me.dgvSoshinRireki.DataSource = Me.T01BindingSource
        Me.dgvSoshinRireki.Location = New System.Drawing.Point(3, 52)
        Me.dgvSoshinRireki.MultiSelect = False
        Me.dgvSoshinRireki.Name = "dgvSoshinRireki"
        Me.dgvSoshinRireki.ReadOnly = True
        Me.dgvSoshinRireki.RowHeadersVisible = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvSoshinRireki.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSoshinRireki.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvSoshinRireki.RowTemplate.Height = 35
        Me.dgvSoshinRireki.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSoshinRireki.Size = New System.Drawing.Size(761, 375)
        Me.dgvSoshinRireki.StandardTab = True
        Me.dgvSoshinRireki.TabIndex = 0
        Me.dgvSoshinRireki.TabStop = False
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
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.cmbJigyoshoNo)
        Me.Panel6.Location = New System.Drawing.Point(119, 20)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(124, 21)
        Me.Panel6.TabIndex = 15
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeader.Controls.Add(Me.lblJigyoshoName)
        Me.pnlHeader.Controls.Add(Me.lblTitle)
        Me.pnlHeader.Controls.Add(Me.lblJigyosho)
        Me.pnlHeader.Controls.Add(Me.Panel6)
        Me.pnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(654, 42)
        Me.pnlHeader.TabIndex = 0
        '
        'lblJigyoshoName
        '
        Me.lblJigyoshoName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJigyoshoName.AutoEllipsis = True
        Me.lblJigyoshoName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.M01BindingSource, "MeishoKanji", True))
        Me.lblJigyoshoName.Location = New System.Drawing.Point(223, 20)
        Me.lblJigyoshoName.Name = "lblJigyoshoName"
        Me.lblJigyoshoName.Size = New System.Drawing.Size(431, 21)
        '
        'M01BindingSource
        '
        Me.M01BindingSource.DataMember = "M01"
        Me.M01BindingSource.DataSource = Me.dstMaster
        '
        'M01KeyViewTableAdapter
        '
        Me.M01KeyViewTableAdapter.ClearBeforeFill = True
        '
        'T01TableAdapter
        '
        Me.T01TableAdapter.ClearBeforeFill = True
        '
        'M01TableAdapter
        '
        Me.M01TableAdapter.ClearBeforeFill = True
        '
        'LabelExplanation
        '
        Me.LabelExplanation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelExplanation.AutoSize = True
        Me.LabelExplanation.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.LabelExplanation.Location = New System.Drawing.Point(265, 434)
        Me.LabelExplanation.Name = "LabelExplanation"
        Me.LabelExplanation.Size = New System.Drawing.Size(485, 12)
        Me.LabelExplanation.TabIndex = 2
        Me.LabelExplanation.Text = "請求情報送信後の取扱状況については、電子請求受付システムにて確認を行ってください"
        '
        'ColumnSeikyuNengappi
        '
        Me.ColumnSeikyuNengappi.DataPropertyName = "SeikyuNengappi"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnSeikyuNengappi.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColumnSeikyuNengappi.HeaderText = "請求年月日"
        Me.ColumnSeikyuNengappi.Name = "ColumnSeikyuNengappi"
        Me.ColumnSeikyuNengappi.ReadOnly = True
        Me.ColumnSeikyuNengappi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSeikyuNengappi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyuNengappi.Width = 110
        '
        'ColumnSoshinNichiji
        '
        Me.ColumnSoshinNichiji.DataPropertyName = "SoshinNichijiDisp"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnSoshinNichiji.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColumnSoshinNichiji.HeaderText = "送信日時"
        Me.ColumnSoshinNichiji.Name = "ColumnSoshinNichiji"
        Me.ColumnSoshinNichiji.ReadOnly = True
        Me.ColumnSoshinNichiji.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSoshinNichiji.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSoshinNichiji.Width = 110
        '
        'ColumnSoshinKekka
        '
        Me.ColumnSoshinKekka.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnSoshinKekka.DataPropertyName = "SoshinKekka"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnSoshinKekka.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColumnSoshinKekka.HeaderText = "送信結果"
        Me.ColumnSoshinKekka.Name = "ColumnSoshinKekka"
        Me.ColumnSoshinKekka.ReadOnly = True
        Me.ColumnSoshinKekka.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSoshinKekka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSoshinKekka.Width = 70
        '
        'ColumnSeikyushoMeisaisho
        '
        Me.ColumnSeikyushoMeisaisho.DataPropertyName = "SeikyushoMeisaisho"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSeikyushoMeisaisho.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColumnSeikyushoMeisaisho.HeaderText = "請求書･明細書"
        Me.ColumnSeikyushoMeisaisho.Name = "ColumnSeikyushoMeisaisho"
        Me.ColumnSeikyushoMeisaisho.ReadOnly = True
        Me.ColumnSeikyushoMeisaisho.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSeikyushoMeisaisho.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyushoMeisaisho.Width = 60
        '
        'ColumnRiyoKeikakuSakuseihi
        '
        Me.ColumnRiyoKeikakuSakuseihi.DataPropertyName = "RiyoKeikakuSakuseihi"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnRiyoKeikakuSakuseihi.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColumnRiyoKeikakuSakuseihi.HeaderText = "相談支援･利用計画"
        Me.ColumnRiyoKeikakuSakuseihi.Name = "ColumnRiyoKeikakuSakuseihi"
        Me.ColumnRiyoKeikakuSakuseihi.ReadOnly = True
        Me.ColumnRiyoKeikakuSakuseihi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnRiyoKeikakuSakuseihi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnRiyoKeikakuSakuseihi.Width = 70
        '
        'ColumnJogengakuKanrihyo
        '
        Me.ColumnJogengakuKanrihyo.DataPropertyName = "JogengakuKanrihyo"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnJogengakuKanrihyo.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColumnJogengakuKanrihyo.HeaderText = "上限額" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "管理票"
        Me.ColumnJogengakuKanrihyo.Name = "ColumnJogengakuKanrihyo"
        Me.ColumnJogengakuKanrihyo.ReadOnly = True
        Me.ColumnJogengakuKanrihyo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnJogengakuKanrihyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnJogengakuKanrihyo.Width = 60
        '
        'ColumnJissekiKirokuhyo
        '
        Me.ColumnJissekiKirokuhyo.DataPropertyName = "JissekiKirokuhyo"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnJissekiKirokuhyo.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColumnJissekiKirokuhyo.HeaderText = "実績" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "記録票"
        Me.ColumnJissekiKirokuhyo.Name = "ColumnJissekiKirokuhyo"
        Me.ColumnJissekiKirokuhyo.ReadOnly = True
        Me.ColumnJissekiKirokuhyo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnJissekiKirokuhyo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnJissekiKirokuhyo.Width = 60
        '
        'ColumnSeikyusaki
        '
        Me.ColumnSeikyusaki.DataPropertyName = "Seikyusaki"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnSeikyusaki.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColumnSeikyusaki.HeaderText = "請求先"
        Me.ColumnSeikyusaki.Name = "ColumnSeikyusaki"
        Me.ColumnSeikyusaki.ReadOnly = True
        Me.ColumnSeikyusaki.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSeikyusaki.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeikyusaki.Width = 60
        '
        'ColumnTotatsuNo
        '
        Me.ColumnTotatsuNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnTotatsuNo.DataPropertyName = "TotatsuNo"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnTotatsuNo.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColumnTotatsuNo.HeaderText = "到達番号"
        Me.ColumnTotatsuNo.Name = "ColumnTotatsuNo"
        Me.ColumnTotatsuNo.ReadOnly = True
        Me.ColumnTotatsuNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnTotatsuNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnTotatsuNo.Width = 120
        '
        'clsFormSoshinRireki
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.LabelExplanation)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.dgvSoshinRireki)
        Me.Controls.Add(Me.pnlAction)
        Me.Name = "clsFormSoshinRireki"
        Me.Size = New System.Drawing.Size(768, 450)
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAction.ResumeLayout(False)
        CType(Me.dgvSoshinRireki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.M01BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>ラベル:タイトル</summary>
    Friend WithEvents lblTitle As clsLabelTitle
    ''' <summary>ラベル:事業所</summary>
    Friend WithEvents lblJigyosho As clsLabelCaption
    ''' <summary>コンボボックス：事業所番号</summary>
    Friend WithEvents cmbJigyoshoNo As clsComboBoxBase
    ''' <summary>データセット：トランザクション</summary>
    Friend WithEvents dstTransaction As dstTransaction
    ''' <summary>パネル:アクション</summary>
    Friend WithEvents pnlAction As clsPanelAction
    ''' <summary>ボタン:戻る</summary>
    Friend WithEvents cmdBack As clsButtonAction
    ''' <summary>グリッドビュー：送信履歴</summary>
    Friend WithEvents dgvSoshinRireki As clsDataGridViewBase
    ''' <summary>パネル</summary>
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    ''' <summary>パネル:ヘッダー</summary>
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    ''' <summary>BindingSource:請求情報連携テーブル</summary>
    Friend WithEvents T01BindingSource As System.Windows.Forms.BindingSource
    ''' <summary>TableAdapter:事業所キー情報ビュー</summary>
    Friend WithEvents M01KeyViewTableAdapter As dstMasterTableAdapters.clsM01KeyViewTableAdapter
    ''' <summary>データセット：マスタ</summary>
    Friend WithEvents dstMaster As dstMaster
    ''' <summary>BindingSource</summary>
    Friend WithEvents M01KeyViewBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>TableAdapter:請求情報連携テーブル</summary>
    Friend WithEvents T01TableAdapter As dstTransactionTableAdapters.clsT01TableAdapter
    ''' <summary>TableAdapter:事業所情報</summary>
    Friend WithEvents M01TableAdapter As dstMasterTableAdapters.clsM01TableAdapter
    ''' <summary>BindingSource:事業所情報</summary>
    Friend WithEvents M01BindingSource As System.Windows.Forms.BindingSource
    ''' <summary>ラベル:事業所名</summary>
    Friend WithEvents lblJigyoshoName As clsLabelValue
    ''' <summary>ラベル:説明文</summary>
    Friend WithEvents LabelExplanation As System.Windows.Forms.Label
    ''' <summary>列:請求年月日</summary>
    Friend WithEvents ColumnSeikyuNengappi As DataGridViewTextBoxColumn
    ''' <summary>列:送信日時</summary>
    Friend WithEvents ColumnSoshinNichiji As DataGridViewTextBoxColumn
    ''' <summary>列:送信結果</summary>
    Friend WithEvents ColumnSoshinKekka As DataGridViewTextBoxColumn
    ''' <summary>列:請求書･明細書</summary>
    Friend WithEvents ColumnSeikyushoMeisaisho As DataGridViewTextBoxColumn
    ''' <summary>列:利用計画作成費</summary>
    Friend WithEvents ColumnRiyoKeikakuSakuseihi As DataGridViewTextBoxColumn
    ''' <summary>列:上限額管理票</summary>
    Friend WithEvents ColumnJogengakuKanrihyo As DataGridViewTextBoxColumn
    ''' <summary>列:実績記録票</summary>
    Friend WithEvents ColumnJissekiKirokuhyo As DataGridViewTextBoxColumn
    ''' <summary>列:請求先</summary>
    Friend WithEvents ColumnSeikyusaki As DataGridViewTextBoxColumn
    ''' <summary>列:到達番号</summary>
    Friend WithEvents ColumnTotatsuNo As DataGridViewTextBoxColumn
End Class
