' Shows notices for an office or, in agent mode, for a chosen user ID. It refreshes them through
' clsDenshiSeikyuRenkei and then always displays the copy stored in the local T02Oshirase table.
' Load wires the parent form's closing event and calls gsbInit, which lays out the panels and
' fills the combo boxes. cmdSearch_Click checks the user ID, calls the service, checks the auth
' row and then fills the info, unit-count and notice tables. Selecting a notice fills the detail
' boxes and the attachment grid, and starts a one-second timer that marks the row read. The shared
' isOperatingBindingSource flag stops selection and timer handlers from acting while code is
' changing the bound data in bulk.
Imports System.ComponentModel
Imports System.IO
Imports System.Net.NetworkInformation

''' <summary>
''' ToolboxItem(True) lets the designer toolbox offer this control. impFormControl is implemented
''' through gsbInit and the Title property.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class clsFormOshirase
    Inherits clsUserControlBase
    Implements impFormControl

    ''' <summary>閉じるボタンクリックイベント</summary>
    Public Event CloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)

#Region " フィールド "
    '照会対象の市町村,バージョン,市町村名マッピングテーブル検索用
    Public shichosonNoList As New List(Of String)
    ''' <summary>
    ''' Nothing in this class adds to these collections or to shichosonNoList. All three are passed
    ''' whole to gfnOshiraseSearch on each search.
    ''' </summary>
    Public shichosonNoVersionDictionary As New Dictionary(Of String, String)
    Public shichosonNoNameDictionary As New Dictionary(Of String, String)

    '電子請求サービス連携クラス
    Private denshiSeikyuRenkei As New clsDenshiSeikyuRenkei

    '検索時にSOAP通信を行ったユーザーIDを記録する
    Private doOshiraseSearchUserIdList As New List(Of String)

    '画像フィールド
    '開封済みのアイコン
    Private icon_kaifuuzumi As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_kaifuuzumi.gif"))
    '未開封のアイコン
    Private icon_mikaifuu As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_mikaifuu.gif"))
    '新着のアイコン
    Private icon_new As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_new.gif"))
    '新アイコン
    Private icon_renew As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_renew.gif"))
    '作業依頼のアイコン
    Private icon_sagyouirai As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_sagyouirai.gif"))
    'ログインお知らせのアイコン
    Private icon_loginoshirase As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_loginoshirase.gif"))
    '空アイコン
    Private icon_space As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_space.gif"))
    '通信発生状態アイコン
    Private icon_tsushin_hassei As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_tsushin_hassei.gif"))
    '昇順のアイコン
    Private icon_asc As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_asc.bmp"))
    '降順のアイコン
    Private icon_desc As New Bitmap(clsTSUtil.GetResourceByResourceName("icon_desc.bmp"))

    '現在の検査状態(BindingSourceのイベント制御用)
    Private isOperatingBindingSource As Boolean = False

    ''現在選択中の請求先ID(速時)
    Private currentSeikyusakiSokuji As String = String.Empty
    '現在選択中の請求先ID(確定後)
    Private currentSeikyusakiKakuteigo As String = String.Empty
    ''現在選択中のユーザーID(速時)
    Private currentUserId As String = String.Empty

    ''最新のお知らせ情報が取得できかった時表示するメッセージ
    Private localOshiraseDipsMsg As String = "最新のお知らせ情報が取得できなかったため、前回取得した情報を表示しています。"
    ''最新のお知らせ情報が取得できなかったという旨を表すメッセージ
    Private localOshiraseDipsMsgNothing As String = "最新のお知らせ情報が取得できませんでした。"

#End Region

#Region " フォーム宣言  "


    ''' <summary>
    ''' Holds the user ID text that last failed validation in cmbUserId_Validating. If the same text
    ''' is validated again, it is let through once.
    ''' </summary>
    Private pstrItemTemp As String = String.Empty
    Private pstrItemTempEnter As String = String.Empty

#End Region

