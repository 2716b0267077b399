<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsServiceShurui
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblServiceShurui = New TorneLix.TS.clsLabelCaption()
        Me.lblServiceShuruiUmu = New TorneLix.TS.clsLabelBase()
        Me.pnlBlank = New TorneLix.TS.clsPanelBlank()
        Me.cmdServiceDetail = New TorneLix.TS.clsButtonBase()
        Me.pnlBlank.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblServiceShurui
        '
        Me.lblServiceShurui.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblServiceShurui.Location = New System.Drawing.Point(0, 0)
        Me.lblServiceShurui.Name = "lblServiceShurui"
        Me.lblServiceShurui.Size = New System.Drawing.Size(149, 21)
        Me.lblServiceShurui.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblServiceShuruiUmu
        '
        Me.lblServiceShuruiUmu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblServiceShuruiUmu.BackColor = System.Drawing.Color.White
        Me.lblServiceShuruiUmu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblServiceShuruiUmu.Location = New System.Drawing.Point(148, 0)
        Me.lblServiceShuruiUmu.Name = "lblServiceShuruiUmu"
        Me.lblServiceShuruiUmu.Size = New System.Drawing.Size(37, 21)
        Me.lblServiceShuruiUmu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBlank
        '
        Me.pnlBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank.Controls.Add(Me.cmdServiceDetail)
        Me.pnlBlank.Location = New System.Drawing.Point(184, 0)
        Me.pnlBlank.Name = "pnlBlank"
        Me.pnlBlank.Size = New System.Drawing.Size(40, 21)
        Me.pnlBlank.TabIndex = 0
        '
        'cmdServiceDetail
        '
        Me.cmdServiceDetail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdServiceDetail.CaptionText = "処遇改善情報(明細)画面を表示"
        Me.cmdServiceDetail.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.cmdServiceDetail.Location = New System.Drawing.Point(-1, -1)
        Me.cmdServiceDetail.Name = "cmdServiceDetail"
        Me.cmdServiceDetail.Size = New System.Drawing.Size(40, 21)
        Me.cmdServiceDetail.TabIndex = 0
        Me.cmdServiceDetail.Text = "詳細"
        Me.cmdServiceDetail.UseVisualStyleBackColor = True
        '
        'clsServiceShurui
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlBlank)
        Me.Controls.Add(Me.lblServiceShuruiUmu)
        Me.Controls.Add(Me.lblServiceShurui)
        Me.Name = "clsServiceShurui"
        Me.Size = New System.Drawing.Size(224, 21)
        Me.pnlBlank.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblServiceShurui As clsLabelCaption
    Friend WithEvents lblServiceShuruiUmu As clsLabelBase
    Friend WithEvents pnlBlank As clsPanelBlank
    Friend WithEvents cmdServiceDetail As clsButtonBase

End Class
