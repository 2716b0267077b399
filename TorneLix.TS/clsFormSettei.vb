''' <summary>
''' フォルダ設定画面。取込ファイル（4種類）の初期表示パスを PathInfo に登録します。
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class clsFormSettei
    Implements impExistsChangeData
    Implements impFormControl

    ''' <summary>
    ''' The path picker is reset first, then loaded from the saved settings, and only then is its
    ''' form state set from those values.
    ''' </summary>
    Public Sub gsbInit() Implements impFormControl.gsbInit
        Me.ClsSelectWorkPath.gsbInit()
        Me.ClsSelectWorkPath.gsbReadSetting()
        Me.ClsSelectWorkPath.gsbSettingFolderForm()
    End Sub

    ''' <summary>
    ''' 登録：パスを検証し、確認のうえ PathInfo に書き込みます。
    ''' </summary>
    Private Sub cmdRegister_Click(sender As Object, e As EventArgs) Handles cmdRegister.Click
        ' A failed validation ends the click before the confirmation dialog appears.
        If Not Me.ClsSelectWorkPath.gfnValidateSelectedPath() Then
            Exit Sub
        End If
        ' Any answer other than OK, including closing the dialog, cancels without writing.
        If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.confirmRegister, Me.Title) <> DialogResult.OK Then
            Exit Sub
        End If
        ' A False result from the write shows the generic E5204 error instead of the completion
        ' message.
        If Me.ClsSelectWorkPath.gfnWriteSetting() Then
            clsMessageBox.gfnShowInfomationMessage(InfomationMessage.completelyRegister, Me.Title)
        Else
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E5204, Me.Title)
        End If
    End Sub

    Public Sub SetFocusOfDialogCancel() Implements impExistsChangeData.SetFocusOfDialogCancel
        Me.ClsSelectWorkPath.ClsSelectPath1.FocusToTextBox()
    End Sub

#Region " プロパティー "
    Public ReadOnly Property ExistsChangeData As Boolean Implements impExistsChangeData.ExistsChangeData
        Get
            ' Unsaved-change detection is left to the path picker, so this screen tracks no edits
            ' of its own.
            Return Me.ClsSelectWorkPath.ExistsChangeData
        End Get
    End Property

    Public Property Title As String Implements impFormControl.Title
        Get
            Return Me.lblTitle.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitle.Text = value
        End Set
    End Property
#End Region

End Class
