Imports TorneLix.TS.clsDBUtility

''' <summary>
''' 事業所選択フォーム
''' </summary>
Public Class frmJigyoshoSentaku

#Region "フォームイベント"
    ''' <summary>
    ''' フォームロードのイベント処理
    ''' </summary>
    Private Sub frmJigyoshoSentaku_Load(ByVal sender As Object, _
                          ByVal e As System.EventArgs) Handles MyBase.Load

        'フォーム上のすべてのコントロールに対し、イベントを設定する
        For Each ctlControl As Control In clsControl.gfnGetAllControls(Me)

            'ボタン、テキストボックスすべてにフォーカス時のイベントを登録
            If TypeOf ctlControl Is clsButtonBase _
            OrElse TypeOf ctlControl Is clsTextBoxBase _
            OrElse TypeOf ctlControl Is clsComboBoxBase Then
                ' Each button, text box and combo box updates the status bar when it gains focus
                ' and resets it when it loses focus; other control types get no handlers.
                AddHandler ctlControl.Enter, AddressOf Me.gsbSetStatusBarText
                AddHandler ctlControl.Leave, AddressOf Me.gsbResetStatusBarText
            End If

        Next

        ' Initialisation runs only after the handlers are attached, so the focus that psbInit
        ' places on the combo box already triggers the status bar handler.
        Call psbInit()

    End Sub
#End Region

