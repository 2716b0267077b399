''' <summary>
''' 確認ダイアログ（はい = OK、いいえ = Cancel）。呼出元がDialogResultを設定して閉じることもできる。
''' </summary>
Public Class frmQuestionDialog
    Inherits Form

    ''' <summary>
    ''' The label is auto-sized, and its PreferredHeight later sets how far down the buttons go, so
    ''' the message text must be set before they are placed.
    ''' </summary>
    Private lblMessage As New Label
    Private cmdYes As New Button
    Private cmdNo As New Button

    ''' <param name="message">メッセージ</param>
    ''' <param name="defaultButton">既定のボタン（Button1 = はい、Button2 = いいえ）</param>
    ''' <param name="topMost">最前面に表示する場合True</param>
    Public Sub New(ByVal message As String, ByVal defaultButton As MessageBoxDefaultButton, ByVal topMost As Boolean)
        Me.Text = "確認"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = topMost
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.Padding = New Padding(12)

        lblMessage.AutoSize = True
        lblMessage.Text = message
        lblMessage.Location = New Point(12, 12)
        cmdYes.Text = "はい"
        ' Each button's DialogResult closes the modal dialog and becomes ShowDialog's return
        ' value, so no Click handlers are needed.
        cmdYes.DialogResult = DialogResult.OK
        cmdNo.Text = "いいえ"
        cmdNo.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lblMessage, cmdYes, cmdNo})
        ' The buttons go 30 pixels below the top of the form plus the label's preferred height.
        ' For example, a height of 40 puts them at y = 70, which is 18 pixels under the label's
        ' bottom at 52.
        cmdYes.Location = New Point(12, lblMessage.PreferredHeight + 30)
        cmdNo.Location = New Point(cmdYes.Right + 12, cmdYes.Top)

        ' Escape clicks いいえ and so returns Cancel, whichever button is the default.
        Me.CancelButton = cmdNo
        ' Any value other than Button1, including Button3, makes いいえ the default and focused
        ' button.
        If defaultButton = MessageBoxDefaultButton.Button1 Then
            Me.AcceptButton = cmdYes
            Me.ActiveControl = cmdYes
        Else
            Me.AcceptButton = cmdNo
            Me.ActiveControl = cmdNo
        End If
    End Sub

End Class
