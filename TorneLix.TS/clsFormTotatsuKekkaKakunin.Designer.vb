<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<System.ComponentModel.ToolboxItem(True)>
Partial Class clsFormTotatsuKekkaKakunin
    Inherits clsUserControlBase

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
        Me.cmdClose = New TorneLix.TS.clsButtonActionSmall()
        Me.WebBrowser = New Microsoft.Web.WebView2.WinForms.WebView2()
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.ActionMode = TorneLix.TS.ActionMode.Close
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.CaptionText = ""
        Me.cmdClose.Location = New System.Drawing.Point(680, 625)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'WebBrowser
        '
        Me.WebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser.CreationProperties = Nothing
        Me.WebBrowser.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(773, 617)
        Me.WebBrowser.TabIndex = 0
        Me.WebBrowser.ZoomFactor = 1.0R
        '
        'clsFormTotatsuKekkaKakunin
        '
        Me.Controls.Add(Me.WebBrowser)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "clsFormTotatsuKekkaKakunin"
        Me.Size = New System.Drawing.Size(773, 661)
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdClose As clsButtonActionSmall
    Friend WithEvents WebBrowser As Microsoft.Web.WebView2.WinForms.WebView2

End Class
