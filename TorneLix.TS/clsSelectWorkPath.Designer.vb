<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class clsSelectWorkPath
    Inherits TorneLix.TS.clsUserControlBase

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.ClsSelectPath1 = New TorneLix.TS.clsSelectPath()
        Me.ClsSelectPath2 = New TorneLix.TS.clsSelectPath()
        Me.ClsSelectPath3 = New TorneLix.TS.clsSelectPath()
        Me.ClsSelectPath4 = New TorneLix.TS.clsSelectPath()
        Me.PathInfoTableAdapter = New TorneLix.TS.dstSettingTableAdapters.clsPathInfoTableAdapter()
        Me.DstSetting = New TorneLix.TS.dstSetting()
        CType(Me.DstSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClsSelectPath1
        '
        Me.ClsSelectPath1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsSelectPath1.Checked = False
        Me.ClsSelectPath1.ExistsChangeData = False
        Me.ClsSelectPath1.FileTitle = "FileTitle"
        Me.ClsSelectPath1.Location = New System.Drawing.Point(0, 0)
        Me.ClsSelectPath1.Name = "ClsSelectPath1"
        Me.ClsSelectPath1.Path = ""
        Me.ClsSelectPath1.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectPath1.Size = New System.Drawing.Size(600, 42)
        Me.ClsSelectPath1.TabIndex = 0
        '
        'ClsSelectPath2
        '
        Me.ClsSelectPath2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsSelectPath2.Checked = False
        Me.ClsSelectPath2.ExistsChangeData = False
        Me.ClsSelectPath2.FileTitle = "FileTitle"
        Me.ClsSelectPath2.Location = New System.Drawing.Point(0, 40)
        Me.ClsSelectPath2.Name = "ClsSelectPath2"
        Me.ClsSelectPath2.Path = ""
        Me.ClsSelectPath2.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectPath2.Size = New System.Drawing.Size(600, 42)
        Me.ClsSelectPath2.TabIndex = 1
        '
        'ClsSelectPath3
        '
        Me.ClsSelectPath3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsSelectPath3.Checked = False
        Me.ClsSelectPath3.ExistsChangeData = False
        Me.ClsSelectPath3.FileTitle = "FileTitle"
        Me.ClsSelectPath3.Location = New System.Drawing.Point(0, 80)
        Me.ClsSelectPath3.Name = "ClsSelectPath3"
        Me.ClsSelectPath3.Path = ""
        Me.ClsSelectPath3.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectPath3.Size = New System.Drawing.Size(600, 42)
        Me.ClsSelectPath3.TabIndex = 2
        '
        'ClsSelectPath4
        '
        Me.ClsSelectPath4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsSelectPath4.Checked = False
        Me.ClsSelectPath4.ExistsChangeData = False
        Me.ClsSelectPath4.FileTitle = "FileTitle"
        Me.ClsSelectPath4.Location = New System.Drawing.Point(0, 120)
        Me.ClsSelectPath4.Name = "ClsSelectPath4"
        Me.ClsSelectPath4.Path = ""
        Me.ClsSelectPath4.SelectPathMode = TorneLix.TS.SelectPathMode.File
        Me.ClsSelectPath4.Size = New System.Drawing.Size(600, 42)
        Me.ClsSelectPath4.TabIndex = 3
        '
        'PathInfoTableAdapter
        '
        Me.PathInfoTableAdapter.ClearBeforeFill = True
        '
        'DstSetting
        '
        Me.DstSetting.DataSetName = "dstSetting"
        Me.DstSetting.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'clsSelectWorkPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.Controls.Add(Me.ClsSelectPath4)
        Me.Controls.Add(Me.ClsSelectPath3)
        Me.Controls.Add(Me.ClsSelectPath2)
        Me.Controls.Add(Me.ClsSelectPath1)
        Me.Name = "clsSelectWorkPath"
        Me.Size = New System.Drawing.Size(600, 162)
        CType(Me.DstSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClsSelectPath1 As clsSelectPath
    Friend WithEvents ClsSelectPath2 As clsSelectPath
    Friend WithEvents ClsSelectPath3 As clsSelectPath
    Friend WithEvents ClsSelectPath4 As clsSelectPath
    Friend WithEvents PathInfoTableAdapter As dstSettingTableAdapters.clsPathInfoTableAdapter
    Friend WithEvents DstSetting As dstSetting

End Class
