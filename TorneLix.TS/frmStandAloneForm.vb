''' <summary>
''' 単独版起動画面クラス
''' </summary>
''' <remarks>外枠（タイトルバー）の「拡大」ボタン、「縮小」ボタン、サイズ変更を無効にします（編集禁止 START）。
''' （有効にする場合はフォームのデザインのプロパティで変更してください）。　★★編集禁止★★
''' Me.MaximizeBox = False                　' 拡大ボタン　　★★編集禁止★★
''' Me.MinimizeBox = False                　' 縮小ボタン　　★★編集禁止★★
''' Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle   ' フォームサイズ変更　★★編集禁止★★
''' （編集禁止 END）。</remarks>
Partial Public Class frmStandAloneForm
    Inherits frmFormBase

#Region "プロパティ"

    ''' <summary>
    ''' 代理人情報保守フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private pFormDairinin As clsFormDairinin = Nothing

    ''' <summary>
    ''' 事業所情報保守フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private pFormJigyosho As clsFormJigyosho = Nothing
    ''' <summary>
    ''' 取込・送信フォームコントロール
    ''' </summary>
    ''' <remarks></remarks>
    Private pFormTorikomiSoshin As clsFormTorikomiSoshin = Nothing

    ''' <summary>
    ''' 各種設定フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private pFormSettei As clsFormSettei = Nothing

    ''' <summary>
    ''' 新着情報フォームコントロール
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents pFormShinchaku As clsFormShinchaku = Nothing

    ''' <summary>
    ''' フォームコントロールリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private pFormControlList As List(Of Control) = New List(Of Control)

    ''' <summary>
    ''' 画面追加高さ
    ''' </summary>
    ''' <remarks></remarks>
    Private pIntAddFormHeight As Integer = 0

    ''' <summary>
    ''' 新着情報取得中か判定するフラグ
    ''' </summary>
    ''' <remarks>再度新着情報ボタンが押下された場合、新着情報テーブルをクリアしないためのフラグ。</remarks>
    Private isShinchakuJohoGetting As Boolean = False

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        ' Windows では ThreadException への追加はスレッドの処理（アプリケーションのもの）を置き換える。Mono は追加するだけなので、先に外す
        GetType(Application).GetField("ThreadException", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)?.SetValue(Nothing, Nothing)
        ' Routes unhandled UI-thread exceptions to Application_ThreadException. That handler picks
        ' the message by exception type and names the screen in logs after the currently visible
        ' form control. It must be attached after the reflection reset above so that it is the
        ' only handler.
        AddHandler Application.ThreadException, AddressOf Application_ThreadException
        ' When an XML data file fails to load, clsXml_XmlException deletes that file and shows an
        ' error naming it.
        AddHandler clsXml.XmlException, AddressOf clsXml_XmlException
        '--------------------------------------------------------------
        '各画面の初期生成
        '--------------------------------------------------------------
        ''事業所情報保守
        pFormJigyosho = New clsFormJigyosho
        pFormJigyosho.ButtonPosition = ButtonPosition.Right
        ''各種設定
        pFormSettei = New clsFormSettei
        ''取込・送信
        pFormTorikomiSoshin = New clsFormTorikomiSoshin
        ' Tandoku marks the import/send control as running in the stand-alone application;
        ' Application_ThreadException passes the same mode to error logging.
        pFormTorikomiSoshin.ApplicationMode = ApplicationMode.Tandoku
        ' IsDairininMode comes from the base form. The import/send, new-information and left-menu
        ' controls all receive the same flag, so they agree on whether agent data is in use.
        pFormTorikomiSoshin.DairininMode = IsDairininMode
        pFormTorikomiSoshin.ButtonPosition = ButtonPosition.Right

        ''代理人情報保守
        If IsDairininMode Then
            ' The agent maintenance control is created only in agent mode. Otherwise pFormDairinin
            ' stays Nothing and is not in pFormControlList.
            pFormDairinin = New clsFormDairinin
            pFormDairinin.ButtonPosition = ButtonPosition.Right
            ' Added before the other controls, so in agent mode it is first in pFormControlList,
            ' which is the order pfnGetCurrentFormControl searches.
            pFormControlList.Add(pFormDairinin)
        End If
        ''新着情報
        pFormShinchaku = New clsFormShinchaku
        pFormShinchaku.IsDairininMode = IsDairininMode
        pFormShinchaku.lblJidoTsushinKankaku.Text = String.Empty

        '代理人情報保守、事業所情報保守、各種設定、取込・送信、新着情報フォームコントロールを追加
        '新着情報フォームコントロール
        pFormControlList.Add(pFormJigyosho)
        pFormControlList.Add(pFormSettei)
        pFormControlList.Add(pFormTorikomiSoshin)
        pFormControlList.Add(pFormShinchaku)

        ' All screens sit in pnlHome at once, and switching only toggles Visible. Each control and
        ' its entered state therefore live as long as this form instead of being recreated on
        ' every menu click.
        pnlHome.Controls.AddRange(pFormControlList.ToArray)

    End Sub

#End Region

    ''' <summary>
    ''' 表示中フォームを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnGetCurrentFormControl() As Control
        ' Returns the first visible control in list order, or Nothing when none is visible, as
        ' during Load after every control is hidden. psbShowFormControl keeps at most one visible,
        ' which this search depends on.
        Dim currentControl As Control = Nothing

        For Each ctrl As Control In pFormControlList
            If ctrl.Visible Then
                currentControl = ctrl
                Exit For
            End If
        Next

        Return currentControl

    End Function


    ''' <summary>
    ''' フォームコントロール（業務処理）を表示します。
    ''' </summary>
    ''' <param name="aFormControl">表示するコントロール</param>
    ''' <param name="intMaxFormWidth">表示するウインドウの幅</param>
    ''' <remarks></remarks>
    Private Overloads Sub psbShowFormControl(ByVal aFormControl As UserControl, Optional ByVal intMaxFormWidth As Integer = 800)
        'Optional引数は後ろ側にしか記載できないため、startでintMaxFormWidthのデフォルト値が必要かチェック
        '今回はSVGAの時の幅が必要なため800をデフォルト値にセット

        Dim beforeFormControl As Control = pfnGetCurrentFormControl()
        'データが更新された状態かを判定する
        If TypeOf beforeFormControl Is impExistsChangeData Then

            ' Leaving a screen with unsaved edits needs confirmation. Any answer other than OK
            ' returns focus to the edited control and abandons the switch before any size or
            ' visibility change, so the current screen stays as it was.
            If DirectCast(beforeFormControl, impExistsChangeData).ExistsChangeData Then

                If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.S1CLM0002Q) <> DialogResult.OK Then
                    DirectCast(beforeFormControl, impExistsChangeData).SetFocusOfDialogCancel()
                    Exit Sub
                End If

            End If

        End If

        '背後をちらつかせない
        Me.pnlHome.Visible = False

        'SVGAで起動した場合の画面サイズを変更
        Me.Height = 530 + pIntAddFormHeight
        ' The window is reset to 800 wide and 530 plus the frame allowance measured in Load. For
        ' example, an allowance of 8 gives 800x538 before the requested maximum width is applied.
        Me.Width = 800

        ' Layout is suspended so size, child size and visibility changes are applied in one pass.
        ' The Finally below resumes it even when showing the screen fails.
        Me.SuspendLayout()

        '最大サイズ設定
        Me.MaximumSize = New Size(intMaxFormWidth, 530 + pIntAddFormHeight)
        '解像度にあった大きさのフォームにする
        Me.Size = New Size(intMaxFormWidth, 530 + pIntAddFormHeight)

        '表示する箇所の大きさを調整(正確にはFormの大きさにパネル周りのデータ分の幅を引く)
        aFormControl.Height = pnlHome.Height - pnlHome.Padding.Top - pnlHome.Padding.Bottom - pnlHome.Margin.Top - pnlHome.Margin.Bottom - 5   'offset5は右下が丸みのところになる
        ' The child fills pnlHome less padding, margins and 5 pixels. For example, a panel 600
        ' wide with no padding and margins of 3 on each side gives 600 - 6 - 5 = 589.
        aFormControl.Width = pnlHome.Width - pnlHome.Padding.Left - pnlHome.Padding.Right - pnlHome.Margin.Left - pnlHome.Margin.Right - 5

        Try

            '表示しているフォームを非表示にする
            If Not beforeFormControl Is Nothing Then
                ' The old screen is hidden before the new one initialises, so a failure in gsbInit
                ' can be undone by showing it again.
                beforeFormControl.Visible = False
            End If

            If TypeOf aFormControl Is impFormControl Then
                Dim iFormControl As impFormControl = aFormControl
                '初期設定処理を行う
                iFormControl.gsbInit()
                ' ApplicationTitle is used as a format string with the screen title as its
                ' argument. The window caption therefore follows the shown screen, but only for
                ' controls implementing impFormControl.
                Me.Text = String.Format(Me.ApplicationTitle, iFormControl.Title)
            End If

            '表示処理
            aFormControl.Visible = True
            aFormControl.Refresh()

        Catch ex As Exception

            ' A clsOpenFormException means the requested screen cannot open yet. The method calls
            ' itself to show the business-office or agent maintenance screen named by FormName.
            ' The failed control was never made visible, and the previous one is already hidden,
            ' so the recursive call skips the unsaved-changes prompt. For any other FormName no
            ' screen is shown.
            If TypeOf ex Is clsOpenFormException Then
                Dim openEx As clsOpenFormException = ex
                If openEx.FormName = "事業所情報保守" Then
                    psbShowFormControl(pFormJigyosho)
                ElseIf openEx.FormName = "代理人情報保守" Then
                    psbShowFormControl(pFormDairinin)
                End If

            Else

                ' 例外が発生した時の状態を元に戻す
                If Not beforeFormControl Is Nothing Then
                    ' For any other exception the previous screen becomes visible again before
                    ' rethrowing. When raised from a menu click, the exception reaches
                    ' Application_ThreadException.
                    beforeFormControl.Visible = True
                End If

                Throw ex

            End If

        Finally
            ' Runs on success and on failure, so pnlHome, hidden at the start to avoid flicker, is
            ' always shown again and layout is resumed.
            Me.ResumeLayout()
            'おっきくした背後を再表示させる
            Me.pnlHome.Visible = True
            pnlHome.Refresh()
        End Try

        ' Focus moves only if the requested control really became visible. That is false after a
        ' clsOpenFormException redirect, where the recursive call has already focused its own
        ' screen.
        If aFormControl.Visible Then
            '画面表示時にコントロールをフォーカス状態にする
            aFormControl.Focus()
            Me.ActiveControl = aFormControl
            If TypeOf aFormControl Is clsFormTorikomiSoshin Then
                ' The import/send screen additionally moves the cursor to its billing-year field.
                DirectCast(aFormControl, clsFormTorikomiSoshin).focusToSeikyuYear()
            End If
        End If


    End Sub


    ''' <summary>
    ''' マスタデータが存在するか判定します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnExistsMasterData() As Boolean
        ' 代理人数0の場合
        If IsDairininMode AndAlso Me.M02TableAdapter.GetCount() = 0 Then

            ''代理人情報なし
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.S1CLM0028E, "代理人情報")

            ' Only agent mode is checked. When M02 holds no rows, an error naming agent
            ' information is shown and the caller skips opening its screen; outside agent mode the
            ' result is True.
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmFormBase_Load(sender As Object, _
                                 e As System.EventArgs) Handles MyBase.Load

        ' The outer Try only guarantees that layout resumes, whatever happens in the inner block.
        Try
            '背後の描画を停止する
            Me.SuspendLayout()

            '--------------------------------------------------------------------
            '表示中のフォームをOK⇒キャンセルした際、
            'SVGAの場合フォームサイズが小さくなってしまう現象の対応
            Dim addHeight As Integer = Me.Height - Me.ClientSize.Height - 31
            ' The window height minus the client height minus 31 is taken as extra frame height,
            ' and only positive values are kept. For example, height 569 with client height 530
            ' gives 569 - 530 - 31 = 8, so every screen is later sized 538 high.
            If 0 < addHeight Then
                pIntAddFormHeight = addHeight
            End If
            '--------------------------------------------------------------------

            'フォームコントロールをロード後表示する
            Dim firstFormControl As UserControl = Nothing
            Me.clsFormLeftMenu.DairininMode = IsDairininMode

            Try

                If IsDairininMode Then
                    ' In agent mode with no registered agents, the first screen is agent
                    ' maintenance so that one can be entered. In every other case the Finally
                    ' falls back to the new-information screen.
                    If Me.M02TableAdapter.GetCount() = 0 Then
                        ' 代理人数0の場合は初回起動時は代理人画面を開く
                        firstFormControl = Me.pFormDairinin

                        Dim Denshi As New clsDenshiSeikyuRenkei()
                        ' Sets the new-information menu button's communication icon from
                        ' gfnShinchakuIsJidoTsuchin. This happens only in this zero-agent case.
                        Me.clsFormLeftMenu.cmdShinchaku.ViewTsushinIcon = Denshi.gfnShinchakuIsJidoTsuchin()

                    End If
                End If

                '画面表示
                '初期詳細表示コントロール
            Finally
                ' Because this is a Finally, a first screen is shown even if the count query
                ' throws; that exception still propagates afterwards.
                If firstFormControl Is Nothing Then
                    firstFormControl = pFormShinchaku
                End If

                '表示中のコントロールを全て非表示にする
                For Each ctrl As Control In pFormControlList
                    ' Hiding every control makes pfnGetCurrentFormControl return Nothing, so the
                    ' first psbShowFormControl call has no previous screen to confirm or hide.
                    ctrl.Visible = False
                Next

                psbShowFormControl(firstFormControl)

            End Try

        Finally
            '背後の描画を再開する
            Me.ResumeLayout()
        End Try

    End Sub

#Region "左メニュー(代理人情報保守、事業所情報保守、取込送信、メニュー操作のみ新着情報取得)"

    ''' <summary>
    ''' 取込・送信処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdTorikomiSoshinClick(sender As Object, _
                                                       e As EventArgs) Handles clsFormLeftMenu.cmdTorikomiSoshinClick

        ' The import/send screen opens only when pfnExistsMasterData passes; otherwise its error
        ' has been shown and the current screen stays.
        If pfnExistsMasterData() Then
            ' 画面を表示する
            psbShowFormControl(pFormTorikomiSoshin)
        End If

    End Sub

    ''' <summary>
    ''' 送信履歴（ダイアログ表示）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks  ></remarks>
    Private Sub clsFormLeftMenu_cmdSoshinRirekiClick(ByVal sender As Object,
                                          ByVal e As System.EventArgs) Handles clsFormLeftMenu.cmdSoshinRirekiClick

        If pfnExistsMasterData() Then

            ' The history is shown in a separate modal child window that hosts a new control on
            ' each click, unlike the main screens, which are reused.
            Dim openForm As New frmChildFormBase(Me.ApplicationVersion)
            openForm.Owner = Me.ParentForm
            openForm.WindowTitle = "請求情報送信履歴"


            Dim setteiForm As New clsFormSoshinRirekiNew
            setteiForm.LoginJigyoshoNo = clsTSLoginData.LoginJigyoshoNo
            setteiForm.DairininMode = IsDairininMode

            '初期表示時セルフォーカスを解除
            setteiForm.dgvTsuchiBunsho.CurrentCell = Nothing

            ' On displays smaller than SVGA the dialog is limited to the screen bounds less 30
            ' pixels in height. Otherwise it is 650 plus OverFormHeight high, with its width
            ' capped at the hosted control's width.
            If clsControl.pfnIsDisplaySmallerThanSVGA(Me) Then

                openForm.MaximumSize = New Size(Screen.GetBounds(Me).Width, Screen.GetBounds(Me).Height - 30)
                openForm.Height = Screen.GetBounds(Me).Height - 30

            Else

                openForm.MaximumSize = New Size(setteiForm.Width, 650 + openForm.OverFormHeight)
                openForm.Height = 650 + openForm.OverFormHeight

            End If

            openForm.pnlHome.Controls.Add(setteiForm)
            openForm.pnlHome.AutoScroll = True
            ' ShowDialog blocks until the user closes the window. Dispose then releases it
            ' together with the hosted control.
            openForm.ShowDialog()
            openForm.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' メニュー　代理人情報保守
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdDairininClick(sender As Object, e As EventArgs) Handles clsFormLeftMenu.cmdDairininClick

        ' Goes through psbShowFormControl, so the unsaved-changes confirmation on the current
        ' screen applies here too.
        psbShowFormControl(pFormDairinin)

    End Sub

    ''' <summary>
    ''' メニュー　事業所情報保守
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdJigyoshoClick(sender As Object, e As EventArgs) Handles clsFormLeftMenu.cmdJigyoshoClick

        ' Same switching path as the other menu items, including the unsaved-changes confirmation.
        psbShowFormControl(pFormJigyosho)

    End Sub

    ''' <summary>
    ''' メニュー 各種設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdSetteiClick(sender As Object, e As EventArgs) Handles clsFormLeftMenu.cmdSetteiClick

        ' The settings screen is reused rather than recreated, so psbShowFormControl only re-runs
        ' its gsbInit.
        psbShowFormControl(pFormSettei)

    End Sub

    ''' <summary>
    ''' メニュー　新着情報
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdShinchakuClick(sender As Object, e As EventArgs) Handles clsFormLeftMenu.cmdShinchakuClick

        Try
            ' While this flag is True, ShinchakuTimer ticks leave the menu button disabled. It is
            ' set before the timer starts so the first tick cannot re-enable the button early.
            isShinchakuJohoGetting = True

            '自動通信が有効な場合、新着情報を取得しているかの判定処理開始
            'timer処理時に新着情報取得中を判定するフラグを使用するため他処理より先に実行
            If clsFormLeftMenu.cmdShinchaku.ViewTsushinIcon Then
                '新着情報取得確認のため、タイマー処理を開始
                ShinchakuTimer.Start()

                '新着情報ボタンを連続して押された場合に、複数スレッドで新着情報を持っているため
                '連打を新着情報取得中無効にする
                clsFormLeftMenu.cmdShinchaku.Enabled = False
            End If

            ' If this switch is cancelled at the unsaved-changes prompt, the Finally still clears
            ' the flag and the next timer tick re-enables the button.
            psbShowFormControl(pFormShinchaku)

            '初期表示時セルフォーカスを解除
            pFormShinchaku.dgvShinchaku.CurrentCell = Nothing
        Finally
            ' Cleared in Finally so that the timer can re-enable the button even when loading the
            ' screen throws.
            isShinchakuJohoGetting = False
        End Try


    End Sub

    ''' <summary>
    ''' 新着情報判定処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ShinchakuTimer_Tick(sender As Object, e As EventArgs) Handles ShinchakuTimer.Tick

        Try
            ' The button is re-enabled and the timer stopped only once loading has finished;
            ' otherwise the next tick checks again. Exceptions are swallowed so a failed tick
            ' never reaches the global handler.
            If isShinchakuJohoGetting = False Then

                clsFormLeftMenu.cmdShinchaku.Enabled = True
                ShinchakuTimer.Stop()

            End If
        Catch ex As Exception
            'なにもしない
        End Try


    End Sub

    ''' <summary>
    ''' メニュー　お知らせ情報（子画面としてダイアログを表示）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clsFormLeftMenu_cmdOshiraseClick(sender As Object, e As EventArgs) Handles clsFormLeftMenu.cmdOshiraseClick

        Dim openForm As New frmChildFormBase(Me.ApplicationVersion)
        openForm.Owner = Me.ParentForm
        openForm.WindowTitle = "お知らせ情報"

        '子画面Formの追加
        Dim oshiraseForm As New clsFormOshirase
        oshiraseForm.LoginJigyoshoNo = clsTSLoginData.LoginJigyoshoNo
        oshiraseForm.LoginJigyoshoName = clsTSLoginData.LoginJigyoshoName
        oshiraseForm.DairininMode = IsDairininMode
        oshiraseForm.SystemKubun = Common.SystemKubun.Tandoku

        ' When the new-information screen is showing, closing the notices dialog re-runs the
        ' new-information menu handler and reloads that screen. The handler is attached to this
        ' dialog's control instance only.
        If TypeOf pfnGetCurrentFormControl() Is clsFormShinchaku Then
            AddHandler oshiraseForm.CloseButtonClick, AddressOf clsFormLeftMenu_cmdShinchakuClick
        End If


        If clsControl.pfnIsDisplaySmallerThanSVGA(Me) Then

            openForm.MaximumSize = New Size(Screen.GetBounds(Me).Width, Screen.GetBounds(Me).Height - 30)
            openForm.Height = Screen.GetBounds(Me).Height - 30

        Else

            ' Outside small displays the notices dialog is 624 plus OverFormHeight high, capped at
            ' the control's width.
            openForm.MaximumSize = New Size(oshiraseForm.Width, 624 + openForm.OverFormHeight)
            openForm.Height = 624 + openForm.OverFormHeight

        End If

        ' The notices control is fixed at 542 high; AutoScroll on pnlHome lets it scroll when the
        ' window is shorter, as on small displays.
        oshiraseForm.Height = 542

        openForm.pnlHome.Controls.Add(oshiraseForm)
        openForm.pnlHome.AutoScroll = True
        openForm.ShowDialog()
        openForm.Dispose()

    End Sub

    ''' <summary>
    ''' システムを終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub psbSystemEnd(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                 Handles clsFormLeftMenu.cmdSystemLogoutClick

        '' システム終了
        Me.CloseBaseForm()

    End Sub

    ''' <summary>
    ''' フォームクローズ前処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmStandAloneForm_FormClosing(sender As Object, _
                                              e As FormClosingEventArgs) Handles MyBase.FormClosing

        'フォームクローズ項目クリア
        Dim beforeFormControl As Control = pfnGetCurrentFormControl()
        'データが更新された状態かを判定する
        If TypeOf beforeFormControl Is impExistsChangeData Then
            ' This is the same unsaved-changes check psbShowFormControl makes, applied here to
            ' closing the window.
            If DirectCast(beforeFormControl, impExistsChangeData).ExistsChangeData Then
                ' Cancelling keeps the window open and returns focus to the edited control. The
                ' session clear below is then skipped.
                If clsMessageBox.gfnShowQuestionMessage(Common.QuestionMessage.S1CLM0002Q) <> DialogResult.OK Then
                    DirectCast(beforeFormControl, impExistsChangeData).SetFocusOfDialogCancel()
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        'クローズ処理中にXMLのエラーが出た時に出るエラーを回避するため削除
        clsSessionManager.ClearAllSession()

    End Sub

    ''' <summary>
    ''' XML起動時エラー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub clsXml_XmlException(ByVal sender As Object, ByVal e As XmlErrorEventArgs)

        ' The name is taken without its extension before deletion. For example, a file M01_ABC.xml
        ' yields M01_ABC, and the message detail becomes the DataInfo text followed by "：ABC".
        Dim deleteFileName As String = System.IO.Path.GetFileNameWithoutExtension(e.FilePath)
        clsFile.gsbDeleteFile(e.FilePath, e.DataInfo)

        If deleteFileName.Contains("M01_") Then
            Dim tableName As String = deleteFileName.Replace("M01_", "")
            e.DataInfo = e.DataInfo & "：" & tableName
        End If

        ' DataInfo, possibly extended with the table name above, is the detail shown in the error
        ' message.
        clsMessageBox.gfnShowErrorMessage(Common.ErrorMessage.S1CLM0013E, e.DataInfo)

    End Sub

#End Region

#Region "System"

    ''' <summary>
    ''' System Exception
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub Application_ThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)

        ' The screen name used in logs is "メニュー" when nothing is visible, the Title for an
        ' impFormControl, and empty otherwise.
        Dim openFormName As String = String.Empty
        '画面名を取得
        Dim nowFormControl As Control = pfnGetCurrentFormControl()
        If nowFormControl Is Nothing Then
            openFormName = "メニュー"
        ElseIf TypeOf nowFormControl Is impFormControl Then
            openFormName = DirectCast(nowFormControl, impFormControl).Title
        End If

        'エラー内容によって出力を変更する
        Select Case True
            ' For data-access errors, AddDefaultMessage False shows only the exception message
            ' without logging. An UnauthorizedAccessException inside also shows only the message.
            ' Every other case is logged through gsbOutput.
            Case TypeOf e.Exception Is clsDataAccessException
                Dim DBEx As clsDataAccessException = e.Exception
                Dim errorMessage As String = DBEx.Message

                If Not DBEx.AddDefaultMessage Then
                    '通信エラー（DBアクセス）メッセージを表示
                    clsMessageBox.gfnShowErrorMessage(errorMessage)
                    Exit Sub
                End If

                'システムエラー（DBアクセス）
                If Not DBEx.InnerException Is Nothing AndAlso TypeOf DBEx.InnerException Is UnauthorizedAccessException Then
                    'ログインユーザのデータアクセス権限が無い場合

                    'ログインユーザのデータアクセス権限がありません。
                    clsMessageBox.gfnShowErrorMessage(errorMessage)
                    Exit Sub
                End If

                clsError.gsbOutput(openFormName, Me.ApplicationVersion, Common.ApplicationMode.Tandoku, Me.IsDairininMode, _
                                                DBEx, errorMessage, "")

            Case TypeOf e.Exception Is System.Net.WebException
                Dim webEx As System.Net.WebException = e.Exception
                ' Network errors map to four messages. A ReceiveFailure carrying the maintenance
                ' text shows that text as a maintenance notice; any other ReceiveFailure shows
                ' S1CLM0016E. A SendFailure carrying the proxy text shows S1CLM0022E, and all
                ' remaining cases show S1CLM0015E.
                If webEx.Status = Net.WebExceptionStatus.ReceiveFailure AndAlso webEx.Message.Contains("ご迷惑をお掛けしています。" & vbCrLf & "現在大変込み合っているか、メンテナンス中です。" & vbCrLf & "しばらく経ってから、アクセスしてください。") Then
                    clsMessageBox.gfnShowErrorMessageOfNetworkMaintenance(webEx.Message)
                ElseIf webEx.Status = Net.WebExceptionStatus.ReceiveFailure Then
                    '通信時にエラーが発生 / 再度、電子請求受付システムにアクセス
                    clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0016E", _
                                                               "通信時にエラーが発生しました。" & vbCrLf & _
                                                               "再度、電子請求受付システムにアクセスしてください。")
                ElseIf webEx.Status = Net.WebExceptionStatus.SendFailure AndAlso webEx.Message.Contains("プロキシ設定を取得できませんでした。" & vbCrLf & "プロキシが正しく設定されているか確認してください。") Then
                    '前のエラーメッセージで、プロキシ設定が取得できないときは、ここが通る
                    clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0022E", "プロキシ設定を取得できませんでした。" & vbCrLf & "プロキシが正しく設定されているか確認してください。")
                Else
                    '電子請求受付システムに接続できませんでした。 / インターネットに接続されているか確認
                    clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0015E", _
                                                   "電子請求受付システムに接続できませんでした。" & vbCrLf & _
                                                   "インターネットに接続されているか確認してください。")
                End If

                ' If the new-information screen is showing, its T03 rows are cleared and the
                ' last-retrieval time is shown as "-", so results from before the failure are not
                ' left on screen.
                If TypeOf pfnGetCurrentFormControl() Is clsFormShinchaku Then
                    '新着情報取得時にエラーが発生した場合表示内容をクリア
                    Me.pFormShinchaku.DstTransaction.T03.Clear()
                    Me.pFormShinchaku.lblSaishuShutokuNichiji.Text = "-"
                End If

                'ログ出力
                If Not clsError.gfnOutputLog(clsConstPath.GCstrLogFile, openFormName, Me.ApplicationVersion, Common.ApplicationMode.Tandoku, Me.IsDairininMode, _
                                                webEx, "") Then
                    ' When writing to the configured log file returns False, the same entry is
                    ' written to a file of the same name on the user's desktop.
                    clsError.gfnOutputLog(System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop), clsConstPath.GCstrLogFileName), openFormName, Me.ApplicationVersion, Common.ApplicationMode.Tandoku, Me.IsDairininMode, _
                                                webEx, "")
                End If

            ' Every other exception type is logged through gsbOutput with the fixed
            ' unidentified-error text.
            Case Else
                '予期しないその他すべてのエラー(特定できないエラーです。)
                clsError.gsbOutput(openFormName, Me.ApplicationVersion, Common.ApplicationMode.Tandoku, Me.IsDairininMode, _
                                                e.Exception, "特定できないエラーです。", "")
        End Select

    End Sub

#End Region

#Region "新着情報"

    ''' <summary>
    ''' 新着情報定期自動通信切り替わりイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JidoTsushinCheckedChanged(sender As Object, e As EventArgs) Handles pFormShinchaku.JidoTsushinCheckedChanged

        ' Only CheckBox senders are handled. The menu icon mirrors Checked, and that icon decides
        ' whether the new-information menu click starts ShinchakuTimer and disables the button.
        If TypeOf sender Is CheckBox Then
            '自動通信の設定値が変更した場合、自動通信中アイコン表示値も同様の値に変更
            If DirectCast(sender, CheckBox).Checked Then
                clsFormLeftMenu.cmdShinchaku.ViewTsushinIcon = True
            Else
                clsFormLeftMenu.cmdShinchaku.ViewTsushinIcon = False
            End If
        End If

    End Sub

#End Region

End Class
