<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormSettei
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
        Me.ClsSelectWorkPath = New TorneLix.TS.clsSelectWorkPath()
        Me.pnlAction = New TorneLix.TS.clsPanelAction()
        Me.cmdRegister = New TorneLix.TS.clsButtonAction()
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
        Me.lblTitle.Text = "フォルダ設定"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClsSelectWorkPath
        '
        Me.ClsSelectWorkPath.Location = New System.Drawing.Point(0, 30)
        Me.ClsSelectWorkPath.Name = "ClsSelectWorkPath"
        Me.ClsSelectWorkPath.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectWorkPath.Size = New System.Drawing.Size(600, 162)
        Me.ClsSelectWorkPath.TabIndex = 0
        '
        'pnlAction
        '
        Me.pnlAction.Controls.Add(Me.cmdRegister)
        Me.pnlAction.Location = New System.Drawing.Point(502, 200)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(98, 40)
        Me.pnlAction.TabIndex = 1
        '
        'cmdRegister
        '
        Me.cmdRegister.ActionMode = TorneLix.TS.ActionMode.Register
        Me.cmdRegister.CaptionText = "登録"
        Me.cmdRegister.Location = New System.Drawing.Point(5, 5)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.TabIndex = 0
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'clsFormSettei
        '
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.ClsSelectWorkPath)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "clsFormSettei"
        Me.Size = New System.Drawing.Size(625, 430)
        Me.pnlAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As clsLabelTitle
    Friend WithEvents ClsSelectWorkPath As clsSelectWorkPath
    Friend WithEvents pnlAction As clsPanelAction
    Friend WithEvents cmdRegister As clsButtonAction

End Class
