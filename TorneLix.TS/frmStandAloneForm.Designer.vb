<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStandAloneForm
    Inherits frmFormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.clsFormLeftMenu = New TorneLix.TS.clsFormLeftMenu()
        Me.pnlHome = New System.Windows.Forms.FlowLayoutPanel()
        Me.M01TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM01TableAdapter()
        Me.M02TableAdapter = New TorneLix.TS.dstMasterTableAdapters.clsM02TableAdapter()
        Me.ShinchakuTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLeft.Controls.Add(Me.clsFormLeftMenu)
        Me.pnlLeft.Location = New System.Drawing.Point(0, 26)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(150, 446)
        Me.pnlLeft.TabIndex = 0
        '
        'clsFormLeftMenu
        '
        Me.clsFormLeftMenu.DairininMode = True
        Me.clsFormLeftMenu.Location = New System.Drawing.Point(1, 1)
        Me.clsFormLeftMenu.Name = "clsFormLeftMenu"
        Me.clsFormLeftMenu.Size = New System.Drawing.Size(145, 445)
        Me.clsFormLeftMenu.TabIndex = 0
        '
        'pnlHome
        '
        Me.pnlHome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHome.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHome.Location = New System.Drawing.Point(152, 34)
        Me.pnlHome.Name = "pnlHome"
        Me.pnlHome.Size = New System.Drawing.Size(636, 437)
        Me.pnlHome.TabIndex = 1
        '
        'M01TableAdapter
        '
        Me.M01TableAdapter.ClearBeforeFill = True
        '
        'M02TableAdapter
        '
        Me.M02TableAdapter.ClearBeforeFill = True
        '
        'ShinchakuTimer
        '
        Me.ShinchakuTimer.Interval = 500
        '
        'frmStandAloneForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.pnlHome)
        Me.Controls.Add(Me.pnlLeft)
        Me.MaximumSize = New System.Drawing.Size(800, 530)
        Me.MinimumSize = New System.Drawing.Size(800, 530)
        Me.Name = "frmStandAloneForm"
        Me.Controls.SetChildIndex(Me.pnlLeft, 0)
        Me.Controls.SetChildIndex(Me.pnlHome, 0)
        Me.pnlLeft.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlHome As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents clsFormLeftMenu As TS.clsFormLeftMenu
    Friend WithEvents M01TableAdapter As TS.dstMasterTableAdapters.clsM01TableAdapter
    Friend WithEvents M02TableAdapter As TS.dstMasterTableAdapters.clsM02TableAdapter
    Friend WithEvents ShinchakuTimer As Timer
End Class
