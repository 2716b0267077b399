''' <summary>
''' Hosts ClsFormJigyosho: loading initializes it and builds the title from ApplicationTitle, its
''' back button closes through the base form, and closing asks for confirmation first when it
''' reports unsaved edits.
''' </summary>
Public Class frmJigyoshoToroku

    Private Sub frmJigyoshoToroku_Load(sender As Object, e As EventArgs) Handles Me.Load
        '画面初期化
        Me.ClsFormJigyosho.gsbInit()

        'タイトルの設定
        Me.Text = String.Format(Me.ApplicationTitle, Me.ClsFormJigyosho.Title)

    End Sub

    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClsFormJigyosho.BackButtonClick
        MyBase.CloseBaseForm()
    End Sub

    Private Sub frmJigyoshoToroku_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a hosted object that implements impExistsChangeData is checked; any other closes
        ' without a prompt.
        If TypeOf Me.ClsFormJigyosho Is impExistsChangeData _
            AndAlso CType(Me.ClsFormJigyosho, impExistsChangeData).ExistsChangeData = True Then
            'フォームの編集中のデータがある
            Dim msg As DialogResult = clsMessageBox.gfnShowQuestionMessage(QuestionMessage.確認_キャンセル)
            If msg <> Windows.Forms.DialogResult.OK Then
                'キャンセル
                CType(Me.ClsFormJigyosho, impExistsChangeData).SetFocusOfDialogCancel()
                ' Any answer other than OK stops the close and hands focus back through the
                ' object's own cancel handler.
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

End Class