#Region "画面項目のイベント処理"
    ''' <summary>
    ''' 「ログイン」ボタンのClickイベント処理
    ''' </summary>
    Private Sub cmdLogin_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmdLogin.Click

        '取込送信システムのログイン情報使用項目を初期化
        clsTSLoginData.LoginJigyoshoNo = String.Empty

        '事業所番号ロジック----------------------------------------------------
        '■チェックロジック　Start

        'フォーマットチェック（必須入力)
        If String.IsNullOrEmpty(cmbJigyoshoNo.Text) Then
            'エラーメッセージ
            clsMessageBox.gfnShowErrorMessage( _
                                ErrorMessage.ERR_MSG_00037, New String() {"事業所番号を"})
            '当該項目にカーソルをセットし、処理を抜ける
            cmbJigyoshoNo.Focus()
            ' LoginJigyoshoNo was cleared at the top of this handler, so leaving here keeps the
            ' login state empty.
            Exit Sub

        End If

        'パスワードロジック----------------------------------------------------
        '■チェックロジック　Start

        'フォーマットチェック（必須入力)
        If String.IsNullOrEmpty(txtPassword.Text) Then
            'エラーメッセージ
            clsMessageBox.gfnShowErrorMessage( _
                                ErrorMessage.ERR_MSG_00029, New String() {"パスワード"})
            '当該項目にカーソルをセットし、処理を抜ける
            Me.txtPassword.Focus()
            Exit Sub

        End If

#Region "存在チェック"

        ' The typed password is compared with the one stored in M01 for the selected office
        ' number.
        Dim inputPW As String = txtPassword.Text
        Dim getPW As String = String.Empty
        Dim fillrtn As Integer

        '必要情報の取得
        fillrtn = Me.M01TableAdapter.FillByKey( _
                                         Me.dstMaster.M01, _
                                         cmbJigyoshoNo.Text, _
                                         True)

        ' Only a lookup that returns exactly one row supplies a stored password. With zero or
        ' several rows getPW stays empty, and because the typed password is known to be non-empty,
        ' the comparison below fails.
        If fillrtn = 1 Then
            'パスワードの取得
            getPW = Me.dstMaster.M01(0).Password
        End If

        'パスワードチェック
        If Not (inputPW = getPW) Then

            'エラーメッセージ
            clsMessageBox.gfnShowErrorMessage( _
                                ErrorMessage.ERR_MSG_00020, New String() {"パスワード", ""})
            '当該項目にカーソルをセットし、処理を抜ける
            Me.txtPassword.Focus()
            Exit Sub

        End If

#End Region
        '事業所番号、事業所名称を取込送信システムのログイン情報使用項目にセット
        clsTSLoginData.LoginJigyoshoNo = cmbJigyoshoNo.Text
        ' The name comes from the label filled by the combo box selection handler.
        clsTSLoginData.LoginJigyoshoName = lblJigyoshoName.Text

        '今までログインしていたデータと違う場合はキャッシュ削除
        If Not clsTSLoginData.LoginJigyoshoNo.Equals(clsTSLoginData.BeforeLoginJigyoshoNo) Then
            ' BeforeLoginJigyoshoNo holds the office from the previous session, moved there by
            ' psbInit. Example: log in as A, return, then log in as A again, and the cache is
            ' kept; log in as B instead, and it is cleared.
            clsTanisuhyoMaster.ClearAllCache()
        End If

        '自フォームを非表示
        Me.Visible = False

        '「単票一覧画面」を起動（dialog)
        Dim dlg As New frmStandAloneForm
        ' ShowDialog blocks until the list form closes, and the form is disposed right after.
        dlg.ShowDialog()
        dlg.Dispose()

        ' Re-initialising after the dialog reloads the office list, clears the password and moves
        ' the finished login into BeforeLoginJigyoshoNo.
        Call psbInit()

        '自フォームを表示
        Me.Visible = True

    End Sub
    ''' <summary>
    ''' 「システム終了」ボタンのClickイベント処理
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdClose.Click

        'メニュー画面を終了する
        CloseBaseForm()

    End Sub
    ''' <summary>
    ''' 「新規事業所登録」ボタンのClickイベント処理
    ''' </summary>
    Private Sub cmdJigyosho_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdJigyosho.Click

        '自フォームを非表示
        Me.Visible = False

        '「事業所情報登録」を起動（dialog)
        Dim dlg As New frmJigyoshoToroku
        ' The dialog blocks until registration ends, and the form is disposed right after.
        dlg.ShowDialog()
        dlg.Dispose()

        ' The office list is reloaded so that any office just registered appears in the combo box.
        Call psbInit()

        '自フォームを表示
        Me.Visible = True

    End Sub
    ''' <summary>
    ''' 「代理人登録」ボタンのClickイベント処理
    ''' </summary>
    Private Sub cmdDairinin_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdDairinin.Click

        '自フォームを非表示
        Me.Visible = False

        '「代理人登録」を起動(dialog)
        Dim dlg As New frmDairininToroku
        ' The dialog blocks until the agent form closes, and the form is disposed right after.
        dlg.ShowDialog()
        dlg.Dispose()

        ' Re-initialising resets the combo box, the password and the login state that the agent
        ' form may have changed.
        Call psbInit()

        '自フォームを表示
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' コンボの値を選択したら事業所に紐づく名称を表示
    ''' </summary>
    Private Sub cmbJigyoshoNo_SelectionChangeSokuji(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJigyoshoNo.SelectionChangeSokuji
        ' The text currently in the combo box is used as the key, whether it was picked from the
        ' list or typed.
        Dim sCom As String = Me.cmbJigyoshoNo.Text
        Dim fillrtn As Integer

        fillrtn = Me.M01TableAdapter.FillByKey( _
                                            Me.dstMaster.M01, _
                                            sCom, _
                                            True)

        ' Only an exact single match shows a name. The blank first row and unknown numbers give an
        ' empty label.
        If fillrtn = 1 Then
            Me.lblJigyoshoName.Text = Me.dstMaster.M01(0).MeishoKanji
        Else
            Me.lblJigyoshoName.Text = String.Empty
        End If

    End Sub

#End Region

#Region "その他privateメソッド"

    ''' <summary>
    ''' フォームの初期処理
    ''' </summary>
    Private Sub psbInit()

        ' In agent mode the agent button is shown. The login button's communication icon needs
        ' both the automatic-communication flag and exactly one M02 row.
        If Me.IsDairininMode Then
            clsTSLoginData.DairininMode = True
            cmdDairinin.Visible = True

            Dim clsDenshiSeikyuRenkeiData As New clsDenshiSeikyuRenkei
            Dim isIppan As Boolean = clsDenshiSeikyuRenkeiData.gfnShinchakuIsJidoTsuchin()

            Dim IchijiTorikomiCheck As Boolean = False
            Dim fillrtn As Integer
            'データの取得
            fillrtn = Me.M02TableAdapter.FillByKey(Me.dstMaster.M02)

            If fillrtn = 1 Then
                'レコードが１件取得できた場合
                IchijiTorikomiCheck = True
            End If

            If isIppan AndAlso IchijiTorikomiCheck Then
                cmdLogin.ViewTsushinIcon = True
            Else
                cmdLogin.ViewTsushinIcon = False
            End If
        Else
            clsTSLoginData.DairininMode = False
            cmdDairinin.Visible = False

            Dim clsDenshiSeikyuRenkeiData As New clsDenshiSeikyuRenkei
            Dim isIppan As Boolean = clsDenshiSeikyuRenkeiData.gfnShinchakuIsJidoTsuchin()
            ' Outside agent mode the icon follows only the automatic-communication flag, and M02
            ' is not read.
            cmdLogin.ViewTsushinIcon = isIppan
        End If

        '事業所一覧の取得
        Me.M01KeyViewTableAdapter.Fill(Me.dstMaster.M01KeyView, True)
        ' A blank row is inserted at index 0, so selecting index 0 below leaves no office chosen.
        Me.dstMaster.M01KeyView.Rows.InsertAt(Me.dstMaster.M01KeyView.NewM01KeyViewRow, 0)

        '先頭を選択
        cmbJigyoshoNo.SelectedIndex = 0

        'フォーカスをセット
        cmbJigyoshoNo.Focus()
        ' Focus has no effect while the form is hidden, as it is when psbInit runs after a dialog.
        ' Setting ActiveControl makes the combo box take focus once the form is shown.
        Me.ActiveControl = cmbJigyoshoNo
        Me.lblJigyoshoName.Text = String.Empty
        'パスワードをクリア
        Me.txtPassword.Text = String.Empty

        '今までログインしていたデータをクリア
        clsTSLoginData.BeforeLoginJigyoshoNo = clsTSLoginData.LoginJigyoshoNo
        clsTSLoginData.LoginJigyoshoNo = String.Empty

    End Sub

#End Region
End Class
