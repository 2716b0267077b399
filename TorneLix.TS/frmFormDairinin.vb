''' <summary>
''' Hosts the clsFormDairinin screen inside a base form. The constructor adds a tutorial menu entry,
''' and Load initialises the hosted object, builds the window title and adds an input-example entry
''' when that delegate is set. The hosted object's back button closes the base form, and closing can
''' be vetoed when unsaved changes exist.
''' </summary>
Public Class frmFormDairinin
    '**********************************************************************
    '* [機能]        コンストラクタ
    '* [戻り値]      なし
    '* [備考]
    '**********************************************************************
    Public Sub New()
        Call InitializeComponent()
        mnuMain.Items.Add("チュートリアル(&T)", Nothing, AddressOf mnuTutorial_Click)
    End Sub

    Private Sub frmFormDairinin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialisation runs first, then ApplicationTitle's {0} placeholder receives the hosted
        ' object's Title.
        Call clsFormDairinin.gsbInit()
        Me.Text = String.Format(ApplicationTitle, clsFormDairinin.Title)
        ' The delegate is checked at load time, so the input-example entry exists only if the
        ' delegate was assigned before the form was first shown.
        If DelegateShowInputExample IsNot Nothing Then
            mnuMain.Items.Add("入力事例(&I)", Nothing, AddressOf mnuInputExample_Click)
        End If
    End Sub

    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles clsFormDairinin.BackButtonClick
        CloseBaseForm()
    End Sub

    Private Sub frmStandAloneForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '変更されたデータの確認
        If TypeOf (Me.clsFormDairinin) Is impExistsChangeData Then
            ' The prompt appears only when the hosted object implements impExistsChangeData and
            ' reports changes; otherwise the form closes without asking.
            If CType(Me.clsFormDairinin, impExistsChangeData).ExistsChangeData Then

                If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.変更されたデータを破棄 _
                    ) <> DialogResult.OK Then
                    ' 「キャンセル」の場合、クローズしない
                    CType(Me.clsFormDairinin, impExistsChangeData).SetFocusOfDialogCancel()
                    ' Any answer other than OK keeps the form open, after focus goes back to the
                    ' hosted object through SetFocusOfDialogCancel.
                    e.Cancel = True
                End If
            End If
        End If

    End Sub


    '**********************************************************************
    '* [機能]        更新確認
    '* [戻り値]     
    '* [備考]
    '**********************************************************************
    Protected Overrides Sub mnuCheckUpdate_Click(sender As Object, e As EventArgs)
        TorneLix.SystemUpdate.UpdateManager.gfnCheckUpdateManual(ApplicationVersion, JigyosyoNoList, CityNoList, CityNameList, TaniMasterVersionList)
    End Sub

    '**********************************************************************
    '* [機能]        TN
    '* [戻り値]     
    '* [備考]
    '**********************************************************************
    Protected Overrides Sub mnuTN_Click(sender As Object, e As EventArgs)
        ' The mode is passed as a string from pfnIsDairininModeToString, together with SKubun and
        ' JigyoshoNo.
        clsTNLogic.gsbStartTN(SKubun, pfnIsDairininModeToString(), JigyoshoNo)
    End Sub


    Protected Sub mnuTutorial_Click(sender As Object, e As EventArgs)
        DelegateShowTutorial.Invoke()
    End Sub


    Protected Sub mnuInputExample_Click(sender As Object, e As EventArgs)
        DelegateShowInputExample.Invoke()
    End Sub

End Class