#Region "コンストラクタ "
    ''' <summary>
    ''' Layout that depends on DairininMode, LoginJigyoshoNo and SystemKubun is not done here but in
    ''' gsbInit from the Load handler. Those properties must therefore be set between construction
    ''' and loading.
    ''' </summary>
    Public Sub New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
#End Region

#Region "初期処理"
    ''' <summary>
    ''' Panel positions are changed relative to their current Top values, so each call moves them
    ''' again. The method is meant to run once, from Load.
    ''' </summary>
    Public Sub gsbInit() Implements impFormControl.gsbInit

        '代行モードによる表示切り替え
        If Me.DairininMode Then
            '代行モードの場合

            '請求先、事業所制御
            pnlJigyosho.Visible = False
            ' In agent mode the office and billing panels disappear, so the panels below them are
            ' moved up to close the gap.
            pnlSeikyusakiAllObj.Visible = False
            '表示欄切り替え
            pnlUserId.Top = pnlUserId.Top - pnlJigyosho.Height
            ' The article panel rises by both hidden heights. For example, if the office panel is
            ' 30 and the billing panel is 40, it moves up 70 while the user ID panel moves up 30.
            pnlKijiAllObj.Top = pnlKijiAllObj.Top - pnlJigyosho.Height - pnlSeikyusakiAllObj.Height
            ' Passing Nothing fills the user ID list without preselecting an entry, and records
            ' whatever the combo shows as currentUserId.
            psbSettingCmbUserId(Nothing)
        Else
            '代行モードでない場合
            'ユーザーID制御
            pnlUserId.Visible = False
            '表示欄切り替え
            pnlSeikyusakiAllObj.Top = pnlSeikyusakiAllObj.Top - pnlUserId.Height
            ' Outside agent mode only the user ID panel is hidden, so the billing and article
            ' panels each move up by its height.
            pnlKijiAllObj.Top = pnlKijiAllObj.Top - pnlUserId.Height
            '事業所番号
            lblJigyoshoNo.Text = LoginJigyoshoNo
            '事業所名
            lblJigyoshoName.Text = LoginJigyoshoName
            ' This check decides whether the billing prefecture can be chosen from a combo box or
            ' is fixed and shown in a label.
            If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(LoginJigyoshoNo) Then
                '基準該当事業所の場合

                '請求先切り替え
                lblSeikyuSaki.Visible = False
                cmbSeikyuSaki.Visible = True
                'コンボボックス設定（都道府県のみ）
                Dim dv As DataView = clsTSUtil.CreateTodofukenDataTable().DefaultView
                ' Display and value are both the code column, so cmbSeikyuSaki.Text is a
                ' prefecture code. That code is what psbSeikyusakiNameSetting and CreateLoginData
                ' consume.
                dv.Sort = "TodofukenCode"
                cmbSeikyuSaki.DataSource = dv
                cmbSeikyuSaki.DisplayMember = "TodofukenCode"
                cmbSeikyuSaki.ValueMember = "TodofukenCode"
                '請求先デフォルト設定（都道府県)
                Dim cmbSeikyuSakiText As String = clsTSUtil.GetKenCodeByJigyoshoNo(LoginJigyoshoNo)
                ' The office's own prefecture is selected by default. Both "current" fields are
                ' then seeded with it, so the first selection events clear nothing unless the
                ' value really changes.
                cmbSeikyuSaki.SelectedValue = cmbSeikyuSakiText
                '確定後変更ID
                currentSeikyusakiSokuji = cmbSeikyuSaki.Text
                '確定後変更ID
                currentSeikyusakiKakuteigo = cmbSeikyuSaki.Text
                '請求先名
                psbSeikyusakiNameSetting()

            Else
                '基準該当事業所でない場合

                '請求先切り替え
                lblSeikyuSaki.Visible = True
                cmbSeikyuSaki.Visible = False
                '請求先デフォルト設定（都道府県)
                Dim lblSeikyuSakiText As String = clsTSUtil.GetKenCodeByJigyoshoNo(LoginJigyoshoNo)
                ' The fixed prefecture code is shown in the label. psbSeikyusakiNameSetting reads
                ' it from there because the label is the visible control.
                lblSeikyuSaki.Text = lblSeikyuSakiText
                '確定後変更ID
                currentSeikyusakiSokuji = cmbSeikyuSaki.Text
                '確定後変更ID
                currentSeikyusakiKakuteigo = cmbSeikyuSaki.Text
                '請求先名
                psbSeikyusakiNameSetting()
            End If
        End If

        '記事初期プルダウン設定
        psbKijiSetting()
        '記事デフォルト選択
        cmbKiji.SelectedIndex = 0

        '最終取得日付
        lblSaishuShutokuNichiji.Text = "-"

        '電子請求サービスから新着情報が取得できない場合に表示する旨の表示を非表示にする（デフォルトの動きをさせる）
        lblDispLocal.Visible = False

        '前回検索が一度もしていない時にはデフォルトでは通信状態アイコンを使う
        pcbTsuchinIcon.BackgroundImage = icon_tsushin_hassei
        ' The communication icon is shown until a search changes the state.
        pcbTsuchinIcon.BackgroundImageLayout = ImageLayout.Zoom

        '単位数表マスタの項目
        If Me.SystemKubun <> SystemKubun.KOSEIRO Then
            ' The unit-count list is shown only for KOSEIRO. cmdSearch_Click fills T02Tanisu under
            ' the same condition.
            lblTitleTanisu.Visible = False
            dgvTanisu.Visible = False
        End If
    End Sub

#End Region

#Region "部品の設定"
    ''' <summary>
    ''' お知らせ未選択時の表示設定
    ''' </summary>
    Private Sub psbOshiraseMisentakuSetting()


        'カテゴリ
        txtCategory.Text = String.Empty
        '提示期限
        txtTeijiKigen.Text = String.Empty
        '内容
        txtNaiyo.Text = String.Empty
        '添付ファイル一覧

        For i As Integer = 0 To dgvTenpuFile.Rows.Count - 1
            ' The For bound is evaluated once, so removing index 0 on each pass empties the grid.
            ' With 3 rows, index 0 is removed three times.
            dgvTenpuFile.Rows.RemoveAt(0)
        Next
        'お知らせ一覧
        dgvOshiraseIchiran.CurrentCell = Nothing
    End Sub


    ''' <summary>
    ''' ユーザーID設定処理
    ''' </summary>
    Private Sub psbSettingCmbUserId(ByVal paramUserId As String)

        '代理人のユーザーIDリストを取得
        Dim userIdList As List(Of String) = T02InfoTableAdapter.GetDairininUserIdListForT02InfoFileName()
        'UserID選択用リストを設定
        cmbUserId.Items.Clear()
        ' The list comes from T02Info records for agent user IDs and replaces the combo's items.
        cmbUserId.UserIdList = userIdList
        ' A user ID is preselected only when one is given. Either way currentUserId then holds the
        ' shown ID, which userId_SelectionChangeCommitted compares against.
        If Not String.IsNullOrEmpty(paramUserId) Then
            'ユーザーIDを設定
            cmbUserId.SelectUserId(paramUserId)
        End If
        '現在選択中のユーザーID
        currentUserId = cmbUserId.UserIdText
    End Sub


    ''' <summary>
    ''' 記事プルダウン設定
    ''' </summary>
    Private Sub psbKijiSetting()

        '列名定義
        Const KEY_NAME As String = "KijiName"
        ' The table has two columns: the enum label to display and the enum member name as the
        ' value.
        Const KEY_VALUE As String = "KijiValue"
        Dim dt As New DataTable
        dt.Columns.Add(KEY_NAME)
        dt.Columns.Add(KEY_VALUE)

        '記事アイテム
        Dim enumValue As kiji
        ' Enum.GetValues returns members in ascending value order, so row 0 is yukokikannai (value
        ' 1). gsbInit selects index 0, which makes that article kind the default.
        For Each enumValue In [Enum].GetValues(GetType(kiji))

            '行設定
            Dim dr As DataRow = dt.NewRow()
            dr(KEY_NAME) = clsLabeledEnumAttribute.GetLabel(enumValue)
            ' The value is the member name, because psbOshiraseIchiranSetting compares
            ' SelectedValue.ToString() with kiji.X.ToString().
            dr(KEY_VALUE) = enumValue.ToString()

            'テーブルに追加
            dt.Rows.Add(dr)
        Next

        Dim dv As DataView = dt.DefaultView

        'コンボボックスに設定
        cmbKiji.DataSource = dv
        cmbKiji.DisplayMember = KEY_NAME
        cmbKiji.ValueMember = KEY_VALUE

    End Sub

    ''' <summary>
    ''' 請求先名設定処理
    ''' </summary>
    Private Sub psbSeikyusakiNameSetting()
        ' The name is the prefecture name for the code in whichever control is visible, label or
        ' combo, joined to a fixed suffix.
        Dim strSeikyusakiName As String = String.Empty
        'ユーザー
        If DairininMode Then
            ' The visible control is the source of the code. The hidden one may hold a stale or
            ' default value.
            If lblSeikyuSaki.Visible Then
                strSeikyusakiName = clsTSUtil.GetTodofukenNameByTodofukenCode(lblSeikyuSaki.Text) & _
                                          "国民健康保険団体連合会"
            Else
                strSeikyusakiName = clsTSUtil.GetTodofukenNameByTodofukenCode(cmbSeikyuSaki.Text) & _
                                   "国民健康保険団体連合会"
            End If

        Else
            '事業所
            If lblSeikyuSaki.Visible Then
                strSeikyusakiName = clsTSUtil.GetTodofukenNameByTodofukenCode(lblSeikyuSaki.Text) & _
                                           "国民健康保険団体連合会"
            Else
                strSeikyusakiName = clsTSUtil.GetTodofukenNameByTodofukenCode(cmbSeikyuSaki.Text) & _
                                   "国民健康保険団体連合会"

            End If
        End If
        ' Called from gsbInit and whenever the billing combo selection changes.
        lblSeikyuSakiName.Text = strSeikyusakiName

    End Sub

    ''' <summary>
    ''' お知らせ一覧表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbOshiraseIchiranSetting(Optional ByVal sortKeepFlag As Boolean = False)

        'Where句(""は全表示える為、デフォルト設定)
        Dim sqlWhere As String = String.Empty

        'Order句
        'デフォルトは更新日付降順

        '選択された記事によりWhere句設定
        Select Case cmbKiji.SelectedValue.ToString()
            ' Today is formatted as yyyyMMdd. Fixed-width digit strings compare in the same order
            ' as the dates they hold, so the string comparison in the filter works.
            Case kiji.yukokikannai.ToString()
                '有効期間内のとき、提示終了日が今日以降のものを表示
                Dim today As String = DateTime.Today.ToString("yyyyMMdd")
                sqlWhere = Me.dstTransaction.T02Oshirase.TeijiShuuryoubiColumn.ColumnName & " >= '" & today & "'"
            ' Flag values '1' and '2' match the new-notice icons that
            ' dgvOshiraseIchiran_CellFormatting draws.
            Case kiji.shinchaku.ToString()
                '新着の記事のとき、新着情報フラグが1（新着）もしくは2（新規）のものを表示
                sqlWhere = Me.dstTransaction.T02Oshirase.ShinchakuJouhouFlagColumn.ColumnName & " = '1' OR " & Me.dstTransaction.T02Oshirase.ShinchakuJouhouFlagColumn.ColumnName & " = '2'"
            ' KidokuFlag is copied into KidokuFlagForFilter first, and the filter reads the copy.
            ' A row marked read later by Timer_Tick therefore stays in the unread view until this
            ' method runs again.
            Case kiji.midoku.ToString()
                '未読の記事の時、既読フラグの0または未入力のものを表示
                For Each row As dstTransaction.T02OshiraseRow In Me.dstTransaction.T02Oshirase.Rows
                    '抽出用の項目を設定する
                    row.KidokuFlagForFilter = row.KidokuFlag
                Next
                ' A row passes when its copied flag is '0' or an empty string.
                sqlWhere = Me.dstTransaction.T02Oshirase.KidokuFlagForFilterColumn.ColumnName & " = '0' OR " & Me.dstTransaction.T02Oshirase.KidokuFlagForFilterColumn.ColumnName & " = ''"
            Case kiji.subete.ToString()
                'すべてのときデフォルト
                sqlWhere = String.Empty
        End Select
        ' The filter applies to the BindingSource view, not the DataTable. An empty string shows
        ' every row.
        T02OshiraseBindingSource.Filter = sqlWhere
        ' The article combo passes True and keeps the current header sort. A search passes False
        ' and resets to newest update first; cmdSearch_Click then clears the header icons to
        ' match.
        If Not sortKeepFlag Then
            'ソート順保持があるときは、ソート順はそのまま（ここを通るのは初回検索時のため、ソートは引き継がない）
            T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.KoushinNichijiColumn.ColumnName & " DESC"
        End If

        '添付ファイル一覧に0件表示を行うために必要な処理
        'Oshirase一覧表示リセットメソッド実行
        If T02OshiraseBindingSource.Count > 0 Then
            ' This is guarded because row index 0 does not exist when the filtered view is empty.
            dgvOshiraseIchiran.FirstDisplayedScrollingRowIndex = 0
        End If

        'お知らせ情報未選択時の表示を行う
        psbOshiraseMisentakuSetting()

    End Sub

    ''' <summary>
    ''' お知らせ一覧ソート状態リセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbSortReset()
        ' A header with no image counts as unsorted in the lbl*_Click handlers, so its next click
        ' sorts ascending.
        lblKoshinHiduke.Image = Nothing
        lblCategory.Image = Nothing
        lblOshiraseTitle.Image = Nothing
    End Sub

#End Region

#Region "編集チェック"

    ''' <summary>
    ''' 登録時チェック processing
    ''' </summary>
    ''' <returns></returns>
    Private Function pfnCheckRegister() As Boolean

        ' Only the user ID is checked before a search. On failure the combo gets focus and the
        ' search stops.
        If Not pfnCheckUserId(CheckType.Register) Then
            '代行の場合
            cmbUserId.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' ユーザーチェック
    ''' </summary>
    ''' <returns>True OK False ER</returns>
    Private Function pfnCheckUserId(ByVal aintChekType As CheckType) As Boolean

        '代行の場合
        If cmbUserId.SelectMode Then

            ' In select mode, an error is raised only in agent mode when nothing is selected.
            ' Outside agent mode, select mode always passes.
            If Me.DairininMode AndAlso cmbUserId.cmbUserId.SelectedIndex = -1 Then
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.SelectRequiredForComboEra, cmbUserId.CaptionText + "を")
                Return False
            Else
                Return True
            End If
        Else
            ' In typed mode the required check is done first. It is enforced only for Register, so
            ' Input checks continue to the digit test.
            If Not pfnCheckEmpty(cmbUserId, aintChekType, True) Then
                Return False
            End If

            '半角数字のみかチェック
            If Not clsValidate.gfnChkDigit(cmbUserId.Text.Trim()) Then
                ' The first element is the field caption and the second the guidance text
                ' substituted into the InputHanEra message.
                Dim astrArrErrMessage() As String = New String() {cmbUserId.CaptionText, "半角数字で入力してください。"}
                ' The error is stored on the control (Register only) and also shown in a message
                ' box.
                psbSetErrMessage(cmbUserId, aintChekType, ErrorMessage.InputHanEra, astrArrErrMessage)
                clsMessageBox.gfnShowErrorMessage(ErrorMessage.InputHanEra, astrArrErrMessage)
                Return False
            Else
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' 必須項目チェック processing
    ''' </summary>
    ''' <param name="aobjRequiredControl">対象コントロール</param>
    ''' <param name="aintChekType">チェックタイプ</param>
    ''' <param name="ablnRequired">必須フラグ</param>
    ''' <returns>True OK False ER</returns>
    Private Function pfnCheckEmpty(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal ablnRequired As Boolean) As Boolean

        '必須でない場合
        If Not ablnRequired Then
            ' Optional fields always pass.
            Return True
        End If

        '入力チェックでない場合
        If Not (aintChekType = CheckType.Register) Then
            ' Emptiness is enforced only at Register time. Leaving a field (Input) never fails for
            ' emptiness.
            Return True
        End If

        '入力されない場合
        If Not clsValidate.gfnChkEmpty(aobjRequiredControl.Text, False) Then
            ' The same code and caption go into the control's error text and into the message box.
            psbSetErrMessage(aobjRequiredControl, aintChekType, ErrorMessage.DataNumberRequiredEra, New String() {aobjRequiredControl.CaptionText})
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.DataNumberRequiredEra, New String() {aobjRequiredControl.CaptionText})
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' エラーメッセージ設定 processing
    ''' </summary>
    ''' <param name="aobjRequiredControl">コントロール</param>
    ''' <param name="aintChekType">チェックタイプ</param>
    ''' <param name="astrMsgCode">エラーメッセージコード</param>
    ''' <param name="astrParamArray">置換文字列 </param>
    Private Sub psbSetErrMessage(ByVal aobjRequiredControl As impValidatable, ByVal aintChekType As CheckType, ByVal astrMsgCode As ErrorMessage, ByVal ParamArray astrParamArray() As String)

        ' Only Register-time checks leave error text on the control. Input checks show the message
        ' box without marking the control.
        If aintChekType = CheckType.Register Then
            aobjRequiredControl.ErrorMessage = clsMessage.gfnGetErrorMessage(astrMsgCode, astrParamArray)
        End If

    End Sub

    ''' <summary>
    ''' エラーメッセージをクリアします processing
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbClearControlsErrorMessage()
        ' Clears the error text on every impValidatable control in the form before a new search.
        For Each ctl As impValidatable In clsControl.gfnGetControls(Of impValidatable)(Me)
            ' Read-only text boxes are skipped. The DirectCast relies on clsTextBoxBase being a
            ' TextBox.
            If TypeOf (ctl) Is clsTextBoxBase AndAlso DirectCast(ctl, TextBox).ReadOnly Then
                Continue For
            End If
            ctl.ErrorMessage = String.Empty
        Next
    End Sub
#End Region

#Region "検索時イベント発生処理"

    ''' <summary>
    ''' ParentForm must already exist at Load. The handler is added on each Load, so a reload would
    ''' register it again.
    ''' </summary>
    Private Sub clsFormOshirase_Load(sender As Object, e As EventArgs) Handles Me.Load

        '閉じる処理追加
        AddHandler Me.ParentForm.FormClosing, AddressOf frmChildFormBase_FormClosing

        'コントロール初期化
        gsbInit()

    End Sub

    ''' <summary>お知らせ一覧選択時処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvOshiraseIchiran_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvOshiraseIchiran.SelectionChanged

        '自動処理中でない
        If Not isOperatingBindingSource Then
            '選択可能成功
            If Me.T02OshiraseBindingSource.Current IsNot Nothing Then

                '既読タイマー起動 既読フラグを直ちに更新しない
                Timer.Interval = 1000
                ' Stopping and restarting the timer resets the one-second wait. If row A is left
                ' for row B within the second, only B is marked read, because Timer_Tick reads
                ' Current when it fires.
                Timer.Stop()
                Timer.Start()

                '選択されているデータ行を取得
                Dim SelectedDataRow As dstTransaction.T02OshiraseRow = DirectCast(DirectCast(Me.T02OshiraseBindingSource.Current, DataRowView).Row, dstTransaction.T02OshiraseRow)

                'カテゴリ
                Me.txtCategory.Text = SelectedDataRow.OshiraseCategoryMeiDetail
                '内容
                Me.txtNaiyo.Text = SelectedDataRow.OshiraseNaiyou

                '提示期限
                If SelectedDataRow.TeijiShuuryoubi = "99991231" Then
                    '提示期限が99991231のとき画面上では表示を"-"とする
                    Me.txtTeijiKigen.Text = "-"
                Else
                    '西暦を和暦に変換する
                    Dim cnvDate As DateTime = clsDate.ConvertToDate(SelectedDataRow.TeijiShuuryoubi)
                    ' Any value other than the 99991231 marker is parsed from its stored form and
                    ' shown in the Format06 Japanese era style.
                    Me.txtTeijiKigen.Text = clsDate.ConvertToWarekiString(cnvDate, WarekiDateFormat.Format06)
                End If

                '一度添付ファイル一覧をクリアする
                For i As Integer = 0 To dgvTenpuFile.Rows.Count - 1
                    dgvTenpuFile.Rows.RemoveAt(0)
                Next
                ' Counts the grid rows added so far, so each attachment goes into the next free
                ' row. If only slots 1 and 3 are filled, grid rows 0 and 1 hold them, with cell 2
                ' set to "1" and "3".
                Dim rowDatgvTenpuFile As Integer = 0
                '添付ファイル名1
                If String.IsNullOrEmpty(SelectedDataRow.TenpuFileMei1) = False Then
                    dgvTenpuFile.Rows.Add()
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(0).Value = SelectedDataRow.TenpuFileMei1
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(1).Value = SelectedDataRow.TenpuFileSize1Disp
                    ' Cell 2 holds the slot number, and cells 3 to 5 hold the notice number, the
                    ' real update time and the kubun. dgvTenpuFile_CellContentClick reads these by
                    ' index to build the cache path and to download.
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(2).Value = "1"
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(3).Value = SelectedDataRow.OshiraseBangou
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(4).Value = SelectedDataRow.JitsuKoushinNichiji
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(5).Value = SelectedDataRow.OshiraseShikibetsuKubun
                    rowDatgvTenpuFile += 1
                End If
                '添付ファイル名2
                If String.IsNullOrEmpty(SelectedDataRow.TenpuFileMei2) = False Then
                    dgvTenpuFile.Rows.Add()
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(0).Value = SelectedDataRow.TenpuFileMei2
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(1).Value = SelectedDataRow.TenpuFileSize2Disp
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(2).Value = "2"
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(3).Value = SelectedDataRow.OshiraseBangou
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(4).Value = SelectedDataRow.JitsuKoushinNichiji
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(5).Value = SelectedDataRow.OshiraseShikibetsuKubun
                    rowDatgvTenpuFile += 1
                End If
                '添付ファイル名3
                If String.IsNullOrEmpty(SelectedDataRow.TenpuFileMei3) = False Then
                    dgvTenpuFile.Rows.Add()
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(0).Value = SelectedDataRow.TenpuFileMei3
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(1).Value = SelectedDataRow.TenpuFileSize3Disp
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(2).Value = "3"
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(3).Value = SelectedDataRow.OshiraseBangou
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(4).Value = SelectedDataRow.JitsuKoushinNichiji
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(5).Value = SelectedDataRow.OshiraseShikibetsuKubun
                    rowDatgvTenpuFile += 1
                End If
                '添付ファイル名4
                If String.IsNullOrEmpty(SelectedDataRow.TenpuFileMei4) = False Then
                    dgvTenpuFile.Rows.Add()
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(0).Value = SelectedDataRow.TenpuFileMei4
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(1).Value = SelectedDataRow.TenpuFileSize4Disp
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(2).Value = "4"
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(3).Value = SelectedDataRow.OshiraseBangou
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(4).Value = SelectedDataRow.JitsuKoushinNichiji
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(5).Value = SelectedDataRow.OshiraseShikibetsuKubun
                    rowDatgvTenpuFile += 1
                End If
                '添付ファイル名5
                If String.IsNullOrEmpty(SelectedDataRow.TenpuFileMei5) = False Then
                    dgvTenpuFile.Rows.Add()
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(0).Value = SelectedDataRow.TenpuFileMei5
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(1).Value = SelectedDataRow.TenpuFileSize5Disp
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(2).Value = "5"
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(3).Value = SelectedDataRow.OshiraseBangou
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(4).Value = SelectedDataRow.JitsuKoushinNichiji
                    dgvTenpuFile.Rows(rowDatgvTenpuFile).Cells(5).Value = SelectedDataRow.OshiraseShikibetsuKubun
                    rowDatgvTenpuFile += 1
                End If
                '添付ファイル一覧のカレントセルを外す
                dgvTenpuFile.CurrentCell = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' お知らせ一覧セル書式設定時処理
    ''' </summary>
    ''' <param name="sender">dgvOshiraseIchiran_CellFormatting</param>
    ''' <param name="e">dgvOshiraseIchiran_CellFormatting</param>
    Private Sub dgvOshiraseIchiran_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvOshiraseIchiran.CellFormatting

        With dgvOshiraseIchiran


            '開封状態アイコンの表示
            If .Columns(e.ColumnIndex).Name = Me.imgKidokuJotai.Name Then
                If e.RowIndex >= 0 Then
                    Dim kidokuFlagValue As Integer = -1
                    ' Integer.TryParse sets the result to 0 when the text doesn't parse. A blank
                    ' flag therefore reaches Case 0 and shows the unread icon, not the Case Else
                    ' blank.
                    Integer.TryParse(Me.dgvOshiraseIchiran.Item("KidokuFlag", e.RowIndex).Value, kidokuFlagValue)
                    '既読フラグ値を条件分岐
                    Select Case kidokuFlagValue
                        Case 0
                            '0（未読）の場合
                            e.Value = icon_mikaifuu
                            ' FormattingApplied tells the grid that e.Value is the final image and
                            ' needs no further conversion.
                            e.FormattingApplied = True
                        Case 1
                            '1（既読）の場合
                            e.Value = icon_kaifuuzumi
                            e.FormattingApplied = True
                        Case Else
                            '上記以外（ブランク、エラー値）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                    End Select
                End If
            End If

            '新着状態アイコンの表示
            If .Columns(e.ColumnIndex).Name = Me.imgShinchakuJotai.Name Then
                If e.RowIndex >= 0 Then
                    Dim shinchakuJouhouFlagValue As Integer = -1
                    ' A blank flag parses to 0 here as well, which gives the same blank icon as
                    ' Case Else.
                    Integer.TryParse(Me.dgvOshiraseIchiran.Item("ShinchakuJouhouFlag", e.RowIndex).Value, shinchakuJouhouFlagValue)

                    '新着情報フラグ値を条件分岐
                    Select Case shinchakuJouhouFlagValue
                        Case 0
                            '0（なし）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                        Case 1
                            '1（新着）の場合
                            e.Value = icon_new
                            e.FormattingApplied = True
                        Case 2
                            '2（新規）の場合
                            e.Value = icon_renew
                            e.FormattingApplied = True
                        Case Else
                            '上記以外（ブランク、エラー値）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                    End Select
                End If
            End If

            '作業依頼アイコンの表示
            If .Columns(e.ColumnIndex).Name = Me.imgSagyoIraiFlag.Name Then
                If e.RowIndex >= 0 Then
                    Dim sagyoIraiFlagValue As Integer = -1
                    Integer.TryParse(Me.dgvOshiraseIchiran.Item("SagyouIraiFlag", e.RowIndex).Value, sagyoIraiFlagValue)
                    '作業依頼フラグ値を条件分岐
                    Select Case sagyoIraiFlagValue
                        Case 0
                            '0（なし）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                        Case 1
                            '1（依頼）の場合
                            e.Value = icon_sagyouirai
                            e.FormattingApplied = True

                        Case Else
                            '上記以外（ブランク、エラー値）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                    End Select
                End If
            End If

            'ログインお知らせアイコンの表示
            If .Columns(e.ColumnIndex).Name = Me.imgLoginOshiraseFlag.Name Then
                If e.RowIndex >= 0 Then
                    Dim oshiraseShibetsuKubunValue As Integer = -1
                    ' Kubun 4 and 5 both show the login-notice icon, and every other value shows a
                    ' blank.
                    Integer.TryParse(Me.dgvOshiraseIchiran.Item("OshiraseShikibetsuKubun", e.RowIndex).Value, oshiraseShibetsuKubunValue)
                    'お知らせ識別区分値を条件分岐
                    Select Case oshiraseShibetsuKubunValue
                        Case 4
                            '4（ログインお知らせ）の場合、ログインお知らせ
                            e.Value = icon_loginoshirase
                            e.FormattingApplied = True
                        Case 5
                            '5（連絡票）の場合、ログインお知らせ
                            e.Value = icon_loginoshirase
                            e.FormattingApplied = True
                        Case Else
                            '上記以外（ブランク、エラー値）の場合
                            e.Value = icon_space
                            e.FormattingApplied = True
                    End Select
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' 既読タイマーが発生した場合の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The Finally block also runs after the early Exit Sub. It clears the flag and stops the
        ' timer, so the timer fires at most once per selection.
        Try
            'DB更新中の動きを無効にする
            isOperatingBindingSource = True

            'お知らせ情報一覧が一件も取得できていない状態（選択行(Current)がNothing）である場合には処理を抜ける
            If Me.T02OshiraseBindingSource.Current Is Nothing Then
                Exit Sub
            End If

            '選択されているデータ行を取得
            Dim selectedOshiraseData As dstTransaction.T02OshiraseRow = _
                DirectCast(DirectCast(Me.T02OshiraseBindingSource.Current, DataRowView).Row, dstTransaction.T02OshiraseRow)

            ' A null, empty or "0" flag becomes "1". The whole table is then written back for
            ' SearchUserIdByAutoSet. A row that is already read causes no update.
            If selectedOshiraseData.IsKidokuFlagNull() OrElse _
               String.IsNullOrEmpty(selectedOshiraseData.KidokuFlag) OrElse _
               selectedOshiraseData.KidokuFlag = "0" Then
                'もし選択されているデータ行の既読フラグがNullである、もしくは0（未読）、空""である場合、DB更新を行う
                selectedOshiraseData.KidokuFlag = "1"
                '既読フラグ更新
                T02OshiraseTableAdapter.Update(Me.dstTransaction.T02Oshirase, Me.SearchUserIdByAutoSet)
            End If


        Finally
            'DB更新中の動きを有効にする
            isOperatingBindingSource = False
            Timer.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' 検索タイマーのタイムアップ処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SearchTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchTimer.Tick
        ' cmdSearch_Click starts this timer and disables the button. The button is re-enabled only
        ' on a tick after the flag has been cleared, so the timer keeps ticking during a long
        ' search.
        Try

            If Not isOperatingBindingSource Then
                '検索ボタンを有効
                cmdSearch.Enabled = True
                '検索パネルがフォーカスを持っていれば検索ボタンにフォーカスを当てる
                If pnlSearch.Focused Then
                    '検索ボタンにフォーカスを設定
                    cmdSearch.Focus()
                End If
                ' The timer stops only after the button is re-enabled. While the flag is set, it
                ' keeps ticking.
                SearchTimer.Stop()
            End If
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "ツリーを閉じる時にイベント発生"

    ''' <summary>
    ''' Registered on the parent form at Load, so it runs however the form closes, including through
    ''' cmdClose_Click.
    ''' </summary>
    Private Sub frmChildFormBase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)


        '既読タイマー停止
        Timer.Stop()

        ' Read status is sent once per distinct user ID collected by cmdSearch_Click. If no search
        ' ever reached that point, nothing is sent.
        If Me.doOshiraseSearchUserIdList.Count > 0 Then
            '今まで検索を行ったユーザIDで既読情報を送信する
            Me.denshiSeikyuRenkei.gfnKidokuJohoSoshin(Me.doOshiraseSearchUserIdList)
        End If

        '閉じるボタンクリック時イベント発生
        RaiseEvent CloseButtonClick(sender, e)

    End Sub

#End Region

#Region "「選ばれしユーザーID」共通部品(cmbUserId)発生時処理"
    ''' <summary>
    ''' ユーザーID変更通知
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub userId_SelectionChangeCommitted() Handles cmbUserId.UserIdSelectionChangeCommitted
        ' Clearing happens only when the committed ID differs from currentUserId. Re-committing
        ' the same ID leaves the list and the details as they are.
        Try
            '自動処理中にセット
            isOperatingBindingSource = True

            '入力後のユーザIDと変更前のユーザIDが違っていたら
            If currentUserId <> cmbUserId.UserIdText Then
                '内容クリア
                '表示クリア
                '明細リストクリア
                '最終更新日付クリア
                '現在のユーザー保存
                'ローカル最新判定フラグクリア
                '添付ファイル一覧クリア

                '明細クリア
                Me.dstTransaction.T02Oshirase.Clear()
                ' After the table is cleared, the detail boxes and the attachment grid are emptied
                ' to match.
                psbOshiraseMisentakuSetting()

                '明細リストクリア
                Me.dstTransaction.T02Tanisu.Clear()

                '一覧のソート状態をクリア
                psbSortReset()

                '新着情報一覧が一件以上あり、表示の際に電子請求サービスからの新着情報更新のある表示でした場合に、その表示を非表示にする
                lblDispLocal.Visible = False

                '最終取得日付クリア
                lblSaishuShutokuNichiji.Text = "-"

                ' The new ID becomes the baseline for the next change.
                currentUserId = cmbUserId.UserIdText
            End If
        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try

    End Sub
#End Region

#Region "記事選択時"
    ''' <summary>
    ''' The flag keeps the selection handler from starting the read timer while the filter changes
    ''' the view.
    ''' </summary>
    Private Sub cmbKiji_SelectionChangeKakuteigo(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKiji.SelectionChangeKakuteigo
        Try
            '自動処理中にセット
            isOperatingBindingSource = True
            ' True keeps the header sort the user chose and changes only the filter.
            psbOshiraseIchiranSetting(True)
        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try

    End Sub

#End Region

#Region "請求先国保連選択時"
    Private Sub cmbSeikyuSaki_SelectionChangeSokuji(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSeikyuSaki.SelectionChangeSokuji

        ' The name is updated as soon as the selection moves. Data is cleared only in the
        ' Kakuteigo handler, which keeps its own baseline so this update doesn't hide a real
        ' change from it.
        If currentSeikyusakiSokuji <> cmbSeikyuSaki.Text Then
            psbSeikyusakiNameSetting()
            currentSeikyusakiSokuji = cmbSeikyuSaki.Text
        End If

    End Sub
    Private Sub cmbSeikyuSaki_SelectionChangeKakuteigo(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSeikyuSaki.SelectionChangeKakuteigo
        Try
            '自動処理中にセット
            isOperatingBindingSource = True

            ' As with a user ID change, a different committed prefecture drops the loaded notices
            ' and unit counts, since they belong to the previous selection.
            If currentSeikyusakiKakuteigo <> cmbSeikyuSaki.Text Then
                psbSeikyusakiNameSetting()
                '内容クリア
                '表示クリア
                '明細リストクリア
                '最終更新日付クリア
                '現在の請求先保存
                'ローカル最新判定フラグクリア
                '添付ファイル一覧クリア

                '明細クリア
                Me.dstTransaction.T02Oshirase.Clear()
                psbOshiraseMisentakuSetting()

                '明細リストクリア
                Me.dstTransaction.T02Tanisu.Clear()

                '一覧のソート状態をクリア
                psbSortReset()

                '新着情報一覧が一件以上あり、表示の際に電子請求サービスからの新着情報更新のある表示でした場合に、その表示を非表示にする
                lblDispLocal.Visible = False

                '最終取得日付クリア
                lblSaishuShutokuNichiji.Text = "-"

                ' The new prefecture becomes the baseline for the next committed change.
                currentSeikyusakiKakuteigo = cmbSeikyuSaki.Text
            End If
        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' 更新日付降順ソートイベント発生処理
    ''' </summary>
    Private Sub lblKoshinHiduke_Click(sender As Object, e As EventArgs) Handles lblKoshinHiduke.Click
        Try
            '自動処理中にセット
            isOperatingBindingSource = True

            ' Clicks cycle through no icon to ASC, ASC to DESC, and DESC to ASC. The current
            ' direction is kept in the Tag of the image shown on the label.
            Dim clmNameKoushinNichiji As String = Me.dstTransaction.T02Oshirase.KoushinNichijiColumn.ColumnName
            'ソート状態見て昇順・降順ソート処理
            If Me.lblKoshinHiduke.Image Is Nothing Then
                'デフォルトソートに適用する価を使用
                Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                'カラム名にアイコン表示
                Me.lblKoshinHiduke.Image = Me.icon_asc
                'ソート順をヘッダー名のタグに記録
                Me.lblKoshinHiduke.Image.Tag = "ASC"

            Else
                ' Only "ASC" and "DESC" are handled. These are the only Tag values this handler
                ' writes.
                Select Case Me.lblKoshinHiduke.Image.Tag.ToString
                    Case "DESC"
                        '現在の昇順降順が降順（DESC）だった場合
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                        'カラム名にアイコン表示
                        Me.lblKoshinHiduke.Image = Me.icon_asc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblKoshinHiduke.Image.Tag = "ASC"
                    Case "ASC"
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " DESC"
                        'カラム名にアイコン表示
                        Me.lblKoshinHiduke.Image = Me.icon_desc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblKoshinHiduke.Image.Tag = "DESC"
                End Select
            End If

            'その他のヘッダーのアイコンは削除
            Me.lblCategory.Image = Nothing
            ' The other headers lose their icons, so only one header shows a direction and its
            ' next click starts from ascending.
            Me.lblOshiraseTitle.Image = Nothing

            'お知らせ一覧よキュレントセルを外し未選択状態にする
            psbOshiraseMisentakuSetting()

        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try
    End Sub

    ''' <summary>
    ''' カテゴリー降順ソートイベント発生処理
    ''' </summary>
    Private Sub lblCategory_Click(sender As Object, e As EventArgs) Handles lblCategory.Click
        Try
            '自動処理中にセット
            isOperatingBindingSource = True

            ' Despite the variable name, this sorts by the category code column, not by the
            ' displayed category name.
            Dim clmNameKoushinNichiji As String = Me.dstTransaction.T02Oshirase.OshiraseCategoryCodeColumn.ColumnName
            'ソート状態見て昇順・降順ソート処理
            If Me.lblCategory.Image Is Nothing Then
                'デフォルトソートに適用する価を使用
                Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                'カラム名にアイコン表示
                Me.lblCategory.Image = Me.icon_asc
                'ソート順をヘッダー名のタグに記録
                Me.lblCategory.Image.Tag = "ASC"
            Else
                Select Case Me.lblCategory.Image.Tag.ToString
                    Case "DESC"
                        '現在の昇順降順が降順（DESC）だった場合
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                        'カラム名にアイコン表示
                        Me.lblCategory.Image = Me.icon_asc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblCategory.Image.Tag = "ASC"
                    Case "ASC"
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " DESC"
                        'カラム名にアイコン表示
                        Me.lblCategory.Image = Me.icon_desc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblCategory.Image.Tag = "DESC"
                End Select
            End If

            'その他のヘッダーのアイコンは削除
            Me.lblKoshinHiduke.Image = Nothing
            Me.lblOshiraseTitle.Image = Nothing

            'お知らせ一覧よキュレントセルを外し未選択状態にする
            psbOshiraseMisentakuSetting()

        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try
    End Sub

    ''' <summary>
    ''' タイトル降順ソートイベント発生処理
    ''' </summary>
    Private Sub lblOshiraseTitle_Click(sender As Object, e As EventArgs) Handles lblOshiraseTitle.Click
        Try
            '自動処理中にセット
            isOperatingBindingSource = True

            ' The variable name is reused, but here it holds the title column.
            Dim clmNameKoushinNichiji As String = Me.dstTransaction.T02Oshirase.TitleColumn.ColumnName
            'ソート状態見て昇順・降順ソート処理
            If Me.lblOshiraseTitle.Image Is Nothing Then
                'デフォルトソートに適用する価を使用
                Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                'カラム名にアイコン表示
                Me.lblOshiraseTitle.Image = Me.icon_asc
                'ソート順をヘッダー名のタグに記録
                Me.lblOshiraseTitle.Image.Tag = "ASC"
            Else
                Select Case Me.lblOshiraseTitle.Image.Tag.ToString
                    Case "DESC"
                        '現在の昇順降順が降順（DESC）だった場合
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " ASC"
                        'カラム名にアイコン表示
                        Me.lblOshiraseTitle.Image = Me.icon_asc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblOshiraseTitle.Image.Tag = "ASC"
                    Case "ASC"
                        'デフォルトソートに適用する価を使用
                        Me.T02OshiraseBindingSource.Sort = Me.dstTransaction.T02Oshirase.Columns(clmNameKoushinNichiji).ColumnName & " DESC"
                        'カラム名にアイコン表示
                        Me.lblOshiraseTitle.Image = Me.icon_desc
                        'ソート順をヘッダー名のタグに記録
                        Me.lblOshiraseTitle.Image.Tag = "DESC"
                End Select
            End If

            'その他のヘッダーのアイコンは削除
            Me.lblCategory.Image = Nothing
            Me.lblKoshinHiduke.Image = Nothing

            'お知らせ一覧よキュレントセルを外し未選択状態にする
            psbOshiraseMisentakuSetting()

        Finally
            '自動処理解除
            isOperatingBindingSource = False
        End Try
    End Sub

