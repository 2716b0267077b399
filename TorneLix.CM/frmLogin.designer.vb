<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserId = New System.Windows.Forms.TextBox()
        Me.labUserID_ = New System.Windows.Forms.Label()
        Me.labPass_ = New System.Windows.Forms.Label()
        Me.cmdLogin = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.labUrl_ = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(50, 135)
        Me.txtPassword.MaxLength = 32
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPassword.Size = New System.Drawing.Size(359, 19)
        Me.txtPassword.TabIndex = 15
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(50, 88)
        Me.txtUserId.MaxLength = 16
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(359, 19)
        Me.txtUserId.TabIndex = 13
        '
        'labUserID_
        '
        Me.labUserID_.AutoSize = True
        Me.labUserID_.Location = New System.Drawing.Point(48, 73)
        Me.labUserID_.Name = "labUserID_"
        Me.labUserID_.Size = New System.Drawing.Size(46, 12)
        Me.labUserID_.TabIndex = 12
        Me.labUserID_.Text = "ユーザID"
        '
        'labPass_
        '
        Me.labPass_.AutoSize = True
        Me.labPass_.Location = New System.Drawing.Point(48, 120)
        Me.labPass_.Name = "labPass_"
        Me.labPass_.Size = New System.Drawing.Size(52, 12)
        Me.labPass_.TabIndex = 14
        Me.labPass_.Text = "パスワード"
        '
        'cmdLogin
        '
        Me.cmdLogin.Location = New System.Drawing.Point(334, 160)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(75, 23)
        Me.cmdLogin.TabIndex = 17
        Me.cmdLogin.Text = "ログイン"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(50, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 34)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(315, 12)
        Me.lblMessage.TabIndex = 11
        Me.lblMessage.Text = "ユーザIDとパスワードを入力して、【ログイン】ボタンを押してください。"
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(48, 10)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(389, 12)
        Me.lblUrl.TabIndex = 10
        Me.lblUrl.Text = "■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■"
        '
        'labUrl_
        '
        Me.labUrl_.AutoSize = True
        Me.labUrl_.Location = New System.Drawing.Point(12, 10)
        Me.labUrl_.Name = "labUrl_"
        Me.labUrl_.Size = New System.Drawing.Size(27, 12)
        Me.labUrl_.TabIndex = 9
        Me.labUrl_.Text = "URL"
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 193)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserId)
        Me.Controls.Add(Me.labUserID_)
        Me.Controls.Add(Me.labPass_)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.labUrl_)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximumSize = New System.Drawing.Size(465, 230)
        Me.MinimumSize = New System.Drawing.Size(465, 230)
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電子請求受付システム"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtPassword As TextBox
    Private WithEvents labUserID_ As Label
    Private WithEvents labPass_ As Label
    Private WithEvents cmdLogin As Button
    Private WithEvents cmdCancel As Button
    Private WithEvents lblMessage As Label
    Private WithEvents lblUrl As Label
    Private WithEvents labUrl_ As Label
    Private WithEvents txtUserId As TextBox
End Class
