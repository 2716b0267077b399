<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormOshirase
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
        Me.ClsFormOshirase = New TorneLix.TS.clsFormOshirase()
        Me.SuspendLayout()
        '
        'ClsFormOshirase
        '
        Me.ClsFormOshirase.DairininMode = False
        Me.ClsFormOshirase.Location = New System.Drawing.Point(12, 36)
        Me.ClsFormOshirase.LoginJigyoshoName = Nothing
        Me.ClsFormOshirase.LoginJigyoshoNo = Nothing
        Me.ClsFormOshirase.LoginUserId = Nothing
        Me.ClsFormOshirase.Name = "ClsFormOshirase"
        Me.ClsFormOshirase.SearchUserIdByAutoSet = Nothing
        Me.ClsFormOshirase.Size = New System.Drawing.Size(750, 542)
        Me.ClsFormOshirase.SystemKubun = TorneLix.TSLibrary.TSConst.SystemKubun.Ukezuke
        Me.ClsFormOshirase.TabIndex = 10
        Me.ClsFormOshirase.Title = "お知らせ情報"
        '
        'frmFormOshirase
        '
        Me.ClientSize = New System.Drawing.Size(773, 613)
        Me.Controls.Add(Me.ClsFormOshirase)
        Me.Name = "frmFormOshirase"
        Me.Text = "電子請求受付システム（送信）"
        Me.Controls.SetChildIndex(Me.ClsFormOshirase, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ClsFormOshirase As TorneLix.TS.clsFormOshirase
End Class