#Region " アイテムEnterの処理 "

    ''' <summary>
    ''' Raised by the user ID control while it is being validated. Setting Cancel keeps the focus in
    ''' the control.
    ''' </summary>
    Private Sub cmbUserId_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbUserId.UserIdValidating

        ' Validation is skipped when pfnIsValidating says the event should be ignored.
        If pfnIsValidating(sender) Then
            ' If the text that failed last time is validated again unchanged, the memory is
            ' cleared and focus may leave. For example, "12a" fails and is stored; tabbing out
            ' again without editing passes.
            If pstrItemTemp.Equals(cmbUserId.Text) Then
                pstrItemTemp = String.Empty
            ElseIf Not pfnCheckUserId(CheckType.Input) Then
                e.Cancel = True
                pstrItemTemp = cmbUserId.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' イベントを無視すべきかどうか
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnIsValidating(ByVal sender As Object) As Boolean
        ' Returns False (skip validation) when no control is active or the sender itself is
        ' active.
        If Me.ActiveControl Is Nothing Then
            Return False
        ElseIf Me.ActiveControl Is sender Then
            ' Returns False when the close button is active, so invalid input doesn't block
            ' closing. Otherwise returns True.
            Return False
        ElseIf Me.ActiveControl Is cmdClose Or Me.ActiveControl Is cmdClose Then
            Return False
        End If

        Return True
    End Function

