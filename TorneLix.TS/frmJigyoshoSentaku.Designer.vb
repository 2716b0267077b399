<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJigyoshoSentaku
    Inherits TorneLix.TS.frmFormBase

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container
        Me.lblJigyoshoNo = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.cmbJigyoshoNo = New TorneLix.TS.clsComboBoxBase
        Me.M01KeyViewBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.dstMaster = New TorneLix.TS.dstMaster
        Me.pnlJigyoshoNo = New TorneLix.TS.clsPanelBase
        Me.lblJigyoshoName = New TorneLix.TS.clsLabelValue
        Me.txtPassword = New TorneLix.TS.clsTextBoxBase
        Me.cmdLogin = New TorneLix.TS.clsButtonBase
        Me.cmdClose = New TorneLix.TS.clsButtonBase
        Me.cmdJigyosho = New TorneLix.TS.clsButtonBase
        Me.cmdDairinin = New TorneLix.TS.clsButtonBase
        Me.M01KeyViewTableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01KeyViewTableAdapter
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter
        Me.dstTransaction = New TorneLix.TS.dstTransaction
        Me.M02TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM02TableAdapter
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJigyoshoNo.SuspendLayout()
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblJigyoshoNo
        '
        Me.lblJigyoshoNo.Location = New System.Drawing.Point(17, 41)
        Me.lblJigyoshoNo.Name = "lblJigyoshoNo"
        Me.lblJigyoshoNo.Size = New System.Drawing.Size(80, 22)
        Me.lblJigyoshoNo.TabIndex = 10
        Me.lblJigyoshoNo.Text = "事業所番号"
        Me.lblJigyoshoNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(17, 79)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(80, 22)
        Me.lblPassword.TabIndex = 10
        Me.lblPassword.Text = "パスワード"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbJigyoshoNo
        '
        Me.cmbJigyoshoNo.CaptionText = "事業所番号"
        Me.cmbJigyoshoNo.DataSource = Me.M01KeyViewBindingSource
        Me.cmbJigyoshoNo.DisplayMember = "JigyoshoNo"
        Me.cmbJigyoshoNo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbJigyoshoNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJigyoshoNo.FormattingEnabled = True
        Me.cmbJigyoshoNo.Location = New System.Drawing.Point(-1, -1)
        Me.cmbJigyoshoNo.Name = "cmbJigyoshoNo"
        Me.cmbJigyoshoNo.Size = New System.Drawing.Size(100, 22)
        Me.cmbJigyoshoNo.TabIndex = 11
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
        'pnlJigyoshoNo
        '
        Me.pnlJigyoshoNo.Controls.Add(Me.cmbJigyoshoNo)
        Me.pnlJigyoshoNo.Location = New System.Drawing.Point(103, 41)
        Me.pnlJigyoshoNo.Name = "pnlJigyoshoNo"
        Me.pnlJigyoshoNo.Size = New System.Drawing.Size(100, 22)
        Me.pnlJigyoshoNo.TabIndex = 12
        '
        'lblJigyoshoName
        '
        Me.lblJigyoshoName.AutoEllipsis = True
        Me.lblJigyoshoName.Location = New System.Drawing.Point(209, 41)
        Me.lblJigyoshoName.Name = "lblJigyoshoName"
        Me.lblJigyoshoName.Size = New System.Drawing.Size(300, 22)
        '
        'txtPassword
        '
        Me.txtPassword.CaptionText = "パスワード"
        Me.txtPassword.Location = New System.Drawing.Point(103, 79)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(100, 21)
        Me.txtPassword.TabIndex = 12
        '
        'cmdLogin
        '
        Me.cmdLogin.CaptionText = "取込送信システムにログインします"
        Me.cmdLogin.Location = New System.Drawing.Point(379, 79)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(130, 32)
        Me.cmdLogin.TabIndex = 13
        Me.cmdLogin.Text = "ログイン"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.CaptionText = "取込送信システムを終了します"
        Me.cmdClose.Location = New System.Drawing.Point(379, 131)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(130, 32)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "システムの終了"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdJigyosho
        '
        Me.cmdJigyosho.CaptionText = "新規事業所登録画面を起動します"
        Me.cmdJigyosho.Location = New System.Drawing.Point(20, 131)
        Me.cmdJigyosho.Name = "cmdJigyosho"
        Me.cmdJigyosho.Size = New System.Drawing.Size(130, 32)
        Me.cmdJigyosho.TabIndex = 14
        Me.cmdJigyosho.Text = "新規事業所登録"
        Me.cmdJigyosho.UseVisualStyleBackColor = True
        '
        'cmdDairinin
        '
        Me.cmdDairinin.CaptionText = "代理人登録画面を起動します"
        Me.cmdDairinin.Location = New System.Drawing.Point(156, 131)
        Me.cmdDairinin.Name = "cmdDairinin"
        Me.cmdDairinin.Size = New System.Drawing.Size(130, 32)
        Me.cmdDairinin.TabIndex = 15
        Me.cmdDairinin.Text = "代理人登録"
        Me.cmdDairinin.UseVisualStyleBackColor = True
        '
        'M01KeyViewTableAdapter
        '
        Me.M01KeyViewTableAdapter.ClearBeforeFill = True
        '
        'M01TableAdapter
        '
        Me.M01TableAdapter.ClearBeforeFill = True
        '
        'dstTransaction
        '
        Me.dstTransaction.DataSetName = "dstTransaction"
        Me.dstTransaction.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'M02TableAdapter
        '
        Me.M02TableAdapter.ClearBeforeFill = True
        '
        'frmJigyoshoSentaku
        '
        Me.ClientSize = New System.Drawing.Size(530, 205)
        Me.Controls.Add(Me.lblJigyoshoNo)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.pnlJigyoshoNo)
        Me.Controls.Add(Me.lblJigyoshoName)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdJigyosho)
        Me.Controls.Add(Me.cmdDairinin)
        Me.Name = "frmJigyoshoSentaku"
        Me.Text = "電子請求受付システム（取込送信） - 事業所選択"
        Me.Controls.SetChildIndex(Me.cmdDairinin, 0)
        Me.Controls.SetChildIndex(Me.cmdJigyosho, 0)
        Me.Controls.SetChildIndex(Me.cmdClose, 0)
        Me.Controls.SetChildIndex(Me.cmdLogin, 0)
        Me.Controls.SetChildIndex(Me.txtPassword, 0)
        Me.Controls.SetChildIndex(Me.lblJigyoshoName, 0)
        Me.Controls.SetChildIndex(Me.pnlJigyoshoNo, 0)
        Me.Controls.SetChildIndex(Me.lblPassword, 0)
        Me.Controls.SetChildIndex(Me.lblJigyoshoNo, 0)
        CType(Me.M01KeyViewBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dstMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJigyoshoNo.ResumeLayout(False)
        CType(Me.dstTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblJigyoshoNo As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents cmbJigyoshoNo As clsComboBoxBase
    Friend WithEvents pnlJigyoshoNo As clsPanelBase
    Friend WithEvents lblJigyoshoName As clsLabelValue
    Friend WithEvents txtPassword As clsTextBoxBase
    Friend WithEvents cmdLogin As clsButtonBase
    Friend WithEvents cmdClose As clsButtonBase
    Friend WithEvents cmdJigyosho As clsButtonBase
    Friend WithEvents cmdDairinin As clsButtonBase
    Friend WithEvents dstMaster As TorneLix.TS.dstMaster
    Friend WithEvents M01KeyViewTableAdapter As TorneLix.TS.dstMasterTableAdapters.clsM01KeyViewTableAdapter
    Friend WithEvents M01KeyViewBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents M01TableAdapter As TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents dstTransaction As TorneLix.TS.dstTransaction
    Friend WithEvents M02TableAdapter As TorneLix.TS.dstMasterTableAdapters.clsM02TableAdapter
End Class
