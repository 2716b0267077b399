<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsDairininUserIdCombo
    Inherits clsUserControlBase

    'UserControl は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtUserIdNumber = New clsTextBoxBase()
        Me.lblHD = New System.Windows.Forms.Label()
        Me.cmbUserId = New clsComboBoxBase()
        Me.pnlUserId = New clsPanelBase()
        Me.pnlUserId.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUserIdNumber
        '
        Me.txtUserIdNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserIdNumber.CaptionText = "ユーザID"
        Me.txtUserIdNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUserIdNumber.Location = New System.Drawing.Point(20, 3)
        Me.txtUserIdNumber.MaxLength = 10
        Me.txtUserIdNumber.Name = "txtUserIdNumber"
        Me.txtUserIdNumber.Size = New System.Drawing.Size(103, 21)
        Me.txtUserIdNumber.TabIndex = 20
        '
        'lblHD
        '
        Me.lblHD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHD.BackColor = System.Drawing.SystemColors.Window
        Me.lblHD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.lblHD.Location = New System.Drawing.Point(1, 0)
        Me.lblHD.Name = "lblHD"
        Me.lblHD.Size = New System.Drawing.Size(122, 19)
        Me.lblHD.TabIndex = 21
        Me.lblHD.Text = "HD"
        Me.lblHD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUserId
        '
        Me.cmbUserId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbUserId.CaptionText = "ユーザID"
        Me.cmbUserId.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUserId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserId.FormattingEnabled = True
        Me.cmbUserId.Location = New System.Drawing.Point(-1, -1)
        Me.cmbUserId.Name = "cmbUserId"
        Me.cmbUserId.Size = New System.Drawing.Size(143, 22)
        Me.cmbUserId.TabIndex = 19
        '
        'pnlUserId
        '
        Me.pnlUserId.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUserId.Controls.Add(Me.cmbUserId)
        Me.pnlUserId.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserId.Name = "pnlUserId"
        Me.pnlUserId.Size = New System.Drawing.Size(143, 21)
        Me.pnlUserId.TabIndex = 22
        '
        'clsDairininUserIdCombo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.txtUserIdNumber)
        Me.Controls.Add(Me.lblHD)
        Me.Controls.Add(Me.pnlUserId)
        Me.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Name = "clsDairininUserIdCombo"
        Me.Size = New System.Drawing.Size(143, 21)
        Me.pnlUserId.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtUserIdNumber As clsTextBoxBase
    Friend WithEvents lblHD As System.Windows.Forms.Label
    Friend WithEvents cmbUserId As clsComboBoxBase
    Friend WithEvents pnlUserId As clsPanelBase
End Class
