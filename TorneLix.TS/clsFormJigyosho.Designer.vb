<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsFormJigyosho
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
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clsMaster = New TorneLix.TS.clsMaster()
        Me.SuspendLayout()
        '
        'clsMaster
        '
        Me.clsMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.clsMaster.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.clsMaster.Location = New System.Drawing.Point(0, 0)
        Me.clsMaster.MasterMode = TorneLix.TS.MasterMode.Jigyosho
        Me.clsMaster.Name = "clsMaster"
        Me.clsMaster.Size = New System.Drawing.Size(760, 450)
        Me.clsMaster.TabIndex = 0
        Me.clsMaster.TextBoxControlsEnabled = False
        '
        'clsFormJigyosho
        '
        Me.Controls.Add(Me.clsMaster)
        Me.Name = "clsFormJigyosho"
        Me.Size = New System.Drawing.Size(760, 450)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents clsMaster As TorneLix.TS.clsMaster

End Class
