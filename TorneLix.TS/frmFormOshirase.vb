' Sets the window title from the hosted component's title, closes through the base form on back,
' and runs a manual update check using lists the host passed in.
Imports TorneLix.TSLibrary

Public Class frmFormOshirase

    Private Sub frmFormOshirase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '0.画面タイトル設定
        Me.Text = String.Format(TSConst.ConstTexts.ApplicationTitle, Me.ClsFormOshirase.Title)

    End Sub


    Private Sub ClsFormOshirase_BackButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseBaseForm()
    End Sub

    ''' <summary>
    ''' アップデートの確認（連携モード：ホストが渡した一覧を渡す）
    ''' </summary>
    Protected Overrides Sub mnuCheckUpdate_Click(sender As Object, e As EventArgs)
        ' Every list comes from the host in linked mode, so the manual check uses those values
        ' rather than ones this form computes.
        TorneLix.SystemUpdate.UpdateManager.gfnCheckUpdateManual(ApplicationVersion, JigyosyoNoList, CityNoList, CityNameList, TaniMasterVersionList)
    End Sub
End Class
