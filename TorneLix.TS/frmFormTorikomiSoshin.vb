''' <summary>
''' Hosts the clsFormTorikomiSoshin screen inside a base form. The constructor adds a tutorial menu
''' entry, and Load initialises the hosted object, sets the window title from its Title and adds an
''' input-example entry only when that delegate is set. A back-button event from the hosted object
''' closes the base form. The update-check and TN menu overrides forward shared values to their
''' services.
''' </summary>
Public Class frmFormTorikomiSoshin
    '**********************************************************************
    '* [機能]        コンストラクタ
    '* [戻り値]      なし
    '* [備考]
    '**********************************************************************
    Public Sub New()
        Call InitializeComponent()
        mnuMain.Items.Add("チュートリアル(&T)", Nothing, AddressOf mnuTutorial_Click)
    End Sub

    Private Sub frmFormTorikomiSoshin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call clsFormTorikomiSoshin.gsbInit()
        ' ApplicationTitle is used as a format string whose {0} placeholder receives the hosted
        ' object's Title.
        Me.Text = String.Format(ApplicationTitle, clsFormTorikomiSoshin.Title)
        If DelegateShowInputExample IsNot Nothing Then
            ' Added at load time, so the entry depends on whether the delegate was set before the
            ' form was first shown.
            mnuMain.Items.Add("入力事例(&I)", Nothing, AddressOf mnuInputExample_Click)
        End If
    End Sub

    ''' <summary>
    ''' Despite its method name, the Handles clause wires this handler to clsFormTorikomiSoshin's
    ''' BackButtonClick event.
    ''' </summary>
    Private Sub ClsFormSoshinRireki_BackButtonClick(sender As Object, e As EventArgs) Handles clsFormTorikomiSoshin.BackButtonClick
        CloseBaseForm()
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
        ' The mode is passed as a string from pfnIsDairininModeToString, along with SKubun and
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
