<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormTorikomiSoshin
    Inherits clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.lblCptJigyosho = New TorneLix.TS.clsLabelCaption()
        Me.lblJigyoshoNo = New TorneLix.TS.clsLabelValue()
        Me.lblJigyoshoName = New TorneLix.TS.clsLabelValue()
        Me.pnlDairinin = New TorneLix.TS.clsPanelBase()
        Me.lblCptDairinin = New TorneLix.TS.clsLabelCaption()
        Me.lblDairininName = New TorneLix.TS.clsLabelValue()
        Me.pnlMove = New TorneLix.TS.clsPanelBase()
        Me.lblCptSeikyuNengetsu = New TorneLix.TS.clsLabelCaption()
        Me.lblNengou = New TorneLix.TS.clsLabelValue()
        Me.txtSeikyuYear = New TorneLix.TS.clsTextBoxBase()
        Me.lblYear = New TorneLix.TS.clsLabelValue()
        Me.txtSeikyuMonth = New TorneLix.TS.clsTextBoxBase()
        Me.lblMonth = New TorneLix.TS.clsLabelValue()
        Me.lblCptSeikyusaki = New TorneLix.TS.clsLabelCaption()
        Me.cmbSeikyusaki = New TorneLix.TS.clsComboBoxBase()
        Me.lblSeikyusaki = New TorneLix.TS.clsLabelValue()
        Me.lblSeikyusakiName = New TorneLix.TS.clsLabelValue()
        Me.ClsSelectWorkPath = New TorneLix.TS.clsSelectWorkPath()
        Me.cmdShoguKaizen = New TorneLix.TS.clsButtonBase()
        Me.pnlAction = New TorneLix.TS.clsPanelAction()
        Me.cmdTorikomi = New TorneLix.TS.clsButtonAction()
        Me.cmdBack = New TorneLix.TS.clsButtonAction()
        Me.dstMaster = New TorneLix.TS.dstMaster()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.M02TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM02TableAdapter()
        Me.pnlDairinin.SuspendLayout()
        Me.pnlMove.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(620, 21)
        Me.lblTitle.Text = "請求情報取込/送信"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptJigyosho
        '
        Me.lblCptJigyosho.Location = New System.Drawing.Point(0, 30)
        Me.lblCptJigyosho.Name = "lblCptJigyosho"
        Me.lblCptJigyosho.Size = New System.Drawing.Size(94, 21)
        Me.lblCptJigyosho.Text = "事業所"
        Me.lblCptJigyosho.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJigyoshoNo
        '
        Me.lblJigyoshoNo.Location = New System.Drawing.Point(93, 30)
        Me.lblJigyoshoNo.Name = "lblJigyoshoNo"
        Me.lblJigyoshoNo.Size = New System.Drawing.Size(90, 21)
        Me.lblJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJigyoshoName
        '
        Me.lblJigyoshoName.AutoEllipsis = True
        Me.lblJigyoshoName.Location = New System.Drawing.Point(182, 30)
        Me.lblJigyoshoName.Name = "lblJigyoshoName"
        Me.lblJigyoshoName.Size = New System.Drawing.Size(418, 21)
        '
        'pnlDairinin
        '
        Me.pnlDairinin.Controls.Add(Me.lblCptDairinin)
        Me.pnlDairinin.Controls.Add(Me.lblDairininName)
        Me.pnlDairinin.Location = New System.Drawing.Point(0, 50)
        Me.pnlDairinin.Name = "pnlDairinin"
        Me.pnlDairinin.Size = New System.Drawing.Size(600, 21)
        '
        'lblCptDairinin
        '
        Me.lblCptDairinin.Location = New System.Drawing.Point(0, 0)
        Me.lblCptDairinin.Name = "lblCptDairinin"
        Me.lblCptDairinin.Size = New System.Drawing.Size(94, 21)
        Me.lblCptDairinin.Text = "代理人"
        Me.lblCptDairinin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDairininName
        '
        Me.lblDairininName.AutoEllipsis = True
        Me.lblDairininName.Location = New System.Drawing.Point(93, 0)
        Me.lblDairininName.Name = "lblDairininName"
        Me.lblDairininName.Size = New System.Drawing.Size(507, 21)
        '
        'pnlMove
        '
        Me.pnlMove.Controls.Add(Me.lblCptSeikyuNengetsu)
        Me.pnlMove.Controls.Add(Me.lblNengou)
        Me.pnlMove.Controls.Add(Me.txtSeikyuYear)
        Me.pnlMove.Controls.Add(Me.lblYear)
        Me.pnlMove.Controls.Add(Me.txtSeikyuMonth)
        Me.pnlMove.Controls.Add(Me.lblMonth)
        Me.pnlMove.Controls.Add(Me.lblCptSeikyusaki)
        Me.pnlMove.Controls.Add(Me.cmbSeikyusaki)
        Me.pnlMove.Controls.Add(Me.lblSeikyusaki)
        Me.pnlMove.Controls.Add(Me.lblSeikyusakiName)
        Me.pnlMove.Controls.Add(Me.ClsSelectWorkPath)
        Me.pnlMove.Controls.Add(Me.cmdShoguKaizen)
        Me.pnlMove.Controls.Add(Me.pnlAction)
        Me.pnlMove.Location = New System.Drawing.Point(0, 70)
        Me.pnlMove.Name = "pnlMove"
        Me.pnlMove.Size = New System.Drawing.Size(620, 300)
        Me.pnlMove.TabIndex = 0
        '
        'lblCptSeikyuNengetsu
        '
        Me.lblCptSeikyuNengetsu.Location = New System.Drawing.Point(0, 0)
        Me.lblCptSeikyuNengetsu.Name = "lblCptSeikyuNengetsu"
        Me.lblCptSeikyuNengetsu.Size = New System.Drawing.Size(94, 21)
        Me.lblCptSeikyuNengetsu.Text = "請求年月"
        Me.lblCptSeikyuNengetsu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNengou
        '
        Me.lblNengou.Location = New System.Drawing.Point(93, 0)
        Me.lblNengou.Name = "lblNengou"
        Me.lblNengou.Size = New System.Drawing.Size(42, 21)
        Me.lblNengou.Text = "令和"
        Me.lblNengou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSeikyuYear
        '
        Me.txtSeikyuYear.CaptionText = "請求年月"
        Me.txtSeikyuYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSeikyuYear.Location = New System.Drawing.Point(134, 0)
        Me.txtSeikyuYear.MaxLength = 2
        Me.txtSeikyuYear.Name = "txtSeikyuYear"
        Me.txtSeikyuYear.Size = New System.Drawing.Size(25, 21)
        Me.txtSeikyuYear.TabIndex = 0
        Me.txtSeikyuYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblYear
        '
        Me.lblYear.Location = New System.Drawing.Point(158, 0)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(21, 21)
        Me.lblYear.Text = "年"
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSeikyuMonth
        '
        Me.txtSeikyuMonth.CaptionText = "請求年月"
        Me.txtSeikyuMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSeikyuMonth.Location = New System.Drawing.Point(178, 0)
        Me.txtSeikyuMonth.MaxLength = 2
        Me.txtSeikyuMonth.Name = "txtSeikyuMonth"
        Me.txtSeikyuMonth.Size = New System.Drawing.Size(25, 21)
        Me.txtSeikyuMonth.TabIndex = 1
        Me.txtSeikyuMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(202, 0)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(21, 21)
        Me.lblMonth.Text = "月"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCptSeikyusaki
        '
        Me.lblCptSeikyusaki.Location = New System.Drawing.Point(0, 20)
        Me.lblCptSeikyusaki.Name = "lblCptSeikyusaki"
        Me.lblCptSeikyusaki.Size = New System.Drawing.Size(94, 21)
        Me.lblCptSeikyusaki.Text = "請求先"
        Me.lblCptSeikyusaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSeikyusaki
        '
        Me.cmbSeikyusaki.CaptionText = "請求先"
        Me.cmbSeikyusaki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeikyusaki.Location = New System.Drawing.Point(93, 20)
        Me.cmbSeikyusaki.Name = "cmbSeikyusaki"
        Me.cmbSeikyusaki.Size = New System.Drawing.Size(50, 21)
        Me.cmbSeikyusaki.TabIndex = 2
        Me.cmbSeikyusaki.Visible = False
        '
        'lblSeikyusaki
        '
        Me.lblSeikyusaki.Location = New System.Drawing.Point(93, 20)
        Me.lblSeikyusaki.Name = "lblSeikyusaki"
        Me.lblSeikyusaki.Size = New System.Drawing.Size(50, 21)
        Me.lblSeikyusaki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSeikyusakiName
        '
        Me.lblSeikyusakiName.Location = New System.Drawing.Point(142, 20)
        Me.lblSeikyusakiName.Name = "lblSeikyusakiName"
        Me.lblSeikyusakiName.Size = New System.Drawing.Size(458, 21)
        '
        'ClsSelectWorkPath
        '
        Me.ClsSelectWorkPath.Location = New System.Drawing.Point(0, 50)
        Me.ClsSelectWorkPath.Name = "ClsSelectWorkPath"
        Me.ClsSelectWorkPath.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectWorkPath.Size = New System.Drawing.Size(600, 162)
        Me.ClsSelectWorkPath.TabIndex = 3
        '
        'cmdShoguKaizen
        '
        Me.cmdShoguKaizen.CaptionText = "処遇改善情報の確認・登録"
        Me.cmdShoguKaizen.Location = New System.Drawing.Point(0, 225)
        Me.cmdShoguKaizen.Name = "cmdShoguKaizen"
        Me.cmdShoguKaizen.Size = New System.Drawing.Size(130, 25)
        Me.cmdShoguKaizen.TabIndex = 4
        Me.cmdShoguKaizen.Text = "処遇改善情報"
        Me.cmdShoguKaizen.UseVisualStyleBackColor = True
        '
        'pnlAction
        '
        Me.pnlAction.Controls.Add(Me.cmdTorikomi)
        Me.pnlAction.Controls.Add(Me.cmdBack)
        Me.pnlAction.Location = New System.Drawing.Point(404, 215)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(196, 40)
        Me.pnlAction.TabIndex = 5
        '
        'cmdTorikomi
        '
        Me.cmdTorikomi.ActionMode = TorneLix.TS.ActionMode.Execute
        Me.cmdTorikomi.CaptionText = "請求情報取込"
        Me.cmdTorikomi.Location = New System.Drawing.Point(103, 5)
        Me.cmdTorikomi.Name = "cmdTorikomi"
        Me.cmdTorikomi.TabIndex = 0
        Me.cmdTorikomi.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ActionMode = TorneLix.TS.ActionMode.Back
        Me.cmdBack.CaptionText = "戻る"
        Me.cmdBack.Location = New System.Drawing.Point(5, 5)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.UseVisualStyleBackColor = True
        Me.cmdBack.Visible = False
        '
        'dstMaster
        '
        Me.dstMaster.DataSetName = "dstMaster"
        Me.dstMaster.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'M01TableAdapter
        '
        Me.M01TableAdapter.ClearBeforeFill = True
        '
        'M02TableAdapter
        '
        Me.M02TableAdapter.ClearBeforeFill = True
        '
        'clsFormTorikomiSoshin
        '
        Me.Controls.Add(Me.pnlMove)
        Me.Controls.Add(Me.pnlDairinin)
        Me.Controls.Add(Me.lblJigyoshoName)
        Me.Controls.Add(Me.lblJigyoshoNo)
        Me.Controls.Add(Me.lblCptJigyosho)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormTorikomiSoshin"
        Me.Size = New System.Drawing.Size(625, 430)
        Me.pnlDairinin.ResumeLayout(False)
        Me.pnlMove.ResumeLayout(False)
        Me.pnlMove.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents lblCptJigyosho As clsLabelCaption
    Friend WithEvents lblJigyoshoNo As clsLabelValue
    Friend WithEvents lblJigyoshoName As clsLabelValue
    Friend WithEvents pnlDairinin As clsPanelBase
    Friend WithEvents lblCptDairinin As clsLabelCaption
    Friend WithEvents lblDairininName As clsLabelValue
    Friend WithEvents pnlMove As clsPanelBase
    Friend WithEvents lblCptSeikyuNengetsu As clsLabelCaption
    Friend WithEvents lblNengou As clsLabelValue
    Friend WithEvents txtSeikyuYear As clsTextBoxBase
    Friend WithEvents lblYear As clsLabelValue
    Friend WithEvents txtSeikyuMonth As clsTextBoxBase
    Friend WithEvents lblMonth As clsLabelValue
    Friend WithEvents lblCptSeikyusaki As clsLabelCaption
    Friend WithEvents cmbSeikyusaki As clsComboBoxBase
    Friend WithEvents lblSeikyusaki As clsLabelValue
    Friend WithEvents lblSeikyusakiName As clsLabelValue
    Friend WithEvents ClsSelectWorkPath As clsSelectWorkPath
    Friend WithEvents cmdShoguKaizen As clsButtonBase
    Friend WithEvents pnlAction As clsPanelAction
    Friend WithEvents cmdTorikomi As clsButtonAction
    Friend WithEvents cmdBack As clsButtonAction
    Friend WithEvents dstMaster As dstMaster
    Friend WithEvents M01TableAdapter As dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents M02TableAdapter As dstMasterTableAdapters.clsM02TableAdapter

End Class