#End Region

#Region "検索ボタンを押されたときの処理"
    ''' <summary>
    ''' 検索ボタンクリック時処理
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        ' The order matters. The read timer is stopped and the flag set before any table is
        ' cleared, so clearing doesn't mark rows read. The button is disabled until
        ' SearchTimer_Tick sees the flag cleared.
        Try
            '各種通信中動きを無効にする
            Timer.Stop()
            isOperatingBindingSource = True

            '検索ボタンを無効
            SearchTimer.Start()
            cmdSearch.Enabled = False
            'パネルがフォーカス
            pnlSearch.Focus()

            '各項目のエラーメッセージを初期化
            psbClearControlsErrorMessage()

            '新着情報一覧が一件以上あり、表示の際に電子請求サービスからの新着情報更新のある表示でした場合に、その表示を非表示にする
            lblDispLocal.Visible = False

            'お知らせ一覧クリア
            Me.dstTransaction.T02Oshirase.Clear()
            ' The detail boxes are cleared here directly rather than through
            ' psbOshiraseMisentakuSetting.
            txtCategory.Text = String.Empty
            txtNaiyo.Text = String.Empty
            txtTeijiKigen.Text = String.Empty
            For i As Integer = 0 To dgvTenpuFile.Rows.Count - 1
                dgvTenpuFile.Rows.RemoveAt(0)
            Next
            ' The screen is repainted after the clearing below so the empty state shows before the
            ' blocking service call.
            Me.dstTransaction.T02Tanisu.Clear()

            '最終取得日付クリア
            lblSaishuShutokuNichiji.Text = "-"
            'リフレッシュ
            Me.Refresh()

            '登録チェック処理
            If Not pfnCheckRegister() Then
                ' The Finally block still clears the flag, so SearchTimer re-enables the button.
                Exit Sub
            End If

            'ユーザーアカウント取得
            Dim loginData As clsS1LoginUtil.LoginData = _
                       clsS1LoginUtil.CreateLoginData(Me.DairininMode, SoshinKubun.InputClass, _
                                                      LoginJigyoshoNo, cmbSeikyuSaki.Text, cmbUserId.UserIdText)
            ' This ID drives the auth lookup, the T02Info and T02Oshirase fills, and the read-flag
            ' updates in Timer_Tick.
            Me.SearchUserIdByAutoSet = loginData.UserId

            Dim registerDate As String = String.Empty
            ' The registration date comes from the first M01 row for the office. The third
            ' argument is whether the system is IRYOU. With no row, registerDate stays empty.
            If Me.M01TableAdapter.FillByKey(Me.dstMaster.M01, Me.LoginJigyoshoNo, Me.SystemKubun = SystemKubun.IRYOU) > 0 Then
                registerDate = Me.dstMaster.M01(0).RegisterDate
            End If
            ' The response may be Nothing or may carry an Exception. Both cases are examined after
            ' the local data has been checked, not thrown here.
            Dim csR As clsNetworkManager.Response = Me.denshiSeikyuRenkei.gfnOshiraseSearch(Me.SearchUserIdByAutoSet, _
                                                                                            loginData.DisabledUserId, _
                                                                                            Me.SystemKubun, _
                                                                                            LoginJigyoshoNo, _
                                                                                            registerDate, _
                                                                                            Me.shichosonNoList, _
                                                                                            Me.shichosonNoVersionDictionary, _
                                                                                            Me.shichosonNoNameDictionary)

            Dim checkAuth As Boolean = False
            If Me.T02AuthTableAdapter.Fill(Me.dstTransaction.T02Auth) > 0 Then
                Dim clmUserId As String = Me.dstTransaction.T02Auth.UserIdColumn.ColumnName
                Dim clmJigyoshoNo As String = Me.dstTransaction.T02Auth.JigyoshoNoColumn.ColumnName
                ' Single quotes in values are doubled so they stay inside the filter literal. ab'c
                ' becomes 'ab''c'.
                Dim findString As String = clmUserId & " = '" & Replace(Me.SearchUserIdByAutoSet, "'", "''") & "' AND " & _
                                           clmJigyoshoNo & " = '" & Replace(Me.LoginJigyoshoNo, "'", "''") & "'"
                Dim authArray As dstTransaction.T02AuthRow() = DirectCast(Me.dstTransaction.T02Auth.Select(findString), dstTransaction.T02AuthRow())

                If authArray.Length > 0 Then
                    ' Auth holds only when the first matching row's RegisterDate equals the date
                    ' read from M01. No match or a different date leaves checkAuth False.
                    checkAuth = authArray(0).RegisterDate = registerDate
                End If
            End If

            ' Without auth, nothing is loaded. The "could not get" message is shown, and any
            ' service exception is rethrown only when a network is available.
            If Not checkAuth Then
                Me.isOperatingBindingSource = False
                '新着情報一覧が一件以上あり、表示の際に新着情報がローカル情報だった場合、その表示をする
                lblDispLocal.Visible = True

                lblDispLocal.Text = localOshiraseDipsMsgNothing

                If NetworkInterface.GetIsNetworkAvailable Then
                    If csR IsNot Nothing Then
                        If csR.Exception IsNot Nothing Then
                            '通信時にエラーが発生した場合
                            Throw csR.Exception
                        End If
                    End If

                End If

                ' The list stays empty and the Finally block clears the flag.
                Exit Sub

            End If
            ' Only the first T02Info row for the user is used.
            Dim userRecordCount As Integer = Me.T02InfoTableAdapter.FillByUserId(Me.dstTransaction.T02Info, Me.SearchUserIdByAutoSet)
            If userRecordCount >= 1 Then
                Dim saishuShutokuNichiji As String = Me.dstTransaction.T02Info(0).SaishuShutokuNichiji
                '最終取得日付設定
                If String.IsNullOrEmpty(saishuShutokuNichiji) Then
                    lblSaishuShutokuNichiji.Text = "-"
                Else
                    ' ParseExact requires exactly yyyyMMddHHmmss and throws on any other non-empty
                    ' text. The result is shown in the Format02 era style.
                    Dim shutokuNichiji As DateTime = DateTime.ParseExact(saishuShutokuNichiji, "yyyyMMddHHmmss", Nothing)
                    lblSaishuShutokuNichiji.Text = clsDate.ConvertToWarekiString(shutokuNichiji, WarekiDateFormat.Format02)
                End If

                '現在ログインしているユーザーID設定
                Me.LoginUserId = Me.dstTransaction.T02Info(0).UserId
            End If

            If Me.SystemKubun = SystemKubun.KOSEIRO Then
                '単位数表マスタの情報を取得
                Me.T02TanisuTableAdapter.Fill(Me.dstTransaction.T02Tanisu)
                ' Unit counts are sorted by municipality number. The scroll reset is guarded for
                ' an empty list.
                Me.T02TanisuBindingSource.Sort = Me.dstTransaction.T02Tanisu.ShichousonBangouColumn.ColumnName
                '単位数表マスタ一覧のカレントセルを外し未選択状態にする
                Me.dgvTanisu.CurrentCell = Nothing
                If Me.T02TanisuBindingSource.Count > 0 Then
                    Me.dgvTanisu.FirstDisplayedScrollingRowIndex = 0
                End If
            End If

            '今回S1通信が発生したユーザーIDをためておく
            If Not String.IsNullOrEmpty(Me.LoginUserId) Then
                ' Each searched ID is stored once. frmChildFormBase_FormClosing sends read status
                ' for this list.
                If Not Me.doOshiraseSearchUserIdList.Contains(Me.SearchUserIdByAutoSet) Then
                    Me.doOshiraseSearchUserIdList.Add(Me.SearchUserIdByAutoSet)
                End If

            End If

            'ユーザーID設定
            If Me.DairininMode Then
                ' Reloads the agent ID list and selects LoginUserId. This also resets
                ' currentUserId, so the reload doesn't count as a user change.
                psbSettingCmbUserId(Me.LoginUserId)
            End If

            'BindingSourceのイベントに反応しないように再度マークをつける
            Me.isOperatingBindingSource = True
            'お知らせ取得
            Me.T02OshiraseTableAdapter.FillByUserId(Me.dstTransaction.T02Oshirase, Me.SearchUserIdByAutoSet)

            '一覧系表示
            psbOshiraseIchiranSetting()

            'リストのソート状態をリセット
            psbSortReset()

            'ログインパラメータ生成に使用するK1I011テーブルの登録日付が取得できなかった場合はS1電子請求サービス連携を行わない
            '電子請求サービスからのデータが取得できなかった場合はローカルデータを表示する
            If csR Is Nothing OrElse csR.Exception IsNot Nothing Then
                If Me.dstTransaction.T02Oshirase.Rows.Count > 0 Then
                    '件数があった場合前回のデータを表示する
                    '新着情報一覧が一件以上あり、表示の際に新着情報がローカル情報だった場合、その表示をする
                    lblDispLocal.Visible = True
                    lblDispLocal.Text = localOshiraseDipsMsg
                Else
                    '新着情報一覧が一件もない場合どのようなデータもないということを表すメッセージを表示する
                    lblDispLocal.Visible = True
                    lblDispLocal.Text = localOshiraseDipsMsgNothing
                End If
            End If

            ' The exception is raised only after the local list is shown, so the caller sees the
            ' error while the list stays on screen. Without a network, only the message remains.
            If NetworkInterface.GetIsNetworkAvailable Then
                If csR IsNot Nothing Then
                    If csR.Exception IsNot Nothing Then
                        '通信時にエラーが発生した場合
                        Throw csR.Exception
                    End If
                End If

            End If

        Finally
            '各種通信動きを有効にする
            isOperatingBindingSource = False
        End Try


    End Sub
