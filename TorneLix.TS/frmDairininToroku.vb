''' <summary>
''' 代理人登録画面
''' </summary>
Public Class frmDairininToroku

    ''' <summary>
    ''' Form LoadHandler
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub frmDairininToroku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ClsFormDairinin.gsbInit()
        '共通部保守タイトル表示
        Me.Text = String.Format(ApplicationTitle, Me.ClsFormDairinin.Title)
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック時のイベントハンドラ。
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub BackButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClsFormDairinin.BackButtonClick
        Me.CloseBaseForm()
    End Sub

    ''' <summary>
    ''' フォームクロース時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>戻るの確認
    ''' </remarks>
    Private Sub frmDairininToroku_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '画面データと変更があればメッセージ表示
        If TypeOf Me.ClsFormDairinin Is impExistsChangeData AndAlso CType(Me.ClsFormDairinin, impExistsChangeData).ExistsChangeData = True AndAlso clsMessageBox.gfnShowQuestionMessage(QuestionMessage.ConfirmBack, New String() {}) <> DialogResult.OK Then
            ' Reached only when the panel implements impExistsChangeData, reports unsaved changes
            ' and the user answers anything but OK. AndAlso skips the question in every other
            ' case, so an unchanged screen closes without asking.
            CType(Me.ClsFormDairinin, impExistsChangeData).SetFocusOfDialogCancel()
            ' Cancelling the close keeps the screen open with its unsaved edits.
            e.Cancel = True
        End If
    End Sub
End Class
