''' <summary>
''' 取込送信システムの画面の基底フォームです。メニュー（バージョン情報・アップデートの確認・自動アップデート設定・TN）と
''' ステータスバーを持ちます。
''' </summary>
Public Class frmFormBase

    ''' <summary>情報アイコン</summary>
    Protected Friend pobjIconInformation As New System.Drawing.Icon(SystemIcons.Information, 1, 1)
    ''' <summary>エラーアイコン</summary>
    Protected Friend pobjIconError As New System.Drawing.Icon(SystemIcons.Error, 1, 1)

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 派生フォームの上書きが呼ばれるよう、ここでイベントを登録する
        AddHandler mnuCheckUpdate.Click, AddressOf mnuCheckUpdate_Click
        AddHandler mnuTN.Click, AddressOf mnuTN_Click
        ' Property initializers such as ApplicationVersion run before this constructor body, so
        ' the version is already set when the label text is built here.
        Me.lblStatusVersion.Text = "v" & ApplicationVersion
    End Sub

    ''' <summary>
    ''' Reads the window's actual DPI and passes the factor 96/DpiX to gsbAdjustFontSize. At 120
    ''' DPI, for example, 96/120 = 0.8 is passed, and at 96 DPI nothing is adjusted.
    ''' </summary>
    Private Sub frmFormBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' 96DPI以外ではフォントを調整する
        Using g As Graphics = Graphics.FromHwnd(Me.Handle)
            If g.DpiX <> 96.0F Then
                clsControl.gsbAdjustFontSize(Me, 96.0F / g.DpiX)
            End If
        End Using
    End Sub

    Private Sub frmFormBase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Alt+F4 では閉じない（KeyPreview が有効）
        If My.Computer.Keyboard.AltKeyDown AndAlso e.KeyCode = Keys.F4 Then
            e.SuppressKeyPress = True
        End If
    End Sub

#Region "プロパティー"

    ''' <summary>ウィンドウタイトルの書式（{0}に画面名）</summary>
    Public ReadOnly Property ApplicationTitle As String
        Get
            ' A format string, not a finished title. Callers fill {0} with the screen name, and it
            ' is handed unformatted to frmVersion.
            Return "電子請求受付システム（取込送信） - {0}"
        End Get
    End Property

    ''' <summary>取込送信システムのバージョン</summary>
    Public Property ApplicationVersion As String = clsVersion.gfnGetTSVersion()

    ''' <summary>代理人モード（Dairinin.ini の [Mode] Dairinin=1）の場合True</summary>
    Public ReadOnly Property IsDairininMode As Boolean
        Get
            ' Evaluated on every read by calling clsINIFile.gfnIsDairininMode; the result is not
            ' stored in this form.
            Return clsINIFile.gfnIsDairininMode()
        End Get
    End Property

    ''' <summary>事業所番号（未設定の場合はログイン中の事業所番号）</summary>
    Private _jigyoshoNo As String = String.Empty
    Public Property JigyoshoNo As String
        Get
            ' Both Nothing and "" fall back to the logged-in office number. Setting "" after a
            ' real value therefore restores the fallback instead of clearing the number.
            Return If(String.IsNullOrEmpty(_jigyoshoNo), clsTSLoginData.LoginJigyoshoNo, _jigyoshoNo)
        End Get
        Set(value As String)
            _jigyoshoNo = value
        End Set
    End Property

    ''' <summary>更新確認に渡す事業所番号の一覧</summary>
    Public Property JigyosyoNoList As String()
    ''' <summary>更新確認に渡す市町村番号の一覧</summary>
    Public Property CityNoList As String()
    ''' <summary>更新確認に渡す市町村名の一覧</summary>
    Public Property CityNameList As String()
    ''' <summary>更新確認に渡す単位数表マスタバージョンの一覧</summary>
    Public Property TaniMasterVersionList As String()
    ''' <summary>TNに渡す起動元のシステム区分</summary>
    Public Property SKubun As SystemKubun = SystemKubun.TS

    ''' <summary>チュートリアル表示処理（派生フォームのメニューから呼ばれる）</summary>
    Public Property DelegateShowTutorial As Action
    ''' <summary>入力事例表示処理（設定時のみメニューに追加される）</summary>
    Public Property DelegateShowInputExample As Action

    ''' <summary>
    ''' 代理人モードを文字列で返します（"1":代理人、"0":事業所）。
    ''' </summary>
    Protected Function pfnIsDairininModeToString() As String
        ' Gives the "1"/"0" form that mnuTN_Click passes to clsTNLogic.gsbStartTN.
        Return If(IsDairininMode, "1", "0")
    End Function

#End Region

