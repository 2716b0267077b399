<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormSoshinKakunin
    Inherits clsUserControlBase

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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.pnlFixed = New System.Windows.Forms.Panel()
        Me.lblJigyoshoName = New TorneLix.TS.clsLabelValue()
        Me.lblJigyoshoNo = New TorneLix.TS.clsLabelValue()
        Me.lblSeikyuDate = New TorneLix.TS.clsLabelValue()
        Me.lblSeikyuDateTitle = New TorneLix.TS.clsLabelCaption()
        Me.lblJigyoshoTitle = New TorneLix.TS.clsLabelCaption()
        Me.pnlDairinin = New System.Windows.Forms.Panel()
        Me.lblDairinin = New TorneLix.TS.clsLabelValue()
        Me.lblDairininTitle = New TorneLix.TS.clsLabelCaption()
        Me.pnlMove = New System.Windows.Forms.Panel()
        Me.lblKokuhoRengokaiName = New TorneLix.TS.clsLabelValue()
        Me.lblKubun = New TorneLix.TS.clsLabelValue()
        Me.lblKokuhoRengokaiNo = New TorneLix.TS.clsLabelValue()
        Me.lblKubunTitle = New TorneLix.TS.clsLabelCaption()
        Me.lblKokuhoRengokaiTitle = New TorneLix.TS.clsLabelCaption()
        Me.dgvDetails = New TorneLix.TS.clsDataGridViewBase()
        Me.colTeikyoNengetsu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSyoruiName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dstTransaction = New TorneLix.TS.dstTransaction()
        Me.T01TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.cmdCancel = New TorneLix.TS.clsButtonBase()
        Me.cmdSend = New TorneLix.TS.clsButtonBase()
        Me.cmdPrint = New TorneLix.TS.clsButtonBase()
        Me.cmdSave = New TorneLix.TS.clsButtonBase()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.pnlFixed.SuspendLayout()
        Me.pnlDairinin.SuspendLayout()
        Me.pnlMove.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(545, 21)
        Me.lblTitle.Text = "請求情報送信確認"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFixed
        '
        Me.pnlFixed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFixed.Controls.Add(Me.lblJigyoshoName)
        Me.pnlFixed.Controls.Add(Me.lblJigyoshoNo)
        Me.pnlFixed.Controls.Add(Me.lblSeikyuDate)
        Me.pnlFixed.Controls.Add(Me.lblSeikyuDateTitle)
        Me.pnlFixed.Controls.Add(Me.lblJigyoshoTitle)
        Me.pnlFixed.Location = New System.Drawing.Point(0, 20)
        Me.pnlFixed.Name = "pnlFixed"
        Me.pnlFixed.Size = New System.Drawing.Size(545, 41)
        Me.pnlFixed.TabIndex = 0
        '
        'lblJigyoshoName
        '
        Me.lblJigyoshoName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJigyoshoName.Location = New System.Drawing.Point(218, 20)
        Me.lblJigyoshoName.Name = "lblJigyoshoName"
        Me.lblJigyoshoName.Size = New System.Drawing.Size(327, 21)
        '
        'lblJigyoshoNo
        '
        Me.lblJigyoshoNo.Location = New System.Drawing.Point(124, 20)
        Me.lblJigyoshoNo.Name = "lblJigyoshoNo"
        Me.lblJigyoshoNo.Size = New System.Drawing.Size(95, 21)
        Me.lblJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSeikyuDate
        '
        Me.lblSeikyuDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeikyuDate.Location = New System.Drawing.Point(124, 0)
        Me.lblSeikyuDate.Name = "lblSeikyuDate"
        Me.lblSeikyuDate.Size = New System.Drawing.Size(421, 21)
        '
        'lblSeikyuDateTitle
        '
        Me.lblSeikyuDateTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblSeikyuDateTitle.Name = "lblSeikyuDateTitle"
        Me.lblSeikyuDateTitle.Size = New System.Drawing.Size(125, 21)
        Me.lblSeikyuDateTitle.Text = "請求年月日"
        Me.lblSeikyuDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJigyoshoTitle
        '
        Me.lblJigyoshoTitle.Location = New System.Drawing.Point(0, 20)
        Me.lblJigyoshoTitle.Name = "lblJigyoshoTitle"
        Me.lblJigyoshoTitle.Size = New System.Drawing.Size(125, 21)
        Me.lblJigyoshoTitle.Text = "請求事業所"
        Me.lblJigyoshoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDairinin
        '
        Me.pnlDairinin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDairinin.Controls.Add(Me.lblDairinin)
        Me.pnlDairinin.Controls.Add(Me.lblDairininTitle)
        Me.pnlDairinin.Location = New System.Drawing.Point(0, 60)
        Me.pnlDairinin.Name = "pnlDairinin"
        Me.pnlDairinin.Size = New System.Drawing.Size(545, 21)
        Me.pnlDairinin.TabIndex = 0
        '
        'lblDairinin
        '
        Me.lblDairinin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDairinin.Location = New System.Drawing.Point(124, 0)
        Me.lblDairinin.Name = "lblDairinin"
        Me.lblDairinin.Size = New System.Drawing.Size(421, 21)
        '
        'lblDairininTitle
        '
        Me.lblDairininTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblDairininTitle.Name = "lblDairininTitle"
        Me.lblDairininTitle.Size = New System.Drawing.Size(125, 21)
        Me.lblDairininTitle.Text = "代理人"
        Me.lblDairininTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMove
        '
        Me.pnlMove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMove.Controls.Add(Me.lblKokuhoRengokaiName)
        Me.pnlMove.Controls.Add(Me.lblKubun)
        Me.pnlMove.Controls.Add(Me.lblKokuhoRengokaiNo)
        Me.pnlMove.Controls.Add(Me.lblKubunTitle)
        Me.pnlMove.Controls.Add(Me.lblKokuhoRengokaiTitle)
        Me.pnlMove.Location = New System.Drawing.Point(0, 80)
        Me.pnlMove.Name = "pnlMove"
        Me.pnlMove.Size = New System.Drawing.Size(545, 41)
        Me.pnlMove.TabIndex = 0
        '
        'lblKokuhoRengokaiName
        '
        Me.lblKokuhoRengokaiName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKokuhoRengokaiName.Location = New System.Drawing.Point(218, 0)
        Me.lblKokuhoRengokaiName.Name = "lblKokuhoRengokaiName"
        Me.lblKokuhoRengokaiName.Size = New System.Drawing.Size(327, 21)
        '
        'lblKubun
        '
        Me.lblKubun.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKubun.Location = New System.Drawing.Point(124, 20)
        Me.lblKubun.Name = "lblKubun"
        Me.lblKubun.Size = New System.Drawing.Size(421, 21)
        '
        'lblKokuhoRengokaiNo
        '
        Me.lblKokuhoRengokaiNo.Location = New System.Drawing.Point(124, 0)
        Me.lblKokuhoRengokaiNo.Name = "lblKokuhoRengokaiNo"
        Me.lblKokuhoRengokaiNo.Size = New System.Drawing.Size(95, 21)
        Me.lblKokuhoRengokaiNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKubunTitle
        '
        Me.lblKubunTitle.Location = New System.Drawing.Point(0, 20)
        Me.lblKubunTitle.Name = "lblKubunTitle"
        Me.lblKubunTitle.Size = New System.Drawing.Size(125, 21)
        Me.lblKubunTitle.Text = "区分"
        Me.lblKubunTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKokuhoRengokaiTitle
        '
        Me.lblKokuhoRengokaiTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblKokuhoRengokaiTitle.Name = "lblKokuhoRengokaiTitle"
        Me.lblKokuhoRengokaiTitle.Size = New System.Drawing.Size(125, 21)
        Me.lblKokuhoRengokaiTitle.Text = "請求先国保連合会"
        Me.lblKokuhoRengokaiTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTeikyoNengetsu, Me.colSyoruiName, Me.colCount})
        Me.dgvDetails.Location = New System.Drawing.Point(0, 126)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.ReadOnly = True
        Me.dgvDetails.RowHeadersVisible = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvDetails.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDetails.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvDetails.RowTemplate.Height = 21
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetails.Size = New System.Drawing.Size(545, 189)
        Me.dgvDetails.StandardTab = True
        Me.dgvDetails.TabIndex = 0
        Me.dgvDetails.TabStop = False
        '
        'colTeikyoNengetsu
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colTeikyoNengetsu.DefaultCellStyle = DataGridViewCellStyle6
        Me.colTeikyoNengetsu.HeaderText = "提供年月"
        Me.colTeikyoNengetsu.Name = "colTeikyoNengetsu"
        Me.colTeikyoNengetsu.ReadOnly = True
        Me.colTeikyoNengetsu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSyoruiName
        '
        Me.colSyoruiName.HeaderText = "請求書類名"
        Me.colSyoruiName.Name = "colSyoruiName"
        Me.colSyoruiName.ReadOnly = True
        Me.colSyoruiName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSyoruiName.Width = 320
        '
        'colCount
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCount.DefaultCellStyle = DataGridViewCellStyle7
        Me.colCount.HeaderText = "件数"
        Me.colCount.Name = "colCount"
        Me.colCount.ReadOnly = True
        Me.colCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dstTransaction
        '
        Me.dstTransaction.DataSetName = "dstTransaction"
        Me.dstTransaction.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'T01TableAdapter
        '
        Me.T01TableAdapter.ClearBeforeFill = True
        '
        'pnlButton
        '
        Me.pnlButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButton.Controls.Add(Me.cmdCancel)
        Me.pnlButton.Controls.Add(Me.cmdSend)
        Me.pnlButton.Location = New System.Drawing.Point(328, 321)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(217, 29)
        Me.pnlButton.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.CaptionText = ""
        Me.cmdCancel.Location = New System.Drawing.Point(113, 1)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.CaptionText = ""
        Me.cmdSend.Location = New System.Drawing.Point(3, 1)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(104, 28)
        Me.cmdSend.TabIndex = 1
        Me.cmdSend.Text = "送信"
        Me.cmdSend.UseVisualStyleBackColor = True
        Me.cmdSend.ViewTsushinIcon = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.CaptionText = ""
        Me.cmdPrint.Location = New System.Drawing.Point(0, 322)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(104, 28)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "印刷"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.CaptionText = ""
        Me.cmdSave.Location = New System.Drawing.Point(110, 322)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 28)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "送信内容保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.Visible = False
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "PDF"
        Me.SaveFileDialog.Filter = "PDFファイル (*.pdf)|*.pdf"
        Me.SaveFileDialog.RestoreDirectory = True
        '
        'clsFormSoshinKakunin
        '
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.dgvDetails)
        Me.Controls.Add(Me.pnlMove)
        Me.Controls.Add(Me.pnlDairinin)
        Me.Controls.Add(Me.pnlFixed)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormSoshinKakunin"
        Me.Size = New System.Drawing.Size(545, 350)
        Me.pnlFixed.ResumeLayout(False)
        Me.pnlDairinin.ResumeLayout(False)
        Me.pnlMove.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents pnlFixed As System.Windows.Forms.Panel
    Friend WithEvents lblSeikyuDateTitle As clsLabelCaption
    Friend WithEvents lblJigyoshoTitle As clsLabelCaption
    Friend WithEvents pnlDairinin As System.Windows.Forms.Panel
    Friend WithEvents lblDairininTitle As clsLabelCaption
    Friend WithEvents pnlMove As System.Windows.Forms.Panel
    Friend WithEvents lblKubunTitle As clsLabelCaption
    Friend WithEvents lblKokuhoRengokaiTitle As clsLabelCaption
    Friend WithEvents lblJigyoshoNo As clsLabelValue
    Friend WithEvents lblDairinin As clsLabelValue
    Friend WithEvents lblKubun As clsLabelValue
    Friend WithEvents lblKokuhoRengokaiNo As clsLabelValue
    Friend WithEvents dgvDetails As clsDataGridViewBase
    Friend WithEvents lblSeikyuDate As clsLabelValue
    Friend WithEvents dstTransaction As dstTransaction
    Friend WithEvents T01TableAdapter As dstTransactionTableAdapters.clsT01TableAdapter
    Friend WithEvents lblJigyoshoName As clsLabelValue
    Friend WithEvents lblKokuhoRengokaiName As clsLabelValue
    Friend WithEvents colTeikyoNengetsu As DataGridViewTextBoxColumn
    Friend WithEvents colSyoruiName As DataGridViewTextBoxColumn
    Friend WithEvents colCount As DataGridViewTextBoxColumn
    Friend WithEvents pnlButton As Panel
    Friend WithEvents cmdCancel As clsButtonBase
    Friend WithEvents cmdSend As clsButtonBase
    Friend WithEvents cmdPrint As clsButtonBase
    Friend WithEvents cmdSave As clsButtonBase
    Friend WithEvents SaveFileDialog As SaveFileDialog
End Class
