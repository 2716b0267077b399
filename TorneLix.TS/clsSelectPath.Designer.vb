<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.ComponentModel.ToolboxItem(False)>
Partial Public Class clsSelectPath
    Inherits TorneLix.TS.clsUserControlBase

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
        Me.pnlCheckBox = New System.Windows.Forms.Panel()
        Me.chkFileTitle = New TorneLix.TS.clsCheckBoxBase()
        Me.txtPath = New TorneLix.TS.clsTextBoxBase()
        Me.pnlBlank = New TorneLix.TS.clsPanelBlank()
        Me.cmdDialog = New TorneLix.TS.clsButtonBase()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.pnlCheckBox.SuspendLayout()
        Me.pnlBlank.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCheckBox
        '
        Me.pnlCheckBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCheckBox.BackColor = System.Drawing.Color.White
        Me.pnlCheckBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCheckBox.Controls.Add(Me.chkFileTitle)
        Me.pnlCheckBox.Location = New System.Drawing.Point(0, 0)
        Me.pnlCheckBox.Name = "pnlCheckBox"
        Me.pnlCheckBox.Size = New System.Drawing.Size(600, 21)
        Me.pnlCheckBox.TabIndex = 0
        '
        'chkFileTitle
        '
        Me.chkFileTitle.AutoSize = True
        Me.chkFileTitle.Location = New System.Drawing.Point(3, 1)
        Me.chkFileTitle.Name = "chkFileTitle"
        Me.chkFileTitle.Size = New System.Drawing.Size(89, 18)
        Me.chkFileTitle.TabIndex = 0
        Me.chkFileTitle.Text = "FileTitle"
        Me.chkFileTitle.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.CaptionText = ""
        Me.txtPath.Enabled = False
        Me.txtPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.txtPath.Location = New System.Drawing.Point(0, 20)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(556, 21)
        Me.txtPath.TabIndex = 1
        '
        'pnlBlank
        '
        Me.pnlBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBlank.Controls.Add(Me.cmdDialog)
        Me.pnlBlank.Location = New System.Drawing.Point(555, 20)
        Me.pnlBlank.Name = "pnlBlank"
        Me.pnlBlank.Size = New System.Drawing.Size(45, 21)
        Me.pnlBlank.TabIndex = 2
        '
        'cmdDialog
        '
        Me.cmdDialog.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDialog.CaptionText = ""
        Me.cmdDialog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.cmdDialog.Location = New System.Drawing.Point(-1, -1)
        Me.cmdDialog.Name = "cmdDialog"
        Me.cmdDialog.Size = New System.Drawing.Size(45, 21)
        Me.cmdDialog.TabIndex = 0
        Me.cmdDialog.Text = "参照"
        Me.cmdDialog.UseVisualStyleBackColor = True
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "設定するフォルダを選択してください。"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.DefaultExt = "csv"
        Me.OpenFileDialog.Filter = "CSVファイル (*.csv)|*.csv"
        Me.OpenFileDialog.RestoreDirectory = True
        '
        'clsSelectPath
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlBlank)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.pnlCheckBox)
        Me.Name = "clsSelectPath"
        Me.Size = New System.Drawing.Size(600, 42)
        Me.pnlCheckBox.ResumeLayout(False)
        Me.pnlCheckBox.PerformLayout()
        Me.pnlBlank.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlCheckBox As System.Windows.Forms.Panel
    Friend WithEvents chkFileTitle As clsCheckBoxBase
    Friend WithEvents txtPath As clsTextBoxBase
    Friend WithEvents pnlBlank As clsPanelBlank
    Friend WithEvents cmdDialog As clsButtonBase
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog

End Class
