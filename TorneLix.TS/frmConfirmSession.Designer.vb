<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfirmSession
    Inherits TorneLix.TS.frmFormBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ClsDataGridViewBase1 = New TorneLix.TS.clsDataGridViewBase()
        CType(Me.ClsDataGridViewBase1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 500
        '
        'ClsDataGridViewBase1
        '
        Me.ClsDataGridViewBase1.AllowUserToAddRows = False
        Me.ClsDataGridViewBase1.AllowUserToDeleteRows = False
        Me.ClsDataGridViewBase1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClsDataGridViewBase1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClsDataGridViewBase1.Location = New System.Drawing.Point(0, 24)
        Me.ClsDataGridViewBase1.Name = "ClsDataGridViewBase1"
        Me.ClsDataGridViewBase1.ReadOnly = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.ClsDataGridViewBase1.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ClsDataGridViewBase1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.ClsDataGridViewBase1.RowTemplate.Height = 21
        Me.ClsDataGridViewBase1.Size = New System.Drawing.Size(236, 91)
        Me.ClsDataGridViewBase1.TabIndex = 10
        '
        'frmConfirmSession
        '
        Me.ClientSize = New System.Drawing.Size(236, 137)
        Me.Controls.Add(Me.ClsDataGridViewBase1)
        Me.Name = "frmConfirmSession"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.SetChildIndex(Me.ClsDataGridViewBase1, 0)
        CType(Me.ClsDataGridViewBase1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ClsDataGridViewBase1 As clsDataGridViewBase
End Class
