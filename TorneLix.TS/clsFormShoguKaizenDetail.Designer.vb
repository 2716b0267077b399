<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class clsFormShoguKaizenDetail
    Inherits clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナとの互換性のために必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナとの互換性のために必要です。
    'Windows フォーム デザイナを使用して変更できます。  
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
        Me.lblJigyoshoNoReq = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlKoufuJoutai = New System.Windows.Forms.Panel()
        Me.cmbSyoKaiJyoKofUmu = New clsComboBoxBase()
        Me.txtYear = New clsTextBoxBase()
        Me.lblNengou = New clsLabelValue()
        Me.lblCptSyoKaiJyoSrvShuNam = New clsLabelCaption()
        Me.lblCptSyoKaiJyoCarKbn = New clsLabelCaption()
        Me.lblCptSyoKaiJyoKofUmu = New clsLabelCaption()
        Me.lblCptTekiyouKaishiNengetsu = New clsLabelCaption()
        Me.lblMeiNum = New clsLabelValue()
        Me.lblCptShoguKaizen = New clsLabelCaption()
        Me.lblCptMeiNum = New clsLabelCaption()
        Me.lblSrvShuNam = New clsLabelValue()
        Me.lblCptSrvShuNam = New clsLabelCaption()
        Me.lblJgsNamJ = New clsLabelValue()
        Me.lblJgsNo = New clsLabelValue()
        Me.lblCptJigyousho = New clsLabelCaption()
        Me.ClsPanelAction2 = New clsPanelAction()
        Me.cmdDetailClear = New clsButtonActionSmall()
        Me.cmdDetailDelete = New clsButtonActionSmall()
        Me.cmdDetailUpdate = New clsButtonActionSmall()
        Me.cmdDetailAdd = New clsButtonActionSmall()
        Me.ClsPanelAction1 = New clsPanelAction()
        Me.cmdBack = New clsButtonActionSmall()
        Me.cmdRegister = New clsButtonActionSmall()
        Me.lblTitle = New clsLabelTitle()
        Me.lblYear = New clsLabelValue()
        Me.txtMonth = New clsTextBoxBase()
        Me.lblMonth = New clsLabelValue()
        Me.pnlCareerPathKubun = New System.Windows.Forms.Panel()
        Me.cmbSyoKaiJyoCarKbn = New clsComboBoxBase()
        Me.pnlShutaruJigyoushoService = New System.Windows.Forms.Panel()
        Me.cmbSyoKaiJyoSerShu = New clsComboBoxBase()
        Me.pnlBlankKoufuJoutai = New clsPanelBlank()
        Me.pnlBlankShutaruJigyoushoService = New clsPanelBlank()
        Me.pnlBlankNo = New clsPanelBlank()
        Me.lblShoguKaizenJyoseikin = New clsLabelValue()
        Me.SyoKaiJyoTekStrDate = New clsLabelValue()
        Me.SyoKaiJyoKofUmuNam = New clsLabelValue()
        Me.SyoKaiJyoCarKbnNam = New clsLabelValue()
        Me.SyoKaiJyoSrvShuNam = New clsLabelValue()
        Me.MeiNum = New clsLabelValue()
        Me.dgvList = New clsLabelValue()
        Me.dgvShoguKaizen = New clsDataGridViewBase()
        Me.No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TekiyouKaishiNengetsuDisp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KoufuJyoutaiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShutaruJigyoushoServiceShuruiDisp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CareerPathDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M03BindingSourceView = New System.Windows.Forms.BindingSource(Me.components)
        Me.DstMasterView = New TorneLix.TS.dstMaster()
        Me.lblSyoKaiJyoSrvShuNam = New clsLabelValue()
        Me.M03TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM03TableAdapter()
        Me.ClsPanelBlank1 = New clsPanelBlank()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.pnlKoufuJoutai.SuspendLayout()
        Me.ClsPanelAction2.SuspendLayout()
        Me.ClsPanelAction1.SuspendLayout()
        Me.pnlCareerPathKubun.SuspendLayout()
        Me.pnlShutaruJigyoushoService.SuspendLayout()
        CType(Me.dgvShoguKaizen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.M03BindingSourceView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DstMasterView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblJigyoshoNoReq
        '
        Me.lblJigyoshoNoReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblJigyoshoNoReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJigyoshoNoReq.ForeColor = System.Drawing.Color.Red
        Me.lblJigyoshoNoReq.Location = New System.Drawing.Point(247, 76)
        Me.lblJigyoshoNoReq.Name = "lblJigyoshoNoReq"
        Me.lblJigyoshoNoReq.Size = New System.Drawing.Size(18, 12)
        Me.lblJigyoshoNoReq.TabIndex = 0
        Me.lblJigyoshoNoReq.Text = "※"
        Me.lblJigyoshoNoReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(247, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "※"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(247, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "※"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlKoufuJoutai
        '
        Me.pnlKoufuJoutai.BackColor = System.Drawing.SystemColors.Control
        Me.pnlKoufuJoutai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlKoufuJoutai.Controls.Add(Me.cmbSyoKaiJyoKofUmu)
        Me.pnlKoufuJoutai.Location = New System.Drawing.Point(265, 93)
        Me.pnlKoufuJoutai.Name = "pnlKoufuJoutai"
        Me.pnlKoufuJoutai.Size = New System.Drawing.Size(72, 21)
        Me.pnlKoufuJoutai.TabIndex = 3
        '
        'cmbSyoKaiJyoKofUmu
        '
        Me.cmbSyoKaiJyoKofUmu.CaptionText = "交付の有無"
        Me.cmbSyoKaiJyoKofUmu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSyoKaiJyoKofUmu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyoKaiJyoKofUmu.FormattingEnabled = True
        Me.cmbSyoKaiJyoKofUmu.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSyoKaiJyoKofUmu.Name = "cmbSyoKaiJyoKofUmu"
        Me.cmbSyoKaiJyoKofUmu.Size = New System.Drawing.Size(72, 22)
        Me.cmbSyoKaiJyoKofUmu.TabIndex = 3
        '
        'txtYear
        '
        Me.txtYear.CaptionText = "適用開始年月"
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtYear.Location = New System.Drawing.Point(306, 73)
        Me.txtYear.MaxLength = 2
        Me.txtYear.Name = "txtYear"
        Me.txtYear.ShortcutsEnabled = False
        Me.txtYear.Size = New System.Drawing.Size(25, 21)
        Me.txtYear.TabIndex = 1
        Me.txtYear.Text = "21"
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNengou
        '
        Me.lblNengou.Location = New System.Drawing.Point(265, 73)
        Me.lblNengou.Name = "lblNengou"
        Me.lblNengou.Size = New System.Drawing.Size(42, 21)
        Me.lblNengou.Text = "平成"
        Me.lblNengou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptSyoKaiJyoSrvShuNam
        '
        Me.lblCptSyoKaiJyoSrvShuNam.Location = New System.Drawing.Point(111, 113)
        Me.lblCptSyoKaiJyoSrvShuNam.Name = "lblCptSyoKaiJyoSrvShuNam"
        Me.lblCptSyoKaiJyoSrvShuNam.Size = New System.Drawing.Size(155, 41)
        Me.lblCptSyoKaiJyoSrvShuNam.Text = "主たる事業所" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サービス種類"
        Me.lblCptSyoKaiJyoSrvShuNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptSyoKaiJyoCarKbn
        '
        Me.lblCptSyoKaiJyoCarKbn.Location = New System.Drawing.Point(111, 153)
        Me.lblCptSyoKaiJyoCarKbn.Name = "lblCptSyoKaiJyoCarKbn"
        Me.lblCptSyoKaiJyoCarKbn.Size = New System.Drawing.Size(155, 21)
        Me.lblCptSyoKaiJyoCarKbn.Text = "キャリアパス区分"
        Me.lblCptSyoKaiJyoCarKbn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptSyoKaiJyoKofUmu
        '
        Me.lblCptSyoKaiJyoKofUmu.Location = New System.Drawing.Point(111, 93)
        Me.lblCptSyoKaiJyoKofUmu.Name = "lblCptSyoKaiJyoKofUmu"
        Me.lblCptSyoKaiJyoKofUmu.Size = New System.Drawing.Size(155, 21)
        Me.lblCptSyoKaiJyoKofUmu.Text = "交付の有無"
        Me.lblCptSyoKaiJyoKofUmu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptTekiyouKaishiNengetsu
        '
        Me.lblCptTekiyouKaishiNengetsu.Location = New System.Drawing.Point(111, 73)
        Me.lblCptTekiyouKaishiNengetsu.Name = "lblCptTekiyouKaishiNengetsu"
        Me.lblCptTekiyouKaishiNengetsu.Size = New System.Drawing.Size(155, 21)
        Me.lblCptTekiyouKaishiNengetsu.Text = "適用開始年月"
        Me.lblCptTekiyouKaishiNengetsu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeiNum
        '
        Me.lblMeiNum.Location = New System.Drawing.Point(111, 53)
        Me.lblMeiNum.Name = "lblMeiNum"
        Me.lblMeiNum.Size = New System.Drawing.Size(38, 21)
        Me.lblMeiNum.Text = "1"
        Me.lblMeiNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptShoguKaizen
        '
        Me.lblCptShoguKaizen.Location = New System.Drawing.Point(0, 73)
        Me.lblCptShoguKaizen.Name = "lblCptShoguKaizen"
        Me.lblCptShoguKaizen.Size = New System.Drawing.Size(112, 101)
        Me.lblCptShoguKaizen.Text = "処遇改善助成金"
        Me.lblCptShoguKaizen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptMeiNum
        '
        Me.lblCptMeiNum.Location = New System.Drawing.Point(0, 53)
        Me.lblCptMeiNum.Name = "lblCptMeiNum"
        Me.lblCptMeiNum.Size = New System.Drawing.Size(112, 21)
        Me.lblCptMeiNum.Text = "No."
        Me.lblCptMeiNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSrvShuNam
        '
        Me.lblSrvShuNam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSrvShuNam.AutoEllipsis = True
        Me.lblSrvShuNam.Location = New System.Drawing.Point(443, 21)
        Me.lblSrvShuNam.Name = "lblSrvShuNam"
        Me.lblSrvShuNam.Size = New System.Drawing.Size(208, 21)
        Me.lblSrvShuNam.Text = "指定医療機関（肢体不自由児）"
        '
        'lblCptSrvShuNam
        '
        Me.lblCptSrvShuNam.Location = New System.Drawing.Point(350, 21)
        Me.lblCptSrvShuNam.Name = "lblCptSrvShuNam"
        Me.lblCptSrvShuNam.Size = New System.Drawing.Size(94, 21)
        Me.lblCptSrvShuNam.Text = "サービス種類"
        Me.lblCptSrvShuNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblJgsNo.Text = "1311111111"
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
        'ClsPanelAction2
        '
        Me.ClsPanelAction2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelAction2.Controls.Add(Me.cmdDetailClear)
        Me.ClsPanelAction2.Controls.Add(Me.cmdDetailDelete)
        Me.ClsPanelAction2.Controls.Add(Me.cmdDetailUpdate)
        Me.ClsPanelAction2.Controls.Add(Me.cmdDetailAdd)
        Me.ClsPanelAction2.Location = New System.Drawing.Point(661, 66)
        Me.ClsPanelAction2.Name = "ClsPanelAction2"
        Me.ClsPanelAction2.Size = New System.Drawing.Size(100, 114)
        Me.ClsPanelAction2.TabIndex = 7
        '
        'cmdDetailClear
        '
        Me.cmdDetailClear.ActionMode = ActionMode.detailClear
        Me.cmdDetailClear.CaptionText = "明細クリア"
        Me.cmdDetailClear.Location = New System.Drawing.Point(5, 84)
        Me.cmdDetailClear.Name = "cmdDetailClear"
        Me.cmdDetailClear.TabIndex = 9
        Me.cmdDetailClear.UseVisualStyleBackColor = True
        '
        'cmdDetailDelete
        '
        Me.cmdDetailDelete.ActionMode = ActionMode.detailDelete
        Me.cmdDetailDelete.CaptionText = "明細削除"
        Me.cmdDetailDelete.Location = New System.Drawing.Point(5, 57)
        Me.cmdDetailDelete.Name = "cmdDetailDelete"
        Me.cmdDetailDelete.TabIndex = 8
        Me.cmdDetailDelete.UseVisualStyleBackColor = True
        '
        'cmdDetailUpdate
        '
        Me.cmdDetailUpdate.ActionMode = ActionMode.detailUpdate
        Me.cmdDetailUpdate.CaptionText = "明細修正"
        Me.cmdDetailUpdate.Location = New System.Drawing.Point(5, 30)
        Me.cmdDetailUpdate.Name = "cmdDetailUpdate"
        Me.cmdDetailUpdate.TabIndex = 7
        Me.cmdDetailUpdate.UseVisualStyleBackColor = True
        '
        'cmdDetailAdd
        '
        Me.cmdDetailAdd.ActionMode = ActionMode.detailAdd
        Me.cmdDetailAdd.CaptionText = "明細追加"
        Me.cmdDetailAdd.Location = New System.Drawing.Point(5, 3)
        Me.cmdDetailAdd.Name = "cmdDetailAdd"
        Me.cmdDetailAdd.TabIndex = 6
        Me.cmdDetailAdd.UseVisualStyleBackColor = True
        '
        'ClsPanelAction1
        '
        Me.ClsPanelAction1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelAction1.Controls.Add(Me.cmdBack)
        Me.ClsPanelAction1.Controls.Add(Me.cmdRegister)
        Me.ClsPanelAction1.Location = New System.Drawing.Point(661, 0)
        Me.ClsPanelAction1.Name = "ClsPanelAction1"
        Me.ClsPanelAction1.Size = New System.Drawing.Size(100, 60)
        Me.ClsPanelAction1.TabIndex = 10
        '
        'cmdBack
        '
        Me.cmdBack.ActionMode = ActionMode.Close
        Me.cmdBack.CaptionText = "閉じる"
        Me.cmdBack.Location = New System.Drawing.Point(5, 30)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.TabIndex = 11
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdRegister
        '
        Me.cmdRegister.ActionMode = ActionMode.Register
        Me.cmdRegister.CaptionText = "登録"
        Me.cmdRegister.Location = New System.Drawing.Point(5, 3)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.TabIndex = 10
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(651, 21)
        Me.lblTitle.Text = "処遇改善情報(明細)"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(330, 73)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(21, 21)
        Me.lblYear.Text = "年"
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMonth
        '
        Me.txtMonth.CaptionText = "適用開始年月"
        Me.txtMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMonth.Location = New System.Drawing.Point(350, 73)
        Me.txtMonth.MaxLength = 2
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.ShortcutsEnabled = False
        Me.txtMonth.Size = New System.Drawing.Size(25, 21)
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.Text = "12"
        Me.txtMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(374, 73)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(21, 21)
        Me.lblMonth.Text = "月"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCareerPathKubun
        '
        Me.pnlCareerPathKubun.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCareerPathKubun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCareerPathKubun.Controls.Add(Me.cmbSyoKaiJyoCarKbn)
        Me.pnlCareerPathKubun.Location = New System.Drawing.Point(265, 153)
        Me.pnlCareerPathKubun.Name = "pnlCareerPathKubun"
        Me.pnlCareerPathKubun.Size = New System.Drawing.Size(300, 21)
        Me.pnlCareerPathKubun.TabIndex = 5
        '
        'cmbSyoKaiJyoCarKbn
        '
        Me.cmbSyoKaiJyoCarKbn.CaptionText = "キャリアパス区分"
        Me.cmbSyoKaiJyoCarKbn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSyoKaiJyoCarKbn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyoKaiJyoCarKbn.FormattingEnabled = True
        Me.cmbSyoKaiJyoCarKbn.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSyoKaiJyoCarKbn.Name = "cmbSyoKaiJyoCarKbn"
        Me.cmbSyoKaiJyoCarKbn.Size = New System.Drawing.Size(300, 22)
        Me.cmbSyoKaiJyoCarKbn.TabIndex = 5
        '
        'pnlShutaruJigyoushoService
        '
        Me.pnlShutaruJigyoushoService.BackColor = System.Drawing.SystemColors.Control
        Me.pnlShutaruJigyoushoService.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlShutaruJigyoushoService.Controls.Add(Me.cmbSyoKaiJyoSerShu)
        Me.pnlShutaruJigyoushoService.Location = New System.Drawing.Point(265, 113)
        Me.pnlShutaruJigyoushoService.Name = "pnlShutaruJigyoushoService"
        Me.pnlShutaruJigyoushoService.Size = New System.Drawing.Size(72, 21)
        Me.pnlShutaruJigyoushoService.TabIndex = 4
        '
        'cmbSyoKaiJyoSerShu
        '
        Me.cmbSyoKaiJyoSerShu.CaptionText = "主たる事業所サービス種類"
        Me.cmbSyoKaiJyoSerShu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSyoKaiJyoSerShu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyoKaiJyoSerShu.FormattingEnabled = True
        Me.cmbSyoKaiJyoSerShu.Location = New System.Drawing.Point(-1, -1)
        Me.cmbSyoKaiJyoSerShu.Name = "cmbSyoKaiJyoSerShu"
        Me.cmbSyoKaiJyoSerShu.Size = New System.Drawing.Size(72, 22)
        Me.cmbSyoKaiJyoSerShu.TabIndex = 4
        '
        'pnlBlankKoufuJoutai
        '
        Me.pnlBlankKoufuJoutai.Location = New System.Drawing.Point(336, 93)
        Me.pnlBlankKoufuJoutai.Name = "pnlBlankKoufuJoutai"
        Me.pnlBlankKoufuJoutai.Size = New System.Drawing.Size(229, 21)
        Me.pnlBlankKoufuJoutai.TabIndex = 7
        '
        'pnlBlankShutaruJigyoushoService
        '
        Me.pnlBlankShutaruJigyoushoService.Location = New System.Drawing.Point(336, 113)
        Me.pnlBlankShutaruJigyoushoService.Name = "pnlBlankShutaruJigyoushoService"
        Me.pnlBlankShutaruJigyoushoService.Size = New System.Drawing.Size(229, 21)
        Me.pnlBlankShutaruJigyoushoService.TabIndex = 7
        '
        'pnlBlankNo
        '
        Me.pnlBlankNo.Location = New System.Drawing.Point(148, 53)
        Me.pnlBlankNo.Name = "pnlBlankNo"
        Me.pnlBlankNo.Size = New System.Drawing.Size(417, 21)
        Me.pnlBlankNo.TabIndex = 8
        '
        'lblShoguKaizenJyoseikin
        '
        Me.lblShoguKaizenJyoseikin.Location = New System.Drawing.Point(86, 186)
        Me.lblShoguKaizenJyoseikin.Name = "lblShoguKaizenJyoseikin"
        Me.lblShoguKaizenJyoseikin.Size = New System.Drawing.Size(655, 21)
        Me.lblShoguKaizenJyoseikin.Text = "処遇改善助成金"
        Me.lblShoguKaizenJyoseikin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SyoKaiJyoTekStrDate
        '
        Me.SyoKaiJyoTekStrDate.Location = New System.Drawing.Point(86, 206)
        Me.SyoKaiJyoTekStrDate.Name = "SyoKaiJyoTekStrDate"
        Me.SyoKaiJyoTekStrDate.Size = New System.Drawing.Size(117, 21)
        Me.SyoKaiJyoTekStrDate.Text = "適用開始年月"
        Me.SyoKaiJyoTekStrDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SyoKaiJyoKofUmuNam
        '
        Me.SyoKaiJyoKofUmuNam.Location = New System.Drawing.Point(202, 206)
        Me.SyoKaiJyoKofUmuNam.Name = "SyoKaiJyoKofUmuNam"
        Me.SyoKaiJyoKofUmuNam.Size = New System.Drawing.Size(91, 21)
        Me.SyoKaiJyoKofUmuNam.Text = "交付の有無"
        Me.SyoKaiJyoKofUmuNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SyoKaiJyoCarKbnNam
        '
        Me.SyoKaiJyoCarKbnNam.Location = New System.Drawing.Point(501, 206)
        Me.SyoKaiJyoCarKbnNam.Name = "SyoKaiJyoCarKbnNam"
        Me.SyoKaiJyoCarKbnNam.Size = New System.Drawing.Size(240, 21)
        Me.SyoKaiJyoCarKbnNam.Text = "キャリアパス区分"
        Me.SyoKaiJyoCarKbnNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SyoKaiJyoSrvShuNam
        '
        Me.SyoKaiJyoSrvShuNam.Location = New System.Drawing.Point(292, 206)
        Me.SyoKaiJyoSrvShuNam.Name = "SyoKaiJyoSrvShuNam"
        Me.SyoKaiJyoSrvShuNam.Size = New System.Drawing.Size(210, 21)
        Me.SyoKaiJyoSrvShuNam.Text = "主たる事業所サービス種類"
        Me.SyoKaiJyoSrvShuNam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MeiNum
        '
        Me.MeiNum.Location = New System.Drawing.Point(43, 186)
        Me.MeiNum.Name = "MeiNum"
        Me.MeiNum.Size = New System.Drawing.Size(44, 41)
        Me.MeiNum.Text = "No."
        Me.MeiNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvList
        '
        Me.dgvList.Location = New System.Drawing.Point(0, 186)
        Me.dgvList.Name = "dgvList"
        Me.dgvList.Size = New System.Drawing.Size(44, 41)
        Me.dgvList.Text = "選択"
        Me.dgvList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvShoguKaizen
        '
        Me.dgvShoguKaizen.AllowUserToAddRows = False
        Me.dgvShoguKaizen.AllowUserToDeleteRows = False
        Me.dgvShoguKaizen.AllowUserToResizeColumns = False
        Me.dgvShoguKaizen.AllowUserToResizeRows = False
        Me.dgvShoguKaizen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvShoguKaizen.AutoGenerateColumns = False
        Me.dgvShoguKaizen.BackgroundColor = System.Drawing.Color.Silver
        Me.dgvShoguKaizen.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvShoguKaizen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvShoguKaizen.ColumnHeadersVisible = False
        Me.dgvShoguKaizen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.No, Me.TekiyouKaishiNengetsuDisp, Me.KoufuJyoutaiDataGridViewTextBoxColumn, Me.ShutaruJigyoushoServiceShuruiDisp, Me.CareerPathDataGridViewTextBoxColumn})
        Me.dgvShoguKaizen.DataSource = Me.M03BindingSourceView
        Me.dgvShoguKaizen.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvShoguKaizen.Location = New System.Drawing.Point(0, 226)
        Me.dgvShoguKaizen.MultiSelect = False
        Me.dgvShoguKaizen.Name = "dgvShoguKaizen"
        Me.dgvShoguKaizen.ReadOnly = True
        Me.dgvShoguKaizen.RowHeadersWidth = 43
        Me.dgvShoguKaizen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvShoguKaizen.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvShoguKaizen.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.dgvShoguKaizen.RowTemplate.Height = 21
        Me.dgvShoguKaizen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvShoguKaizen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvShoguKaizen.Size = New System.Drawing.Size(759, 213)
        Me.dgvShoguKaizen.StandardTab = True
        Me.dgvShoguKaizen.TabIndex = 6
        Me.dgvShoguKaizen.TabStop = False
        '
        'No
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.No.DefaultCellStyle = DataGridViewCellStyle2
        Me.No.HeaderText = "No."
        Me.No.Name = "No"
        Me.No.ReadOnly = True
        Me.No.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.No.Width = 43
        '
        'TekiyouKaishiNengetsuDisp
        '
        Me.TekiyouKaishiNengetsuDisp.DataPropertyName = "TekiyouKaishiNengetsuDisp"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TekiyouKaishiNengetsuDisp.DefaultCellStyle = DataGridViewCellStyle3
        Me.TekiyouKaishiNengetsuDisp.HeaderText = "TekiyouKaishiNengetsuDisp"
        Me.TekiyouKaishiNengetsuDisp.Name = "TekiyouKaishiNengetsuDisp"
        Me.TekiyouKaishiNengetsuDisp.ReadOnly = True
        Me.TekiyouKaishiNengetsuDisp.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TekiyouKaishiNengetsuDisp.Width = 116
        '
        'KoufuJyoutaiDataGridViewTextBoxColumn
        '
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.DataPropertyName = "KoufuJyoutai"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.HeaderText = "KoufuJyoutai"
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.Name = "KoufuJyoutaiDataGridViewTextBoxColumn"
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.ReadOnly = True
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KoufuJyoutaiDataGridViewTextBoxColumn.Width = 90
        '
        'ShutaruJigyoushoServiceShuruiDisp
        '
        Me.ShutaruJigyoushoServiceShuruiDisp.DataPropertyName = "ShutaruJigyoushoServiceShuruiDisp"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ShutaruJigyoushoServiceShuruiDisp.DefaultCellStyle = DataGridViewCellStyle5
        Me.ShutaruJigyoushoServiceShuruiDisp.HeaderText = "ShutaruJigyoushoServiceShuruiDisp"
        Me.ShutaruJigyoushoServiceShuruiDisp.Name = "ShutaruJigyoushoServiceShuruiDisp"
        Me.ShutaruJigyoushoServiceShuruiDisp.ReadOnly = True
        Me.ShutaruJigyoushoServiceShuruiDisp.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ShutaruJigyoushoServiceShuruiDisp.Width = 209
        '
        'CareerPathDataGridViewTextBoxColumn
        '
        Me.CareerPathDataGridViewTextBoxColumn.DataPropertyName = "CareerPath"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CareerPathDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.CareerPathDataGridViewTextBoxColumn.HeaderText = "CareerPath"
        Me.CareerPathDataGridViewTextBoxColumn.Name = "CareerPathDataGridViewTextBoxColumn"
        Me.CareerPathDataGridViewTextBoxColumn.ReadOnly = True
        Me.CareerPathDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CareerPathDataGridViewTextBoxColumn.Width = 239
        '
        'M03BindingSourceView
        '
        Me.M03BindingSourceView.DataMember = "M03"
        Me.M03BindingSourceView.DataSource = Me.DstMasterView
        '
        'DstMasterView
        '
        Me.DstMasterView.DataSetName = "dstMaster"
        Me.DstMasterView.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'lblSyoKaiJyoSrvShuNam
        '
        Me.lblSyoKaiJyoSrvShuNam.AutoEllipsis = True
        Me.lblSyoKaiJyoSrvShuNam.Location = New System.Drawing.Point(265, 133)
        Me.lblSyoKaiJyoSrvShuNam.Name = "lblSyoKaiJyoSrvShuNam"
        Me.lblSyoKaiJyoSrvShuNam.Size = New System.Drawing.Size(300, 21)
        '
        'M03TableAdapter
        '
        Me.M03TableAdapter.ClearBeforeFill = True
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(394, 73)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(171, 21)
        Me.ClsPanelBlank1.TabIndex = 8
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.BackColor = System.Drawing.Color.Navy
        Me.lblRequired.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(514, 6)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(135, 12)
        Me.lblRequired.TabIndex = 515
        Me.lblRequired.Text = "※は必須入力項目です"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clsFormShoguKaizenDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.ClsPanelBlank1)
        Me.Controls.Add(Me.lblSyoKaiJyoSrvShuNam)
        Me.Controls.Add(Me.dgvShoguKaizen)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.MeiNum)
        Me.Controls.Add(Me.SyoKaiJyoSrvShuNam)
        Me.Controls.Add(Me.SyoKaiJyoCarKbnNam)
        Me.Controls.Add(Me.SyoKaiJyoKofUmuNam)
        Me.Controls.Add(Me.SyoKaiJyoTekStrDate)
        Me.Controls.Add(Me.lblShoguKaizenJyoseikin)
        Me.Controls.Add(Me.pnlBlankNo)
        Me.Controls.Add(Me.pnlBlankShutaruJigyoushoService)
        Me.Controls.Add(Me.pnlBlankKoufuJoutai)
        Me.Controls.Add(Me.txtMonth)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.pnlShutaruJigyoushoService)
        Me.Controls.Add(Me.pnlCareerPathKubun)
        Me.Controls.Add(Me.pnlKoufuJoutai)
        Me.Controls.Add(Me.txtYear)
        Me.Controls.Add(Me.lblNengou)
        Me.Controls.Add(Me.lblCptSyoKaiJyoSrvShuNam)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCptSyoKaiJyoCarKbn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblJigyoshoNoReq)
        Me.Controls.Add(Me.lblCptSyoKaiJyoKofUmu)
        Me.Controls.Add(Me.lblCptTekiyouKaishiNengetsu)
        Me.Controls.Add(Me.lblMeiNum)
        Me.Controls.Add(Me.lblCptShoguKaizen)
        Me.Controls.Add(Me.lblCptMeiNum)
        Me.Controls.Add(Me.lblSrvShuNam)
        Me.Controls.Add(Me.lblCptSrvShuNam)
        Me.Controls.Add(Me.lblJgsNamJ)
        Me.Controls.Add(Me.lblJgsNo)
        Me.Controls.Add(Me.lblCptJigyousho)
        Me.Controls.Add(Me.ClsPanelAction2)
        Me.Controls.Add(Me.ClsPanelAction1)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormShoguKaizenDetail"
        Me.Size = New System.Drawing.Size(761, 440)
        Me.pnlKoufuJoutai.ResumeLayout(False)
        Me.ClsPanelAction2.ResumeLayout(False)
        Me.ClsPanelAction1.ResumeLayout(False)
        Me.pnlCareerPathKubun.ResumeLayout(False)
        Me.pnlShutaruJigyoushoService.ResumeLayout(False)
        CType(Me.dgvShoguKaizen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.M03BindingSourceView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DstMasterView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents ClsPanelAction1 As clsPanelAction
    Friend WithEvents cmdBack As clsButtonActionSmall
    Friend WithEvents cmdRegister As clsButtonActionSmall
    Friend WithEvents ClsPanelAction2 As clsPanelAction
    Friend WithEvents cmdDetailClear As clsButtonActionSmall
    Friend WithEvents cmdDetailDelete As clsButtonActionSmall
    Friend WithEvents cmdDetailUpdate As clsButtonActionSmall
    Friend WithEvents cmdDetailAdd As clsButtonActionSmall
    Friend WithEvents lblCptJigyousho As clsLabelCaption
    Friend WithEvents lblJgsNo As clsLabelValue
    Friend WithEvents lblJgsNamJ As clsLabelValue
    Friend WithEvents lblCptSrvShuNam As clsLabelCaption
    Friend WithEvents lblSrvShuNam As clsLabelValue
    Friend WithEvents lblCptMeiNum As clsLabelCaption
    Friend WithEvents lblCptShoguKaizen As clsLabelCaption
    Friend WithEvents lblMeiNum As clsLabelValue
    Friend WithEvents lblCptTekiyouKaishiNengetsu As clsLabelCaption
    Friend WithEvents lblCptSyoKaiJyoKofUmu As clsLabelCaption
    Friend WithEvents lblJigyoshoNoReq As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCptSyoKaiJyoCarKbn As clsLabelCaption
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCptSyoKaiJyoSrvShuNam As clsLabelCaption
    Friend WithEvents lblNengou As clsLabelValue
    Friend WithEvents txtYear As clsTextBoxBase
    Friend WithEvents pnlKoufuJoutai As System.Windows.Forms.Panel
    Friend WithEvents cmbSyoKaiJyoKofUmu As clsComboBoxBase
    Friend WithEvents lblYear As clsLabelValue
    Friend WithEvents txtMonth As clsTextBoxBase
    Friend WithEvents lblMonth As clsLabelValue
    Friend WithEvents pnlCareerPathKubun As System.Windows.Forms.Panel
    Friend WithEvents cmbSyoKaiJyoCarKbn As clsComboBoxBase
    Friend WithEvents pnlShutaruJigyoushoService As System.Windows.Forms.Panel
    Friend WithEvents cmbSyoKaiJyoSerShu As clsComboBoxBase
    Friend WithEvents pnlBlankKoufuJoutai As clsPanelBlank
    Friend WithEvents pnlBlankShutaruJigyoushoService As clsPanelBlank
    Friend WithEvents pnlBlankNo As clsPanelBlank
    Friend WithEvents lblShoguKaizenJyoseikin As clsLabelValue
    Friend WithEvents SyoKaiJyoTekStrDate As clsLabelValue
    Friend WithEvents SyoKaiJyoKofUmuNam As clsLabelValue
    Friend WithEvents SyoKaiJyoCarKbnNam As clsLabelValue
    Friend WithEvents SyoKaiJyoSrvShuNam As clsLabelValue
    Friend WithEvents MeiNum As clsLabelValue
    Friend WithEvents dgvList As clsLabelValue
    Friend WithEvents dgvShoguKaizen As clsDataGridViewBase
    Friend WithEvents M03BindingSourceView As System.Windows.Forms.BindingSource
    Friend WithEvents lblSyoKaiJyoSrvShuNam As clsLabelValue
    Friend WithEvents M03TableAdapter As dstMasterTableAdapters.clsM03TableAdapter
    Friend WithEvents ClsPanelBlank1 As clsPanelBlank
    Friend WithEvents DstMasterView As dstMaster
    Friend WithEvents ShutaruJigyoushoServiceShuruiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TekiyouKaishiNengetsuDisp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KoufuJyoutaiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShutaruJigyoushoServiceShuruiDisp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CareerPathDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