#Region "メニュー"

    Private Sub mnuVersion_Click(sender As Object, e As EventArgs) Handles mnuVersion.Click
        ' Using disposes the version dialog after the modal ShowDialog returns.
        Using dlg As New frmVersion(ApplicationTitle, ApplicationVersion)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' アップデートの確認（単独版：起動時の自動確認と同じく、登録済みの事業所を渡す）
    ''' </summary>
    Protected Overridable Sub mnuCheckUpdate_Click(sender As Object, e As EventArgs)
        Dim dst As New dstMaster
        ' The office list comes from every row of M01KeyView, not from JigyosyoNoList. CityNoList,
        ' CityNameList and TaniMasterVersionList are passed as they stand, which is Nothing unless
        ' the caller set them.
        Call New dstMasterTableAdapters.clsM01KeyViewTableAdapter().Fill(dst.M01KeyView, True)
        TorneLix.SystemUpdate.UpdateManager.gfnCheckUpdateManual(ApplicationVersion, (From r As dstMaster.M01KeyViewRow In dst.M01KeyView Select r.JigyoshoNo).ToArray(), CityNoList, CityNameList, TaniMasterVersionList)
    End Sub

    ''' <summary>
    ''' 自動アップデート設定
    ''' </summary>
    Private Sub mnuUpdateSetting_Click(sender As Object, e As EventArgs) Handles mnuUpdateSetting.Click
        TorneLix.SystemUpdate.UpdateManager.gfnShowUpdateSetting()
    End Sub

    ''' <summary>
    ''' TN（問い合わせ票入力）の起動
    ''' </summary>
    Protected Overridable Sub mnuTN_Click(sender As Object, e As EventArgs)
        ' Passes SKubun (TS unless changed), the mode as "1"/"0", and JigyoshoNo with its login
        ' fallback.
        clsTNLogic.gsbStartTN(SKubun, pfnIsDairininModeToString(), JigyoshoNo)
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' フォームを閉じます。
    ''' </summary>
    Public Sub CloseBaseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォーカスを得たコントロールの説明（入力エラーがある場合はエラー内容）をステータスバーに表示します。
    ''' </summary>
    Public Sub gsbSetStatusBarText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Works in two stages: a caption-based sentence with the information icon, then an error
        ' override for impValidatable senders. An empty caption exits the whole method at once, so
        ' the error stage below is skipped too for that sender.
        If TypeOf sender Is impCaptionText Then
            Dim strCaption As String = CType(sender, impCaptionText).CaptionText
            If String.IsNullOrEmpty(strCaption) Then
                Exit Sub
            End If
            ' ToBitmap creates a new bitmap on each call, so the previous image is disposed before
            ' it is replaced.
            If Me.lblStatusIcon.Image IsNot Nothing Then Me.lblStatusIcon.Image.Dispose()
            Me.lblStatusIcon.Image = Me.pobjIconInformation.ToBitmap()
            ' Order matters here. A combo box with a drop-down list style gets "を選択します". A
            ' Simple-style combo box fails this test and falls to the next branch, where it gets
            ' "を入力します".
            If TypeOf sender Is clsComboBoxBase AndAlso CType(sender, clsComboBoxBase).DropDownStyle <> ComboBoxStyle.Simple Then
                Me.lblStatusText.Text = strCaption & "を選択します"
            ElseIf TypeOf sender Is clsTextBoxBase OrElse TypeOf sender Is clsMaskedTextBoxBase OrElse TypeOf sender Is clsComboBoxBase Then
                Me.lblStatusText.Text = strCaption & "を入力します"
            ElseIf TypeOf sender Is clsButtonAction OrElse TypeOf sender Is clsButtonActionSmall Then
                ' アクションボタンは動作を表示する
                Select Case CType(sender.ActionMode, ActionMode)
                    Case ActionMode.Register : Me.lblStatusText.Text = "登録を行います"
                    Case ActionMode.Delete : Me.lblStatusText.Text = "削除します"
                    Case ActionMode.Execute : Me.lblStatusText.Text = "実行します"
                    Case ActionMode.Clear : Me.lblStatusText.Text = "クリアします"
                    Case ActionMode.Back : Me.lblStatusText.Text = "元の画面へ戻ります"
                    Case ActionMode.Close : Me.lblStatusText.Text = "この画面を閉じます"
                    Case ActionMode.detailAdd : Me.lblStatusText.Text = "明細を追加します"
                    Case ActionMode.detailUpdate : Me.lblStatusText.Text = "明細を修正します"
                    Case ActionMode.detailDelete : Me.lblStatusText.Text = "明細を削除します"
                    Case ActionMode.detailClear : Me.lblStatusText.Text = "明細をクリアします"
                    ' All ten ActionMode members are listed above, so only a value outside the
                    ' enum reaches this line and shows the bare caption.
                    Case Else : Me.lblStatusText.Text = strCaption
                End Select
            ElseIf TypeOf sender Is clsButtonMenu AndAlso CType(sender, clsButtonMenu).MenuMode = MenuMode.FormStart Then
                Me.lblStatusText.Text = strCaption & "を起動します"
            ElseIf TypeOf sender Is clsButtonMenu AndAlso CType(sender, clsButtonMenu).MenuMode = MenuMode.SystemLogout Then
                Me.lblStatusText.Text = "ログアウトします"
            ElseIf TypeOf sender Is clsButtonBase AndAlso CType(sender, clsButtonBase).Text = "参照" Then
                Me.lblStatusText.Text = strCaption & "の参照を行います"
            Else
                Me.lblStatusText.Text = strCaption
            End If
        End If
        ' Runs even when the sender has no caption text at all. A non-empty ErrorMessage replaces
        ' whatever text was set above.
        If TypeOf sender Is impValidatable Then
            Dim objValidatable As impValidatable = CType(sender, impValidatable)
            If Not String.IsNullOrEmpty(objValidatable.ErrorMessage) Then
                ' Line breaks are removed so that a multi-line error fits the single-line status
                ' label.
                Me.lblStatusText.Text = objValidatable.ErrorMessage.Replace(ControlChars.CrLf, String.Empty)
                If Me.lblStatusIcon.Image IsNot Nothing Then Me.lblStatusIcon.Image.Dispose()
                Me.lblStatusIcon.Image = Me.pobjIconError.ToBitmap()
            End If
        End If
    End Sub

    ''' <summary>
    ''' ステータスバーの表示をクリアします。
    ''' </summary>
    Public Sub gsbResetStatusBarText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears both icon and text. Its signature matches EventHandler, so it can be attached to
        ' events alongside gsbSetStatusBarText.
        Me.lblStatusIcon.Image = Nothing
        Me.lblStatusText.Text = String.Empty
    End Sub

#End Region

End Class
