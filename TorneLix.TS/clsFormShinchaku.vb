' Shows new-arrival information fetched through a linking object in a sorted grid, and reports the
' result of the most recent transmission. On init, pfnShinchakuJohoSetting loads the auto-fetch
' setting into the checkbox, hides the manual fetch button while auto-fetch is on, and runs the
' fetch. It replaces the shared T03 table only when a usable result comes back.
' psbSeikyuJohoSetting then fills T01 and summarises the row with the newest send timestamp.
' IsDairininMode should be set before gsbInit, because it drives the fetch, the sort order and the
' last-fetch lookup.
Option Explicit On
Option Strict On

Public Class clsFormShinchaku : Inherits clsUserControlBase : Implements impFormControl

#Region "イベント"

    ''' <summary>
    ''' 「自動的に電子請求受付システムから新着情報を取得する」チェックボックス　CheckedChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Event JidoTsushinCheckedChanged(sender As Object, e As EventArgs)

#End Region

#Region "メンバー変数・プロパティ"

    ''' <summary>
    ''' 電子請求連携クラス
    ''' </summary>
    ''' <remarks></remarks>
    Dim denshiSeikyuRenkei As New clsDenshiSeikyuRenkei

    ''' <summary>
    ''' タイトル
    ''' </summary>
    Public Property Title As String Implements impFormControl.Title
        Get
            Return lblTitle.Text
        End Get
        Set(value As String)
            lblTitle.Text = value
        End Set
    End Property

#End Region

#Region "公開変数"

    ''' <summary>代理人モードフラグ</summary>
    ''' <remarks></remarks>
    Public _IsDairininMode As Boolean

#End Region

#Region "ファンクション"

    ''' <summary>
    ''' 代理人モードフラグをセットします
    ''' </summary>
    ''' <value>代理人モードフラグ</value>
    ''' <returns>代理人モードフラグ</returns>
    ''' <remarks></remarks>
    Public Property IsDairininMode As Boolean
        Get
            Return _IsDairininMode
        End Get
        Set
            _IsDairininMode = value
        End Set
    End Property

#End Region

#Region "画面処理"

    ''' <summary>
    ''' 新着情報取得画面初期処理
    ''' </summary>
    Public Sub gsbInit() Implements impFormControl.gsbInit

        '新着情報の自動取得、最終取得日時、請求情報を表示
        pfnShinchakuJohoSetting(False)

        '送信結果を表示
        Call psbSeikyuJohoSetting()

    End Sub

    ''' <summary>
    ''' 新着情報を取得する
    ''' 新着情報取得処理に失敗、又は取得が出来ない場合、
    ''' データ部の新着一覧のFill処理は行わない
    ''' </summary>
    ''' <param name="kyoseiTsuchin">強制通信フラグ</param>
    ''' <returns>取得成功・失敗フラグ</returns>
    Private Function pfnShinchakuJohoSetting(ByVal kyoseiTsuchin As Boolean) As Boolean

        '新着情報の自動取得設定を表示
        chkJidoTsushinSettei.Checked = denshiSeikyuRenkei.gfnShinchakuIsJidoTsuchin()

        '電子請求受付システム通信中アイコンの表示制御を行う。
        cmdShinchakuJohoShutoku.Visible = Not chkJidoTsushinSettei.Checked

        ' Refreshing the interval label here, before the fetch, keeps it correct even when the
        ' fetch below leads to an early return.
        Call psbDisplayTsushinKankaku()

        ' The host form must be a frmFormBase. Otherwise the cast throws, or a Nothing parent
        ' fails when ApplicationVersion is read.
        Dim table As DataTable = denshiSeikyuRenkei.
            gsbShinchakuJohoShutoku(clsTSLoginData.LoginJigyoshoNo,
                                    IsDairininMode,
                                    SystemKubun.AMA,
                                    CType(ParentForm, frmFormBase).ApplicationVersion,
                                    kyoseiTsuchin,
                                    Nothing)

        ' A Nothing result clears the grid, resets the last-fetch label and returns False, so the
        ' button handler shows no completion message.
        If table Is Nothing Then
            'T03InfoテーブルClear
            DstTransaction.T03.Clear()
            '最終取得日時を初期値
            lblSaishuShutokuNichiji.Text = "-"
            Return False
        End If

        ' The result is read from a scratch dataset first, so that a "MISHORI" reply leaves the
        ' bound T03 rows and the grid untouched. Reading row 0 requires the returned table to hold
        ' at least one row.
        Dim dst As New dstTransaction
        dst.T03.Merge(table, True, MissingSchemaAction.Ignore)

        '結果情報を取得
        Dim resultInfo As String = dst.T03(0).ResultInfo

        'A173 を未処理の為の戻り値であるか判定
        If "MISHORI".Equals(resultInfo) Then
            '未処理の場合

            Return False
        End If

        'T03Infoテーブル
        DstTransaction.T03.Clear()
        ' Merging with MissingSchemaAction.Ignore drops any returned columns that the T03 schema
        ' lacks, rather than adding them.
        DstTransaction.T03.Merge(table, True, MissingSchemaAction.Ignore)

        '新着一覧の並び順設定
        T03BindingSource.Sort = denshiSeikyuRenkei.gfnGetShinchakuSortColumnName(IsDairininMode)

        '新着情報一覧　行の高さ調整
        psbShinchakuJohoRowHeightSetting()

        ' Clearing the current cell after the refill leaves no row shown as selected.
        dgvShinchaku.CurrentCell = Nothing

        '通信間隔を表示
        Call psbDisplayTsushinKankaku()

        '情報結果を判定
        Select Case resultInfo
            ' A "T03Error" result still refills the grid and returns True; only the last-fetch
            ' label falls back to "-".
            Case "T03Error"
                '最終取得日時を初期値
                lblSaishuShutokuNichiji.Text = "-"

            Case Else
                '最終取得日時を設定
                lblSaishuShutokuNichiji.Text = denshiSeikyuRenkei.gfnGetShinchakuSaishuShutokuNichiji(IsDairininMode, False)

        End Select

        ' True is reached for every result except a Nothing table or "MISHORI", and that includes
        ' "T03Error".
        Return True

    End Function

    ''' <summary>
    ''' 送信結果を表示します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbSeikyuJohoSetting()

        ' Both labels are reset first, so an empty T01 or a failure to parse leaves them showing
        ' "-" and blank.
        lblSaishuSoshinBi.Text = "-"
        lblSaishuSoshinKekka.Text = String.Empty

        'T01で最新の送信結果のデータを取得する
        Dim t01Count As Integer =
                T01TableAdapter.FillBySearchKey(DstTransaction.T01,
                                                clsTSLoginData.LoginJigyoshoNo)

        If t01Count <= 0 Then
            Return

        End If

        Dim colName As String = DstTransaction.T01.SoshinNichijiColumn.ColumnName
        ' Only the row with the greatest SoshinNichiji value is summarised, even when the search
        ' key matches several rows.
        Dim maxt01Row As dstTransaction.T01Row = clsTSUtil.GetMaxRowData(Of dstTransaction.T01Row)(DstTransaction.T01, colName)
        Dim nichiji As String = maxt01Row.SoshinNichiji

        Try
            ' The stamp must match yyyyMMddHHmmss exactly. If parsing fails, the exception is
            ' swallowed and the date label stays "-".
            Dim dateNichiji As Date = Date.ParseExact(nichiji, "yyyyMMddHHmmss", Nothing)
            lblSaishuSoshinBi.Text = clsDate.ConvertToWarekiString(dateNichiji,
                                                                       WarekiDateFormat.GG_Y_M_D_JP)


        Catch ex As Exception
            ' Do Nothing

        End Try

        Dim messageID As InfomationMessage = InfomationMessage.Non

        ' "エラー" or "送信エラー" selects I005 and blanks the date again, even when it parsed. "形式エラー"
        ' selects I004, and any other value selects I003.
        If maxt01Row.SoshinKekka = "エラー" OrElse
           maxt01Row.SoshinKekka = "送信エラー" Then
            messageID = InfomationMessage.I005
            lblSaishuSoshinBi.Text = "-"

        ElseIf maxt01Row.SoshinKekka = "形式エラー" Then
            messageID = InfomationMessage.I004

        Else
            messageID = InfomationMessage.I003

        End If

        '送信結果表示
        Try

            ' Keeps the text up to and including the first "月". For example, if "月" sits at index
            ' 5, the length is 6. If "月" is absent, IndexOf returns -1, the length becomes 0 and
            ' the result is empty, so the label stays blank.
            Dim strSeikyuNengetsu As String =
                    maxt01Row.SeikyuNengappi.Substring(startIndex:=0,
                                                       length:=maxt01Row.SeikyuNengappi.IndexOf("月") + 1)

            If String.IsNullOrEmpty(strSeikyuNengetsu) = False Then

                lblSaishuSoshinKekka.Text =
                            clsMessage.gfnGetInfomationMessage(messageID,
                                                               {strSeikyuNengetsu})
            End If

        Catch ex As Exception
            ' Do Nothing

        End Try

    End Sub

    ''' <summary>
    ''' 現在の状況を表示する
    ''' </summary>
    Private Sub psbDisplayTsushinKankaku()

        ' With auto-fetch off, no interval is shown.
        If chkJidoTsushinSettei.Checked = False Then
            lblJidoTsushinKankaku.Text = String.Empty
            Return
        End If

        Dim tsushinKanakuType As Integer =
            denshiSeikyuRenkei.gfnGetShinchakuTsuchinKankaku()

        ' The interval is read as minutes. Zero shows nothing, a negative value shows I008 with an
        ' empty insert, and a positive value shows the formatted duration followed by "間隔に".
        If tsushinKanakuType = 0 Then
            lblJidoTsushinKankaku.Text = String.Empty
            Return
        End If

        If tsushinKanakuType < 0 Then
            lblJidoTsushinKankaku.Text = clsMessage.gfnGetInfomationMessage(InfomationMessage.I008,
                                                                            {String.Empty})
            Return
        End If

        Dim strTsushinKankakuMinute As String =
                pfnConvDateForMinute(minute:=tsushinKanakuType)

        lblJidoTsushinKankaku.Text =
                    clsMessage.gfnGetInfomationMessage(InfomationMessage.I008,
                                                       {strTsushinKankakuMinute + "間隔に"})

    End Sub

    ''' <summary>
    ''' 分数を日数・時間・分
    ''' に変換します
    ''' </summary>
    ''' <param name="minute"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnConvDateForMinute(ByVal minute As Integer) As String

        ' Splits minutes into days, hours and minutes and omits any zero part. For example, 1530
        ' gives 25 hours and 30 minutes, then 1 day and 1 hour, which produces "1日1時間30分". A value
        ' of 60 gives only "1時間".
        Dim totalHour As Integer = minute \ 60
        Dim retMinute As Integer = minute Mod 60

        Dim date_ As Integer = totalHour \ 24
        Dim retHours As Integer = totalHour Mod 24

        Dim fieldStr As String = String.Empty

        If date_ <> 0 Then
            fieldStr &= date_ & "日"
        End If

        If retHours <> 0 Then
            fieldStr &= retHours & "時間"
        End If

        If retMinute <> 0 Then
            fieldStr &= retMinute & "分"
        End If

        Return fieldStr

    End Function

    ''' <summary>
    ''' 新着情報の行の高さ調整
    ''' </summary>
    Private Sub psbShinchakuJohoRowHeightSetting()
        '表示内容に応じて行の高さが変わる様に設定
        dgvShinchaku.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)

        ' After rows are auto-sized to their content, any row shorter than 50 pixels is raised to
        ' 50, which sets a minimum row height.
        For Each row As DataGridViewRow In dgvShinchaku.Rows
            If row.Height < 50 Then
                row.Height = 50
            End If
        Next row

    End Sub

