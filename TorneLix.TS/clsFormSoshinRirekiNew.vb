' A user control that shows the send history (T01 rows) for LoginJigyoshoNo, narrowed to the month
' picked in cmbSeikyuNengetsu and the selected Seikyusaki, together with the matching T04Tsuchi
' notice list. gsbInit loads T01, rewrites older rows, fills the month combo newest first, and
' then runs a fixed chain: Seikyusaki setup, last fetch time, T01BindingSource filter, notice
' list, cmdSaishin state and current-row buttons. The order of this chain matters, because the
' notice-list and cmdSaishin checks append their conditions to the filter that
' psbSoshinRirekiFilter sets. The refresh, withdrawal and notice-fetch actions go through
' denshiSeikyuRenkei. Each one merges the returned DataSet into a typed dataset, rewrites
' SoshinKekka by TotatsuNo and saves T01, T04Tsuchi or T01Info through their table adapters. No
' selection is kept in fields; every method reads it back from cmbSeikyuNengetsu.Text and
' pfnGetSelectSeikyusaki.
Option Explicit On

Imports System.IO.Path

<System.ComponentModel.ToolboxItem(True)>
Public Class clsFormSoshinRirekiNew
    Implements impFormControl


    ''' <summary>
    ''' SoshinKekka texts that the button logic compares against by exact match: status4C01 and
    ''' status4C02 enable cmdTorisage, status4C00 and status4C08 are the error states checked for
    ''' cmdSaishin, and status4C99 is written by psbUpdateSoshinRirekiForDelete and locks the notice
    ''' list.
    ''' </summary>
    Private status4C01 As String = "到達"
    Private status4C02 As String = "連合会到達"
    Private status4C00 As String = "送信エラー"
    Private status4C08 As String = "形式エラー"
    Private status4C99 As String = "削除済み"

    ''' <summary>
    ''' One instance serves all three server calls: gfnSaishinJohoShutoku, gfnTorisage and
    ''' gfnTsuchiBunshoShutoku.
    ''' </summary>
    Dim denshiSeikyuRenkei As New clsDenshiSeikyuRenkei

    Public Sub gsbInit() Implements impFormControl.gsbInit

        ' FillBySearchKey returns the number of rows loaded for the jigyosho; zero leads to the
        ' empty display further down.
        If Me.T01TableAdapter.FillBySearchKey(Me.dstTransaction.T01, LoginJigyoshoNo) >= 1 Then
            '旧データを新データ(送信日時表示文字列を使用するデータへ)に更新
            psbSettingOldDataToNewData()

            ' 請求年月のコンボボックスを設定する。
            Dim SeikyuNengetsuList As New List(Of String)
            For Each row As dstTransaction.T01Row In dstTransaction.T01.Rows
                ' The first eight characters of SeikyuNengappi are the month key shown in the
                ' combo; later that same text is used as a LIKE prefix on SeikyuNengappi and is
                ' parsed by clsDate.ParseWareki.
                Dim seikyuNengappi = row.SeikyuNengappi
                Dim seikyuNengetsu As String = Nothing
                Try
                    ' A value shorter than eight characters throws here and the exception is
                    ' swallowed, so seikyuNengetsu stays Nothing and the row adds no month.
                    seikyuNengetsu = seikyuNengappi.Substring(0, 8)
                Catch ex As Exception

                End Try
                If Not String.IsNullOrEmpty(seikyuNengetsu) Then
                    ' Keeps the month list distinct; several sends in one month produce a single
                    ' combo entry.
                    If Not SeikyuNengetsuList.Contains(seikyuNengetsu) Then
                        SeikyuNengetsuList.Add(seikyuNengetsu)
                    End If
                End If
            Next

            If SeikyuNengetsuList.Count = 0 Then
                ' 表示対象なし
                psbDisplaySettingForRirekiNothing()
            Else
                ' 表示対象あり
                SeikyuNengetsuList.Sort()
                ' Sort followed by Reverse gives descending string order, so index 0, selected
                ' below, is the greatest key.
                SeikyuNengetsuList.Reverse()
                For Each seikyuNengetsu In SeikyuNengetsuList
                    cmbSeikyuNengetsu.Items.Add(seikyuNengetsu)
                Next
                ' The selection must be set before the calls below, because each of them reads
                ' cmbSeikyuNengetsu.Text.
                cmbSeikyuNengetsu.SelectedIndex = 0

                ' Seikyusaki has to be decided first, since psbSaishuShutokuNichijiSetting,
                ' psbSoshinRirekiFilter and the notice list all read it through
                ' pfnGetSelectSeikyusaki.
                psbSeikyusakiSettingBySelectSeikyuNengetsu()
                psbSaishuShutokuNichijiSetting()

                ' The notice-list and cmdSaishin checks that follow append to
                ' T01BindingSource.Filter, so it must be set at this point.
                psbSoshinRirekiFilter()

                psbTsuchiShoruiIchiranSetting()

                psbSaishinButtonSetting()

            End If
        Else
            ' 存在しない
            psbDisplaySettingForRirekiNothing()

        End If

        '事業所番号に起因する画面設定
        psbSettingByLoginJigyoshoNo()

        ' Runs in both branches; after the empty display has cleared T01, Current is Nothing and
        ' both row buttons end up disabled.
        psbBtnSettingByCurrentRowStatus()

    End Sub

    ''' <summary>
    ''' The changes made here stay in memory and reach the database only when T01TableAdapter.Update
    ''' runs after a refresh or a withdrawal.
    ''' </summary>
    Private Sub psbSettingOldDataToNewData()
        '旧データを新データ(送信日時表示文字列を使用するデータへ)に更新
        For Each t01Row As dstTransaction.T01Row In dstTransaction.T01.Rows
            '送信日時表示文字列を生成
            t01Row.SoshinNichijiDisp = clsDate.ConvertToWarekiString(DateTime.ParseExact(t01Row.SoshinNichiji, "yyyyMMddHHmmss", Nothing), WarekiDateFormat.NengappiKaigyoJifun)

            '請求状況(旧データ対応)
            If t01Row.SoshinKekka = "正常到達" Then t01Row.SoshinKekka = "到達"
            ' The old error text is mapped to the same text as status4C00, so these rows count as
            ' errors in psbSaishinButtonSetting.
            If t01Row.SoshinKekka = "エラー" Then t01Row.SoshinKekka = "送信エラー"

        Next
    End Sub

    Private Sub psbSettingByLoginJigyoshoNo()
        ' Layout is suspended while several columns and labels change, then resumed at the end.
        Me.SuspendLayout()
        Me.dgvSoshinRireki.SuspendLayout()

        '表示切り替え位置を初期化
        Me.ColumnSeikyushoMeisaisho.Visible = True
        Me.ColumnRiyoKeikakuSakuseihi.Visible = True
        Me.ColumnJogengakuKanrihyo.Visible = True
        Me.ColumnJissekiKirokuhyo.Visible = True
        ' The kubun comes from LoginJigyoshoNo, so the column set depends only on the logged-in
        ' jigyosho.
        Dim jigyoshoKubun As String = clsTSUtil.GetJigyoshoKubunByJigyoshoNo(Me.LoginJigyoshoNo)

        '送信履歴のカラムの表示切り替え
        Select Case jigyoshoKubun
            Case "1", "2", "5"
                Me.ColumnRiyoKeikakuSakuseihi.Visible = False

            ' Example: kubun "6" hides three of the four switchable columns and leaves only
            ' ColumnSeikyushoMeisaisho.
            Case "6"
                Me.ColumnRiyoKeikakuSakuseihi.Visible = False
                Me.ColumnJogengakuKanrihyo.Visible = False
                Me.ColumnJissekiKirokuhyo.Visible = False

            Case "7"
                Me.ColumnSeikyushoMeisaisho.Visible = False
                Me.ColumnJissekiKirokuhyo.Visible = False

            Case Else
                'NOP

        End Select

        ' Has to run after the column visibility is decided, because the header labels copy it and
        ' are positioned from it.
        psbAjustTitleLabelBySoshinRirekiColumn()

        ' The header text changes only for kubun 4, 7 or 8; for 1, 2, 5 and 6 the label is hidden
        ' anyway because its column is hidden.
        If jigyoshoKubun = "4" OrElse jigyoshoKubun = "7" OrElse jigyoshoKubun = "8" Then
            Me.lblHeaderRiyoKeikaku.Text = "相談支援"
        Else
            Me.lblHeaderRiyoKeikaku.Text = "相談支援･利用計画"
        End If

        Me.dgvSoshinRireki.ResumeLayout()
        Me.ResumeLayout()
    End Sub

    Private Sub psbAjustTitleLabelBySoshinRirekiColumn()
        ' The header labels sit above the grid columns, so each one follows its column's
        ' visibility.
        Me.lblHeaderSeikyuMeisai.Visible = Me.ColumnSeikyushoMeisaisho.Visible
        Me.lblHeaderRiyoKeikaku.Visible = Me.ColumnRiyoKeikakuSakuseihi.Visible
        Me.lblHeaderJogengakuKanri.Visible = Me.ColumnJogengakuKanrihyo.Visible
        Me.lblHeaderJissekiKiroku.Visible = Me.ColumnJissekiKirokuhyo.Visible

        Dim labels As New List(Of Label)
        labels.Add(Me.lblHeaderSeikyuMeisai)
        labels.Add(Me.lblHeaderRiyoKeikaku)
        labels.Add(Me.lblHeaderJogengakuKanri)
        labels.Add(Me.lblHeaderJissekiKiroku)
        ' lblHeaderToutatsuBangou always goes last, and this method never changes its visibility.
        labels.Add(Me.lblHeaderToutatsuBangou)

        ' Placement starts at the right edge of lblHeaderSeikyuJoukyou, and each label overlaps
        ' the one before it by one pixel so that their borders share a line.
        Dim x As Integer = Me.lblHeaderSeikyuJoukyou.Location.X + Me.lblHeaderSeikyuJoukyou.Width - 1
        Dim y As Integer = Me.lblHeaderSeikyuJoukyou.Location.Y

        For Each lbl As Label In labels
            If lbl.Visible Then
                lbl.Location = New Point(x, y)
                ' Example: if SeikyuJoukyou is at X=100 with width 80, the first visible label
                ' goes to 179; if that label is 60 wide, the next one goes to 238. Hidden labels
                ' use no space.
                x = x + (lbl.Width - 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 通知書類一覧の描画 ・ 通知書類を取得ボタンの活性
    ''' </summary>
    Private Sub psbTsuchiShoruiIchiranSetting()
        ' Same table instance as dstTransaction.T04Tsuchi; the binding source filters it below.
        Dim t04Tsuchi As dstTransaction.T04TsuchiDataTable = Me.dstTransaction.T04Tsuchi

        ' Reloads every T04Tsuchi row of the jigyosho; month and Seikyusaki are narrowed
        ' afterwards through the binding source filter.
        If Me.T04TableAdapter.FillBySearchKey(t04Tsuchi, Me.LoginJigyoshoNo) >= 1 Then

            '請求先または所在都道府県
            Dim selectSeikyusaki As String = pfnGetSelectSeikyusaki()

            ' The wareki combo text is converted to yyyyMM, the format in which
            ' psbUpdateTsuchiShorui stores SeikyuNengetsu.
            Dim seikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")

            '表示用フィルタ
            Dim displayFilter As String
            displayFilter = "" &
                t04Tsuchi.SeikyuNengetsuColumn.ColumnName & " = '" & seikyuNengetsu & "'" &
                " AND " &
                t04Tsuchi.SeikyusakiColumn.ColumnName & " = '" & selectSeikyusaki & "'"

            ' Changing the filter changes which rows T04TsuchiBindingSource.Count and its indexer
            ' see in the loop below.
            Me.T04TsuchiBindingSource.Filter = displayFilter

            '通知書類一覧にてデフォルトでチェックを設定
            '設定の為初回アクセス時に通信が動きます
            Dim intRow As Integer = 0

            If Me.T04TsuchiBindingSource.Count >= 1 Then

                For i0 As Integer = 0 To Me.T04TsuchiBindingSource.Count - 1
                    Dim drv As DataRowView = CType(Me.T04TsuchiBindingSource(i0), DataRowView)
                    Dim okRow As dstTransaction.T04TsuchiRow = DirectCast(drv.Row, dstTransaction.T04TsuchiRow)

                    ' Rows with JuryouKakuninJoutai "0" are pre-checked and locked. The
                    ' DataGridView indexer is (column, row), so intRow=0 is column 0, the same
                    ' checkbox column that cmdTsuchiShoruiShutoku_Click reads, and i0 is used as
                    ' both the binding source position and the grid row.
                    If okRow.JuryouKakuninJoutai = "0" Then
                        Me.dgvTsuchiBunsho(intRow, i0).ReadOnly = True

                        'DataGridViewCheckBoxの設定方法
                        CType(Me.dgvTsuchiBunsho(intRow, i0), DataGridViewCheckBoxCell).Value = True

                    End If
                Next
                ' The button is enabled whenever filtered notices exist; the status4C99 check
                ' below can still disable it.
                Me.cmdTsuchiShoruiShutoku.Enabled = True
            Else
                Me.cmdTsuchiShoruiShutoku.Enabled = False
            End If
        Else
            Me.cmdTsuchiShoruiShutoku.Enabled = False
        End If

        ' 通知書類一覧の制御
        Dim subStatusColumnName As String = Me.dstTransaction.T01.SoshinKekkaColumn.ColumnName
        ' Extends the history filter, so it only sees rows of the selected month and Seikyusaki,
        ' and it depends on psbSoshinRirekiFilter having run first.
        Dim selectFilter As String = Me.T01BindingSource.Filter & " AND " & subStatusColumnName & " = '" & status4C99 & "'"
        ' If any of those rows is status4C99, every notice checkbox in column 0 is cleared and
        ' locked, and fetching is disabled.
        If Me.dstTransaction.T01.Select(selectFilter).Length >= 1 Then
            '請求情報が取消された場合は
            '・通知書類一覧のチェックを外して変更不可にする
            '・通知書類一覧の[取得]ボタンを非活性にする
            Me.cmdTsuchiShoruiShutoku.Enabled = False

            Dim index = 0
            For index00 As Integer = 0 To Me.T04TsuchiBindingSource.Count - 1
                Me.dgvTsuchiBunsho(index, index00).ReadOnly = True

                'DataGridViewCheckBoxの設定方法
                DirectCast(Me.dgvTsuchiBunsho(index, index00), DataGridViewCheckBoxCell).Value = False

            Next
        End If

        ' Leaves the notice grid with no current cell, so no cell shows as selected.
        Me.dgvTsuchiBunsho.CurrentCell = Nothing
    End Sub

    Private Sub psbSeikyusakiSettingBySelectSeikyuNengetsu()
        ' LIKE with the combo text as a prefix matches every SeikyuNengappi that starts with the
        ' month key taken in gsbInit.
        Dim filter As String = String.Format("{0} LIKE '{1}%'",
                                           Me.dstTransaction.T01.SeikyuNengappiColumn.ColumnName,
                                           Me.cmbSeikyuNengetsu.Text)
        Dim sort As String = Me.dstTransaction.T01.SoshinNichijiColumn.ColumnName & " DESC"
        ' Newest SoshinNichiji comes first; the label branch below depends on this to show the
        ' latest Seikyusaki.
        Dim rows0() As dstTransaction.T01Row = Me.dstTransaction.T01.Select(filter, sort)

        '請求先の決定
        If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(Me.LoginJigyoshoNo) Then
            '基準該当事業所
            lblSeikyuSaki.Visible = False
            Me.pnlSeikyusaki.Visible = True
            Me.cmbSeikyuSaki.Visible = True

            '取得した請求先(Sort降順)のユニークリスト
            Dim jigyoshoNoList As New List(Of String)
            For Each row As dstTransaction.T01Row In rows0
                If Not jigyoshoNoList.Contains(row.Seikyusaki) Then
                    jigyoshoNoList.Add(row.Seikyusaki)
                End If
            Next


            Dim dtTodofuken = clsTSUtil.CreateTodofukenDataTable()

            Dim whereClauses As New List(Of String)
            For Each jigyoshoNo As String In jigyoshoNoList
                Dim whereClause As String
                whereClause = "" &
                    "TodofukenName" & " = '" & jigyoshoNo & "'"
                whereClauses.Add(whereClause)
            Next
            Dim filterStr = String.Join(" OR ", whereClauses.ToArray)

            Dim dv = dtTodofuken.DefaultView
            dv.RowFilter = filterStr
            dv.Sort = "TodofukenCode"

            ' The combo displays names, and pfnGetSelectSeikyusaki returns that displayed name,
            ' which matches the T01 Seikyusaki values.
            Me.cmbSeikyuSaki.DataSource = dv
            Me.cmbSeikyuSaki.DisplayMember = "TodofukenName"
            Me.cmbSeikyuSaki.ValueMember = "TodofukenCode"

            ' The default choice is the prefecture whose code equals the first two characters of
            ' LoginJigyoshoNo.
            Me.cmbSeikyuSaki.SelectedValue = Me.LoginJigyoshoNo.Substring(0, 2)

            If Me.cmbSeikyuSaki.SelectedValue Is Nothing Then
                ' When no listed code matches, the first prefecture in code order is selected.
                Me.cmbSeikyuSaki.SelectedIndex = 0

            End If

        Else
            lblSeikyuSaki.Visible = True
            Me.pnlSeikyusaki.Visible = False
            Me.cmbSeikyuSaki.Visible = False

            ' Shows the Seikyusaki of the newest send; this needs at least one row for the month.
            Me.lblSeikyuSaki.Text = rows0(0).Seikyusaki
        End If
    End Sub

    Private Sub psbSaishuShutokuNichijiSetting()
        Dim seikyuNengetsu As String
        seikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")
        Dim seikyuSaki As String
        seikyuSaki = pfnGetSelectSeikyusaki()

        ' The T01Info row is keyed by jigyosho, yyyyMM month and Seikyusaki name; a missing row or
        ' an empty display text shows "-".
        Dim rows0() As dstTransaction.T01InfoRow = pfnFindT01InfoByScreenSetting()
        If Not rows0 Is Nothing AndAlso rows0.Length >= 1 Then
            If String.IsNullOrEmpty(rows0(0).SaishuShutokuNichijiDisp) Then
                lblSaishuShutokuNichiji.Text = "-"
            Else
                lblSaishuShutokuNichiji.Text = rows0(0).SaishuShutokuNichijiDisp
            End If
        Else
            lblSaishuShutokuNichiji.Text = "-"
        End If

    End Sub

    Private Sub psbSoshinRirekiFilter()
        Dim selectedSeikyusaki As String = pfnGetSelectSeikyusaki()

        ' Same month prefix as the Seikyusaki setup, plus an exact Seikyusaki match. Other methods
        ' append conditions to this filter with " AND ".
        Dim filter As String = Me.dstTransaction.T01.SeikyuNengappiColumn.ColumnName & " LIKE '" & Me.cmbSeikyuNengetsu.Text & "%' AND " & Me.dstTransaction.T01.SeikyusakiColumn.ColumnName & " = '" & selectedSeikyusaki & "'"
        Dim sort As String = Me.dstTransaction.T01.SoshinNichijiColumn.ColumnName & " DESC"

        Me.T01BindingSource.Filter = filter
        Me.T01BindingSource.Sort = sort

    End Sub

    ''' <summary>
    ''' Disables cmdSaishin when refreshing would not help, and enables it otherwise.
    ''' </summary>
    Private Sub psbSaishinButtonSetting()
        Dim subStatusColumnName As String = Me.dstTransaction.T01.SoshinKekkaColumn.ColumnName

        Dim selectFilter As String
        ' Counts the visible rows whose status is exactly status4C00 or status4C08. A combined
        ' "kihon CRLF sub" status written by psbUpdateSoshinRirekiByTotatsuNo never matches.
        selectFilter = Me.T01BindingSource.Filter & " AND " & "(" & subStatusColumnName & " = '" & status4C00 & "'" & " OR " & subStatusColumnName & " = '" & status4C08 & "'" & ")"
        ' Example: 3 visible rows that are all errors give 3 = 3 and disable the button. An empty
        ' view gives 0 = 0 and disables it too.
        If Me.dstTransaction.T01.Select(selectFilter).Length = Me.T01BindingSource.Count Then
            Me.cmdSaishin.Enabled = False
            Exit Sub
        End If

        selectFilter = Me.T01BindingSource.Filter & " AND " & subStatusColumnName & " = '" & status4C99 & "'"
        ' A single withdrawn row (status4C99) in the current view is enough to disable refreshing.
        If Me.dstTransaction.T01.Select(selectFilter).Length >= 1 Then
            Me.cmdSaishin.Enabled = False
            Exit Sub
        End If

        Me.cmdSaishin.Enabled = True

    End Sub

    ''' <summary>
    ''' カレント行に応じたボタンの活性設定
    ''' </summary>
    Private Sub psbBtnSettingByCurrentRowStatus()
        ' Current is Nothing when the filtered view is empty, and then both row buttons are
        ' disabled.
        If Not Me.T01BindingSource.Current Is Nothing Then
            Dim currentRow As dstTransaction.T01Row = CType(CType(Me.T01BindingSource.Current, DataRowView).Row, dstTransaction.T01Row)

            Dim subStatus As String = currentRow.SoshinKekka
            Select Case subStatus
                ' Withdrawal is offered only for these two exact texts, so a status written with a
                ' sub status keeps cmdTorisage disabled.
                Case status4C01, status4C02
                    Me.cmdTorisage.Enabled = True
                Case Else
                    Me.cmdTorisage.Enabled = False
            End Select

            If Not subStatus = status4C00 Then
                Dim returnFileName As String = currentRow.SeikyuUketsukeReturnFileName
                ' The return file name is combined with the history folder, and String.Format then
                ' puts LoginJigyoshoNo into any {0} placeholder in the resulting path;
                ' cmdTotatsuKekkaKakunin_Click builds the same path.
                Dim confirmFile As String = String.Format(Combine(clsConstPath.GCstrSoshinRirekiFolder, returnFileName), Me.LoginJigyoshoNo)
                ' cmdTotatsuKekkaKakunin is enabled only when the return file is actually on disk.
                If clsFile.gfnFileExists(confirmFile, "情報") Then
                    Me.cmdTotatsuKekkaKakunin.Enabled = True
                Else
                    Me.cmdTotatsuKekkaKakunin.Enabled = False
                End If
            Else
                Me.cmdTotatsuKekkaKakunin.Enabled = False
            End If
        Else
            Me.cmdTorisage.Enabled = False
            Me.cmdTotatsuKekkaKakunin.Enabled = False
        End If

    End Sub

    Private Sub psbDisplaySettingForRirekiNothing()
        ' Clears T01 and both combos so that no rows or choices from an earlier load remain.
        Me.dstTransaction.T01.Clear()
        Me.cmbSeikyuNengetsu.Items.Clear()
        Me.cmbSeikyuSaki.Items.Clear()

        Me.lblSeikyuSaki.Text = String.Empty
        Me.lblSaishuShutokuNichiji.Text = "-"

        '請求先の決定
        If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(Me.LoginJigyoshoNo) Then
            Me.cmbSeikyuSaki.Visible = True
            Me.lblSeikyuSaki.Visible = False
        Else
            Me.cmbSeikyuSaki.Visible = False
            Me.lblSeikyuSaki.Visible = True

        End If

        ' Neither server action is possible without history; the row buttons are handled by
        ' psbBtnSettingByCurrentRowStatus.
        Me.cmdSaishin.Enabled = False
        Me.cmdTsuchiShoruiShutoku.Enabled = False
    End Sub

    Private Sub psbUpdateSoshinRirekiByTotatsuNo(totatsuNo As String, kihonStatusMei As String, subStatusMei As String)
        Dim statusColumnName As String = Me.dstTransaction.T01.SoshinKekkaColumn.ColumnName

        Dim totatsuNoColumnName As String = Me.dstTransaction.T01.TotatsuNoColumn.ColumnName
        Dim filter As String = totatsuNoColumnName & " = '" & totatsuNo & "'"
        ' Every T01 row carrying this TotatsuNo is updated, not only rows in the current view.
        Dim rows0() As DataRow = Me.dstTransaction.T01.Select(filter)

        For Each row As DataRow In rows0
            Dim statusCode As String = String.Empty
            ' An empty sub status or "－" gives the plain kihon text; otherwise the two are joined
            ' with CRLF. For example, kihon "X" and sub "Y" give "X" CRLF "Y".
            If String.IsNullOrEmpty(subStatusMei) OrElse subStatusMei = "－" Then
                statusCode = kihonStatusMei
            Else
                statusCode = kihonStatusMei & vbCrLf & subStatusMei
            End If

            row(statusColumnName) = statusCode
        Next
    End Sub

    Private Sub psbUpdateSoshinRirekiForDelete()
        Dim statusColumnName As String = Me.dstTransaction.T01.SoshinKekkaColumn.ColumnName
        Dim totatsuNoColumnName As String = Me.dstTransaction.T01.TotatsuNoColumn.ColumnName

        ' Marks every visible row that has a non-empty TotatsuNo as status4C99; SaishinJohoKoshin
        ' calls this when the server returns no request rows.
        Dim filter As String = Me.T01BindingSource.Filter & " AND " & totatsuNoColumnName & " <> '' "

        Dim rows0() As DataRow = Me.dstTransaction.T01.Select(filter)
        For Each row As DataRow In rows0
            row(statusColumnName) = status4C99
        Next

    End Sub

    Private Sub psbUpdateTsuchiShorui(tsuchiBunshoJoho As dstSaishinJouhouOfServer.TsuuchiBunshoJouhouDataTable,
                                      seikyuNengetsu As String, seikyusaki As String)
        ' Loads only this jigyosho's rows for the given yyyyMM month, so that the existing notices
        ' for the Seikyusaki can be marked for deletion.
        If Me.T04TableAdapter.FillBySearchKey(Me.dstTransaction.T04Tsuchi, Me.LoginJigyoshoNo, seikyuNengetsu) > 0 Then
            ' 請求先による絞り込み
            Dim filter As String
            filter = "" &
                Me.dstTransaction.T04Tsuchi.SeikyusakiColumn.ColumnName & " = '" & seikyusaki & "'"
            Dim rowt04s() As dstTransaction.T04TsuchiRow
            rowt04s = Me.dstTransaction.T04Tsuchi.Select(filter)

            '取得データ分の処理
            If rowt04s.Length > 0 Then
                '一括で削除を実行
                For Each rowt04 In rowt04s
                    ' Delete only marks the rows; the Update at the end sends these deletions
                    ' together with the inserts below, so the stored set is replaced by the
                    ' server's list.
                    rowt04.Delete()
                Next
            End If
        End If

        For Each t04ServerRow As dstSaishinJouhouOfServer.TsuuchiBunshoJouhouRow In tsuchiBunshoJoho
            Dim t04Row As dstTransaction.T04TsuchiRow = Me.dstTransaction.T04Tsuchi.NewT04TsuchiRow
            t04Row.JigyoshoNo = Me.LoginJigyoshoNo
            ' Month and Seikyusaki come from the screen. SaishinJohoKoshin passes the same screen
            ' values as parameters, so the inserted rows match the rows deleted above.
            t04Row.SeikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")
            t04Row.Seikyusaki = pfnGetSelectSeikyusaki()

            t04Row.TsuuchiBunshoBangou = t04ServerRow.TsuuchiBunshoBangou
            t04Row.ShoruiMei = t04ServerRow.ShoruiMei
            t04Row.DataType = t04ServerRow.DataTypeMei
            t04Row.JuryouKakuninJoutai = t04ServerRow.JuryouKakuninJoutaiCode

            t04Row.ShokuinHakkouNichiji = t04ServerRow.ShokuinHakkouNichiji
            Dim shokuinHakkouNichiji As String = t04ServerRow.ShokuinHakkouNichiji
            Try
                ' A date that is not 14 digits leaves the display text empty instead of stopping
                ' the update.
                Dim shokuinHakkouDateTime As DateTime = DateTime.ParseExact(shokuinHakkouNichiji, "yyyyMMddHHmmss", Nothing)
                t04Row.ShokuinHakkouNichijiDisp = clsDate.ConvertToWarekiString(shokuinHakkouDateTime, WarekiDateFormat.NengappiJifun)
            Catch ex As Exception
                t04Row.ShokuinHakkouNichijiDisp = String.Empty
            End Try

            t04Row.JuryouKakuninNichiji = t04ServerRow.JuryouKakuninNichiji
            ' Code "0" shows the state name instead of a date; it is also the state that
            ' psbTsuchiShoruiIchiranSetting pre-checks and locks.
            If t04ServerRow.JuryouKakuninJoutaiCode = "0" Then
                t04Row.JuryouKakuninNichijiDisp = t04ServerRow.JuryouKakuninJoutaiMei
            Else
                Dim juryouKakuninNichiji As String = t04ServerRow.JuryouKakuninNichiji
                Try
                    Dim juryouKakuninDateTime As DateTime = DateTime.ParseExact(juryouKakuninNichiji, "yyyyMMddHHmmss", Nothing)
                    t04Row.JuryouKakuninNichijiDisp = clsDate.ConvertToWarekiString(juryouKakuninDateTime, WarekiDateFormat.NengappiJifun)
                Catch ex As Exception
                    t04Row.JuryouKakuninNichijiDisp = String.Empty
                End Try
            End If

            Me.dstTransaction.T04Tsuchi.AddT04TsuchiRow(t04Row)
        Next
        ' Writes the pending deletions and insertions for this jigyosho and month.
        Me.T04TableAdapter.Update(Me.dstTransaction.T04Tsuchi, Me.LoginJigyoshoNo, seikyuNengetsu)
    End Sub

    Private Sub psbUpdateSaishuShutokuNichiji(seikyuuJouhouShutokuNichiji As String)
        Dim showNichiji As String = String.Empty

        ' Updates the existing T01Info row for the screen key, or adds one if there is none.
        Dim rows0() As dstTransaction.T01InfoRow = pfnFindT01InfoByScreenSetting()
        If Not rows0 Is Nothing AndAlso rows0.Length >= 1 Then
            rows0(0).SaishuShutokuNichiji = seikyuuJouhouShutokuNichiji
            ' The value has to be 14 digits; ParseExact is not guarded here.
            showNichiji = clsDate.ConvertToWarekiString(DateTime.ParseExact(seikyuuJouhouShutokuNichiji, "yyyyMMddHHmmss", Nothing), WarekiDateFormat.NengappiJifun)
            rows0(0).SaishuShutokuNichijiDisp = showNichiji
        Else
            '新規行で登録
            Dim row As dstTransaction.T01InfoRow = Me.dstTransaction.T01Info.NewT01InfoRow
            row.JigyoshoNo = Me.LoginJigyoshoNo
            row.SeikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")
            row.SeikyusakiName = pfnGetSelectSeikyusaki()
            ' Code and name are given the same value, the displayed Seikyusaki.
            row.SeikyusakiCode = row.SeikyusakiName
            row.SaishuShutokuNichiji = seikyuuJouhouShutokuNichiji
            showNichiji = clsDate.ConvertToWarekiString(DateTime.ParseExact(seikyuuJouhouShutokuNichiji, "yyyyMMddHHmmss", Nothing), WarekiDateFormat.NengappiJifun)
            row.SaishuShutokuNichijiDisp = showNichiji
            Me.dstTransaction.T01Info.AddT01InfoRow(row)
        End If
        '更新後、更新日付をフォームに反映
        Me.T01InfoTableAdapter.Update(Me.dstTransaction.T01Info)
        Me.lblSaishuShutokuNichiji.Text = showNichiji
    End Sub

    ''' <summary>
    ''' 最新情報更新処理
    ''' </summary>
    ''' <param name="showEndMessage">終了メッセージを表示するか否か</param>
    ''' <param name="tsuchiShoruiShutokuUserId">通知書類取得時に使用したユーザーID</param>
    Private Sub SaishinJohoKoshin(Optional showEndMessage As Boolean = True, Optional tsuchiShoruiShutokuUserId As String = Nothing)

        Dim totatsuNoList As New List(Of String)
        Dim userId As String = String.Empty
        ' Gathers the TotatsuNo of every visible row that has one; userId ends as the last
        ' non-empty UserId among those rows.
        For index00 As Integer = 0 To Me.T01BindingSource.Count - 1
            Dim currentRow As dstTransaction.T01Row = CType(CType(Me.T01BindingSource(index00), DataRowView).Row, dstTransaction.T01Row)
            If currentRow.IsTotatsuNoNull Then
                Continue For
            End If
            If String.IsNullOrEmpty(currentRow.TotatsuNo) Then
                Continue For
            End If

            totatsuNoList.Add(currentRow.TotatsuNo)
            If Not String.IsNullOrEmpty(currentRow.UserId) Then
                userId = currentRow.UserId
            End If
        Next

        Dim selectSeikyusaki = pfnGetSelectSeikyusaki()
        Dim todofukenCode As String = clsTSUtil.GetTodofukenCodeByTodofukenName(selectSeikyusaki)

        Dim seikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")

        ' The caller's user ID is used only when no visible row supplied one, for example when
        ' cmdTsuchiShoruiShutoku_Click passes fileData.UserId.
        If String.IsNullOrEmpty(userId) Then
            If Not String.IsNullOrEmpty(tsuchiShoruiShutokuUserId) Then
                userId = tsuchiShoruiShutokuUserId
            End If
        End If

        Dim shoriKekkaDs As DataSet
        shoriKekkaDs = Me.denshiSeikyuRenkei.gfnSaishinJohoShutoku(Me.LoginJigyoshoNo, Me.DairininMode,
                                                      seikyuNengetsu, todofukenCode, totatsuNoList, userId)
        ' A Nothing result ends the refresh with no change to the screen.
        If shoriKekkaDs Is Nothing Then Exit Sub


        Dim gfnSaishinJohoShutokuOfServerDs As dstSaishinJouhouOfServer
        gfnSaishinJohoShutokuOfServerDs = New dstSaishinJouhouOfServer
        ' preserveChanges True with MissingSchemaAction.Ignore takes only the tables and columns
        ' that dstSaishinJouhouOfServer defines.
        gfnSaishinJohoShutokuOfServerDs.Merge(shoriKekkaDs, True, MissingSchemaAction.Ignore)

        Dim shoriKekkaJouhouDt As dstSaishinJouhouOfServer.ShoriKekkaJouhouDataTable
        shoriKekkaJouhouDt = gfnSaishinJohoShutokuOfServerDs.ShoriKekkaJouhou
        ' Only KekkaCode "0001" changes anything; "0002", "0009" and all other codes leave the
        ' data and the screen as they are.
        If shoriKekkaJouhouDt(0).KekkaCode = "0002" Then
            'NOP
        ElseIf shoriKekkaJouhouDt(0).KekkaCode = "0001" Then
            Dim seikyuuJouhouDt As dstSaishinJouhouOfServer.SeikyuuJouhouDataTable
            seikyuuJouhouDt = gfnSaishinJohoShutokuOfServerDs.SeikyuuJouhou

            ' No request rows from the server means every visible sent row is marked withdrawn,
            ' and the notices are left untouched.
            If seikyuuJouhouDt Is Nothing OrElse seikyuuJouhouDt.Rows.Count = 0 Then
                psbUpdateSoshinRirekiForDelete()
            Else
                For Each seikyuuJouhouRow As dstSaishinJouhouOfServer.SeikyuuJouhouRow In seikyuuJouhouDt.Rows
                    '請求状況の到達結果を上書き
                    psbUpdateSoshinRirekiByTotatsuNo(seikyuuJouhouRow.ToutatsuBangou,
                                                     seikyuuJouhouRow.KihonStatusMei, seikyuuJouhouRow.SubStatusMei)
                Next

                'ローカルデータベース更新
                psbUpdateTsuchiShorui(gfnSaishinJohoShutokuOfServerDs.TsuuchiBunshoJouhou,
                                      seikyuNengetsu, selectSeikyusaki)
            End If
            ' Saves all T01 changes, including the status rewrites and the changes made by
            ' psbSettingOldDataToNewData.
            Me.T01TableAdapter.Update(Me.dstTransaction.T01, ApplicationMode.Normal)

            ' Rebuilds the notice list from the new data; it now also sees any status4C99 rows.
            psbTsuchiShoruiIchiranSetting()

            '請求状況に応じて取下げボタンを設定
            Me.cmdTorisage.Enabled = False

            Dim saishuShutokuNichijiRows As dstSaishinJouhouOfServer.SeikyuuJouhouShutokuJouhouDataTable
            saishuShutokuNichijiRows = gfnSaishinJohoShutokuOfServerDs.SeikyuuJouhouShutokuJouhou
            If saishuShutokuNichijiRows.Rows.Count >= 1 Then
                psbUpdateSaishuShutokuNichiji(saishuShutokuNichijiRows(0).SeikyuuJouhouShutokuNichiji)
            End If

            psbBtnSettingByCurrentRowStatus()

            '処理完了メッセージの表示
            If showEndMessage Then
                clsMessageBox.gfnShowInfomationMessage(InfomationMessage.処理が完了しました,
                                                       "最新情報更新")
            End If
        ElseIf shoriKekkaJouhouDt(0).KekkaCode = "0009" Then
            'NOP
        Else
            'NOP
        End If
    End Sub

    '画面上で選択されている請求先
    Private Function pfnGetSelectSeikyusaki() As String
        ' Both sources hold a prefecture name, which callers turn into a code with
        ' GetTodofukenCodeByTodofukenName where the server needs one.
        Dim selectedSeikyusaki As String = String.Empty
        If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(Me.LoginJigyoshoNo) Then
            selectedSeikyusaki = Me.cmbSeikyuSaki.Text
        Else
            selectedSeikyusaki = lblSeikyuSaki.Text
        End If
        Return selectedSeikyusaki
    End Function

    Private Function pfnFindT01InfoByScreenSetting() As dstTransaction.T01InfoRow()
        '請求年月
        Dim seikyuNengetsu As String
        seikyuNengetsu = clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM")

        '請求先
        Dim seikyuSaki As String
        seikyuSaki = pfnGetSelectSeikyusaki()

        'データの取得
        Dim rows0() As dstTransaction.T01InfoRow
        ' Fill reloads the whole T01Info table on every call. An empty table returns Nothing,
        ' while a table with no matching row returns an empty array, and callers check for both.
        If Me.T01InfoTableAdapter.Fill(Me.dstTransaction.T01Info) >= 1 Then
            Dim filter As String
            filter = "" &
                Me.dstTransaction.T01Info.JigyoshoNoColumn.ColumnName & " = '" & Me.LoginJigyoshoNo & "' AND " &
                Me.dstTransaction.T01Info.SeikyuNengetsuColumn.ColumnName & " = '" & seikyuNengetsu & "' AND " &
                Me.dstTransaction.T01Info.SeikyusakiNameColumn.ColumnName & " = '" & seikyuSaki & "'"
            rows0 = Me.dstTransaction.T01Info.Select(filter)
        Else
            rows0 = Nothing
        End If
        Return rows0
    End Function

    Private Sub clsFormSoshinRirekiNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' LoginJigyoshoNo has to be set before the control loads, because gsbInit reads it
        ' immediately.
        Me.gsbInit()

    End Sub

#Region "データグリッドビュー、コンボボックス等のイベント"
    Private Sub cmbSeikyuNengetsu_SelectionChangeKakuteigo(ByVal sender As Object, e As EventArgs) Handles cmbSeikyuNengetsu.SelectionChangeKakuteigo
        ' Does nothing while the combo is empty, for example after
        ' psbDisplaySettingForRirekiNothing.
        If Me.cmbSeikyuNengetsu.Items.Count = 0 Then Exit Sub

        ' Moves to the first row, which is the newest send once the new filter is applied.
        Me.T01BindingSource.Position = 0

        ' Unlike the Seikyusaki handler, this one rebuilds the Seikyusaki choices, because they
        ' depend on which month is selected.
        psbSeikyusakiSettingBySelectSeikyuNengetsu()

        psbSoshinRirekiFilter()

        psbSaishuShutokuNichijiSetting()

        psbTsuchiShoruiIchiranSetting()

        psbSaishinButtonSetting()

        psbBtnSettingByCurrentRowStatus()

        Me.dgvTsuchiBunsho.CurrentCell = Nothing
    End Sub

    Private Sub cmbSeikyuSaki_SelectionChangeKakuteigo(ByVal sender As Object, e As EventArgs) Handles cmbSeikyuSaki.SelectionChangeKakuteigo
        ' Keeps the month and only reapplies everything that depends on the Seikyusaki.
        If Me.cmbSeikyuSaki.Items.Count = 0 Then Exit Sub

        Me.T01BindingSource.Position = 0

        psbSoshinRirekiFilter()

        psbSaishuShutokuNichijiSetting()

        psbTsuchiShoruiIchiranSetting()

        psbSaishinButtonSetting()

        psbBtnSettingByCurrentRowStatus()

        Me.dgvTsuchiBunsho.CurrentCell = Nothing
    End Sub

    Private Sub T01BindingSource_PositionChanged(ByVal sender As Object, e As EventArgs) Handles T01BindingSource.PositionChanged
        ' Moving to another history row re-evaluates cmdTorisage and cmdTotatsuKekkaKakunin for
        ' that row.
        psbBtnSettingByCurrentRowStatus()
    End Sub

    Private Sub cmdSaishin_Click(sender As Object, e As EventArgs) Handles cmdSaishin.Click
        SaishinJohoKoshin()
        ' Runs after the refresh, because the statuses it checks may have changed.
        psbSaishinButtonSetting()
    End Sub

#End Region


#Region "[取下げ]押下イベント"
    Private Sub cmdTorisage_Click(sender As Object, e As EventArgs) Handles cmdTorisage.Click
        ' Uses the current row; cmdTorisage is enabled only when psbBtnSettingByCurrentRowStatus
        ' found one with status4C01 or status4C02.
        Dim currentRow As dstTransaction.T01Row = CType(CType(Me.T01BindingSource.Current, DataRowView).Row, dstTransaction.T01Row)
        Dim totatsuNo As String = currentRow.TotatsuNo
        Dim userId As String = currentRow.UserId
        Dim koshinNichiji As String = currentRow.KoshinNichiji


        Dim todofukenCode As String = clsTSUtil.GetTodofukenCodeByTodofukenName(pfnGetSelectSeikyusaki())


        ' Along with the chosen TotatsuNo, the TotatsuNo of every visible row with one is sent.
        Dim totatsuNoList As New List(Of String)
        For index00 As Integer = 0 To Me.T01BindingSource.Count - 1
            Dim t01Row As dstTransaction.T01Row = CType(CType(Me.T01BindingSource(index00), DataRowView).Row, dstTransaction.T01Row)
            If t01Row.IsTotatsuNoNull Then
                Continue For
            End If
            If String.IsNullOrEmpty(t01Row.TotatsuNo) Then
                Continue For
            End If

            totatsuNoList.Add(t01Row.TotatsuNo)
        Next

        Dim shoriKekkaDs As DataSet
        shoriKekkaDs = Me.denshiSeikyuRenkei.gfnTorisage(Me.LoginJigyoshoNo, Me.DairininMode,
                                                     clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM"),
                                                     todofukenCode, totatsuNo, totatsuNoList, userId)
        ' A Nothing result ends the withdrawal with no change.
        If shoriKekkaDs Is Nothing Then Exit Sub

        Dim gfnTorisageOfServerDs As dstSeikyuuTorisageOfServer = New dstSeikyuuTorisageOfServer
        gfnTorisageOfServerDs.Merge(shoriKekkaDs, True, MissingSchemaAction.Ignore)

        Dim shoriKekkaJouhouDt As dstSeikyuuTorisageOfServer.ShoriKekkaJouhouDataTable
        shoriKekkaJouhouDt = gfnTorisageOfServerDs.ShoriKekkaJouhou
        ' As in SaishinJohoKoshin, only "0001" applies results, but here the notices are not
        ' reloaded and the message is always shown.
        If shoriKekkaJouhouDt(0).KekkaCode = "0002" Then
            'NOP
        ElseIf shoriKekkaJouhouDt(0).KekkaCode = "0001" Then
            Dim seikyuuJouhouDt As dstSeikyuuTorisageOfServer.SeikyuuJouhouDataTable
            seikyuuJouhouDt = gfnTorisageOfServerDs.SeikyuuJouhou

            For Each seikyuuJouhouRow As dstSeikyuuTorisageOfServer.SeikyuuJouhouRow In seikyuuJouhouDt.Rows
                '請求状況の到達結果を上書き
                psbUpdateSoshinRirekiByTotatsuNo(seikyuuJouhouRow.ToutatsuBangou,
                                                 seikyuuJouhouRow.KihonStatusMei, seikyuuJouhouRow.SubStatusMei)
            Next

            Me.T01TableAdapter.Update(Me.dstTransaction.T01, ApplicationMode.Normal)

            '請求状況に応じて取下げボタンを設定
            Me.cmdTorisage.Enabled = False

            Dim saishuShutokuNichijiRows As dstSeikyuuTorisageOfServer.SeikyuuJouhouShutokuJouhouDataTable
            saishuShutokuNichijiRows = gfnTorisageOfServerDs.SeikyuuJouhouShutokuJouhou
            If saishuShutokuNichijiRows.Rows.Count >= 1 Then
                ' The last fetch time is updated only when the server sends one.
                psbUpdateSaishuShutokuNichiji(saishuShutokuNichijiRows(0).SeikyuuJouhouShutokuNichiji)
            End If

            psbBtnSettingByCurrentRowStatus()

            Me.dgvTsuchiBunsho.CurrentCell = Nothing

            '処理完了メッセージの表示
            clsMessageBox.gfnShowInfomationMessage(InfomationMessage.処理が完了しました,
                                                   "取下げ依頼の処理")
        ElseIf shoriKekkaJouhouDt(0).KekkaCode = "0009" Then
            'NOP
        Else
            'NOP
        End If

    End Sub
#End Region


#Region "[通知書類を取得]押下イベント"
    Private Sub cmdTsuchiShoruiShutoku_Click(sender As Object, e As EventArgs) Handles cmdTsuchiShoruiShutoku.Click
        'チェックされている通知書類の通知文書番号を抽出
        Dim retColIndexSentaku = 0
        If Me.T04TsuchiBindingSource.Count >= 1 Then
            Dim flgTorisage As Boolean = False
            For index00 As Integer = 0 To Me.T04TsuchiBindingSource.Count - 1
                Dim currentRow As dstTransaction.T04TsuchiRow = CType(CType(Me.T04TsuchiBindingSource(index00), DataRowView).Row, dstTransaction.T04TsuchiRow)
                ' Any checked notice allows the fetch to go on; with no notice rows at all, this
                ' check is skipped and an empty list is sent.
                If CType(dgvTsuchiBunsho.Item(retColIndexSentaku, index00), DataGridViewCheckBoxCell).Value Then
                    flgTorisage = True
                End If
            Next
            If Not flgTorisage Then
                '警告メッセージの表示
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.警告メッセージ表示,
                                                  "通知書が選択されていません。" & vbCrLf & "通知書は1つ以上")
                Return
            End If
        End If

        Dim tsuuchiBunshoBangouList As New List(Of String)
        If Me.T04TsuchiBindingSource.Count >= 1 Then
            For index00 As Integer = 0 To Me.T04TsuchiBindingSource.Count - 1
                Dim currentRow As dstTransaction.T04TsuchiRow = CType(CType(Me.T04TsuchiBindingSource(index00), DataRowView).Row, dstTransaction.T04TsuchiRow)

                If CType(dgvTsuchiBunsho.Item(retColIndexSentaku, index00), DataGridViewCheckBoxCell).Value Then
                    tsuuchiBunshoBangouList.Add(currentRow.TsuuchiBunshoBangou)
                End If
            Next
        End If
        Dim userId As String = String.Empty
        Dim todofukenCode As String = clsTSUtil.GetTodofukenCodeByTodofukenName(pfnGetSelectSeikyusaki())
        ' userId becomes the UserId of the last visible row that has a TotatsuNo, even when that
        ' UserId is empty.
        If Me.T01BindingSource.Count >= 1 Then
            For index00 As Integer = 0 To Me.T01BindingSource.Count - 1
                Dim currentRow As dstTransaction.T01Row = CType(CType(Me.T01BindingSource(index00), DataRowView).Row, dstTransaction.T01Row)
                If currentRow.IsTotatsuNoNull Then
                    Continue For
                End If
                If String.IsNullOrEmpty(currentRow.TotatsuNo) Then
                    Continue For
                End If

                userId = currentRow.UserId
            Next
        End If

        Dim fileData As clsDenshiSeikyuRenkei.FileData
        fileData = denshiSeikyuRenkei.gfnTsuchiBunshoShutoku(Me.LoginJigyoshoNo, Me.DairininMode, clsDate.ParseWareki(Me.cmbSeikyuNengetsu.Text).ToString("yyyyMM"),
                                                        todofukenCode, tsuuchiBunshoBangouList, userId)
        ' Stops when the server returns no file content.
        If fileData Is Nothing OrElse fileData.Data Is Nothing Then Exit Sub

        Dim filePath As String = String.Empty
        ' The dialog opens on the desktop and suggests the file name returned by the server.
        Me.SaveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Me.SaveFileDialog.FileName = fileData.Name
        If Me.SaveFileDialog.ShowDialog() = DialogResult.OK Then
            filePath = Me.SaveFileDialog.FileName
        Else
            ' Even on cancel the screen is refreshed, without the end message, so the notice
            ' states are reloaded after the server request.
            SaishinJohoKoshin(False, fileData.UserId)
            Return
        End If

        '通知書類をファイル出力する
        clsFile.gsbCreateFile(filePath, fileData.Data, "通知書類")

        ' After saving the file, the refresh reloads the statuses and notices, using the server's
        ' user ID as a fallback.
        SaishinJohoKoshin(False, fileData.UserId)
    End Sub

    Private Sub dgvTsuchiBunsho_Leave(sender As Object, e As EventArgs) Handles dgvTsuchiBunsho.Leave
        Try
            ' Clearing the current cell on leave stops a notice cell from looking selected; any
            ' exception is ignored.
            Me.dgvTsuchiBunsho.CurrentCell = Nothing
        Catch ex As Exception
            'NOP
        End Try
    End Sub
