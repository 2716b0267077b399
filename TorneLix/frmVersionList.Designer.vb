<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersionList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblCopyLight = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.dgvVersion = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VersionBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DstVersionList = New TorneLix.dstVersionList()
        CType(Me.dgvVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VersionBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DstVersionList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCopyLight
        '
        Me.lblCopyLight.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.lblCopyLight.Location = New System.Drawing.Point(13, 186)
        Me.lblCopyLight.Name = "lblCopyLight"
        Me.lblCopyLight.Size = New System.Drawing.Size(291, 20)
        Me.lblCopyLight.TabIndex = 2
        Me.lblCopyLight.Text = "Copyright (C) 2008-2025 SAMPLE ORGANIZATION"
        Me.lblCopyLight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
        Me.cmdOK.Location = New System.Drawing.Point(430, 186)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(84, 30)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'dgvVersion
        '
        Me.dgvVersion.AllowUserToAddRows = False
        Me.dgvVersion.AllowUserToDeleteRows = False
        Me.dgvVersion.AllowUserToResizeColumns = False
        Me.dgvVersion.AllowUserToResizeRows = False
        Me.dgvVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVersion.AutoGenerateColumns = False
        Me.dgvVersion.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvVersion.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvVersion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVersion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.dgvVersion.DataSource = Me.VersionBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvVersion.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvVersion.Location = New System.Drawing.Point(16, 19)
        Me.dgvVersion.MultiSelect = False
        Me.dgvVersion.Name = "dgvVersion"
        Me.dgvVersion.ReadOnly = True
        Me.dgvVersion.RowHeadersVisible = False
        Me.dgvVersion.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvVersion.RowTemplate.Height = 21
        Me.dgvVersion.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvVersion.Size = New System.Drawing.Size(498, 149)
        Me.dgvVersion.TabIndex = 4
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SoftwareName"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ソフトウェア名"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 300
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "VersionNo"
        Me.DataGridViewTextBoxColumn2.HeaderText = "バージョン"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 196
        '
        'VersionBindingSource
        '
        Me.VersionBindingSource.DataMember = "Version"
        Me.VersionBindingSource.DataSource = Me.DstVersionList
        '
        'DstVersionList
        '
        Me.DstVersionList.DataSetName = "dstVersionList"
        Me.DstVersionList.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmVersionList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(533, 231)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgvVersion)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblCopyLight)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVersionList"
        Me.Text = "電子請求受付システム - バージョン情報"
        CType(Me.dgvVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VersionBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DstVersionList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCopyLight As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents DstVersionList As dstVersionList
    Friend WithEvents VersionBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents dgvVersion As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
