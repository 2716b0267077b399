Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDairininToroku
#Region "Windows フォーム デザイナで必要です。"

    Inherits frmFormBase

    'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
#End Region
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ClsFormDairinin = New TorneLix.TS.clsFormDairinin
        Me.SuspendLayout()
        '
        'ClsFormDairinin
        '
        Me.ClsFormDairinin.AfterLogin = False
        Me.ClsFormDairinin.ButtonPosition = TorneLix.TS.ButtonPosition.Right
        Me.ClsFormDairinin.Location = New System.Drawing.Point(10, 30)
        Me.ClsFormDairinin.Name = "ClsFormDairinin"
        Me.ClsFormDairinin.Size = New System.Drawing.Size(701, 431)
        Me.ClsFormDairinin.TabIndex = 10
        Me.ClsFormDairinin.Title = "代理人情報保守"
        '
        'frmDairininToroku
        '
        Me.ClientSize = New System.Drawing.Size(723, 488)
        Me.Controls.Add(Me.ClsFormDairinin)
        Me.Name = "frmDairininToroku"
        Me.Controls.SetChildIndex(Me.ClsFormDairinin, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClsFormDairinin As TorneLix.TS.clsFormDairinin
End Class