#End Region

#Region "閉じるボタンクリック時イベント発生処理"
    ''' <summary>
    ''' Closing the parent form runs frmChildFormBase_FormClosing, which sends the read status and
    ''' raises CloseButtonClick.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        '画面を閉じる
        Me.ParentForm.Close()

    End Sub
#End Region

    ''' <summary>
    ''' 添付ファイル一覧の添付ファイル名をクリック処理
    ''' </summary>
    Private Sub dgvTenpuFile_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTenpuFile.CellContentClick
        ' Only clicks in the file-name column act. The other cells are read back by the indices
        ' that dgvOshiraseIchiran_SelectionChanged wrote.
        If Me.dgvTenpuFile.Columns(e.ColumnIndex).Name = clmTenpuFileName.Name Then
            '添付ファイル名のセルをクリックしたとき

            'ファイル名
            Dim fileName As String = CStr(Me.dgvTenpuFile.Rows(e.RowIndex).Cells(0).Value)
            '添付ファイル番号
            Dim tenpuFileNo As String = CStr(Me.dgvTenpuFile.Rows(e.RowIndex).Cells(2).Value)
            'お知らせ番号
            Dim oshirase_bango As String = CStr(Me.dgvTenpuFile.Rows(e.RowIndex).Cells(3).Value)
            '実更新日時
            Dim jitsuKoshinNichiji As String = CStr(Me.dgvTenpuFile.Rows(e.RowIndex).Cells(4).Value)
            'お知らせ識別区分
            Dim oshiraseShikibetsuKubun As String = CStr(Me.dgvTenpuFile.Rows(e.RowIndex).Cells(5).Value)
            'お知らせ情報ファイルパス
            Dim t02mainFilePath As String = String.Format(clsConstPath.GCstrOshiraseTenpuFile, _
                                                          oshirase_bango, _
                                                          jitsuKoshinNichiji, _
                                                          tenpuFileNo, _
                                                          fileName)

            ' If the cached file for this notice, update time and slot exists, the user picks a
            ' save location. The file is then read with gfnReadBinaryFileEnc and written there
            ' with gsbCreateFile.
            If clsFile.gfnFileExists(t02mainFilePath, "情報") Then
                '添付ファイルが存在している場合
                'ダウンロードの保存先をデフォルトでデスクトップにする
                Me.SaveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                'デフォルトのファイル名とファイル形式を設定
                Me.SaveFileDialog.FileName = fileName
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                    'Saveダイアログで指定された保存先ファイル名を取得する
                    Dim fromPath As String = Me.SaveFileDialog.FileName
                    'ファイルを読み込み
                    Dim tenpufile() As Byte = clsFile.gfnReadBinaryFileEnc(t02mainFilePath, "情報")
                    'ファイルを作成する
                    clsFile.gsbCreateFile(fromPath, tenpufile, "情報")
                End If
            Else
                'フォルダ先頭階層のパス
                Dim oshiraseNoFilePath As String = String.Format(clsConstPath.GCstrOshiraseTenpuFileRootFolder, _
                                                                 oshirase_bango)

                'お知らせ情報添付ファイル格納フォルダパスを生成
                Dim t02tmpFolderPath As String = String.Format(Path.Combine(clsConstPath.GCstrOshiraseTenpuFileRootFolder, "{1}"), _
                                                               oshirase_bango, _
                                                               jitsuKoshinNichiji)

                '最新でないフォルダの削除
                If clsFile.gfnFolderExists(oshiraseNoFilePath, "情報") Then
                    ' A notice folder without a subfolder for the current update time is deleted
                    ' whole. This drops files from older updates before the new one is stored.
                    If Not clsFile.gfnFolderExists(t02tmpFolderPath, "情報") Then
                        'お知らせ番号のフォルダは存在しているが、実更新日時のフォルダが存在しない場合は、
                        '実更新日時のフォルダを作り添付ファイルを格納する前に上位フォルダからもう一度削除する
                        clsFile.gsbDeleteFolder(oshiraseNoFilePath, "添付ファイル情報")
                    End If
                End If

                '電子請求サービスから添付ファイル取得
                Dim localMode As Boolean = True
                ' localMode is passed as True. A Nothing result saves nothing and shows no dialog.
                Dim tenpuFileCotent_enc As Byte() = Me.denshiSeikyuRenkei.gfnTenpuFileDownload(Me.LoginUserId, _
                                                                                               localMode, _
                                                                                               oshirase_bango, _
                                                                                               jitsuKoshinNichiji, _
                                                                                               tenpuFileNo, _
                                                                                               oshiraseShikibetsuKubun)
                'データが帰って来ている場合
                If tenpuFileCotent_enc IsNot Nothing Then
                    'ファイル作成
                    clsFile.gsbCreateFileEnc(String.Format(clsConstPath.GCstrOshiraseTenpuFile, _
                                                           oshirase_bango, _
                                                           jitsuKoshinNichiji, _
                                                           tenpuFileNo, _
                                                           fileName), _
                                             tenpuFileCotent_enc, _
                                             "情報")
                    'ダウンロードの保存先をデフォルトでデスクトップにする
                    Me.SaveFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    'デフォルトのファイル名とファイル形式を設定
                    Me.SaveFileDialog.FileName = fileName
                    ' The file was just written to the same path as t02mainFilePath, so the read
                    ' below picks up the freshly downloaded copy.
                    If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        'Saveダイアログで指定された保存先ファイル名を取得する
                        Dim fromPath As String = Me.SaveFileDialog.FileName
                        'ファイルを読み込み
                        Dim tenpufile() As Byte = clsFile.gfnReadBinaryFileEnc(t02mainFilePath, "情報")
                        'ファイルを作成する
                        clsFile.gsbCreateFile(fromPath, tenpufile, "情報")
                    End If
                End If
            End If

        End If


    End Sub