#End Region

#Region "[到達結果確認]押下イベント"
    Private Sub cmdTotatsuKekkaKakunin_Click(sender As Object, e As EventArgs) Handles cmdTotatsuKekkaKakunin.Click
        Dim currentRow As dstTransaction.T01Row = CType(CType(Me.T01BindingSource.Current, DataRowView).Row, dstTransaction.T01Row)

        Dim confirmFileName As String = currentRow.SeikyuUketsukeReturnFileName
        ' Same path rule as psbBtnSettingByCurrentRowStatus; the file is checked again because it
        ' may have gone since the button was enabled.
        Dim filePath As String = String.Format(Combine(clsConstPath.GCstrSoshinRirekiFolder, confirmFileName), Me.LoginJigyoshoNo)
        If Not clsFile.gfnFileExists(filePath, "情報") Then Exit Sub

        ' ParentForm must be a frmChildFormBase, since its ApplicationVersion is passed on to the
        ' new window.
        Dim childForm As New frmChildFormBase(DirectCast(Me.ParentForm, frmChildFormBase).ApplicationVersion)

        Dim ctrl As clsFormTotatsuKekkaKakunin = New clsFormTotatsuKekkaKakunin
        childForm.WindowTitle = "到達結果確認"
        childForm.pnlHome.Controls.Add(ctrl)
        childForm.pnlHome.AutoScroll = True
        ctrl.FilePath = filePath

        childForm.Owner = Me.ParentForm

        ' On small displays the window fills the screen minus 40 pixels of height, and the content
        ' is sized 70 and 40 pixels smaller to fit inside it.
        If clsControl.pfnIsDisplaySmallerThanSVGA(childForm) Then
            childForm.MaximumSize = New Size(System.Windows.Forms.Screen.GetBounds(childForm).Width, System.Windows.Forms.Screen.GetBounds(childForm).Height - 40)
            childForm.Height = System.Windows.Forms.Screen.GetBounds(childForm).Height - 40
            childForm.Width = System.Windows.Forms.Screen.GetBounds(childForm).Width

            ctrl.Height = childForm.Height - 70
            ctrl.Width = childForm.Width - 40
        Else
            ' Otherwise a fixed 816-pixel width is used, with a height of 734 plus the form's
            ' OverFormHeight.
            childForm.MaximumSize = New Size(816, 734 + childForm.OverFormHeight)
            childForm.Height = 734 + childForm.OverFormHeight
            childForm.Width = 816
        End If
        ' The window is modal and is disposed once it closes.
        childForm.ShowDialog()
        childForm.Dispose()

    End Sub
#End Region

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closes the hosting form, not only this control.
        Me.ParentForm.Close()
    End Sub

#Region "プロパティとして提供するもの"
    ''' <summary>
    ''' The title is held by lblTitle itself; there is no separate field.
    ''' </summary>
    Public Property Title As String Implements impFormControl.Title
        Get
            Return Me.lblTitle.Text
        End Get
        Set(value As String)
            Me.lblTitle.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Every query, filter, file path and server call in this control uses this jigyosho number.
    ''' </summary>
    Public Property LoginJigyoshoNo As String

    ''' <summary>
    ''' Passed unchanged to all three denshiSeikyuRenkei calls.
    ''' </summary>
    Public Property DairininMode As Boolean


#End Region

End Class
