<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormTorikomiError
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
        Me.ClsLabelTitle1 = New clsLabelTitle()
        Me.dgvDetailes = New clsDataGridViewBase()
        Me.SoshinDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShichosonBangoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JukyushashoBangoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShubetsuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceShuruiDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ErrCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ErrNaiyoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ErrorsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DstError = New dstError()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.cmdSave = New clsButtonBase()
        Me.cmdClose = New clsButtonBase()
        Me.cmdPrint = New clsButtonBase()
        Me.cmdSend = New clsButtonBase()
        Me.cmdSyosai = New clsButtonBase()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSetsumei = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.dgvDetailes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DstError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClsLabelTitle1
        '
        Me.ClsLabelTitle1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsLabelTitle1.Location = New System.Drawing.Point(0, 2)
        Me.ClsLabelTitle1.Name = "ClsLabelTitle1"
        Me.ClsLabelTitle1.Size = New System.Drawing.Size(762, 21)
        Me.ClsLabelTitle1.Text = "請求情報取込エラー"
        Me.ClsLabelTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvDetailes
        '
        Me.dgvDetailes.AllowUserToAddRows = False
        Me.dgvDetailes.AllowUserToDeleteRows = False
        Me.dgvDetailes.AllowUserToResizeColumns = False
        Me.dgvDetailes.AllowUserToResizeRows = False
        Me.dgvDetailes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetailes.AutoGenerateColumns = False
        Me.dgvDetailes.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvDetailes.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvDetailes.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetailes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDetailes.ColumnHeadersHeight = 35
        Me.dgvDetailes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetailes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SoshinDataGridViewTextBoxColumn, Me.ShichosonBangoDataGridViewTextBoxColumn, Me.JukyushashoBangoDataGridViewTextBoxColumn, Me.ShubetsuDataGridViewTextBoxColumn, Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn, Me.ServiceShuruiDataGridViewTextBoxColumn1, Me.ErrCodeDataGridViewTextBoxColumn, Me.ErrNaiyoDataGridViewTextBoxColumn, Me.ErrJouhoIchiranDataGridViewTextBoxColumn})
        Me.dgvDetailes.DataSource = Me.ErrorsBindingSource
        Me.dgvDetailes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvDetailes.Location = New System.Drawing.Point(0, 22)
        Me.dgvDetailes.MultiSelect = False
        Me.dgvDetailes.Name = "dgvDetailes"
        Me.dgvDetailes.ReadOnly = True
        Me.dgvDetailes.RowHeadersWidth = 25
        Me.dgvDetailes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvDetailes.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDetailes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvDetailes.RowTemplate.Height = 21
        Me.dgvDetailes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDetailes.Size = New System.Drawing.Size(762, 335)
        Me.dgvDetailes.StandardTab = True
        Me.dgvDetailes.TabIndex = 9
        Me.dgvDetailes.TabStop = False
        '
        'SoshinDataGridViewTextBoxColumn
        '
        Me.SoshinDataGridViewTextBoxColumn.DataPropertyName = "SoshinKahi"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SoshinDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.SoshinDataGridViewTextBoxColumn.HeaderText = "送信"
        Me.SoshinDataGridViewTextBoxColumn.Name = "SoshinDataGridViewTextBoxColumn"
        Me.SoshinDataGridViewTextBoxColumn.ReadOnly = True
        Me.SoshinDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SoshinDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SoshinDataGridViewTextBoxColumn.Width = 25
        '
        'ShichosonBangoDataGridViewTextBoxColumn
        '
        Me.ShichosonBangoDataGridViewTextBoxColumn.DataPropertyName = "ShichosonBango"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ShichosonBangoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.ShichosonBangoDataGridViewTextBoxColumn.HeaderText = "都道府県等番号"
        Me.ShichosonBangoDataGridViewTextBoxColumn.Name = "ShichosonBangoDataGridViewTextBoxColumn"
        Me.ShichosonBangoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShichosonBangoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ShichosonBangoDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShichosonBangoDataGridViewTextBoxColumn.Width = 60
        '
        'JukyushashoBangoDataGridViewTextBoxColumn
        '
        Me.JukyushashoBangoDataGridViewTextBoxColumn.DataPropertyName = "JukyushashoBango"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.JukyushashoBangoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.JukyushashoBangoDataGridViewTextBoxColumn.HeaderText = "受給者証" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "番号"
        Me.JukyushashoBangoDataGridViewTextBoxColumn.Name = "JukyushashoBangoDataGridViewTextBoxColumn"
        Me.JukyushashoBangoDataGridViewTextBoxColumn.ReadOnly = True
        Me.JukyushashoBangoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.JukyushashoBangoDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.JukyushashoBangoDataGridViewTextBoxColumn.Width = 70
        '
        'ShubetsuDataGridViewTextBoxColumn
        '
        Me.ShubetsuDataGridViewTextBoxColumn.DataPropertyName = "Shubetsu"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ShubetsuDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.ShubetsuDataGridViewTextBoxColumn.HeaderText = "種別※1"
        Me.ShubetsuDataGridViewTextBoxColumn.Name = "ShubetsuDataGridViewTextBoxColumn"
        Me.ShubetsuDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShubetsuDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ShubetsuDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ShubetsuDataGridViewTextBoxColumn.Width = 35
        '
        'ServiceTeikyoNengetsuDataGridViewTextBoxColumn
        '
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.DataPropertyName = "ServiceTeikyoNengetsuWareki"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.HeaderText = "サービス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "提供年月"
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.Name = "ServiceTeikyoNengetsuDataGridViewTextBoxColumn"
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.ReadOnly = True
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ServiceTeikyoNengetsuDataGridViewTextBoxColumn.Width = 80
        '
        'ServiceShuruiDataGridViewTextBoxColumn1
        '
        Me.ServiceShuruiDataGridViewTextBoxColumn1.DataPropertyName = "ServiceShurui"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ServiceShuruiDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle8
        Me.ServiceShuruiDataGridViewTextBoxColumn1.HeaderText = "サービス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "種類※2"
        Me.ServiceShuruiDataGridViewTextBoxColumn1.Name = "ServiceShuruiDataGridViewTextBoxColumn1"
        Me.ServiceShuruiDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ServiceShuruiDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ServiceShuruiDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ServiceShuruiDataGridViewTextBoxColumn1.Width = 59
        '
        'ErrCodeDataGridViewTextBoxColumn
        '
        Me.ErrCodeDataGridViewTextBoxColumn.DataPropertyName = "ErrorCode"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ErrCodeDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle9
        Me.ErrCodeDataGridViewTextBoxColumn.HeaderText = "エラー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "コード"
        Me.ErrCodeDataGridViewTextBoxColumn.Name = "ErrCodeDataGridViewTextBoxColumn"
        Me.ErrCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.ErrCodeDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ErrCodeDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ErrCodeDataGridViewTextBoxColumn.Width = 47
        '
        'ErrNaiyoDataGridViewTextBoxColumn
        '
        Me.ErrNaiyoDataGridViewTextBoxColumn.DataPropertyName = "ErrorNaiyo"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(5)
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ErrNaiyoDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.ErrNaiyoDataGridViewTextBoxColumn.HeaderText = "エラー内容"
        Me.ErrNaiyoDataGridViewTextBoxColumn.Name = "ErrNaiyoDataGridViewTextBoxColumn"
        Me.ErrNaiyoDataGridViewTextBoxColumn.ReadOnly = True
        Me.ErrNaiyoDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ErrNaiyoDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ErrNaiyoDataGridViewTextBoxColumn.Width = 189
        '
        'ErrJouhoIchiranDataGridViewTextBoxColumn
        '
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.DataPropertyName = "ErrorJouhoIchiran"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(5)
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle11
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.HeaderText = "エラー情報"
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.Name = "ErrJouhoIchiranDataGridViewTextBoxColumn"
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.ReadOnly = True
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ErrJouhoIchiranDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ErrorsBindingSource
        '
        Me.ErrorsBindingSource.DataMember = "Errors"
        Me.ErrorsBindingSource.DataSource = Me.DstError
        '
        'DstError
        '
        Me.DstError.DataSetName = "dstError"
        Me.DstError.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "PDF"
        Me.SaveFileDialog.Filter = "PDFファイル (*.pdf)|*.pdf"
        Me.SaveFileDialog.RestoreDirectory = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.CaptionText = ""
        Me.cmdSave.Location = New System.Drawing.Point(136, 417)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(130, 30)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "エラー内容保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.CaptionText = ""
        Me.cmdClose.Location = New System.Drawing.Point(632, 417)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(130, 30)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.CaptionText = ""
        Me.cmdPrint.Location = New System.Drawing.Point(0, 417)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(130, 30)
        Me.cmdPrint.TabIndex = 0
        Me.cmdPrint.Text = "印刷"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.CaptionText = ""
        Me.cmdSend.Location = New System.Drawing.Point(496, 417)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(130, 30)
        Me.cmdSend.TabIndex = 3
        Me.cmdSend.Text = "そのまま送信"
        Me.cmdSend.UseVisualStyleBackColor = True
        Me.cmdSend.ViewTsushinIcon = True
        '
        'cmdSyosai
        '
        Me.cmdSyosai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSyosai.CaptionText = ""
        Me.cmdSyosai.Location = New System.Drawing.Point(360, 417)
        Me.cmdSyosai.Name = "cmdSyosai"
        Me.cmdSyosai.Size = New System.Drawing.Size(130, 30)
        Me.cmdSyosai.TabIndex = 2
        Me.cmdSyosai.Text = "エラー詳細表示"
        Me.cmdSyosai.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 26)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "選択"
        '
        'lblSetsumei
        '
        Me.lblSetsumei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSetsumei.AutoSize = True
        Me.lblSetsumei.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetsumei.Location = New System.Drawing.Point(3, 362)
        Me.lblSetsumei.Name = "lblSetsumei"
        Me.lblSetsumei.Size = New System.Drawing.Size(653, 22)
        Me.lblSetsumei.TabIndex = 12
        Me.lblSetsumei.Text = "※1 種別　　　　 ： 請…請求書、明…請求明細書、計…計画相談支援給付費請求書／サービス利用計画作成費請求書、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　　　　　　　サ…サービス提供実績記録票、利…利用者負担上限額管理結果票"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 392)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(551, 11)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "※2 サービス種類 ： 種別がサービス提供実績記録票の場合、様式種別番号の先頭2桁を表示します。"
        '
        'clsFormTorikomiError
        '
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSetsumei)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSyosai)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.dgvDetailes)
        Me.Controls.Add(Me.ClsLabelTitle1)
        Me.Name = "clsFormTorikomiError"
        Me.Size = New System.Drawing.Size(762, 450)
        CType(Me.dgvDetailes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DstError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClsLabelTitle1 As clsLabelTitle
    Friend WithEvents dgvDetailes As clsDataGridViewBase
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DstError As dstError
    Friend WithEvents cmdSave As clsButtonBase
    Friend WithEvents cmdClose As clsButtonBase
    Friend WithEvents cmdPrint As clsButtonBase
    Friend WithEvents cmdSend As clsButtonBase
    Friend WithEvents cmdSyosai As clsButtonBase
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSetsumei As System.Windows.Forms.Label
    Friend WithEvents ShichousonBangouDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JyukyuushashouBangouDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServiceShuruiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ErrJouhouGaiyouDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SoshinDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShichosonBangoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents JukyushashoBangoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ShubetsuDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ServiceTeikyoNengetsuDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ServiceShuruiDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents ErrCodeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ErrNaiyoDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ErrJouhoIchiranDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
End Class
