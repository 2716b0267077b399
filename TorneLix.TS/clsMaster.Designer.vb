<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class clsMaster
    Inherits clsUserControlBase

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
        Me.M01BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstMaster = New TorneLix.TS.dstMaster()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlActionBottom = New TorneLix.TS.clsPanelAction()
        Me.cmdBackBottom = New TorneLix.TS.clsButtonAction()
        Me.cmdRegisterBottom = New TorneLix.TS.clsButtonAction()
        Me.cmdDeleteBottom = New TorneLix.TS.clsButtonAction()
        Me.cmdClearBottom = New TorneLix.TS.clsButtonAction()
        Me.pnlActionRight = New TorneLix.TS.clsPanelAction()
        Me.cmdRegisterRight = New TorneLix.TS.clsButtonAction()
        Me.cmdDeleteRight = New TorneLix.TS.clsButtonAction()
        Me.cmdClearRight = New TorneLix.TS.clsButtonAction()
        Me.cmdBack = New TorneLix.TS.clsButtonAction()
        Me.pnlMaster = New System.Windows.Forms.Panel()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.pnlMove = New System.Windows.Forms.Panel()
        Me.pnlPassword = New System.Windows.Forms.Panel()
        Me.txtPassword = New TorneLix.TS.clsTextBoxBase()
        Me.lblPasswordReq = New System.Windows.Forms.Label()
        Me.ClsPanelBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.lblWarning = New TorneLix.TS.clsLabelBase()
        Me.lblPasswordValue = New TorneLix.TS.clsLabelValue()
        Me.lblPassword = New TorneLix.TS.clsLabelCaption()
        Me.lblDaihyoshaShokumeiReq = New System.Windows.Forms.Label()
        Me.lblDaihyoshaSimeiKanjiReq = New System.Windows.Forms.Label()
        Me.lblDaihyoshaSimeiKanaReq = New System.Windows.Forms.Label()
        Me.lblDenwaReq = New System.Windows.Forms.Label()
        Me.lblJushoKanjiReq = New System.Windows.Forms.Label()
        Me.lblJushoKanaReq = New System.Windows.Forms.Label()
        Me.lblYubinBangoReq = New System.Windows.Forms.Label()
        Me.lblMeishoKanaReq = New System.Windows.Forms.Label()
        Me.lblMeishoKanjiReq = New System.Windows.Forms.Label()
        Me.lblYubinBangoKigo = New TorneLix.TS.clsLabelValue()
        Me.pnlBlank4 = New TorneLix.TS.clsPanelBlank()
        Me.pnlBlank3 = New TorneLix.TS.clsPanelBlank()
        Me.pnlBlank2 = New TorneLix.TS.clsPanelBlank()
        Me.txtMail = New TorneLix.TS.clsTextBoxBase()
        Me.txtDaihyoshaShokumei = New TorneLix.TS.clsTextBoxBase()
        Me.txtDaihyoshaSimeiKanji = New TorneLix.TS.clsTextBoxBase()
        Me.txtDaihyoshaSimeiKana = New TorneLix.TS.clsTextBoxBase()
        Me.txtFax = New TorneLix.TS.clsTextBoxBase()
        Me.txtDenwa = New TorneLix.TS.clsTextBoxBase()
        Me.txtJushoKanji = New TorneLix.TS.clsTextBoxBase()
        Me.txtJushoKana = New TorneLix.TS.clsTextBoxBase()
        Me.txtYubinBango = New TorneLix.TS.clsMaskedTextBoxYubin()
        Me.txtMeishoKanji = New TorneLix.TS.clsTextBoxBase()
        Me.txtMeishoKana = New TorneLix.TS.clsTextBoxBase()
        Me.lblMail = New TorneLix.TS.clsLabelCaption()
        Me.lblDaihyoshaShokumei = New TorneLix.TS.clsLabelCaption()
        Me.lblDaihyoshaSimeiKanji = New TorneLix.TS.clsLabelCaption()
        Me.lblDaihyoshaSimeiKana = New TorneLix.TS.clsLabelCaption()
        Me.lblDaihyosha = New TorneLix.TS.clsLabelCaption()
        Me.lblFax = New TorneLix.TS.clsLabelCaption()
        Me.lblDenwa = New TorneLix.TS.clsLabelCaption()
        Me.lblJushoKanji = New TorneLix.TS.clsLabelCaption()
        Me.lblJushoKana = New TorneLix.TS.clsLabelCaption()
        Me.lblJusho = New TorneLix.TS.clsLabelCaption()
        Me.lblYubinBango = New TorneLix.TS.clsLabelCaption()
        Me.lblMeishoKanji = New TorneLix.TS.clsLabelCaption()
        Me.lblMeishoKana = New TorneLix.TS.clsLabelCaption()
        Me.lblMeisho = New TorneLix.TS.clsLabelCaption()
        Me.pnlJigyosho = New System.Windows.Forms.Panel()
        Me.lblJigyoshoNoReq = New System.Windows.Forms.Label()
        Me.pnlJigyoshoNo = New System.Windows.Forms.Panel()
        Me.txtJigyoshoNo = New TorneLix.TS.clsTextBoxBase()
        Me.pnlBlank1 = New TorneLix.TS.clsPanelBlank()
        Me.lblJigyoshoNo = New TorneLix.TS.clsLabelCaption()
        Me.lblTitle = New TorneLix.TS.clsLabelTitle()
        Me.TableLayoutPanelMaster = New System.Windows.Forms.TableLayoutPanel()
        Me.M02TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM02TableAdapter()
        Me.M02BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.T01TableAdapter = New TorneLix.TS.dstTransactionTableAdapters.clsT01TableAdapter()
        Me.M03TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM03TableAdapter()
        Me.M01KeyViewBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.M01KeyViewTableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01KeyViewTableAdapter()
        CType(Me.M01BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlActionBottom.SuspendLayout()
        Me.pnlActionRight.SuspendLayout()
        Me.pnlMaster.SuspendLayout()
        Me.pnlMove.SuspendLayout()
        Me.pnlPassword.SuspendLayout()
        Me.ClsPanelBlank1.SuspendLayout()
        Me.pnlJigyosho.SuspendLayout()
        Me.pnlJigyoshoNo.SuspendLayout()
        Me.TableLayoutPanelMaster.SuspendLayout()
        CType(Me.M02BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'M01BindingSource
        '
        Me.M01BindingSource.DataMember = "M01"
        Me.M01BindingSource.DataSource = Me.dstMaster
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
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Controls.Add(Me.pnlActionBottom)
        Me.pnlBottom.Location = New System.Drawing.Point(3, 404)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(648, 43)
        Me.pnlBottom.TabIndex = 2
        '
        'pnlActionBottom
        '
        Me.pnlActionBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlActionBottom.Controls.Add(Me.cmdBackBottom)
        Me.pnlActionBottom.Controls.Add(Me.cmdRegisterBottom)
        Me.pnlActionBottom.Controls.Add(Me.cmdDeleteBottom)
        Me.pnlActionBottom.Controls.Add(Me.cmdClearBottom)
        Me.pnlActionBottom.Location = New System.Drawing.Point(362, 0)
        Me.pnlActionBottom.Name = "pnlActionBottom"
        Me.pnlActionBottom.Size = New System.Drawing.Size(286, 43)
        Me.pnlActionBottom.TabIndex = 0
        '
        'cmdBackBottom
        '
        Me.cmdBackBottom.ActionMode = TorneLix.TS.ActionMode.Back
        Me.cmdBackBottom.CaptionText = "戻る"
        Me.cmdBackBottom.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBackBottom.Location = New System.Drawing.Point(191, 5)
        Me.cmdBackBottom.Name = "cmdBackBottom"
        Me.cmdBackBottom.TabIndex = 4
        Me.cmdBackBottom.UseVisualStyleBackColor = True
        '
        'cmdRegisterBottom
        '
        Me.cmdRegisterBottom.ActionMode = TorneLix.TS.ActionMode.Register
        Me.cmdRegisterBottom.CaptionText = "登録"
        Me.cmdRegisterBottom.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRegisterBottom.Location = New System.Drawing.Point(5, 5)
        Me.cmdRegisterBottom.Name = "cmdRegisterBottom"
        Me.cmdRegisterBottom.TabIndex = 0
        Me.cmdRegisterBottom.UseVisualStyleBackColor = True
        '
        'cmdDeleteBottom
        '
        Me.cmdDeleteBottom.ActionMode = TorneLix.TS.ActionMode.Delete
        Me.cmdDeleteBottom.CaptionText = "削除"
        Me.cmdDeleteBottom.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDeleteBottom.Location = New System.Drawing.Point(98, 5)
        Me.cmdDeleteBottom.Name = "cmdDeleteBottom"
        Me.cmdDeleteBottom.TabIndex = 1
        Me.cmdDeleteBottom.UseVisualStyleBackColor = True
        '
        'cmdClearBottom
        '
        Me.cmdClearBottom.ActionMode = TorneLix.TS.ActionMode.Clear
        Me.cmdClearBottom.CaptionText = "クリア"
        Me.cmdClearBottom.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearBottom.Location = New System.Drawing.Point(191, 5)
        Me.cmdClearBottom.Name = "cmdClearBottom"
        Me.cmdClearBottom.TabIndex = 2
        Me.cmdClearBottom.UseVisualStyleBackColor = True
        '
        'pnlActionRight
        '
        Me.pnlActionRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlActionRight.Controls.Add(Me.cmdRegisterRight)
        Me.pnlActionRight.Controls.Add(Me.cmdDeleteRight)
        Me.pnlActionRight.Controls.Add(Me.cmdClearRight)
        Me.pnlActionRight.Controls.Add(Me.cmdBack)
        Me.pnlActionRight.Location = New System.Drawing.Point(657, 3)
        Me.pnlActionRight.Name = "pnlActionRight"
        Me.pnlActionRight.Size = New System.Drawing.Size(100, 148)
        Me.pnlActionRight.TabIndex = 1
        '
        'cmdRegisterRight
        '
        Me.cmdRegisterRight.ActionMode = TorneLix.TS.ActionMode.Register
        Me.cmdRegisterRight.CaptionText = "登録"
        Me.cmdRegisterRight.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRegisterRight.Location = New System.Drawing.Point(5, 5)
        Me.cmdRegisterRight.Name = "cmdRegisterRight"
        Me.cmdRegisterRight.TabIndex = 0
        Me.cmdRegisterRight.UseVisualStyleBackColor = True
        '
        'cmdDeleteRight
        '
        Me.cmdDeleteRight.ActionMode = TorneLix.TS.ActionMode.Delete
        Me.cmdDeleteRight.CaptionText = "削除"
        Me.cmdDeleteRight.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDeleteRight.Location = New System.Drawing.Point(5, 40)
        Me.cmdDeleteRight.Name = "cmdDeleteRight"
        Me.cmdDeleteRight.TabIndex = 1
        Me.cmdDeleteRight.UseVisualStyleBackColor = True
        '
        'cmdClearRight
        '
        Me.cmdClearRight.ActionMode = TorneLix.TS.ActionMode.Clear
        Me.cmdClearRight.CaptionText = "クリア"
        Me.cmdClearRight.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClearRight.Location = New System.Drawing.Point(5, 75)
        Me.cmdClearRight.Name = "cmdClearRight"
        Me.cmdClearRight.TabIndex = 2
        Me.cmdClearRight.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ActionMode = TorneLix.TS.ActionMode.Back
        Me.cmdBack.CaptionText = "戻る"
        Me.cmdBack.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBack.Location = New System.Drawing.Point(5, 110)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.TabIndex = 3
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'pnlMaster
        '
        Me.pnlMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMaster.Controls.Add(Me.lblRequired)
        Me.pnlMaster.Controls.Add(Me.pnlMove)
        Me.pnlMaster.Controls.Add(Me.pnlJigyosho)
        Me.pnlMaster.Controls.Add(Me.lblTitle)
        Me.pnlMaster.Location = New System.Drawing.Point(3, 3)
        Me.pnlMaster.Name = "pnlMaster"
        Me.pnlMaster.Size = New System.Drawing.Size(648, 374)
        Me.pnlMaster.TabIndex = 0
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.BackColor = System.Drawing.Color.Navy
        Me.lblRequired.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(503, 5)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(135, 12)
        Me.lblRequired.TabIndex = 514
        Me.lblRequired.Text = "※は必須入力項目です"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMove
        '
        Me.pnlMove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMove.Controls.Add(Me.pnlPassword)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaShokumeiReq)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaSimeiKanjiReq)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaSimeiKanaReq)
        Me.pnlMove.Controls.Add(Me.lblDenwaReq)
        Me.pnlMove.Controls.Add(Me.lblJushoKanjiReq)
        Me.pnlMove.Controls.Add(Me.lblJushoKanaReq)
        Me.pnlMove.Controls.Add(Me.lblYubinBangoReq)
        Me.pnlMove.Controls.Add(Me.lblMeishoKanaReq)
        Me.pnlMove.Controls.Add(Me.lblMeishoKanjiReq)
        Me.pnlMove.Controls.Add(Me.lblYubinBangoKigo)
        Me.pnlMove.Controls.Add(Me.pnlBlank4)
        Me.pnlMove.Controls.Add(Me.pnlBlank3)
        Me.pnlMove.Controls.Add(Me.pnlBlank2)
        Me.pnlMove.Controls.Add(Me.txtMail)
        Me.pnlMove.Controls.Add(Me.txtDaihyoshaShokumei)
        Me.pnlMove.Controls.Add(Me.txtDaihyoshaSimeiKanji)
        Me.pnlMove.Controls.Add(Me.txtDaihyoshaSimeiKana)
        Me.pnlMove.Controls.Add(Me.txtFax)
        Me.pnlMove.Controls.Add(Me.txtDenwa)
        Me.pnlMove.Controls.Add(Me.txtJushoKanji)
        Me.pnlMove.Controls.Add(Me.txtJushoKana)
        Me.pnlMove.Controls.Add(Me.txtYubinBango)
        Me.pnlMove.Controls.Add(Me.txtMeishoKanji)
        Me.pnlMove.Controls.Add(Me.txtMeishoKana)
        Me.pnlMove.Controls.Add(Me.lblMail)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaShokumei)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaSimeiKanji)
        Me.pnlMove.Controls.Add(Me.lblDaihyoshaSimeiKana)
        Me.pnlMove.Controls.Add(Me.lblDaihyosha)
        Me.pnlMove.Controls.Add(Me.lblFax)
        Me.pnlMove.Controls.Add(Me.lblDenwa)
        Me.pnlMove.Controls.Add(Me.lblJushoKanji)
        Me.pnlMove.Controls.Add(Me.lblJushoKana)
        Me.pnlMove.Controls.Add(Me.lblJusho)
        Me.pnlMove.Controls.Add(Me.lblYubinBango)
        Me.pnlMove.Controls.Add(Me.lblMeishoKanji)
        Me.pnlMove.Controls.Add(Me.lblMeishoKana)
        Me.pnlMove.Controls.Add(Me.lblMeisho)
        Me.pnlMove.Location = New System.Drawing.Point(0, 40)
        Me.pnlMove.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMove.Name = "pnlMove"
        Me.pnlMove.Size = New System.Drawing.Size(648, 334)
        Me.pnlMove.TabIndex = 1
        '
        'pnlPassword
        '
        Me.pnlPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPassword.Controls.Add(Me.txtPassword)
        Me.pnlPassword.Controls.Add(Me.lblPasswordReq)
        Me.pnlPassword.Controls.Add(Me.ClsPanelBlank1)
        Me.pnlPassword.Controls.Add(Me.lblPasswordValue)
        Me.pnlPassword.Controls.Add(Me.lblPassword)
        Me.pnlPassword.Location = New System.Drawing.Point(0, 304)
        Me.pnlPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPassword.Name = "pnlPassword"
        Me.pnlPassword.Size = New System.Drawing.Size(648, 21)
        Me.pnlPassword.TabIndex = 513
        '
        'txtPassword
        '
        Me.txtPassword.CaptionText = "パスワード"
        Me.txtPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.M01BindingSource, "Password", True))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(148, 0)
        Me.txtPassword.MaxLength = 10
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(121, 21)
        Me.txtPassword.TabIndex = 523
        '
        'lblPasswordReq
        '
        Me.lblPasswordReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPasswordReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPasswordReq.ForeColor = System.Drawing.Color.Red
        Me.lblPasswordReq.Location = New System.Drawing.Point(130, 5)
        Me.lblPasswordReq.Name = "lblPasswordReq"
        Me.lblPasswordReq.Size = New System.Drawing.Size(18, 12)
        Me.lblPasswordReq.TabIndex = 520
        Me.lblPasswordReq.Text = "※"
        Me.lblPasswordReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsPanelBlank1
        '
        Me.ClsPanelBlank1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanelBlank1.Controls.Add(Me.lblWarning)
        Me.ClsPanelBlank1.Location = New System.Drawing.Point(268, 0)
        Me.ClsPanelBlank1.Name = "ClsPanelBlank1"
        Me.ClsPanelBlank1.Size = New System.Drawing.Size(380, 21)
        Me.ClsPanelBlank1.TabIndex = 522
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWarning.AutoEllipsis = True
        Me.lblWarning.Font = New System.Drawing.Font("ＭＳ ゴシック", 6.0!)
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(-1, -1)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(380, 21)
        Me.lblWarning.Text = "※パスワードの変更にはご注意ください。変更したパスワードを忘れてしまった場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "取込送信システムの再インストールが必要となります。"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPasswordValue
        '
        Me.lblPasswordValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasswordValue.AutoEllipsis = True
        Me.lblPasswordValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.M01BindingSource, "Password", True))
        Me.lblPasswordValue.Location = New System.Drawing.Point(148, 0)
        Me.lblPasswordValue.Name = "lblPasswordValue"
        Me.lblPasswordValue.Size = New System.Drawing.Size(121, 21)
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(0, 0)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(149, 21)
        Me.lblPassword.Text = "パスワード"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaShokumeiReq
        '
        Me.lblDaihyoshaShokumeiReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDaihyoshaShokumeiReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDaihyoshaShokumeiReq.ForeColor = System.Drawing.Color.Red
        Me.lblDaihyoshaShokumeiReq.Location = New System.Drawing.Point(130, 269)
        Me.lblDaihyoshaShokumeiReq.Name = "lblDaihyoshaShokumeiReq"
        Me.lblDaihyoshaShokumeiReq.Size = New System.Drawing.Size(18, 12)
        Me.lblDaihyoshaShokumeiReq.TabIndex = 518
        Me.lblDaihyoshaShokumeiReq.Text = "※"
        Me.lblDaihyoshaShokumeiReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaSimeiKanjiReq
        '
        Me.lblDaihyoshaSimeiKanjiReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDaihyoshaSimeiKanjiReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDaihyoshaSimeiKanjiReq.ForeColor = System.Drawing.Color.Red
        Me.lblDaihyoshaSimeiKanjiReq.Location = New System.Drawing.Point(130, 249)
        Me.lblDaihyoshaSimeiKanjiReq.Name = "lblDaihyoshaSimeiKanjiReq"
        Me.lblDaihyoshaSimeiKanjiReq.Size = New System.Drawing.Size(18, 12)
        Me.lblDaihyoshaSimeiKanjiReq.TabIndex = 517
        Me.lblDaihyoshaSimeiKanjiReq.Text = "※"
        Me.lblDaihyoshaSimeiKanjiReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaSimeiKanaReq
        '
        Me.lblDaihyoshaSimeiKanaReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDaihyoshaSimeiKanaReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDaihyoshaSimeiKanaReq.ForeColor = System.Drawing.Color.Red
        Me.lblDaihyoshaSimeiKanaReq.Location = New System.Drawing.Point(130, 229)
        Me.lblDaihyoshaSimeiKanaReq.Name = "lblDaihyoshaSimeiKanaReq"
        Me.lblDaihyoshaSimeiKanaReq.Size = New System.Drawing.Size(18, 12)
        Me.lblDaihyoshaSimeiKanaReq.TabIndex = 516
        Me.lblDaihyoshaSimeiKanaReq.Text = "※"
        Me.lblDaihyoshaSimeiKanaReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDenwaReq
        '
        Me.lblDenwaReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDenwaReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDenwaReq.ForeColor = System.Drawing.Color.Red
        Me.lblDenwaReq.Location = New System.Drawing.Point(130, 189)
        Me.lblDenwaReq.Name = "lblDenwaReq"
        Me.lblDenwaReq.Size = New System.Drawing.Size(18, 12)
        Me.lblDenwaReq.TabIndex = 515
        Me.lblDenwaReq.Text = "※"
        Me.lblDenwaReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJushoKanjiReq
        '
        Me.lblJushoKanjiReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblJushoKanjiReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJushoKanjiReq.ForeColor = System.Drawing.Color.Red
        Me.lblJushoKanjiReq.Location = New System.Drawing.Point(130, 159)
        Me.lblJushoKanjiReq.Name = "lblJushoKanjiReq"
        Me.lblJushoKanjiReq.Size = New System.Drawing.Size(18, 12)
        Me.lblJushoKanjiReq.TabIndex = 514
        Me.lblJushoKanjiReq.Text = "※"
        Me.lblJushoKanjiReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJushoKanaReq
        '
        Me.lblJushoKanaReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblJushoKanaReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJushoKanaReq.ForeColor = System.Drawing.Color.Red
        Me.lblJushoKanaReq.Location = New System.Drawing.Point(130, 118)
        Me.lblJushoKanaReq.Name = "lblJushoKanaReq"
        Me.lblJushoKanaReq.Size = New System.Drawing.Size(18, 12)
        Me.lblJushoKanaReq.TabIndex = 513
        Me.lblJushoKanaReq.Text = "※"
        Me.lblJushoKanaReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYubinBangoReq
        '
        Me.lblYubinBangoReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblYubinBangoReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblYubinBangoReq.ForeColor = System.Drawing.Color.Red
        Me.lblYubinBangoReq.Location = New System.Drawing.Point(130, 87)
        Me.lblYubinBangoReq.Name = "lblYubinBangoReq"
        Me.lblYubinBangoReq.Size = New System.Drawing.Size(18, 12)
        Me.lblYubinBangoReq.TabIndex = 512
        Me.lblYubinBangoReq.Text = "※"
        Me.lblYubinBangoReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeishoKanaReq
        '
        Me.lblMeishoKanaReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeishoKanaReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeishoKanaReq.ForeColor = System.Drawing.Color.Red
        Me.lblMeishoKanaReq.Location = New System.Drawing.Point(130, 16)
        Me.lblMeishoKanaReq.Name = "lblMeishoKanaReq"
        Me.lblMeishoKanaReq.Size = New System.Drawing.Size(18, 12)
        Me.lblMeishoKanaReq.TabIndex = 511
        Me.lblMeishoKanaReq.Text = "※"
        Me.lblMeishoKanaReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeishoKanjiReq
        '
        Me.lblMeishoKanjiReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMeishoKanjiReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeishoKanjiReq.ForeColor = System.Drawing.Color.Red
        Me.lblMeishoKanjiReq.Location = New System.Drawing.Point(130, 57)
        Me.lblMeishoKanjiReq.Name = "lblMeishoKanjiReq"
        Me.lblMeishoKanjiReq.Size = New System.Drawing.Size(18, 12)
        Me.lblMeishoKanjiReq.TabIndex = 510
        Me.lblMeishoKanjiReq.Text = "※"
        Me.lblMeishoKanjiReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYubinBangoKigo
        '
        Me.lblYubinBangoKigo.Location = New System.Drawing.Point(148, 82)
        Me.lblYubinBangoKigo.Name = "lblYubinBangoKigo"
        Me.lblYubinBangoKigo.Size = New System.Drawing.Size(33, 21)
        Me.lblYubinBangoKigo.Text = "〒"
        Me.lblYubinBangoKigo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBlank4
        '
        Me.pnlBlank4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank4.Location = New System.Drawing.Point(268, 204)
        Me.pnlBlank4.Name = "pnlBlank4"
        Me.pnlBlank4.Size = New System.Drawing.Size(380, 21)
        Me.pnlBlank4.TabIndex = 93
        '
        'pnlBlank3
        '
        Me.pnlBlank3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank3.Location = New System.Drawing.Point(268, 184)
        Me.pnlBlank3.Name = "pnlBlank3"
        Me.pnlBlank3.Size = New System.Drawing.Size(380, 21)
        Me.pnlBlank3.TabIndex = 94
        '
        'pnlBlank2
        '
        Me.pnlBlank2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank2.Location = New System.Drawing.Point(268, 82)
        Me.pnlBlank2.Name = "pnlBlank2"
        Me.pnlBlank2.Size = New System.Drawing.Size(380, 21)
        Me.pnlBlank2.TabIndex = 95
        '
        'txtMail
        '
        Me.txtMail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail.CaptionText = "メールアドレス"
        Me.txtMail.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMail.Location = New System.Drawing.Point(148, 284)
        Me.txtMail.MaxLength = 255
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(500, 21)
        Me.txtMail.TabIndex = 12
        Me.txtMail.Text = "abcdefghijklmnopqrstuvwxyzabcdefghijklmnopqrstuvwxyzabcdefghijklmnopqrstuvwxyzabc" &
    "defghijklmnopqrstuvwxyzabcdefg"
        '
        'txtDaihyoshaShokumei
        '
        Me.txtDaihyoshaShokumei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDaihyoshaShokumei.CaptionText = "代表者職名"
        Me.txtDaihyoshaShokumei.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDaihyoshaShokumei.Location = New System.Drawing.Point(148, 264)
        Me.txtDaihyoshaShokumei.MaxLength = 10
        Me.txtDaihyoshaShokumei.Name = "txtDaihyoshaShokumei"
        Me.txtDaihyoshaShokumei.Size = New System.Drawing.Size(500, 21)
        Me.txtDaihyoshaShokumei.TabIndex = 11
        Me.txtDaihyoshaShokumei.Text = "あいうえおかきくけこ"
        '
        'txtDaihyoshaSimeiKanji
        '
        Me.txtDaihyoshaSimeiKanji.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDaihyoshaSimeiKanji.CaptionText = "代表者氏名(漢字)"
        Me.txtDaihyoshaSimeiKanji.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDaihyoshaSimeiKanji.Location = New System.Drawing.Point(148, 244)
        Me.txtDaihyoshaSimeiKanji.MaxLength = 20
        Me.txtDaihyoshaSimeiKanji.Name = "txtDaihyoshaSimeiKanji"
        Me.txtDaihyoshaSimeiKanji.Size = New System.Drawing.Size(500, 21)
        Me.txtDaihyoshaSimeiKanji.TabIndex = 10
        Me.txtDaihyoshaSimeiKanji.Text = "あいうえおかきくけこあいうえおかきくけこ"
        '
        'txtDaihyoshaSimeiKana
        '
        Me.txtDaihyoshaSimeiKana.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDaihyoshaSimeiKana.CaptionText = "代表者氏名(カナ)"
        Me.txtDaihyoshaSimeiKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtDaihyoshaSimeiKana.Location = New System.Drawing.Point(148, 224)
        Me.txtDaihyoshaSimeiKana.MaxLength = 25
        Me.txtDaihyoshaSimeiKana.Name = "txtDaihyoshaSimeiKana"
        Me.txtDaihyoshaSimeiKana.Size = New System.Drawing.Size(500, 21)
        Me.txtDaihyoshaSimeiKana.TabIndex = 9
        Me.txtDaihyoshaSimeiKana.Text = "ｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵ"
        '
        'txtFax
        '
        Me.txtFax.CaptionText = "ＦＡＸ番号"
        Me.txtFax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFax.Location = New System.Drawing.Point(148, 204)
        Me.txtFax.MaxLength = 15
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(121, 21)
        Me.txtFax.TabIndex = 8
        Me.txtFax.Text = "123456789012345"
        '
        'txtDenwa
        '
        Me.txtDenwa.CaptionText = "電話番号"
        Me.txtDenwa.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDenwa.Location = New System.Drawing.Point(148, 184)
        Me.txtDenwa.MaxLength = 15
        Me.txtDenwa.Name = "txtDenwa"
        Me.txtDenwa.Size = New System.Drawing.Size(121, 21)
        Me.txtDenwa.TabIndex = 7
        Me.txtDenwa.Text = "123456789012345"
        '
        'txtJushoKanji
        '
        Me.txtJushoKanji.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJushoKanji.CaptionText = "住所(漢字)"
        Me.txtJushoKanji.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtJushoKanji.Location = New System.Drawing.Point(148, 143)
        Me.txtJushoKanji.MaxLength = 64
        Me.txtJushoKanji.Multiline = True
        Me.txtJushoKanji.Name = "txtJushoKanji"
        Me.txtJushoKanji.Size = New System.Drawing.Size(500, 42)
        Me.txtJushoKanji.TabIndex = 6
        Me.txtJushoKanji.Text = "あいうえおかきくけこあいうえおかきくけこあいうえおかきくけこあいうえおかきくけこあ" &
    "いうえおかきくけこあいうえおかきくけこあいうえ"
        '
        'txtJushoKana
        '
        Me.txtJushoKana.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJushoKana.CaptionText = "住所(カナ)"
        Me.txtJushoKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtJushoKana.Location = New System.Drawing.Point(148, 102)
        Me.txtJushoKana.MaxLength = 75
        Me.txtJushoKana.Multiline = True
        Me.txtJushoKana.Name = "txtJushoKana"
        Me.txtJushoKana.Size = New System.Drawing.Size(500, 42)
        Me.txtJushoKana.TabIndex = 5
        Me.txtJushoKana.Text = "ｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹ" &
    "ｺｱｲｳｴｵ"
        '
        'txtYubinBango
        '
        Me.txtYubinBango.CaptionText = "郵便番号"
        Me.txtYubinBango.Location = New System.Drawing.Point(180, 82)
        Me.txtYubinBango.Name = "txtYubinBango"
        Me.txtYubinBango.Size = New System.Drawing.Size(89, 21)
        Me.txtYubinBango.TabIndex = 4
        Me.txtYubinBango.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txtMeishoKanji
        '
        Me.txtMeishoKanji.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMeishoKanji.CaptionText = "名称(漢字)"
        Me.txtMeishoKanji.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMeishoKanji.Location = New System.Drawing.Point(148, 41)
        Me.txtMeishoKanji.MaxLength = 40
        Me.txtMeishoKanji.Multiline = True
        Me.txtMeishoKanji.Name = "txtMeishoKanji"
        Me.txtMeishoKanji.Size = New System.Drawing.Size(500, 42)
        Me.txtMeishoKanji.TabIndex = 3
        Me.txtMeishoKanji.Text = "あいうえおかきくけこあいうえおかきくけこあいうえおかきくけこあいうえおかきくけこ"
        '
        'txtMeishoKana
        '
        Me.txtMeishoKana.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMeishoKana.CaptionText = "名称(カナ)"
        Me.txtMeishoKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtMeishoKana.Location = New System.Drawing.Point(148, 0)
        Me.txtMeishoKana.MaxLength = 80
        Me.txtMeishoKana.Multiline = True
        Me.txtMeishoKana.Name = "txtMeishoKana"
        Me.txtMeishoKana.Size = New System.Drawing.Size(500, 42)
        Me.txtMeishoKana.TabIndex = 2
        Me.txtMeishoKana.Text = "ｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹｺｱｲｳｴｵｶｷｸｹ" &
    "ｺｱｲｳｴｵ"
        '
        'lblMail
        '
        Me.lblMail.Location = New System.Drawing.Point(0, 284)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(149, 21)
        Me.lblMail.Text = "メールアドレス"
        Me.lblMail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaShokumei
        '
        Me.lblDaihyoshaShokumei.Location = New System.Drawing.Point(53, 264)
        Me.lblDaihyoshaShokumei.Name = "lblDaihyoshaShokumei"
        Me.lblDaihyoshaShokumei.Size = New System.Drawing.Size(96, 21)
        Me.lblDaihyoshaShokumei.Text = "職名"
        Me.lblDaihyoshaShokumei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaSimeiKanji
        '
        Me.lblDaihyoshaSimeiKanji.Location = New System.Drawing.Point(53, 244)
        Me.lblDaihyoshaSimeiKanji.Name = "lblDaihyoshaSimeiKanji"
        Me.lblDaihyoshaSimeiKanji.Size = New System.Drawing.Size(96, 21)
        Me.lblDaihyoshaSimeiKanji.Text = "氏名漢字"
        Me.lblDaihyoshaSimeiKanji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyoshaSimeiKana
        '
        Me.lblDaihyoshaSimeiKana.Location = New System.Drawing.Point(53, 224)
        Me.lblDaihyoshaSimeiKana.Name = "lblDaihyoshaSimeiKana"
        Me.lblDaihyoshaSimeiKana.Size = New System.Drawing.Size(96, 21)
        Me.lblDaihyoshaSimeiKana.Text = "氏名カナ"
        Me.lblDaihyoshaSimeiKana.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDaihyosha
        '
        Me.lblDaihyosha.Location = New System.Drawing.Point(0, 224)
        Me.lblDaihyosha.Name = "lblDaihyosha"
        Me.lblDaihyosha.Size = New System.Drawing.Size(54, 63)
        Me.lblDaihyosha.Text = "代表者"
        Me.lblDaihyosha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(0, 204)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(149, 21)
        Me.lblFax.Text = "ＦＡＸ番号"
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDenwa
        '
        Me.lblDenwa.Location = New System.Drawing.Point(0, 184)
        Me.lblDenwa.Name = "lblDenwa"
        Me.lblDenwa.Size = New System.Drawing.Size(149, 21)
        Me.lblDenwa.Text = "電話番号"
        Me.lblDenwa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJushoKanji
        '
        Me.lblJushoKanji.Location = New System.Drawing.Point(53, 143)
        Me.lblJushoKanji.Name = "lblJushoKanji"
        Me.lblJushoKanji.Size = New System.Drawing.Size(96, 42)
        Me.lblJushoKanji.Text = "漢字"
        Me.lblJushoKanji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJushoKana
        '
        Me.lblJushoKana.Location = New System.Drawing.Point(53, 102)
        Me.lblJushoKana.Name = "lblJushoKana"
        Me.lblJushoKana.Size = New System.Drawing.Size(96, 42)
        Me.lblJushoKana.Text = "カナ"
        Me.lblJushoKana.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJusho
        '
        Me.lblJusho.Location = New System.Drawing.Point(0, 102)
        Me.lblJusho.Name = "lblJusho"
        Me.lblJusho.Size = New System.Drawing.Size(54, 84)
        Me.lblJusho.Text = "住所"
        Me.lblJusho.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYubinBango
        '
        Me.lblYubinBango.Location = New System.Drawing.Point(0, 82)
        Me.lblYubinBango.Name = "lblYubinBango"
        Me.lblYubinBango.Size = New System.Drawing.Size(149, 21)
        Me.lblYubinBango.Text = "郵便番号"
        Me.lblYubinBango.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeishoKanji
        '
        Me.lblMeishoKanji.Location = New System.Drawing.Point(53, 41)
        Me.lblMeishoKanji.Name = "lblMeishoKanji"
        Me.lblMeishoKanji.Size = New System.Drawing.Size(96, 42)
        Me.lblMeishoKanji.Text = "漢字"
        Me.lblMeishoKanji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeishoKana
        '
        Me.lblMeishoKana.Location = New System.Drawing.Point(53, 0)
        Me.lblMeishoKana.Name = "lblMeishoKana"
        Me.lblMeishoKana.Size = New System.Drawing.Size(96, 42)
        Me.lblMeishoKana.Text = "カナ"
        Me.lblMeishoKana.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeisho
        '
        Me.lblMeisho.Location = New System.Drawing.Point(0, 0)
        Me.lblMeisho.Name = "lblMeisho"
        Me.lblMeisho.Size = New System.Drawing.Size(54, 84)
        Me.lblMeisho.Text = "名称"
        Me.lblMeisho.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlJigyosho
        '
        Me.pnlJigyosho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlJigyosho.Controls.Add(Me.lblJigyoshoNoReq)
        Me.pnlJigyosho.Controls.Add(Me.pnlJigyoshoNo)
        Me.pnlJigyosho.Controls.Add(Me.pnlBlank1)
        Me.pnlJigyosho.Controls.Add(Me.lblJigyoshoNo)
        Me.pnlJigyosho.Location = New System.Drawing.Point(0, 20)
        Me.pnlJigyosho.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlJigyosho.Name = "pnlJigyosho"
        Me.pnlJigyosho.Size = New System.Drawing.Size(648, 21)
        Me.pnlJigyosho.TabIndex = 0
        '
        'lblJigyoshoNoReq
        '
        Me.lblJigyoshoNoReq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblJigyoshoNoReq.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJigyoshoNoReq.ForeColor = System.Drawing.Color.Red
        Me.lblJigyoshoNoReq.Location = New System.Drawing.Point(130, 5)
        Me.lblJigyoshoNoReq.Name = "lblJigyoshoNoReq"
        Me.lblJigyoshoNoReq.Size = New System.Drawing.Size(18, 12)
        Me.lblJigyoshoNoReq.TabIndex = 512
        Me.lblJigyoshoNoReq.Text = "※"
        Me.lblJigyoshoNoReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlJigyoshoNo
        '
        Me.pnlJigyoshoNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlJigyoshoNo.Controls.Add(Me.txtJigyoshoNo)
        Me.pnlJigyoshoNo.Location = New System.Drawing.Point(148, 0)
        Me.pnlJigyoshoNo.Name = "pnlJigyoshoNo"
        Me.pnlJigyoshoNo.Size = New System.Drawing.Size(121, 21)
        Me.pnlJigyoshoNo.TabIndex = 1
        '
        'txtJigyoshoNo
        '
        Me.txtJigyoshoNo.CaptionText = "事業所番号"
        Me.txtJigyoshoNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtJigyoshoNo.Location = New System.Drawing.Point(-1, -1)
        Me.txtJigyoshoNo.MaxLength = 10
        Me.txtJigyoshoNo.Name = "txtJigyoshoNo"
        Me.txtJigyoshoNo.Size = New System.Drawing.Size(121, 21)
        Me.txtJigyoshoNo.TabIndex = 0
        Me.txtJigyoshoNo.Text = "0123456789"
        Me.txtJigyoshoNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlBlank1
        '
        Me.pnlBlank1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank1.Location = New System.Drawing.Point(268, 0)
        Me.pnlBlank1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBlank1.Name = "pnlBlank1"
        Me.pnlBlank1.Size = New System.Drawing.Size(380, 21)
        Me.pnlBlank1.TabIndex = 2
        '
        'lblJigyoshoNo
        '
        Me.lblJigyoshoNo.Location = New System.Drawing.Point(0, 0)
        Me.lblJigyoshoNo.Name = "lblJigyoshoNo"
        Me.lblJigyoshoNo.Size = New System.Drawing.Size(149, 21)
        Me.lblJigyoshoNo.Text = "事業所番号"
        Me.lblJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(648, 21)
        Me.lblTitle.Text = "保守"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanelMaster
        '
        Me.TableLayoutPanelMaster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanelMaster.ColumnCount = 2
        Me.TableLayoutPanelMaster.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMaster.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelMaster.Controls.Add(Me.pnlActionRight, 1, 0)
        Me.TableLayoutPanelMaster.Controls.Add(Me.pnlBottom, 0, 1)
        Me.TableLayoutPanelMaster.Controls.Add(Me.pnlMaster, 0, 0)
        Me.TableLayoutPanelMaster.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMaster.Name = "TableLayoutPanelMaster"
        Me.TableLayoutPanelMaster.RowCount = 2
        Me.TableLayoutPanelMaster.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 380.0!))
        Me.TableLayoutPanelMaster.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMaster.Size = New System.Drawing.Size(760, 450)
        Me.TableLayoutPanelMaster.TabIndex = 0
        '
        'M02TableAdapter
        '
        Me.M02TableAdapter.ClearBeforeFill = True
        '
        'M02BindingSource
        '
        Me.M02BindingSource.DataMember = "M02"
        Me.M02BindingSource.DataSource = Me.dstMaster
        '
        'T01TableAdapter
        '
        Me.T01TableAdapter.ClearBeforeFill = True
        '
        'M03TableAdapter
        '
        Me.M03TableAdapter.ClearBeforeFill = True
        '
        'M01KeyViewBindingSource
        '
        Me.M01KeyViewBindingSource.DataMember = "M01KeyView"
        Me.M01KeyViewBindingSource.DataSource = Me.dstMaster
        '
        'M01KeyViewTableAdapter
        '
        Me.M01KeyViewTableAdapter.ClearBeforeFill = True
        '
        'clsMaster
        '
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.Controls.Add(Me.TableLayoutPanelMaster)
        Me.Name = "clsMaster"
        Me.Size = New System.Drawing.Size(760, 450)
        CType(Me.M01BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlActionBottom.ResumeLayout(False)
        Me.pnlActionRight.ResumeLayout(False)
        Me.pnlMaster.ResumeLayout(False)
        Me.pnlMove.ResumeLayout(False)
        Me.pnlMove.PerformLayout()
        Me.pnlPassword.ResumeLayout(False)
        Me.pnlPassword.PerformLayout()
        Me.ClsPanelBlank1.ResumeLayout(False)
        Me.pnlJigyosho.ResumeLayout(False)
        Me.pnlJigyoshoNo.ResumeLayout(False)
        Me.pnlJigyoshoNo.PerformLayout()
        Me.TableLayoutPanelMaster.ResumeLayout(False)
        CType(Me.M02BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dstMaster As dstMaster
    Friend WithEvents M01BindingSource As BindingSource
    Friend WithEvents M01TableAdapter As dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents pnlBottom As Panel
    Friend WithEvents cmdRegisterBottom As clsButtonAction
    Friend WithEvents cmdDeleteBottom As clsButtonAction
    Friend WithEvents cmdClearBottom As clsButtonAction
    Friend WithEvents cmdRegisterRight As clsButtonAction
    Friend WithEvents cmdDeleteRight As clsButtonAction
    Friend WithEvents cmdClearRight As clsButtonAction
    Friend WithEvents cmdBack As clsButtonAction
    Friend WithEvents pnlMaster As Panel
    Friend WithEvents pnlMove As Panel
    Friend WithEvents lblYubinBangoKigo As clsLabelValue
    Friend WithEvents pnlBlank4 As clsPanelBlank
    Friend WithEvents pnlBlank3 As clsPanelBlank
    Friend WithEvents pnlBlank2 As clsPanelBlank
    Friend WithEvents txtMail As clsTextBoxBase
    Friend WithEvents txtDaihyoshaShokumei As clsTextBoxBase
    Friend WithEvents txtDaihyoshaSimeiKanji As clsTextBoxBase
    Friend WithEvents txtDaihyoshaSimeiKana As clsTextBoxBase
    Friend WithEvents txtFax As clsTextBoxBase
    Friend WithEvents txtDenwa As clsTextBoxBase
    Friend WithEvents txtJushoKanji As clsTextBoxBase
    Friend WithEvents txtJushoKana As clsTextBoxBase
    Friend WithEvents txtYubinBango As clsMaskedTextBoxYubin
    Friend WithEvents txtMeishoKanji As clsTextBoxBase
    Friend WithEvents txtMeishoKana As clsTextBoxBase
    Friend WithEvents lblMail As clsLabelCaption
    Friend WithEvents lblDaihyoshaShokumei As clsLabelCaption
    Friend WithEvents lblDaihyoshaSimeiKanji As clsLabelCaption
    Friend WithEvents lblDaihyoshaSimeiKana As clsLabelCaption
    Friend WithEvents lblDaihyosha As clsLabelCaption
    Friend WithEvents lblFax As clsLabelCaption
    Friend WithEvents lblDenwa As clsLabelCaption
    Friend WithEvents lblJushoKanji As clsLabelCaption
    Friend WithEvents lblJushoKana As clsLabelCaption
    Friend WithEvents lblJusho As clsLabelCaption
    Friend WithEvents lblYubinBango As clsLabelCaption
    Friend WithEvents lblMeishoKanji As clsLabelCaption
    Friend WithEvents lblMeishoKana As clsLabelCaption
    Friend WithEvents lblMeisho As clsLabelCaption
    Friend WithEvents pnlJigyosho As Panel
    Friend WithEvents pnlJigyoshoNo As Panel
    Friend WithEvents pnlBlank1 As clsPanelBlank
    Friend WithEvents lblJigyoshoNo As clsLabelCaption
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents TableLayoutPanelMaster As TableLayoutPanel
    Friend WithEvents M02TableAdapter As dstMasterTableAdapters.clsM02TableAdapter
    Friend WithEvents M02BindingSource As BindingSource
    Friend WithEvents pnlActionBottom As clsPanelAction
    Friend WithEvents pnlActionRight As clsPanelAction
    Friend WithEvents T01TableAdapter As dstTransactionTableAdapters.clsT01TableAdapter
    Friend WithEvents lblRequired As Label
    Friend WithEvents lblMeishoKanjiReq As Label
    Friend WithEvents lblJushoKanjiReq As Label
    Friend WithEvents lblJushoKanaReq As Label
    Friend WithEvents lblYubinBangoReq As Label
    Friend WithEvents lblMeishoKanaReq As Label
    Friend WithEvents lblJigyoshoNoReq As Label
    Friend WithEvents lblDaihyoshaSimeiKanjiReq As Label
    Friend WithEvents lblDaihyoshaSimeiKanaReq As Label
    Friend WithEvents lblDenwaReq As Label
    Friend WithEvents lblDaihyoshaShokumeiReq As Label
    Friend WithEvents txtJigyoshoNo As clsTextBoxBase
    Friend WithEvents M03TableAdapter As dstMasterTableAdapters.clsM03TableAdapter
    Friend WithEvents cmdBackBottom As clsButtonAction
    Friend WithEvents M01KeyViewBindingSource As BindingSource
    Friend WithEvents M01KeyViewTableAdapter As dstMasterTableAdapters.clsM01KeyViewTableAdapter
    Friend WithEvents lblPassword As clsLabelCaption
    Friend WithEvents lblPasswordReq As Label
    Friend WithEvents lblPasswordValue As clsLabelValue
    Friend WithEvents ClsPanelBlank1 As clsPanelBlank
    Friend WithEvents lblWarning As clsLabelBase
    Friend WithEvents txtPassword As clsTextBoxBase
    Friend WithEvents pnlPassword As Panel
End Class