#End Region

#Region "ファンクションイベント（コントロール）処理"
    ''' <summary>
    '''  新着情報取得ボタンClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdShinchakuJohoShutoku_Click(sender As Object,
                                              e As EventArgs) _
                Handles cmdShinchakuJohoShutoku.Click

        ' A forced fetch runs, and the completion message appears only when the fetch returns
        ' True.
        If pfnShinchakuJohoSetting(True) = True Then

            Call clsMessageBox.gfnShowInfomationMessage(InfomationMessage.I009,
                                                        {"新着情報取得"})
        End If


    End Sub

    ''' <summary>
    ''' 自動電子請求受付システム通信有無ClickチェックボックスCheckedChanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub chkJidoTsushinSettei_CheckedChanged(sender As Object,
                                                    e As EventArgs) _
            Handles chkJidoTsushinSettei.CheckedChanged

        ' The new state is persisted before the button visibility and the label are updated.
        ' Because pfnShinchakuJohoSetting also sets Checked, this handler also runs during init
        ' whenever the stored value differs from the current check state.
        denshiSeikyuRenkei.
            gsbUpdateShinchakuJidoTsushin(chkJidoTsushinSettei.Checked)

        '電子請求受付システム通信中アイコンの表示制御を行う。
        cmdShinchakuJohoShutoku.Visible =
            Not chkJidoTsushinSettei.Checked

        '現在の状況を表示する
        Call psbDisplayTsushinKankaku()

        ' Passes the original sender and arguments on to the host through the control's own event.
        RaiseEvent JidoTsushinCheckedChanged(sender,
                                             e)
    End Sub

    ''' <summary>
    ''' 新着一覧クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvShinchaku_Click(sender As Object,
                                   e As EventArgs) _
            Handles dgvShinchaku.Click
        ' Clicking the grid clears the selection, so the list behaves as display-only, and any
        ' exception from that is swallowed.
        Try
            dgvShinchaku.CurrentCell = Nothing
        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
