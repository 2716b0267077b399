''' <summary>
''' Manages a screen that shows the send history for one office. gsbInit loads the office list and
''' fills the M01KeyView table. With one office it configures the grid for that office. With several
''' it clears the selection and both tables and waits for the user to choose. Whenever the combo box
''' selection is confirmed, psbSettingByJigyoshoNo runs. It sets which grid columns are visible from
''' the office category, then loads M01 by key and T01 by office number, falling back to gsbInit if
''' the key lookup fails. The grid is kept sorted newest-first on the send date-time column.
''' </summary>
Public Class clsFormSoshinRireki : Inherits clsUserControlBase : Implements impFormControl

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Public Sub gsbInit() Implements impFormControl.gsbInit
        '事業所情報取得
        If M01KeyViewTableAdapter.Fill(dstMaster.M01KeyView, True) = 0 Then
            ' A return of zero rows means no office data exists, so the form cannot open; the
            ' exception carries the message and the name of the office maintenance screen.
            Throw New clsOpenFormException(clsMessage.gfnGetErrorMessage(ErrorMessage.MSG051E, New String() {"事業所情報"}), "事業所情報保守")
        End If

        'コンボボックス設定
        Dim aintCount = M01KeyViewBindingSource.Count
        ' With exactly one row, the combo box's current text is used directly as the office
        ' number, so no user selection is needed.
        If aintCount = 1 Then
            Dim lstrJigyoshoNo As String = cmbJigyoshoNo.Text
            psbSettingByJigyoshoNo(lstrJigyoshoNo)
        ElseIf 2 <= aintCount Then
            'コンボボックスを未選択にする
            cmbJigyoshoNo.SelectedIndex = -1

            'テーブルクリア
            dstMaster.M01.Clear()
            ' Clearing both tables empties the grid until an office is chosen, and hiding the
            ' headers keeps an empty grid from showing column titles.
            dstTransaction.T01.Clear()

            '列ヘッダー非表示
            dgvSoshinRireki.ColumnHeadersVisible = False
        End If

        '送信日時降順ソート
        T01BindingSource.Sort = dstTransaction.T01.SoshinNichijiColumn.ColumnName & " DESC"
    End Sub

    ''' <summary>
    ''' 事業所番号別設定
    ''' </summary>
    ''' <param name="astrJigyoshoNo">事業所番号</param>
    Private Sub psbSettingByJigyoshoNo(ByVal astrJigyoshoNo As String)

        '事業所番号が正しい長さの場合
        If astrJigyoshoNo.Length = dstMaster.M01.JigyoshoNoColumn.MaxLength Then

            '画面を更新するため、描画処理を解除
            SuspendLayout()
            ' This block runs only when the number's length equals the M01 column's MaxLength;
            ' otherwise nothing on the screen changes. All four columns are made visible first so
            ' that each call starts from the same state before the category hides some of them.
            dgvSoshinRireki.SuspendLayout()
            ColumnSeikyushoMeisaisho.Visible = True
            ColumnRiyoKeikakuSakuseihi.Visible = True
            ColumnJogengakuKanrihyo.Visible = True
            ColumnJissekiKirokuhyo.Visible = True

            '事業所番号をもとに事業所区分を取得
            Dim lstrJigyoshoKubun As String = clsTSUtil.GetJigyoshoKubunByJigyoshoNo(astrJigyoshoNo)

            '列表示設定
            Select Case lstrJigyoshoKubun
                ' Categories not listed here, such as "4" or "8", keep all four columns visible.
                Case "1", "2", "5"
                    '請求情報送信画面への遷移押下時と同じ制御
                    ColumnRiyoKeikakuSakuseihi.Visible = False

                Case "6"
                    ColumnRiyoKeikakuSakuseihi.Visible = False
                    ColumnJogengakuKanrihyo.Visible = False
                    ColumnJissekiKirokuhyo.Visible = False

                Case "7"
                    ColumnSeikyushoMeisaisho.Visible = False
                    ColumnJissekiKirokuhyo.Visible = False

            End Select

            '相談支援・利用計画＝相談支援作成費とするか判定
            If lstrJigyoshoKubun = "4" _
                OrElse lstrJigyoshoKubun = "7" _
                OrElse lstrJigyoshoKubun = "8" Then
                ' Only categories "4", "7" and "8" use the shorter header; for example "7" also
                ' hides two columns above but keeps this one.
                ColumnRiyoKeikakuSakuseihi.HeaderText = "相談支援"
            Else
                ColumnRiyoKeikakuSakuseihi.HeaderText = "相談支援･利用計画"
            End If

            '列ヘッダーを表示
            dgvSoshinRireki.ColumnHeadersVisible = True

            '送信履歴を取得
            If M01TableAdapter.FillByKey(dstMaster.M01, astrJigyoshoNo, True) = 1 Then
                ' History is loaded only when exactly one M01 row matches the key, so an unknown
                ' or duplicate office number never reaches T01.
                T01TableAdapter.FillBySearchKey(dstTransaction.T01, astrJigyoshoNo)
            Else
                ' If the key lookup fails, the screen is reset to its initial state instead of
                ' showing history.
                gsbInit()
            End If

            ' Selecting cell (0,0) and scrolling to the top shows the newest entry first under the
            ' descending sort.
            If dgvSoshinRireki.RowCount <> 0 Then
                dgvSoshinRireki.CurrentCell = dgvSoshinRireki(0, 0)
                dgvSoshinRireki.FirstDisplayedScrollingRowIndex = 0
            End If

            '描画処理を再開
            dgvSoshinRireki.ResumeLayout()
            Me.ResumeLayout()
        End If
    End Sub

    ''' <summary>戻るボタン押下時に発生するイベント</summary>
    Public Event BackButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>戻るボタン押下時操作処理</summary>
    ''' <param name="sender">イベント発生源</param>
    ''' <param name="e">イベント</param>
    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        '戻るボタン押下時に発生するイベント
        RaiseEvent BackButtonClick(sender, e)
    End Sub

    ''' <summary>事業所番号コンボボックス:選択値変更時操作処理</summary>
    ''' <param name="sender">イベント発生源</param>
    ''' <param name="e">イベント</param>
    Private Sub cmbJigyoshoNo_SelectionChangeKakuteigo(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbJigyoshoNo.SelectionChangeKakuteigo

        '選択された事業所番号取得
        Dim lstrJigyoshoNo As String = cmbJigyoshoNo.Text

        ' If the settings fail, the screen is reset first and the original exception is then
        ' rethrown. Any error raised during that reset is discarded.
        Try
            '事業所番号別設定
            psbSettingByJigyoshoNo(lstrJigyoshoNo)
        Catch ex As Exception
            Try
                '初期処理
                gsbInit()
            Catch ex2 As Exception
                'Do nothing
            End Try
            ' A bare Throw rethrows the original exception from psbSettingByJigyoshoNo with its
            ' stack trace intact, not the reset error.
            Throw
        End Try
    End Sub

    ''' <summary>ボタン配置位置</summary>
    Dim _buttonPosition As TS.ButtonPosition = TS.ButtonPosition.Bottom

    ''' <summary>ボタン配置位置プロパティ</summary>
    ''' <value>列挙型ボタン配置位置</value>
    ''' <returns>列挙型ボタン配置位置</returns>
    Public Property ButtonPosition As TS.ButtonPosition
        Get
            ' The setter changes the header width by the action panel width plus 7. For example,
            ' with a 100-wide panel, Right widens the header by 107, and Bottom narrows it by 107
            ' only while the panel is still hidden.
            Return _buttonPosition
        End Get
        Set(ByVal value As TS.ButtonPosition)

            '値セット
            _buttonPosition = value

            'ボタンパネルの表示/非表示と幅を設定
            If value = TS.ButtonPosition.Bottom Then

                'アクションパネルが非表示の場合
                If Not pnlAction.Visible Then
                    'ボタンパネル分幅を減らす
                    pnlHeader.Width -= (pnlAction.Width + 7)
                End If
            Else
                'ボタンパネル分幅を増やす(アクションパネル表示前)
                pnlHeader.Width += (pnlAction.Width + 7)
            End If

            '一覧下部ボタンパネルを表示する。
            pnlAction.Visible = (value = TS.ButtonPosition.Right)
        End Set
    End Property

    ''' <summary>タイトルプロパティ</summary>
    ''' <value>タイトル</value>
    ''' <returns>タイトル</returns>
    Public Property Title As String Implements impFormControl.Title
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

End Class