#Region "プロパティ（インターフェースの実装）"
    ''' <summary>
    ''' Maps the interface's Title to the text of the heading label.
    ''' </summary>
    Public Property Title As String Implements impFormControl.Title
        Get
            Return Me.lblTitle.Text
        End Get
        Set(value As String)
            Me.lblTitle.Text = value
        End Set
    End Property

    ''' <summary>事業所番号</summary>
    Public Property LoginJigyoshoNo As String

    ''' <summary>事業所名</summary>
    Public Property LoginJigyoshoName As String

    ''' <summary>代行モードフラグ</summary>
    Public Property DairininMode As Boolean

    ''' <summary>システム区分</summary>
    Public Property SystemKubun As SystemKubun

    ''' <summary>お知らせ検索時自動セットユーザーID</summary>
    Public Property SearchUserIdByAutoSet As String

    ''' <summary>ログインユーザーID</summary>
    Public Property LoginUserId As String

#End Region

#Region "記事詳細列挙体"
    ''' <summary>
    ''' 記事列挙体
    ''' </summary>
    Private Enum kiji
        ''' <summary>有効期間内</summary>
        <clsLabeledEnum("有効期間内の記事")> _
        yukokikannai = 1
        ''' <summary>新着</summary>
        <clsLabeledEnum("新着の記事")> _
        shinchaku = 2
        ''' <summary>未読</summary>
        <clsLabeledEnum("未読の記事")> _
        midoku = 3
        ''' <summary>全て</summary>
        <clsLabeledEnum("全ての記事")> _
        subete = 4
    End Enum
#End Region
End Class
