Imports System.Net.NetworkInformation
Imports TSLibrary
Imports TorneLix.TS.dstTransactionTableAdapters
Imports System.IO
Imports System.IO.Compression

''' <summary>電子請求情報連系クラス</summary>
Public Class clsDenshiSeikyuRenkei

    ''' <summary>既読情報送信の問い合わせ・接続の画面（frmAsync）を CM に渡す（モードは名前で対応させる）</summary>
    Shared Sub New()
        ' Runs once before the class is first used, so the callback is in place before any request
        ' here passes AsyncMode.Question or AsyncMode.Connect. The network-side mode is mapped to
        ' frmAsync.AsyncMode by member name through Enum.Parse, so both enums must keep a member
        ' with the same name, or Parse throws ArgumentException. The Using block disposes the form
        ' once the modal dialog closes.
        clsNetworkManager.AsyncDialog = Sub(login, mode)
                                            Using frm As New frmAsync With {.LoginForm = login, .StartAsyncMode = CType([Enum].Parse(GetType(frmAsync.AsyncMode), mode.ToString()), frmAsync.AsyncMode)}
                                                frm.ShowDialog()
                                            End Using
                                        End Sub
    End Sub

#Region "定数"

    ''' <summary>最終取得日時の空文字置換え文字「-」</summary>
    Public Const GCstrSaishuShutokuNichijiOfEmpty As String = "-"

#End Region

#Region "フィールド"

    ''' <summary>DataSet</summary>
    Private pobjDstTransaction As New dstTransaction

    ''' <summary>TableAdapter:clsT02Info用オブジェクト</summary>
    Private pobjT02InfoTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT02InfoTableAdapter

    ''' <summary>TableAdapter:clsT02Oshirase用オブジェクト</summary>
    Private pobjT02OshiraseTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT02OshiraseTableAdapter

    ''' <summary>TableAdapter:clsT02Tanisu用オブジェクト</summary>
    Private pobjT02TanisuTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT02TanisuTableAdapter

    ''' <summary>TableAdapter:clsT02Auth用オブジェクト</summary>
    Private pobjT02AuthTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT02AuthTableAdapter

    ''' <summary>TableAdapter:clsT03Version用オブジェクト</summary>
    Private pobjT03VersionTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT03VersionTableAdapter

    ''' <summary>TableAdapter:clsT03Oshirase用オブジェクト</summary>
    Private pobjT03OshiraseTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT03OshiraseTableAdapter

    ''' <summary>TableAdapter:clsT03Info用オブジェクト</summary>
    Private pobjT03InfoTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT03InfoTableAdapter

    ''' <summary>TableAdapter:clsT03Tanisu用オブジェクト</summary>
    Private pobjT03TanisuTableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT03TanisuTableAdapter

    ''' <summary>TableAdapter:clsT05用オブジェクト</summary>
    Private pobjT05TableAdapter As New TorneLix.TS.dstTransactionTableAdapters.clsT05TableAdapter

#End Region

#Region "お知らせ情報取得処理"

    ''' <summary>
    ''' お知らせ情報を取得するクライアント処理です。
    ''' </summary>
    ''' <param name="autoSetUserId">自動設定用ユーザーID</param>
    ''' <param name="disabledUserId">ユーザーID無効化の有無</param>
    ''' <param name="systemKubun">起動システム区分</param>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="loginJigyoshoRegisterDate">契約日付</param>
    ''' <param name="shichosonNoList">市町村番号リスト</param>
    ''' <returns>レスポンスデータ</returns>
    ''' <remarks></remarks>
    Public Function gfnOshiraseSearch(
        autoSetUserId As String,
        disabledUserId As Boolean,
        systemKubun As SystemKubun,
        loginJigyoshoNo As String,
        loginJigyoshoRegisterDate As String,
        Optional shichosonNoList As List(Of String) = Nothing,
        Optional shichosonNoVersionDictionary As Dictionary(Of String, String) = Nothing,
        Optional shichosonNoNameDictionary As Dictionary(Of String, String) = Nothing) As clsNetworkManager.Response

        ' A fresh typed dataset is created for each call, so its T02 tables start empty and share
        ' nothing with pobjDstTransaction. Every table filled or edited below belongs to this call
        ' alone.
        Dim dstTransaction As New dstTransaction

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            ' Offline returns Nothing without a message. A 0002 result and a rejected contract ID
            ' return the same value, so a caller cannot tell these cases apart from the return
            ' value alone.
            Return Nothing
        End If

        '市町村番号リストを文字列化
        Dim shichuouMeiList As String = String.Empty
        If shichosonNoList IsNot Nothing Then
            ' A Nothing list stays as an empty string parameter. Two entries A and B are sent as
            ' "A,B", with no spaces.
            shichuouMeiList = String.Join(",", shichosonNoList.ToArray)
        End If

        'お知らせ情報取得日時を取得
        Dim oshiraseJohoShutokuNichiji As String = String.Empty
        ' The stored time of the previous fetch is sent, so the server can answer relative to it.
        ' When no T02Info row exists yet for the user, an empty string is sent instead.
        If pobjT02InfoTableAdapter.FillByUserId(dstTransaction.T02Info, autoSetUserId) >= 1 Then
            oshiraseJohoShutokuNichiji = dstTransaction.T02Info(0).SaishuShutokuNichiji
        Else
            oshiraseJohoShutokuNichiji = ""
        End If

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        ' Keys are the RenkeiDataKey member names produced by ToString, so renaming an enum member
        ' changes the key the server receives.
        parameters.Add(RenkeiDataKey.oshiraseShutokuNichiji.ToString(), oshiraseJohoShutokuNichiji)
        parameters.Add(RenkeiDataKey.shichousonBangou.ToString(), shichuouMeiList)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.oshiraseJouhouShutoku,
                                                                                            parameters,
                                                                                            autoSetUserId,
                                                                                            500000,
                                                                                            disabledUserId,
                                                                                            True,
                                                                                            AsyncMode.NotDisplay,
                                                                                            False)

        '通信タイムアウト、通信失敗時or例外が発生した場合は、処理終了
        If (response Is Nothing) OrElse (response.Exception IsNot Nothing) Then
            ' The response is returned as it is, including its Exception, so the caller can report
            ' the failure. No local table has been touched yet at this point.
            Return response
        End If

        ' Merge with MissingSchemaAction.Ignore copies only the tables and columns that
        ' dstOshiraseJouhouOfServer defines and drops anything else in the response. A new server
        ' field therefore stays invisible here until the typed dataset gains it.
        Dim serverDataSet As New dstOshiraseJouhouOfServer
        'サーバーからの返却データを生成
        serverDataSet.Merge(response.DataSet, True, MissingSchemaAction.Ignore)

        '処理結果コードを取得
        Dim ketsuraKekkaCode As String = serverDataSet.ShoriKekkaJouhou(0).KekkaCode

        '異常終了なら処理を終了する
        If ketsuraKekkaCode = "0002" Then
            ' Result 0002 ends with Nothing and leaves all local tables as they were. A code that
            ' is neither 0002 nor 0001 skips both branches and reaches the final Return response,
            ' also without any local write.
            Return Nothing
            '正常終了の場合
        ElseIf ketsuraKekkaCode = "0001" Then

            'サーバーからの返却データテーブルの初期化
            Dim oshiraseJoho As dstOshiraseJouhouOfServer.OshiraseJouhouDataTable = serverDataSet.OshiraseJouhou
            ' These are the typed dataset's own tables, so they exist even when the response
            ' carried no such table; in that case they are simply empty and the loops below do
            ' nothing.
            Dim shutokuDataTable As dstOshiraseJouhouOfServer.OshiraseJouhouShutokuJouhouDataTable = serverDataSet.OshiraseJouhouShutokuJouhou
            Dim saishuOshiraseJohoShutokuNichiji As String = String.Empty
            ' Only the last row's time survives the loop. With no row the value stays empty, and
            ' the expiry purge and new-flag aging below pass it to DateTime.ParseExact, which
            ' throws FormatException on an empty string. This table must therefore carry at least
            ' one row whenever the user already has local notices.
            For Each row As dstOshiraseJouhouOfServer.OshiraseJouhouShutokuJouhouRow In shutokuDataTable
                '最終お知らせ情報取得日時を取得する
                saishuOshiraseJohoShutokuNichiji = row.OshiraseJouhouShutokuNichiji
            Next

            '契約者IDを取得する
            Dim keiyakushaId As String = response.UserId
            ' The two checks below run only for user IDs that clsTSUtil classifies this way, and
            ' both stop before any local write. Substring(2, 10) takes the ten characters starting
            ' at index 2: for example, "XX0123456789" gives "0123456789". An ID shorter than
            ' twelve characters throws ArgumentOutOfRangeException.
            If clsTSUtil.IsKijyunGaitoJigyoshoByUserId(autoSetUserId) Then
                '事業者IDから事業所番号切り出し
                Dim renrakusakiNoCut As String = autoSetUserId.Substring(2, 10)
                ' レスポンスの契約者IDに事業所番号が含まれていない場合
                If Not keiyakushaId.Contains(renrakusakiNoCut) Then
                    Dim selectShori As String = "取込送信"
                    ' The message names the feature in use: one wording for
                    ' SystemKubun.KaigoNyuryoku and the other wording for every other system kind.
                    If Not systemKubun = SystemKubun.KaigoNyuryoku Then
                        selectShori = "簡易入力"
                    End If

                    clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0059, selectShori)
                    Return Nothing
                End If

                ' The prefecture codes of the requested ID and of the ID returned by the server
                ' are both derived by clsTSUtil. When they differ, the method shows E0060 and
                ' returns Nothing, so notices for a different area are kept out of this user's
                ' local tables.
                Dim beforeAutoSetUserIdKenCode As String = clsTSUtil.GetKenCodeByUserId(autoSetUserId)
                Dim responkenCode As String = clsTSUtil.GetKenCodeByUserId(keiyakushaId)

                ' レスポンスの契約者IDの都道府県コードと、処理の最初に渡された自動設定ユーザーIDの都道府県コードが一致していない場合
                If Not beforeAutoSetUserIdKenCode = responkenCode Then
                    '契約者IDのエリアの異なるお知らせ情報で上書きしないようにする
                    clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0060)
                    Return Nothing
                End If
            End If

            'ローカルにお知らせ情報が存在する場合
            If pobjT02OshiraseTableAdapter.FillByUserId(dstTransaction.T02Oshirase, autoSetUserId) >= 1 Then

                'お知らせ情報件数分ループ
                For Each row As dstOshiraseJouhouOfServer.OshiraseJouhouRow In oshiraseJoho
                    '更新者コードが未取込の場合
                    If Not row.IsKoushinUserCodeNull() AndAlso row.KoushinUserCode = "1" Then
                        '通知書類未取込お知らせの削除処理
                        psbDeleteTsuchibunshoMishutokuOshirase(dstTransaction.T02Oshirase, row, keiyakushaId)
                    End If

                    'お知らせ番号のキー条件の生成
                    Dim oshiraseBangouKey As String = dstTransaction.T02Oshirase.OshiraseBangouColumn.ColumnName & " = '" & row.OshiraseBangou & "'"

                    'ローカル上のお知らせテーブル存在チェック
                    Dim T02OshiraseRows = DirectCast(dstTransaction.T02Oshirase.Select(oshiraseBangouKey), dstTransaction.T02OshiraseRow())

                    'ローカル上に対象のお知らせ情報が存在する場合
                    If T02OshiraseRows.Length >= 1 Then
                        '更新処理
                        psbUpdateCliantOshiraseByServer(T02OshiraseRows, row)

                        '新規作成処理
                    Else
                        ' This loop belongs to the branch taken when the user already has local
                        ' notices. A server notice whose number matches no local row is built with
                        ' shokaiShutokuFlag left False, so its read flag is copied from the server
                        ' even for kind 03. Only the first-access branch below, used when the user
                        ' has no local notice at all, passes True. Matches go to
                        ' psbUpdateCliantOshiraseByServer instead. Server rows with
                        ' KoushinUserCode "1" first run psbDeleteTsuchibunshoMishutokuOshirase,
                        ' which can remove local rows before this lookup.
                        Dim newT02OshiraseRow = dstTransaction.T02Oshirase.NewT02OshiraseRow
                        dstTransaction.T02Oshirase.AddT02OshiraseRow(pfnCreateT02OshiraseRowByServer(row, newT02OshiraseRow))
                    End If
                Next

                'サーバーから返却された削除対象のお知らせ情報を削除する
                For Each deleteRow As dstOshiraseJouhouOfServer.OshiraseSakujoJouhouRow In serverDataSet.OshiraseSakujoJouhou.Rows

                    'お知らせ番号のキー条件の生成
                    Dim oshiraseBangouKey As String = dstTransaction.T02Oshirase.OshiraseBangouColumn.ColumnName & " = '" & deleteRow.OshiraseBangou & "'"

                    ' Numbers the server reports as deleted are matched against local rows, and a
                    ' number with no local row is simply skipped. DataTable.Select returns current
                    ' rows only, so rows already deleted earlier in this call are not matched a
                    ' second time.
                    Dim T02OshiraseRows = DirectCast(dstTransaction.T02Oshirase.Select(oshiraseBangouKey), dstTransaction.T02OshiraseRow())


                    For Each oshiraseRow As dstTransaction.T02OshiraseRow In T02OshiraseRows

                        ' The number is read before Delete because a deleted row's current values
                        ' can no longer be read; it is then used to remove the attachment folder.
                        ' A row added earlier in this same call is detached outright by Delete
                        ' instead of being marked for a database delete.
                        Dim oshiraseBango As String = oshiraseRow.OshiraseBangou

                        'ローカルのお知らせ情報を削除する
                        oshiraseRow.Delete()

                        '添付ファイルを削除する
                        psbDeleteTenpuFile(oshiraseBango)
                    Next
                Next

                '提示期限切れのお知らせを削除する
                psbDeleteTeijikigengireOshirase(dstTransaction.T02Oshirase, saishuOshiraseJohoShutokuNichiji)

                '新着情報フラグを更新する
                psbUpdateShinchakuJouhouFlag(dstTransaction.T02Oshirase, saishuOshiraseJohoShutokuNichiji)

                '初回アクセス時
            Else

                'お知らせ情報件数分ループ
                For Each row As dstOshiraseJouhouOfServer.OshiraseJouhouRow In oshiraseJoho.Rows

                    'お知らせテーブルに新たにレコードを追加
                    dstTransaction.T02Oshirase.AddT02OshiraseRow(pfnCreateT02OshiraseRowByServer(row, dstTransaction.T02Oshirase.NewT02OshiraseRow(), True))
                Next
            End If

            'お知らせテーブルの更新処理
            pobjT02OshiraseTableAdapter.Update(dstTransaction.T02Oshirase, autoSetUserId)

            'ローカルT02Infoの更新
            psbUpdateOshiraseInfo(dstTransaction.T02Info, autoSetUserId, keiyakushaId, saishuOshiraseJohoShutokuNichiji)

            '単位数表マスタの更新
            psbUpdateTanisuMaster(dstTransaction.T02Tanisu, serverDataSet.TanisuuhyouKoushinJouhou,
                                  shichosonNoList, shichosonNoVersionDictionary, shichosonNoNameDictionary)

            'ローカルT02Authの更新
            psbUpdateT02Auth(dstTransaction.T02Auth, autoSetUserId, loginJigyoshoNo, loginJigyoshoRegisterDate)

        End If

        ' On success the local writes happen in a fixed order: T02Oshirase through its adapter,
        ' then T02Info with the newest fetch time, then the unit-number master and finally
        ' T02Auth. An exception in any of these steps propagates to the caller, and nothing in
        ' this method undoes the writes made before the failing step.
        Return response
    End Function

    ''' <summary>
    ''' お知らせ情報の更新処理です。
    ''' </summary>
    ''' <param name="T02OshiraseRows">お知らせテーブルの行オブジェクト</param>
    ''' <param name="oshiraseRowOfServer">サーバーから返却されたデータクラス</param>
    ''' <remarks></remarks>
    Private Sub psbUpdateCliantOshiraseByServer(
        ByVal T02OshiraseRows As dstTransaction.T02OshiraseRow(), ByVal oshiraseRowOfServer As dstOshiraseJouhouOfServer.OshiraseJouhouRow)

        'それぞれの値が異なっている項目をアップデート
        For Each row As dstTransaction.T02OshiraseRow In T02OshiraseRows

            '最終更新日時、実更新日時が同一のレコードであれば【既読】ステータスの更新処理をさせる
            If row.KoushinNichiji = oshiraseRowOfServer.KoushinNichiji _
                AndAlso row.JitsuKoushinNichiji = oshiraseRowOfServer.JitsuKoushinNichiji Then
                '【未読】の更新は上書きしない
                If Not oshiraseRowOfServer.IsKidokuFlagNull _
                    AndAlso oshiraseRowOfServer.KidokuFlag = "1" Then
                    '既読フラグについてローカルデータは更新日時が一緒でも上書きする
                    row.KidokuFlag = oshiraseRowOfServer.KidokuFlag
                    ' This case applies when both update stamps of the local row equal the
                    ' server's, so only the read state can differ. Only a server read flag of "1"
                    ' is copied, and the row is then marked as already sent. A server "0" or null
                    ' never turns a locally read row back to unread. When the stamps differ and
                    ' the server's JitsuKoushinNichiji is not greater, the row is left unchanged,
                    ' so a newer local copy is kept.
                    row.KidokuJohoSoshinzumiFlag = "1"
                End If
            ElseIf oshiraseRowOfServer.JitsuKoushinNichiji > row.JitsuKoushinNichiji Then
                'サーバーの実更新日時の方が新しい場合は上書きする
                '既読フラグはサーバーの値が未読以外の場合に上書きする
                If Not oshiraseRowOfServer.KoushinNichiji = row.KoushinNichiji _
                    OrElse Not oshiraseRowOfServer.JitsuKoushinNichiji > row.JitsuKoushinNichiji _
                    OrElse (
                        Not String.IsNullOrEmpty(oshiraseRowOfServer.KidokuFlag) _
                        AndAlso Not oshiraseRowOfServer.KidokuFlag = "0"
                    ) Then

                    ' Inside this branch the server's JitsuKoushinNichiji is already greater, so
                    ' the second operand is always False. The flag is copied when KoushinNichiji
                    ' differs, or when the server flag is non-empty and not "0". Example: an equal
                    ' KoushinNichiji with server flag "0" keeps the local flag, so a notice read
                    ' locally stays read after the overwrite.
                    row.KidokuFlag = oshiraseRowOfServer.KidokuFlag
                End If

                ' Every content column from here on is replaced by the server value, because the
                ' server copy is the newer one.
                row.Title = oshiraseRowOfServer.Title
                row.OshiraseNaiyou = oshiraseRowOfServer.OshiraseNaiyou
                row.TeijiKaishibi = oshiraseRowOfServer.TeijiKaishibi
                row.TeijiShuuryoubi = oshiraseRowOfServer.TeijiShuuryoubi
                ' A literal 99991231 end date is shown as "-". The raw value is still stored in
                ' TeijiShuuryoubi, so the string comparison in the expiry purge does not reach
                ' such a notice for any realistic fetch time.
                If oshiraseRowOfServer.TeijiShuuryoubi = "99991231" Then
                    row.TeijiShuuryoubiDisp = "-"
                Else
                    Try
                        '休日も対象
                        Dim beforeChangeTeijiShuryoubiDate As DateTime = clsDate.ConvertToDate(oshiraseRowOfServer.TeijiShuuryoubi)
                        ' Other end dates are converted by clsDate into an era-style yyyyMMdd
                        ' display string. Any failure, such as an unparsable value, is caught and
                        ' leaves the display column empty while the raw date is kept.
                        row.TeijiShuuryoubiDisp = clsDate.ConvertToWarekiString(beforeChangeTeijiShuryoubiDate, WarekiDateFormat.yyyyMMdd)
                    Catch ex As Exception
                        row.TeijiShuuryoubiDisp = String.Empty
                    End Try
                End If
                row.KoushinNichiji = oshiraseRowOfServer.KoushinNichiji
                Try
                    ' KoushinNichiji must be exactly 14 digits in yyyyMMddHHmmss form. ParseExact
                    ' with a Nothing provider uses the current culture, and any other shape
                    ' throws, which the Catch turns into an empty display string.
                    Dim beforeChangeKoshinNichijiDate As DateTime = DateTime.ParseExact(oshiraseRowOfServer.KoushinNichiji, "yyyyMMddHHmmss", Nothing)
                    row.KoushinNichijiDisp = clsDate.ConvertToWarekiString(beforeChangeKoshinNichijiDate, WarekiDateFormat.yyyyMMdd)
                Catch ex As Exception
                    row.KoushinNichijiDisp = String.Empty
                End Try
                ' The stored stamps are replaced here. This is what makes the next fetch of the
                ' same unchanged notice fall into the equal-stamps branch above.
                row.JitsuKoushinNichiji = oshiraseRowOfServer.JitsuKoushinNichiji
                row.OshiraseCategoryCode = oshiraseRowOfServer.OshiraseCategoryCode
                row.OshiraseCategoryMei = oshiraseRowOfServer.OshiraseCategoryMei
                row.OshiraseSubCategoryMei = oshiraseRowOfServer.OshiraseSubCategoryMei
                ' The display text joins the two names: category "A" with sub-category "B" becomes
                ' "A(B)", and an empty sub-category still yields "A()".
                row.OshiraseCategoryMeiDetail = String.Concat(
                                                oshiraseRowOfServer.OshiraseCategoryMei,
                                                "(",
                                                oshiraseRowOfServer.OshiraseSubCategoryMei,
                                                ")"
                                               )
                row.ShinchakuJouhouFlag = oshiraseRowOfServer.ShinchakuJouhouFlag
                row.SagyouIraiFlag = oshiraseRowOfServer.SagyouIraiFlag
                row.OshiraseShikibetsuKubun = oshiraseRowOfServer.OshiraseShikibetsuKubun
                row.TenpuFileMei1 = oshiraseRowOfServer.TenpuFileMei1
                row.TenpuFileMei2 = oshiraseRowOfServer.TenpuFileMei2
                row.TenpuFileMei3 = oshiraseRowOfServer.TenpuFileMei3
                row.TenpuFileMei4 = oshiraseRowOfServer.TenpuFileMei4
                row.TenpuFileMei5 = oshiraseRowOfServer.TenpuFileMei5

                row.TenpuFileSize1 = oshiraseRowOfServer.TenpuFileSize1
                row.TenpuFileSize2 = oshiraseRowOfServer.TenpuFileSize2
                row.TenpuFileSize3 = oshiraseRowOfServer.TenpuFileSize3
                row.TenpuFileSize4 = oshiraseRowOfServer.TenpuFileSize4
                row.TenpuFileSize5 = oshiraseRowOfServer.TenpuFileSize5
                ' Long.Parse runs outside any Try, so an empty or non-numeric size from the server
                ' throws and aborts the whole gfnOshiraseSearch call before any table is saved.
                ' The custom format groups thousands: "1234567" becomes "1,234,567Byte" and "0"
                ' becomes "0Byte".
                row.TenpuFileSize1Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize1))
                row.TenpuFileSize2Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize2))
                row.TenpuFileSize3Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize3))
                row.TenpuFileSize4Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize4))
                row.TenpuFileSize5Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize5))
                If oshiraseRowOfServer.IsKidokuFlagNull _
                    OrElse String.IsNullOrEmpty(oshiraseRowOfServer.KidokuFlag) _
                    OrElse oshiraseRowOfServer.KidokuFlag = "0" Then
                    ' The sent flag mirrors the server's read flag: null, empty or "0" gives "0",
                    ' and anything else gives "1". A "0" row that the user later marks read is
                    ' selected by gfnKidokuJohoSoshin, whose filter looks for read rows with this
                    ' flag empty or "0".
                    row.KidokuJohoSoshinzumiFlag = "0"
                Else
                    row.KidokuJohoSoshinzumiFlag = "1"
                End If
                ' After an overwrite the notice's attachment folder is removed, so no previously
                ' saved attachment remains for the changed notice.
                row.KoushinUserCode = oshiraseRowOfServer.KoushinUserCode

                '更新を行った場合は添付ファイルを削除する
                psbDeleteTenpuFile(oshiraseRowOfServer.OshiraseBangou)
            End If
        Next
    End Sub

    ''' <summary>
    ''' お知らせ用DataRow作成
    ''' </summary>
    ''' <returns>値を設定したお知らせテーブルの行</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateT02OshiraseRowByServer(
        ByVal oshiraseRowOfServer As dstOshiraseJouhouOfServer.OshiraseJouhouRow, ByVal newOshiraseRow As dstTransaction.T02OshiraseRow,
        Optional ByVal shokaiShutokuFlag As Boolean = False) As dstTransaction.T02OshiraseRow

        ' Fills a row obtained from NewT02OshiraseRow but does not add it; both callers pass the
        ' result to AddT02OshiraseRow. The column mapping matches the overwrite in
        ' psbUpdateCliantOshiraseByServer, except for OshiraseBangou, which is set only here, and
        ' the read-flag rule below.
        newOshiraseRow.OshiraseBangou = oshiraseRowOfServer.OshiraseBangou
        newOshiraseRow.Title = oshiraseRowOfServer.Title
        newOshiraseRow.OshiraseNaiyou = oshiraseRowOfServer.OshiraseNaiyou
        newOshiraseRow.TeijiKaishibi = oshiraseRowOfServer.TeijiKaishibi
        newOshiraseRow.TeijiShuuryoubi = oshiraseRowOfServer.TeijiShuuryoubi
        ' Same end-date display rule as the overwrite path: 99991231 shows "-", other dates become
        ' an era string, and a conversion failure leaves the display empty.
        If oshiraseRowOfServer.TeijiShuuryoubi = "99991231" Then
            newOshiraseRow.TeijiShuuryoubiDisp = "-"
        Else
            Try
                '休日も対象
                Dim beforechangeDate As DateTime = clsDate.ConvertToDate(oshiraseRowOfServer.TeijiShuuryoubi)
                newOshiraseRow.TeijiShuuryoubiDisp = clsDate.ConvertToWarekiString(beforechangeDate, WarekiDateFormat.yyyyMMdd)
            Catch ex As Exception
                newOshiraseRow.TeijiShuuryoubiDisp = String.Empty
            End Try

        End If
        newOshiraseRow.KoushinNichiji = oshiraseRowOfServer.KoushinNichiji
        Try
            ' A stamp that is not exactly yyyyMMddHHmmss leaves KoushinNichijiDisp empty, while
            ' the raw stamp is still stored.
            Dim beforeChangeKoshinNichijiDate As DateTime = DateTime.ParseExact(oshiraseRowOfServer.KoushinNichiji, "yyyyMMddHHmmss", Nothing)
            newOshiraseRow.KoushinNichijiDisp = clsDate.ConvertToWarekiString(beforeChangeKoshinNichijiDate, WarekiDateFormat.yyyyMMdd)
        Catch ex As Exception
            newOshiraseRow.KoushinNichijiDisp = String.Empty
        End Try
        newOshiraseRow.JitsuKoushinNichiji = oshiraseRowOfServer.JitsuKoushinNichiji
        newOshiraseRow.OshiraseCategoryCode = oshiraseRowOfServer.OshiraseCategoryCode
        newOshiraseRow.OshiraseCategoryMei = oshiraseRowOfServer.OshiraseCategoryMei
        newOshiraseRow.OshiraseSubCategoryMei = oshiraseRowOfServer.OshiraseSubCategoryMei
        newOshiraseRow.OshiraseCategoryMeiDetail = String.Concat(
                                                   oshiraseRowOfServer.OshiraseCategoryMei,
                                                   "(",
                                                   oshiraseRowOfServer.OshiraseSubCategoryMei,
                                                   ")"
                                                   )
        newOshiraseRow.ShinchakuJouhouFlag = oshiraseRowOfServer.ShinchakuJouhouFlag
        newOshiraseRow.SagyouIraiFlag = oshiraseRowOfServer.SagyouIraiFlag

        ' On first access, kind 03 notices are stored as read whatever the server sends; every
        ' other case copies the server flag. The sent flag below is still derived from the server
        ' flag, so a kind 03 row forced to read here with server flag "0" gets sent flag "0".
        ' gfnKidokuJohoSoshin selects only kinds 04 and 05, so such a row is not sent.
        If shokaiShutokuFlag _
                AndAlso oshiraseRowOfServer.OshiraseShikibetsuKubun = "03" Then
            'ローカル初回取得時で通知書類の場合 既読フラグに"1:既読"をセットする
            newOshiraseRow.KidokuFlag = "1"
        Else
            newOshiraseRow.KidokuFlag = oshiraseRowOfServer.KidokuFlag
        End If

        newOshiraseRow.OshiraseShikibetsuKubun = oshiraseRowOfServer.OshiraseShikibetsuKubun
        newOshiraseRow.TenpuFileMei1 = oshiraseRowOfServer.TenpuFileMei1
        newOshiraseRow.TenpuFileMei2 = oshiraseRowOfServer.TenpuFileMei2
        newOshiraseRow.TenpuFileMei3 = oshiraseRowOfServer.TenpuFileMei3
        newOshiraseRow.TenpuFileMei4 = oshiraseRowOfServer.TenpuFileMei4
        newOshiraseRow.TenpuFileMei5 = oshiraseRowOfServer.TenpuFileMei5

        newOshiraseRow.TenpuFileSize1 = oshiraseRowOfServer.TenpuFileSize1
        newOshiraseRow.TenpuFileSize2 = oshiraseRowOfServer.TenpuFileSize2
        newOshiraseRow.TenpuFileSize3 = oshiraseRowOfServer.TenpuFileSize3
        newOshiraseRow.TenpuFileSize4 = oshiraseRowOfServer.TenpuFileSize4
        newOshiraseRow.TenpuFileSize5 = oshiraseRowOfServer.TenpuFileSize5
        ' Same grouping format as the overwrite path, with the same exposure to Long.Parse: an
        ' empty size string throws out of the whole fetch.
        newOshiraseRow.TenpuFileSize1Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize1))
        newOshiraseRow.TenpuFileSize2Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize2))
        newOshiraseRow.TenpuFileSize3Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize3))
        newOshiraseRow.TenpuFileSize4Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize4))
        newOshiraseRow.TenpuFileSize5Disp = String.Format("{0:#,##0}Byte", Long.Parse(oshiraseRowOfServer.TenpuFileSize5))
        If oshiraseRowOfServer.IsKidokuFlagNull _
                OrElse String.IsNullOrEmpty(oshiraseRowOfServer.KidokuFlag) _
                OrElse oshiraseRowOfServer.KidokuFlag = "0" Then
            newOshiraseRow.KidokuJohoSoshinzumiFlag = "0"
        Else
            newOshiraseRow.KidokuJohoSoshinzumiFlag = "1"
        End If
        newOshiraseRow.KoushinUserCode = oshiraseRowOfServer.KoushinUserCode
        Return newOshiraseRow
    End Function

    ''' <summary>
    ''' お知らせ情報の新着情報フラグの更新処理です。
    ''' </summary>
    ''' <param name="T02Oshirase">お知らせテーブルのオブジェクト型</param>
    ''' <param name="oshiraseJohoShutokuNichiji">お知らせ情報取得日時</param>
    ''' <remarks></remarks>
    Private Sub psbUpdateShinchakuJouhouFlag(
        ByVal T02Oshirase As dstTransaction.T02OshiraseDataTable, ByVal oshiraseJohoShutokuNichiji As String)


        '日付計算用のDate型に変換
        Dim changeDate As DateTime = DateTime.ParseExact(oshiraseJohoShutokuNichiji, "yyyyMMddHHmmss", Nothing)

        '取得日時の１ヶ月前
        Dim beforeChangeDate As DateTime = DateAdd(DateInterval.Month, -1, changeDate)

        '比較用の文字列データを生成
        Dim afterChangeKoshinNichiji As String = beforeChangeDate.ToString("yyyyMMdd")

        '新着情報フラグの更新条件を生成
        Dim shinchakuJouhouFlagCancelKey1 As String = T02Oshirase.ShinchakuJouhouFlagColumn.ColumnName & " = '" & "1" & "'" _
                                                     & " AND " _
                                                     & T02Oshirase.TeijiKaishibiColumn.ColumnName & " < '" & afterChangeKoshinNichiji & "'"
        ' The cutoff is one calendar month before the fetch time, cut to yyyyMMdd. DateAdd clamps
        ' to the month's last day, so a fetch on the 31st yields the last day of the previous
        ' month. Flag "1" rows whose TeijiKaishibi is earlier than that string lose the flag. The
        ' comparison is a string comparison, which orders correctly only because both sides are
        ' eight-digit yyyyMMdd values.
        Dim T02OshiraseRows1 = DirectCast(T02Oshirase.Select(shinchakuJouhouFlagCancelKey1), dstTransaction.T02OshiraseRow())

        For i = 0 To T02OshiraseRows1.Length - 1
            ' Only the in-memory flag changes here; the row is saved by the T02Oshirase adapter
            ' Update that gfnOshiraseSearch runs afterwards.
            T02OshiraseRows1(i).ShinchakuJouhouFlag = "0"
        Next

        ' Flag "2" rows are aged by the date part of KoushinNichiji instead. SUBSTRING in a
        ' DataColumn expression is 1-based, so SUBSTRING(col,1,8) takes the yyyyMMdd part of a
        ' yyyyMMddHHmmss stamp. Rows carrying any flag value other than "1" or "2" are not
        ' touched.
        Dim shinchakuJouhouFlagCancelKey2 As String = T02Oshirase.ShinchakuJouhouFlagColumn.ColumnName & " = '" & "2" & "'" _
                                                     & " AND " _
                                                     & "SUBSTRING(" & T02Oshirase.KoushinNichijiColumn.ColumnName & ",1,8)" _
                                                     & " < '" & afterChangeKoshinNichiji & "'"

        Dim T02OshiraseRows2 = DirectCast(T02Oshirase.Select(shinchakuJouhouFlagCancelKey2), dstTransaction.T02OshiraseRow())

        '条件に合致する作業依頼情報の新着情報フラグの更新
        For i = 0 To T02OshiraseRows2.Length - 1
            T02OshiraseRows2(i).ShinchakuJouhouFlag = "0"
        Next
    End Sub

    ''' <summary>
    ''' 通知書類未取込お知らせの削除処理です。
    ''' </summary>
    ''' <param name="T02Oshirase">お知らせテーブル</param>
    ''' <param name="oshiraseRowOfServer">お知らせ情報取得データ</param>
    ''' <param name="loginUserId">ログインユーザーID</param>
    ''' <remarks></remarks>
    Private Sub psbDeleteTsuchibunshoMishutokuOshirase(
        ByVal T02Oshirase As dstTransaction.T02OshiraseDataTable, ByVal oshiraseRowOfServer As dstOshiraseJouhouOfServer.OshiraseJouhouRow, ByVal loginUserId As String)

        '更新者コードのカラム名
        Dim koushinUserCodeColumn As String = T02Oshirase.KoushinUserCodeColumn.ColumnName

        'お知らせ内容
        Dim oshiraseNaiyouColumn As String = T02Oshirase.OshiraseNaiyouColumn.ColumnName

        '更新者コードの条件を確定

        Dim deleteKey As String = koushinUserCodeColumn & " = '" & "1" & "'"

        'ユーザー種別によっては条件にお知らせ内容を追加
        If clsTSUtil.ExamineUserIdShubetsu(loginUserId) = clsTSUtil.UserIdShubetsu.UserID_TorneLix Then
            ' gfnOshiraseSearch calls this once for each server notice whose KoushinUserCode is
            ' "1". Without this extra term, every local row with code "1" is deleted. For the one
            ' user-ID kind tested above, only local code "1" rows whose content equals this server
            ' row's content are deleted. Single quotes are doubled because the content is embedded
            ' in a quoted Select literal.
            deleteKey = deleteKey & " AND " & oshiraseNaiyouColumn & " = '" & oshiraseRowOfServer.OshiraseNaiyou.Replace("'", "''") & "'"
        End If

        'キーに合致するデータを取得する
        Dim T02OshiraseRows = DirectCast(T02Oshirase.Select(deleteKey), dstTransaction.T02OshiraseRow())
        'ローカル上に対象のお知らせ情報が存在する場合
        If T02OshiraseRows.Length >= 1 Then
            'キーに合致するデータを削除する
            For Each oshiraseRow As dstTransaction.T02OshiraseRow In T02OshiraseRows

                ' This runs before the caller's number lookup for the same server row. A matching
                ' local row deleted here is therefore no longer returned by Select, and the server
                ' row is inserted as new rather than merged. The number is captured before Delete,
                ' because a deleted row's values cannot be read.
                Dim oshiraseBango As String = oshiraseRow.OshiraseBangou

                'ローカルのお知らせ情報を削除する
                oshiraseRow.Delete()

                '添付ファイルを削除する
                psbDeleteTenpuFile(oshiraseBango)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 提示期限切れお知らせの削除処理です。
    ''' </summary>
    ''' <param name="T02Oshirase">お知らせテーブル</param>
    ''' <param name="oshiraseJohoShutokuNichiji">お知らせ情報取得日時</param>
    ''' <remarks></remarks>
    Private Sub psbDeleteTeijikigengireOshirase(
        ByVal T02Oshirase As dstTransaction.T02OshiraseDataTable, ByVal oshiraseJohoShutokuNichiji As String)


        '日付計算用のDate型に変換
        Dim changeDate As DateTime = DateTime.ParseExact(oshiraseJohoShutokuNichiji, "yyyyMMddHHmmss", Nothing)

        '取得日時の３６５日前
        Dim beforeChangeDate As DateTime = DateAdd(DateInterval.DayOfYear, -1 * 365, changeDate)

        ' The cutoff is exactly 365 days before the fetch time, not one calendar year, cut to
        ' yyyyMMdd. Rows whose end date is on or before it are removed along with their attachment
        ' folders; an end date equal to the cutoff string matches because the test is "<=". The
        ' string comparison assumes eight-digit end dates.
        Dim teijikigengireKey As String = T02Oshirase.TeijiShuuryoubiColumn.ColumnName & " <= '" & beforeChangeDate.ToString("yyyyMMdd") & "'"

        '条件に合致する提示期限切れのお知らせの削除
        Dim T02OshiraseRows = DirectCast(T02Oshirase.Select(teijikigengireKey), dstTransaction.T02OshiraseRow())
        ' Deletions are only marked in memory and reach the database with the caller's later
        ' adapter Update. The attachment folders, in contrast, are removed from disk immediately.
        For Each oshiraseRow As dstTransaction.T02OshiraseRow In T02OshiraseRows

            Dim oshiraseBango As String = oshiraseRow.OshiraseBangou
            'ローカルのお知らせ情報を削除する
            oshiraseRow.Delete()

            '添付ファイルを削除する
            psbDeleteTenpuFile(oshiraseBango)
        Next
    End Sub

    ''' <summary>
    ''' 添付ファイル削除処理です。
    ''' </summary>
    ''' <param name="oshiraseBango">お知らせ番号</param>
    ''' <remarks></remarks>
    Private Sub psbDeleteTenpuFile(ByVal oshiraseBango As String)
        'お知らせ配下の添付ファイルフォルダパスを生成
        Dim filePath As String = String.Format(clsConstPath.GCstrOshiraseTenpuFileRootFolder, oshiraseBango)

        'フォルダ存在確認
        If clsFile.gfnFolderExists(filePath, "情報") Then
            ' The folder path comes from substituting the notice number into
            ' GCstrOshiraseTenpuFileRootFolder. The folder is removed only if it exists, so
            ' calling this for a notice that never had attachments does nothing.
            clsFile.gsbDeleteFolder(filePath, "情報")
        End If
    End Sub

    ''' <summary>
    ''' お知らせ情報管理テーブルの更新処理です。
    ''' </summary>
    ''' <param name="T02Info">T02Infoテーブルオブジェクト</param>
    ''' <param name="autoSetUserId">自動設定用ユーザーID</param>
    ''' <param name="loginUserId">ログインユーザーID</param>
    ''' <param name="oshiraseJohoShutokuNichiji">お知らせ情報取得日時(yyyyMMddHHmmss形式)</param>
    ''' <remarks></remarks>
    Private Sub psbUpdateOshiraseInfo(ByVal T02Info As dstTransaction.T02InfoDataTable,
                                      ByVal autoSetUserId As String, ByVal loginUserId As String, ByVal oshiraseJohoShutokuNichiji As String)

        ' T02Info is filled again here. Every row found for autoSetUserId receives the new fetch
        ' time, which gfnOshiraseSearch sends on its next call and gsbShinchakuJohoShutoku sends
        ' per user.
        If pobjT02InfoTableAdapter.FillByUserId(T02Info, autoSetUserId) >= 1 Then
            For Each row As dstTransaction.T02InfoRow In T02Info.Rows
                row.SaishuShutokuNichiji = oshiraseJohoShutokuNichiji
            Next
        Else
            ' With no row yet, a new one is created. Its UserId is loginUserId, which the caller
            ' passes as the contract ID returned in the response, not autoSetUserId.
            Dim row As dstTransaction.T02InfoRow = T02Info.NewT02InfoRow
            row.UserId = loginUserId
            row.SaishuShutokuNichiji = oshiraseJohoShutokuNichiji
            T02Info.AddT02InfoRow(row)
        End If
        ' This Update overload also receives autoSetUserId; the changed or added rows are written
        ' in this one call.
        pobjT02InfoTableAdapter.Update(T02Info, autoSetUserId)

    End Sub

    ''' <summary>単位数表マスタの更新処理</summary>
    ''' <param name="T02Tanisu">単位数表マスタ(T02Tanisu)</param>
    ''' <param name="tanisuKoshinJoho">単位数表最新版情報</param>
    ''' <param name="shichosonNoList">画面に表示している市町村番号リスト</param>
    ''' <param name="shichosonNoVersionDictionary">既存市町村番号のバージョン辞書</param>
    ''' <param name="shichosonNoNameDictionary">既存市町村番号の市町村名辞書</param>
    ''' <remarks></remarks>
    Private Sub psbUpdateTanisuMaster(
        ByVal T02Tanisu As dstTransaction.T02TanisuDataTable,
        ByVal tanisuKoshinJoho As dstOshiraseJouhouOfServer.TanisuuhyouKoushinJouhouDataTable,
        ByVal shichosonNoList As List(Of String),
        ByVal shichosonNoVersionDictionary As Dictionary(Of String, String),
        ByVal shichosonNoNameDictionary As Dictionary(Of String, String))

        ' Rows to write go into a separate table from a fresh dataset, so every row in it is newly
        ' added. The caller's T02Tanisu serves only as a lookup of what is already stored.
        Dim dstTransaction As New dstTransaction
        '更新用の単位数表マスタ
        Dim T02TanisuUp As dstTransaction.T02TanisuDataTable = dstTransaction.T02Tanisu

        '単位数表マスタの全レコードを取得
        pobjT02TanisuTableAdapter.Fill(T02Tanisu)

        'サーバーから取得した単位数表の市町村番号リスト
        Dim tanisuShichosonNoList As New List(Of String)

        '単位数表の最新情報がある場合は、新規で追加
        For Each row As dstOshiraseJouhouOfServer.TanisuuhyouKoushinJouhouRow In tanisuKoshinJoho

            'サーバーから取得した市町村番号を格納
            tanisuShichosonNoList.Add(row.ShichousonBangou)

            '単位数表テーブル内容
            Dim insertRow = T02TanisuUp.NewT02TanisuRow()

            ' Each server row becomes a new row. Its prefecture name comes from the server's
            ' KenCode, not from the municipality number.
            insertRow.ShichousonBangou = row.ShichousonBangou
            insertRow.ShichousonMei = row.ShichousonMei
            insertRow.TodofukenMei = clsTSUtil.GetTodofukenNameByTodofukenCode(row.KenCode)
            insertRow.FileSize = row.FileSize
            ' Integer.Parse throws on an empty or non-numeric size, or on one above
            ' Integer.MaxValue. The update then ends before this table is written.
            insertRow.FileSizeDisp = String.Format("{0:#,##0}Byte", Integer.Parse(row.FileSize))

            ' MasterKoushinNengappi must be exactly eight digits in yyyyMMdd form. Unlike the
            ' notice dates there is no Catch here, so a bad date throws.
            Dim beforechangeDate As DateTime = DateTime.ParseExact(row.MasterKoushinNengappi, "yyyyMMdd", Nothing)
            insertRow.MasterKoushinNengappi = row.MasterKoushinNengappi
            insertRow.MasterKoushinNengappiDisp = clsDate.ConvertToWarekiString(beforechangeDate, WarekiDateFormat.yyyyMMdd)
            insertRow.Version = row.Version

            ' The comparison key is the update date, then the version as at least two digits, then
            ' an optional check digit. For date D and version "3" the key starts D & "03"; a
            ' non-numeric version such as "x" falls back to 1 and gives D & "01"; version 123
            ' gives D & "123", because the "00" format only pads. When GetCheckDigitOfM10W3
            ' returns no value, no digit is appended.
            Dim verNum As Integer = 1 'デフォルト値1設定
            If Not Integer.TryParse(insertRow.Version, verNum) Then
                verNum = 1
            End If
            Dim masterKoshinNengappiWithDigit As String = insertRow.MasterKoushinNengappi + verNum.ToString("00")
            Dim checkDigit As Integer? = clsTSUtil.GetCheckDigitOfM10W3(masterKoshinNengappiWithDigit)

            If checkDigit.HasValue Then
                masterKoshinNengappiWithDigit &= checkDigit.ToString
            End If

            '画面に表示している市町村の最新の事業所管理マスタのバージョンと、単位数表マスタのバージョンが一致している場合、「○」とする
            If masterKoshinNengappiWithDigit = shichosonNoVersionDictionary(row.ShichousonBangou) Then
                ' The key must equal the version string that the caller put in
                ' shichosonNoVersionDictionary for this municipality. Equal keys give ○ and any
                ' difference gives ×. The indexer throws KeyNotFoundException when the server
                ' returns a municipality the dictionary lacks, and the lookup fails when the
                ' dictionary argument is Nothing.
                insertRow.Saishin = "○"
            Else
                insertRow.Saishin = "×"
            End If

            ' The server's municipality numbers are collected first, so the second loop can add
            ' only the ones the server left out.
            T02TanisuUp.Rows.Add(insertRow)

        Next
        '単位数表の最新情報がない市町村は、ローカルの情報または画面の情報から設定する
        For Each shichosonNo As String In shichosonNoList
            '最新情報に市町村番号がない場合
            If Not tanisuShichosonNoList.Contains(shichosonNo) Then
                'ローカルの単位数表マスタを検索
                Dim T02OshiraseRows1 = DirectCast(T02Tanisu.Select(T02Tanisu.ShichousonBangouColumn.ColumnName & " = '" + shichosonNo + "'"), dstTransaction.T02TanisuRow())
                ' For a municipality shown on screen but absent from the server data, the first
                ' locally stored row is copied as it is, with Saishin set to "-" because no fresh
                ' version was compared. The loop reads shichosonNoList without a Nothing check, so
                ' this method needs the list even though gfnOshiraseSearch declares it optional.
                Dim insertRow = T02TanisuUp.NewT02TanisuRow()
                If T02OshiraseRows1.Length >= 1 Then
                    'ローカルに取得対象データがある場合の挿入処理
                    Dim t02Row As dstTransaction.T02TanisuRow = T02OshiraseRows1(0)

                    insertRow.ShichousonBangou = t02Row.ShichousonBangou
                    insertRow.ShichousonMei = t02Row.ShichousonMei
                    insertRow.TodofukenMei = t02Row.TodofukenMei
                    insertRow.FileSize = t02Row.FileSize
                    insertRow.FileSizeDisp = t02Row.FileSizeDisp
                    insertRow.MasterKoushinNengappi = t02Row.MasterKoushinNengappi
                    insertRow.MasterKoushinNengappiDisp = t02Row.MasterKoushinNengappiDisp
                    insertRow.Version = t02Row.Version
                    insertRow.Saishin = "-"
                Else
                    '一覧データ上にデータがあるが、ローカルに一切データ未登録の場合の挿入
                    Dim kenName As String = String.Empty
                    Try
                        ' Without a local row, the first two characters of the municipality number
                        ' serve as the prefecture code. A shorter number, or any failure in the
                        ' lookup, is swallowed and leaves the name empty. The municipality name is
                        ' set only when the name dictionary has the key, and the other columns
                        ' stay unset.
                        kenName = clsTSUtil.GetTodofukenNameByTodofukenCode(shichosonNo.Substring(0, 2))
                    Catch ex As Exception
                    End Try
                    insertRow.TodofukenMei = kenName
                    insertRow.ShichousonBangou = shichosonNo

                    '市町村名を取得する
                    If shichosonNoNameDictionary.ContainsKey(shichosonNo) Then
                        insertRow.ShichousonMei = shichosonNoNameDictionary(shichosonNo)
                    End If

                    insertRow.Saishin = "-"
                End If
                ' Both loops add only to T02TanisuUp; the single adapter Update afterwards sends
                ' every collected row.
                T02TanisuUp.Rows.Add(insertRow)
            End If
        Next
        '単位数表マスタに書き込み
        pobjT02TanisuTableAdapter.Update(T02TanisuUp)

    End Sub

    ''' <summary>
    ''' ログイン情報管理の更新処理
    ''' </summary>
    ''' <param name="T02AuthDataTable"></param>
    ''' <param name="userId"></param>
    ''' <param name="jigyoshoNo"></param>
    ''' <param name="registerDate"></param>
    ''' <remarks></remarks>
    Private Sub psbUpdateT02Auth(
        ByVal T02AuthDataTable As dstTransaction.T02AuthDataTable, ByVal userId As String, ByVal jigyoshoNo As String, ByVal registerDate As String)
        ' All stored login rows are read, then the row for this user and office pair gets the new
        ' RegisterDate. If no such row exists, or the table is empty, a row is added through
        ' pfnCreateT02AuthRow. Either way a single Update writes the change.
        If pobjT02AuthTableAdapter.Fill(T02AuthDataTable) > 0 Then
            Dim userIdColumn = T02AuthDataTable.UserIdColumn.ColumnName
            Dim jigyoshoNoColumn = T02AuthDataTable.JigyoshoNoColumn.ColumnName

            Dim t02AuthKey As String = userIdColumn & " = '" + userId + "' AND " + jigyoshoNoColumn + " = '" + jigyoshoNo + "'"
            Dim t02AuthRows = DirectCast(T02AuthDataTable.Select(t02AuthKey), dstTransaction.T02AuthRow())
            If t02AuthRows.Length > 0 Then
                'T02Authは該当データが１件のため、一件だけのはず
                For Each row As dstTransaction.T02AuthRow In t02AuthRows
                    ' Every matching row is updated, so a duplicated pair would receive the same
                    ' date in each row.
                    row.RegisterDate = registerDate
                Next
            Else
                T02AuthDataTable.AddT02AuthRow(pfnCreateT02AuthRow(T02AuthDataTable.NewT02AuthRow, userId, jigyoshoNo, registerDate))
            End If
        Else
            T02AuthDataTable.AddT02AuthRow(pfnCreateT02AuthRow(T02AuthDataTable.NewT02AuthRow, userId, jigyoshoNo, registerDate))
        End If
        pobjT02AuthTableAdapter.Update(T02AuthDataTable)
    End Sub

    ''' <summary>
    ''' AUTH情報管理１行追加
    ''' </summary>
    ''' <param name="newT02AuthRow"></param>
    ''' <param name="userId"></param>
    ''' <param name="jigyoshoNo"></param>
    ''' <param name="registerDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCreateT02AuthRow(ByVal newT02AuthRow As dstTransaction.T02AuthRow,
                                         ByVal userId As String, ByVal jigyoshoNo As String, ByVal registerDate As String) As dstTransaction.T02AuthRow

        ' Only these three columns are set; the row is returned for the caller to add to its
        ' table.
        newT02AuthRow.UserId = userId
        newT02AuthRow.JigyoshoNo = jigyoshoNo
        newT02AuthRow.RegisterDate = registerDate

        Return newT02AuthRow
    End Function

#End Region

#Region "添付ファイルダウンロード処理"

    ''' <summary>
    ''' 添付ファイルを取得するクライアント処理です。
    ''' </summary>
    ''' <param name="userId">ユーザーID</param>
    ''' <param name="disabledUserId">ユーザーID無効化チェック</param>
    ''' <param name="oshiraseNo">お知らせ番号</param>
    ''' <param name="jitsuKoshinNichiji">実更新日時</param>
    ''' <param name="tenpuFileNo">添付ファイル番号</param>
    ''' <param name="oshiraseShikibetsuKubun">お知らせ識別区分</param>
    ''' <returns>取得した添付ファイル</returns>
    ''' <remarks></remarks>
    Public Function gfnTenpuFileDownload(ByVal userId As String, ByVal disabledUserId As Boolean, ByVal oshiraseNo As String,
                                          ByVal jitsuKoshinNichiji As String, ByVal tenpuFileNo As String, ByVal oshiraseShikibetsuKubun As String) As Byte()

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            ' Unlike gfnOshiraseSearch, offline use here shows E0056 with a phrase naming
            ' attachments before returning Nothing.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "添付ファイルが取得")
            Return Nothing
        End If

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        ' The notice number, its JitsuKoushinNichiji, the attachment slot and the notice kind
        ' together tell the server which file to send.
        parameters.Add(RenkeiDataKey.oshiraseNo.ToString(), oshiraseNo)
        parameters.Add(RenkeiDataKey.jitsuKoshinNichiji.ToString(), jitsuKoshinNichiji)
        parameters.Add(RenkeiDataKey.tenpuFileNo.ToString(), tenpuFileNo)
        parameters.Add(RenkeiDataKey.oshiraseShikibetsuKubun.ToString(), oshiraseShikibetsuKubun)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.tenpuFileDownload,
                                                                                            parameters,
                                                                                            userId,
                                                                                            500000,
                                                                                            disabledUserId,
                                                                                            True,
                                                                                            AsyncMode.NotDisplay,
                                                                                            True)

        'タイムアウト、通信失敗、またはレスポンスNullならNothingを返す
        If (response Is Nothing) OrElse
           (Not response.WebExceptionStatus = Net.WebExceptionStatus.Success) OrElse
           (response.FileData Is Nothing) Then
            ' A missing response, any status other than Success, or a missing FileData all give
            ' Nothing, and this method shows no message for them.
            Return Nothing
        End If

        ' The raw bytes are returned as they are; this method writes nothing to disk.
        Return response.FileData

    End Function

#End Region

#Region "既読情報送信処理"

    ''' <summary>
    ''' 既読情報送信を行う。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub gfnKidokuJohoSoshin(ByVal userIdList As List(Of String))

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            ' Offline exits silently and leaves every unsent read mark for a later call.
            Exit Sub
        End If

        ' One dataset serves all user IDs; its T02Info and T02Oshirase tables are filled again for
        ' each ID in turn.
        Dim dstTransaction As New dstTransaction
        ' firstLoop decides the dialog mode. It stays True until one request has succeeded and
        ' been saved, so the first user that actually has marks to send gets the Question mode and
        ' later users get Connect.
        Dim firstLoop As Boolean = True
        'ユーザーID分ループ
        For Each userId As String In userIdList
            '契約者IDを取得する
            Dim keiyakushaId As String = String.Empty
            ' The ID sent with the request is the UserId column of the first T02Info row. With no
            ' row it stays empty and is sent empty.
            If pobjT02InfoTableAdapter.FillByUserId(dstTransaction.T02Info, userId) >= 1 Then
                keiyakushaId = dstTransaction.T02Info(0).UserId
            End If

            'お知らせテーブルへSELECTを行う
            If pobjT02OshiraseTableAdapter.FillByUserId(dstTransaction.T02Oshirase, userId) >= 1 Then

                '既読情報送信対象のお知らせ情報を取得する。
                '既読情報送信対象
                '・一度でも「既読」状態にしたことがある
                '・未だ既読情報を送信していない

                '既読フラグの取得
                Dim kidokuFlagKey As String = dstTransaction.T02Oshirase.KidokuFlagColumn.ColumnName & " = '" & "1" & "'" _
                                             & " AND " _
                                             & dstTransaction.T02Oshirase.OshiraseShikibetsuKubunColumn.ColumnName & " IN('" & "04" & "','" & "05" & "')" _
                                             & " AND (" _
                                             & dstTransaction.T02Oshirase.KidokuJohoSoshinzumiFlagColumn.ColumnName & " = '" & "" & "'" _
                                             & " OR " _
                                             & dstTransaction.T02Oshirase.KidokuJohoSoshinzumiFlagColumn.ColumnName & " = '" & "0" & "'" _
                                             & " )"
                ' Selected rows are read ("1"), of kind 04 or 05, and not yet sent (sent flag
                ' empty or "0"). In a DataColumn expression a null value equals neither '' nor
                ' '0', so a row whose sent flag is null is not selected.
                Dim T02OshiraseRows = DirectCast(dstTransaction.T02Oshirase.Select(kidokuFlagKey), dstTransaction.T02OshiraseRow())

                '処理に合致する情報がローカル上に存在しない場合
                If T02OshiraseRows.Length = 0 Then
                    '次ループへ
                    Continue For
                End If

                'お知らせ番号リストの生成
                Dim kidokuOshiraseList As New List(Of String)
                For Each row As dstTransaction.T02OshiraseRow In T02OshiraseRows
                    ' Each entry joins the number and KoushinNichiji with a colon, and entries are
                    ' joined by commas. Rows A with stamp tA and B with stamp tB give "A:tA,B:tB".
                    kidokuOshiraseList.Add(row.OshiraseBangou & ":" & row.KoushinNichiji)
                Next

                'お知らせ番号と更新日時をパラメータ値へ
                Dim kidokuOshiraseNoKoshinNichiji As String = String.Join(",", kidokuOshiraseList.ToArray)
                'パラメータを生成
                Dim parameters As New Dictionary(Of String, String)
                parameters.Add(RenkeiDataKey.kidokuOshiraseNoKoshinNichiji.ToString(), kidokuOshiraseNoKoshinNichiji)

                Dim renkeiAsyncMode As AsyncMode = AsyncMode.Question
                If firstLoop = False Then
                    renkeiAsyncMode = AsyncMode.Connect
                End If
                'レスポンスを取得
                Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.kidokuKoushin,
                                                                                                     parameters,
                                                                                                     keiyakushaId,
                                                                                                     500000,
                                                                                                     True,
                                                                                                     True,
                                                                                                     renkeiAsyncMode,
                                                                                                     True)
                ' Nothing leaves the loop and a status other than Success leaves the method. Both
                ' end the run with the remaining users unsent, and neither marks any row as sent.
                If response Is Nothing Then
                    '処理を中止する
                    Exit For
                ElseIf Not response.WebExceptionStatus = Net.WebExceptionStatus.Success Then
                    '処理を中止する
                    Exit Sub
                End If

                ' Same schema-filtered merge as in gfnOshiraseSearch. The first ShoriKekkaJouhou
                ' row must exist, or reading it below throws.
                Dim serverDataSet As New dstKidokuKoushinOfServer
                'サーバーからの返却データを生成
                serverDataSet.Merge(response.DataSet, True, MissingSchemaAction.Ignore)

                '処理結果コードを取得
                Dim ketsuraKekkaCode As String = serverDataSet.ShoriKekkaJouhou(0).KekkaCode

                '正常終了以外なら処理を終了する
                If Not ketsuraKekkaCode = "0001" Then
                    ' Any result other than 0001 stops here, before the sent flags change, so the
                    ' same rows are selected again by the next call.
                    Exit Sub
                End If

                'T02Oshiraseに対象情報分の既読情報送信済フラグを更新
                For Each row As dstTransaction.T02OshiraseRow In T02OshiraseRows
                    ' Only the rows actually included in the request are flagged. They are saved
                    ' for this user before the loop moves to the next ID.
                    row.KidokuJohoSoshinzumiFlag = "1"
                Next

                'T02Oshiraseの更新を行う
                pobjT02OshiraseTableAdapter.Update(dstTransaction.T02Oshirase, userId)
                firstLoop = False
            End If
        Next

    End Sub

#End Region

#Region "最新情報取得処理"

    ''' <summary>
    ''' 最新情報を取得します。
    ''' </summary>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="dairininMode">代理人モードの選択なら真</param>
    ''' <param name="seikyuNengetsu">請求年月(yyyyMM)</param>
    ''' <param name="seikyusakiCode">請求先コード</param>
    ''' <returns>サーバーから返されたレスポンスの内容を取り出して格納したデータセット</returns>
    Public Function gfnSaishinJohoShutoku(
    loginJigyoshoNo As String, dairininMode As Boolean, seikyuNengetsu As String, seikyusakiCode As String, totatsuBangoList As List(Of String),
    Optional userId As String = Nothing) As DataSet

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            ' Offline shows E0056 with a phrase naming the latest information and returns Nothing;
            ' every failure path of this method returns Nothing.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "最新情報が取得")
            Return Nothing
        End If

        ' CreateLoginData turns the mode, office number, billing code and optional user ID into
        ' the user ID and disable flag used for the request, with SoshinKubun.Shutoku as the kind.
        Dim loginData As clsS1LoginUtil.LoginData = clsS1LoginUtil.CreateLoginData(dairininMode, SoshinKubun.Shutoku, loginJigyoshoNo, seikyusakiCode, userId)

        '到達番号リストを文字列化
        Dim totatsuBangoListString As String = String.Join(",", totatsuBangoList.ToArray)

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        ' totatsuBangoList was joined above without a Nothing check, so the caller must pass a
        ' list. An empty list sends an empty string.
        parameters.Add(RenkeiDataKey.seikyuuNengetsu.ToString(), seikyuNengetsu)
        parameters.Add(RenkeiDataKey.jigyoushoNo.ToString(), loginJigyoshoNo)
        parameters.Add(RenkeiDataKey.totatsuBangou.ToString(), totatsuBangoListString)
        parameters.Add(RenkeiDataKey.seikyusakiCode.ToString(), seikyusakiCode)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.saishinJouhouShutoku,
                                                                                             parameters,
                                                                                             loginData.UserId,
                                                                                             500000,
                                                                                             loginData.DisabledUserId,
                                                                                             True,
                                                                                             AsyncMode.NotDisplay,
                                                                                             True)

        '通信タイムアウト、通信失敗時or例外が発生した場合は、処理終了
        If (response Is Nothing) OrElse (response.Exception IsNot Nothing) Then
            ' Only a missing response or an attached Exception counts as failure. Otherwise the
            ' response DataSet is returned as received, without merging it into a typed dataset.
            Return Nothing
        End If

        Return response.DataSet
    End Function

#End Region

#Region "取下げ処理"

    ''' <summary>
    ''' 取下げ依頼を送信する
    ''' </summary>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="dairininMode">代理人モード中の場合はTrue</param>
    ''' <param name="seikyuNengetsu">請求年月(yyyyMM)</param>
    ''' <param name="seikyusakiCode">請求先コード</param>
    ''' <param name="targetTotatsuNo">取下げ依頼を送信する到達番号</param>
    ''' <returns>サーバーから返されたレスポンスの内容を取り出して格納したデータセット</returns>
    Public Function gfnTorisage(
        loginJigyoshoNo As String, dairininMode As Boolean, seikyuNengetsu As String, seikyusakiCode As String, targetTotatsuNo As String, totatsuBangoList As List(Of String),
        Optional userId As String = Nothing) As DataSet

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            ' The offline check comes before the confirmation, so no confirmation is asked for a
            ' request that cannot be sent.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "取下げ依頼が")
            Return Nothing
        End If

        '取下げ依頼を行います。よろしいですか？
        If clsMessageBox.gfnShowQuestionMessage(QuestionMessage.Q0000, "取下げ依頼") = DialogResult.Cancel Then
            '確認ダイアログでキャンセルが押下された場合は、処理を中止する
            Return Nothing
        End If

        ' Login data is built with SoshinKubun.Shutoku, the same kind the fetch methods use.
        Dim loginData As clsS1LoginUtil.LoginData = clsS1LoginUtil.CreateLoginData(dairininMode, SoshinKubun.Shutoku, loginJigyoshoNo, seikyusakiCode, userId)

        '到達番号リストを文字列化
        Dim totatsuBangoListString As String = String.Join(",", totatsuBangoList.ToArray)

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        '隊列管理番号
        '仕様書上は到達番号を表すキーが「隊列管理番号」になっていたため注意
        parameters.Add(RenkeiDataKey.tairetsuKanriNo.ToString(), targetTotatsuNo)
        ' Besides the target number, the request repeats the billing month, office number, full
        ' arrival-number list and billing code, in the same form gfnSaishinJohoShutoku sends them.
        parameters.Add(RenkeiDataKey.seikyuuNengetsu.ToString(), seikyuNengetsu)
        parameters.Add(RenkeiDataKey.jigyoushoNo.ToString(), loginJigyoshoNo)
        parameters.Add(RenkeiDataKey.totatsuBangou.ToString(), totatsuBangoListString)
        parameters.Add(RenkeiDataKey.seikyusakiCode.ToString(), seikyusakiCode)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.seikyuuTorisage,
                                                                                             parameters,
                                                                                             loginData.UserId,
                                                                                             500000,
                                                                                             loginData.DisabledUserId,
                                                                                             True,
                                                                                             AsyncMode.NotDisplay,
                                                                                             True)

        '通信タイムアウト、通信失敗時or例外が発生した場合は、処理終了
        If (response Is Nothing) OrElse (response.Exception IsNot Nothing) Then
            ' A cancelled confirmation, offline use and a failed request all return Nothing, so
            ' the caller cannot tell a declined confirmation from a failure by the return value.
            Return Nothing
        End If

        Return response.DataSet
    End Function

#End Region

#Region "通知書類取得処理"

    ''' <summary>
    ''' 通知書類を取得します。
    ''' </summary>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="dairininMode">代理人モードの為True</param>
    ''' <param name="seikyuNengetsu">請求年月(yyyyMM)</param>
    ''' <param name="seikyusakiCode">請求先コード</param>
    ''' <param name="tsuchiBunshoNoList">通知書類番号のリスト</param>
    ''' <param name="userId">ログインユーザID</param>
    ''' <returns>取得した通知書類</returns>
    Public Function gfnTsuchiBunshoShutoku(loginJigyoshoNo As String, dairininMode As Boolean, seikyuNengetsu As String,
                                           seikyusakiCode As String, tsuchiBunshoNoList As List(Of String), Optional userId As String = Nothing) As FileData

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "通知書類が取得")
            Return Nothing
        End If

        Dim loginData As clsS1LoginUtil.LoginData = clsS1LoginUtil.CreateLoginData(dairininMode, SoshinKubun.Shutoku, loginJigyoshoNo, seikyusakiCode, userId)

        '通知書類番号リストを文字列化
        Dim tsuchiBunshoNoListString As String = String.Join(",", tsuchiBunshoNoList.ToArray)

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        parameters.Add(RenkeiDataKey.seikyuuNengetsu.ToString(), seikyuNengetsu)
        parameters.Add(RenkeiDataKey.jigyoushoNo.ToString(), loginJigyoshoNo)
        ' Document numbers travel as one comma-joined string; a Nothing list throws at the Join
        ' above.
        parameters.Add(RenkeiDataKey.tsuchiBunshoNo.ToString(), tsuchiBunshoNoListString)
        parameters.Add(RenkeiDataKey.seikyusakiCode.ToString(), seikyusakiCode)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.tsuuchiBunshoShutoku,
                                                                                             parameters,
                                                                                             loginData.UserId,
                                                                                             500000,
                                                                                             loginData.DisabledUserId,
                                                                                             True,
                                                                                             AsyncMode.NotDisplay,
                                                                                             True)

        '通信タイムアウト、通信失敗時or例外が発生した場合は、処理終了
        If (response Is Nothing) OrElse (response.Exception IsNot Nothing) Then
            Return Nothing
        End If

        ' The file name, the bytes and the user ID from the response are packed into FileData.
        ' None of them is checked here, so a Nothing field passes through unchanged.
        Dim retFileData As FileData = New FileData(response.FileName, response.FileData, response.UserId)

        Return retFileData
    End Function
#End Region

#Region "新着情報取得処理"

    ''' <summary>
    ''' 新着情報を取得します。
    ''' </summary>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="dairininMode">代理人モードの選択なら真</param>
    ''' <param name="systemKubun">システム区分</param>
    ''' <param name="systemVersion">システムバージョン</param>
    ''' <param name="kyoseiTsushinFlag">強制通信フラグ</param>
    ''' <param name="shichosonBangoList">選択市町村リスト</param>
    ''' <returns>サーバーから返されたレスポンスの内容を取り出して格納したデータテーブル</returns>
    Public Function gsbShinchakuJohoShutoku(ByVal loginJigyoshoNo As String, ByVal dairininMode As Boolean, ByVal systemKubun As SystemKubun, ByVal systemVersion As String, ByVal kyoseiTsushinFlag As Boolean, _
                                            Optional ByVal shichosonBangoList As List(Of String) = Nothing) As DataTable
        '新着情報の自動通信対象でなく、
        'かつ、強制通信フラグが「FALSE」で呼ばれた場合は、処理なしとする

        Dim t03ReadDataSet As New dstTransaction

        '自動通信可否の取得
        Dim isJidoTsushin As Boolean = False
        ' With no T03Info row yet, the poll is treated as due, so a first run goes on to the
        ' request unless offline. Otherwise pfnIsJidoTsushin applies the setting and interval
        ' stored in that row.
        If pobjT03InfoTableAdapter.Fill(t03ReadDataSet.T03Info) >= 1 Then
            isJidoTsushin = pfnIsJidoTsushin(t03ReadDataSet.T03Info(0), dairininMode, loginJigyoshoNo)
        Else
            isJidoTsushin = True
        End If

        '強制通信でなく自動通信対象でもない場合、処理なしを設定する
        If Not kyoseiTsushinFlag AndAlso Not isJidoTsushin Then
            ' When the poll is neither forced nor due, a one-row MISHORI table is returned without
            ' touching the network.
            Return pfnCreateShoriNothing()
        Else

            'オフライン状態の場合は通信を試みない
            If Not NetworkInterface.GetIsNetworkAvailable() Then

                ' Offline, a forced request shows E0056 and returns Nothing, while an automatic
                ' poll silently returns the synthetic disconnected table for display.
                If kyoseiTsushinFlag Then
                    clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "新着情報が取得")
                    Return Nothing
                End If

                Return pfnCreateShinchakuJohoMisetsuzoku()
            End If

            ' This value stays empty when no T02Info rows match, and is then sent as an empty
            ' parameter.
            Dim oshiraseJohoShutokuNichiji As String = String.Empty

            '新着お知らせ取得処理用のユーザーIDリストを生成
            Dim userIdList As New List(Of String)

            '代理人モードの場合
            If dairininMode Then

                ' Proxy mode collects the proxy users' T02Info rows, and other modes collect the
                ' rows for the login office. Either way the fetch times are sent as one
                ' "user:time" list, and the user IDs are kept for the per-user error and timeout
                ' rows.
                If pobjT02InfoTableAdapter.FillByDairinin(t03ReadDataSet.T02Info) >= 1 Then
                    'パラメータを生成
                    oshiraseJohoShutokuNichiji = pfnCreateUserIdOyobiOshiraseShutokuNichiji(t03ReadDataSet.T02Info)

                    'ユーザーIDリストの生成
                    For Each row As dstTransaction.T02InfoRow In t03ReadDataSet.T02Info.Rows
                        userIdList.Add(row.UserId)
                    Next
                End If
            Else
                If pobjT02InfoTableAdapter.FillByJigyoshoNo(t03ReadDataSet.T02Info, loginJigyoshoNo) >= 1 Then
                    'パラメータを生成
                    oshiraseJohoShutokuNichiji = pfnCreateUserIdOyobiOshiraseShutokuNichiji(t03ReadDataSet.T02Info)

                    'ユーザーIDリストの生成
                    For Each row As dstTransaction.T02InfoRow In t03ReadDataSet.T02Info.Rows
                        userIdList.Add(row.UserId)
                    Next
                End If
            End If

            '選択市町村リストの文字列化
            Dim selectShichosonBangoList As String = String.Empty
            If Not shichosonBangoList Is Nothing Then
                selectShichosonBangoList = String.Join(",", shichosonBangoList.ToArray)
            End If

            'パラメータを生成
            Dim parameters As New Dictionary(Of String, String)
            ' CStr on an enum yields its numeric value, so systemKbn carries the number of
            ' systemKubun, whereas the keys use enum member names through ToString.
            parameters.Add(RenkeiDataKey.oshiraseJouhouShutokuNichiji.ToString(), oshiraseJohoShutokuNichiji)
            parameters.Add(RenkeiDataKey.systemKbn.ToString(), CStr(systemKubun))
            parameters.Add(RenkeiDataKey.systemVersion.ToString(), systemVersion)
            parameters.Add(RenkeiDataKey.shichousonBangou.ToString(), selectShichosonBangoList)

            '強制通信フラグの判定
            Dim response As clsNetworkManager.Response = Nothing
            '強制通信がONの場合
            If kyoseiTsushinFlag Then
                ' A forced request waits up to 500000 ms and sends an empty user ID. A status
                ' other than Success rethrows the response's Exception to the caller instead of
                ' building a display table.
                response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.shinchakuJouhouShutoku,
                                                                  parameters,
                                                                  "",
                                                                  500000,
                                                                  True,
                                                                  False,
                                                                  AsyncMode.NotDisplay,
                                                                  True)
                If response Is Nothing Then
                    Return Nothing
                End If
                If Not response.WebExceptionStatus = Net.WebExceptionStatus.Success Then
                    Throw response.Exception
                End If
                '自動更新の場合
            Else
                ' The automatic poll uses a 15000 ms limit and does not throw for network
                ' problems; each failure kind below becomes a display table. The branch order
                ' matters: the proxy test must come before the generic SendFailure branch, and the
                ' maintenance test must come before the catch-all Exception branch.
                response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.shinchakuJouhouShutoku,
                    parameters,
                    "",
                    15000,
                    True,
                    False,
                    AsyncMode.NotDisplay,
                    False)

                'Responseの取得に失敗した場合（ネットワーク切断時、タイムアウト時）
                If response Is Nothing Then
                    ' Nothing here means no response object at all, and it is shown the same way
                    ' as a lost connection.
                    Return pfnCreateShinchakuJohoMisetsuzoku()
                End If

                ' A timeout builds one row per collected user, with a message naming the screen
                ' that fits the system kind.
                If response.WebExceptionStatus = Net.WebExceptionStatus.Timeout Then
                    '15秒後のタイムアウト処理
                    Return pfnCreateShinchakuJohoTimeOut(t03ReadDataSet.T02Info, loginJigyoshoNo, dairininMode, systemKubun)
                ElseIf response.WebExceptionStatus = Net.WebExceptionStatus.SendFailure AndAlso response.Exception.Message.Contains("プロキシ設定を取得できませんでした。" & vbCrLf & "プロキシが正しく設定されているか確認してください。") Then
                    'プロキシ設定エラー
                    Return pfnCreateShinchakuJohoWebException("プロキシ設定を取得できませんでした。" & vbCrLf & "プロキシが正しく設定されているか確認してください。")
                ElseIf response.WebExceptionStatus = Net.WebExceptionStatus.ConnectFailure OrElse
                    response.WebExceptionStatus = Net.WebExceptionStatus.ProtocolError OrElse
                    response.WebExceptionStatus = Net.WebExceptionStatus.SendFailure OrElse
                    response.WebExceptionStatus = Net.WebExceptionStatus.NameResolutionFailure Then
                    ' Connection, protocol, send and name-resolution failures are all shown as
                    ' disconnected.
                    Return pfnCreateShinchakuJohoMisetsuzoku()
                ElseIf response.WebExceptionStatus = Net.WebExceptionStatus.ReceiveFailure AndAlso
                    response.Exception.Message.Contains("ご迷惑をお掛けしています。" & vbCrLf &
                                                        "現在大変込み合っているか、メンテナンス中です。" & vbCrLf &
                                                        "しばらく経ってから、アクセスしてください。") Then
                    ' Maintenance is recognised only by this exact three-line server text with
                    ' CRLF breaks, and the message is shown as received.
                    Return pfnCreateShinchakuJohoMentenance(response.Exception.Message)
                ElseIf response.Exception IsNot Nothing Then
                    ' Any other exception shows its own message. When none of the tests match and
                    ' Exception is Nothing, processing continues with the response data.
                    Return pfnCreateShinchakuJohoWebException(response.Exception.Message)
                End If
            End If


            Dim serverDataSet As New dstShinchakuJouhouShutokuOfServer()
            'サーバーからの返却データを生成
            serverDataSet.Merge(response.DataSet, True, MissingSchemaAction.Ignore)

            ' The first ShoriKekkaJouhou row must exist, or reading it throws.
            Dim ketsuraKekkaCode As String = serverDataSet.ShoriKekkaJouhou(0).KekkaCode

            ' For result 0003, a forced request reports the server message in a dialog and returns
            ' Nothing, while an automatic poll gets a count-over table instead.
            If ketsuraKekkaCode = "0003" Then
                Dim messageNaiyou As String = serverDataSet.ShoriKekkaJouhou(0).MessageNaiyou
                Dim messageId As String = serverDataSet.ShoriKekkaJouhou(0).MessageId
                If kyoseiTsushinFlag Then
                    clsMessageBox.gfnShowErrorMessageOfNetwork(messageId, messageNaiyou)
                    Return Nothing
                Else
                    Return pfnCreateShinchakuJohoCountOver(messageNaiyou)
                End If
            ElseIf ketsuraKekkaCode = "0002" Then
                ' For result 0002 the split is the same, and an automatic poll gets one error row
                ' for the version line plus one row per collected user ID.
                Dim messageNaiyou As String = serverDataSet.ShoriKekkaJouhou(0).MessageNaiyou
                Dim messageId As String = serverDataSet.ShoriKekkaJouhou(0).MessageId
                If kyoseiTsushinFlag Then
                    clsMessageBox.gfnShowErrorMessageOfNetwork(messageId, messageNaiyou)
                    Return Nothing
                Else
                    Return pfnCreateShinchakuJohoError(serverDataSet, loginJigyoshoNo, dairininMode, userIdList)
                End If
            ElseIf ketsuraKekkaCode = "0001" Then
                'サーバーからの返却データテーブルの初期化
                Dim shinchakuJouhouShutokuJouhou As dstShinchakuJouhouShutokuOfServer.ShinchakuJouhouShutokuJouhouDataTable = serverDataSet.ShinchakuJouhouShutokuJouhou
                '正常終了の場合

                '請求期間内、期間外通信間隔の更新をレスポンスの内容に上書き
                If t03ReadDataSet.T03Info.Rows.Count >= 1 Then

                    ' TryParse guards each interval, so an unparsable value keeps the interval
                    ' already stored. In the insert branch below, the same failure stores 0.
                    Dim seikyuuKikannaiTsuushinKankaku As Integer = 0
                    If Integer.TryParse(shinchakuJouhouShutokuJouhou(0).SeikyuuKikannaiTsuushinKankaku, seikyuuKikannaiTsuushinKankaku) Then
                        t03ReadDataSet.T03Info(0).SeikyuKikannaiTsushinKankaku = seikyuuKikannaiTsuushinKankaku
                    End If
                    Dim seikyuuKikangaiTsuushinKankaku As Integer = 0
                    If Integer.TryParse(shinchakuJouhouShutokuJouhou(0).SeikyuuKikangaiTsuushinKankaku, seikyuuKikangaiTsuushinKankaku) Then
                        t03ReadDataSet.T03Info(0).SeikyuKikangaiTsushinKankaku = seikyuuKikangaiTsuushinKankaku
                    End If

                    Dim saishuShutokuNichiji As String = shinchakuJouhouShutokuJouhou(0).ShinchakuJouhouShutokuNichiji
                    t03ReadDataSet.T03Info(0).SaishuShutokuNichiji = saishuShutokuNichiji
                    ' Only the first 12 characters, yyyyMMddHHmm, are converted for display; a
                    ' value shorter than 12 characters throws.
                    Dim saishuShutokuNichijiWareki As String = clsDate.ConvertToWarekiString(DateTime.ParseExact(saishuShutokuNichiji.Substring(0, 12), "yyyyMMddHHmm", Nothing), WarekiDateFormat.yyyyMMddHHmm)
                    t03ReadDataSet.T03Info(0).SaishuShutokuNichijiDisp = saishuShutokuNichijiWareki
                    ' The comparison stamp is taken from the local clock, not from the server's
                    ' time. pfnIsJidoTsushin measures the interval from it in proxy mode, or when
                    ' the office has no notice rows. The server time is kept separately for
                    ' display.
                    t03ReadDataSet.T03Info(0).ComparSaishuShutokuNichiji = DateTime.Now.ToString("yyyyMMddHHmmss")
                    pobjT03InfoTableAdapter.Update(t03ReadDataSet.T03Info)
                Else
                    'Info更新
                    Dim t03InfoUpdate As New dstTransaction
                    ' The first successful poll creates the single T03Info row, with automatic
                    ' communication switched on.
                    Dim insertRow = t03InfoUpdate.T03Info.NewT03InfoRow()

                    '請求期間内、期間外通信間隔を設定
                    Dim seikyuuKikannaiTsuushinKankaku As Integer = 0
                    Integer.TryParse(shinchakuJouhouShutokuJouhou(0).SeikyuuKikannaiTsuushinKankaku, seikyuuKikannaiTsuushinKankaku)
                    insertRow.SeikyuKikannaiTsushinKankaku = seikyuuKikannaiTsuushinKankaku
                    Dim seikyuuKikangaiTsuushinKankaku As Integer = 0
                    Integer.TryParse(shinchakuJouhouShutokuJouhou(0).SeikyuuKikangaiTsuushinKankaku, seikyuuKikangaiTsuushinKankaku)
                    insertRow.SeikyuKikangaiTsushinKankaku = seikyuuKikangaiTsuushinKankaku

                    insertRow.JidoTsushinSettei = "1"

                    Dim saishuShutokuNichiji As String = shinchakuJouhouShutokuJouhou(0).ShinchakuJouhouShutokuNichiji
                    insertRow.SaishuShutokuNichiji = saishuShutokuNichiji
                    Dim saishuShutokuNichijiWareki As String = clsDate.ConvertToWarekiString(DateTime.ParseExact(saishuShutokuNichiji.Substring(0, 12), "yyyyMMddHHmm", Nothing), WarekiDateFormat.yyyyMMddHHmm)
                    insertRow.SaishuShutokuNichijiDisp = saishuShutokuNichijiWareki
                    insertRow.ComparSaishuShutokuNichiji = DateTime.Now.ToString("yyyyMMddHHmmss")
                    t03InfoUpdate.T03Info.AddT03InfoRow(insertRow)
                    pobjT03InfoTableAdapter.Update(t03InfoUpdate.T03Info)
                End If

                '最新バージョンテーブルの更新処理
                Dim saishinVersionJouhou As dstShinchakuJouhouShutokuOfServer.SaishinVersionJouhouDataTable = serverDataSet.SaishinVersionJouhou
                If saishinVersionJouhou.Rows.Count >= 1 Then
                    '最新バージョン情報内容の更新
                    Dim T03VersionUp As New dstTransaction
                    Dim seikyuMsg As String = saishinVersionJouhou(0).SaishinVersionMessage
                    ' Only the first version row's message is stored, as a new row in a fresh
                    ' table.
                    T03VersionUp.T03Version.AddT03VersionRow(seikyuMsg)
                    pobjT03VersionTableAdapter.Update(T03VersionUp.T03Version)
                End If

                'お知らせテーブルの更新処理
                Dim oshiraseKoushinJouhou As dstShinchakuJouhouShutokuOfServer.OshiraseKoushinJouhouDataTable = serverDataSet.OshiraseKoushinJouhou
                If oshiraseKoushinJouhou.Rows.Count >= 1 Then


                    '新着情報取得結果からループ
                    Dim T03OshiraseUp As New dstTransaction
                    ' A row with UserIdSakujoFlag "1" is handed to
                    ' clsDataCommon.deleteTransactionDataByUserId, and no T03Oshirase row is
                    ' written for it. Other rows are written one at a time: each is added, saved
                    ' immediately and then cleared from the table, so the next Update sends only
                    ' the next row.
                    For Each row As dstShinchakuJouhouShutokuOfServer.OshiraseKoushinJouhouRow In oshiraseKoushinJouhou.Rows
                        'ユーザーID削除フラグがONの場合
                        If row.UserIdSakujoFlag = "1" Then
                            '登録済みのユーザーID配下の全てのデータを削除
                            clsDataCommon.deleteTransactionDataByUserId(row.UserId)
                        Else
                            '対象お知らせ情報内容の更新
                            Dim insertRow = T03OshiraseUp.T03Oshirase.NewT03OshiraseRow

                            insertRow.UserID = row.UserId
                            insertRow.ShinchakuOshiraseMessage = row.ShinchakuOshiraseMessage
                            ' Every user's row carries the same fetch time, taken from the first
                            ' ShinchakuJouhouShutokuJouhou row.
                            Dim saishuShutokuNichiji As String = shinchakuJouhouShutokuJouhou(0).ShinchakuJouhouShutokuNichiji
                            insertRow.SaishuShutokuNichiji = saishuShutokuNichiji
                            Dim saishuShutokuNichijiWareki As String = clsDate.ConvertToWarekiString(DateTime.ParseExact(saishuShutokuNichiji.Substring(0, 12), "yyyyMMddHHmm", Nothing), WarekiDateFormat.yyyyMMddHHmm)
                            insertRow.SaishuShutokuNichijiDisp = saishuShutokuNichijiWareki


                            '都道府県の設定
                            'ユーザーが事業所番号の場合のみ設定する
                            If Not dairininMode AndAlso clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(loginJigyoshoNo) Then
                                ' Prefecture columns are set only outside proxy mode, only for
                                ' offices that clsTSUtil accepts by number, and only when both the
                                ' code and the name derived from the user ID are non-empty.
                                Dim todofukenCode As String = pfnCreateTodofukenCodeForUserId(row.UserId)
                                Dim todofukenName As String = pfnCreateTodofukenForUserId(row.UserId)

                                If Not String.IsNullOrEmpty(todofukenCode) AndAlso
                                    Not String.IsNullOrEmpty(todofukenName) Then
                                    insertRow.TodofukenCode = todofukenCode
                                    insertRow.TodofukenName = todofukenName
                                End If
                            End If
                            ' The local clock is used again here; pfnIsJidoTsushin reads this
                            ' stamp from the office's row with the oldest fetch time.
                            insertRow.ComparSaishuShutokuNichiji = Date.Now.ToString("yyyyMMddHHmmss")
                            T03OshiraseUp.T03Oshirase.AddT03OshiraseRow(insertRow)
                            pobjT03OshiraseTableAdapter.Update(T03OshiraseUp.T03Oshirase)
                            T03OshiraseUp.T03Oshirase.Clear()
                        End If

                    Next

                End If

                '単位数表マスタの更新処理
                Dim taniSuuhyouKoushinJouhou As dstShinchakuJouhouShutokuOfServer.TaniSuuhyouKoushinJouhouDataTable = serverDataSet.TaniSuuhyouKoushinJouhou
                If taniSuuhyouKoushinJouhou.Rows.Count >= 1 Then
                    '単位数表マスタの更新
                    Dim t03Up As New dstTransaction
                    ' The server rows are copied into T03Tanisu, ignoring columns that T03Tanisu
                    ' lacks, and the adapter Update then writes the table.
                    t03Up.T03Tanisu.Merge(taniSuuhyouKoushinJouhou, True, MissingSchemaAction.Ignore)
                    pobjT03TanisuTableAdapter.Update(t03Up.T03Tanisu)
                End If

                ' Success rebuilds the display table from the local tables just written, not from
                ' the response.
                Return pfnCreateShinchakuJoho(loginJigyoshoNo, dairininMode)
            End If
            ' A result code other than 0001, 0002 and 0003 returns Nothing, and no local write has
            ' happened on that path.
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' 新着情報のソート対象のカラム名を取得する
    ''' </summary>
    ''' <param name="isDairininMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfnGetShinchakuSortColumnName(ByVal isDairininMode As Boolean) As String
        Dim sortColumnName As String = String.Empty
        If isDairininMode Then
            sortColumnName = pobjDstTransaction.T03.UserIdColumn.ColumnName
        Else
            sortColumnName = pobjDstTransaction.T03.TodofukenCodeColumn.ColumnName
        End If
        Return sortColumnName
    End Function

    ''' <summary>
    ''' 自動通信の設定状態を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfnShinchakuIsJidoTsuchin() As Boolean
        ' With no T03Info row the setting counts as on, matching gsbShinchakuJohoShutoku, which
        ' polls when the row is missing. Once the row exists, only a stored "1" means on.
        Dim isJidoTsuchin As Boolean = True
        If pobjT03InfoTableAdapter.Fill(pobjDstTransaction.T03Info) >= 1 Then
            isJidoTsuchin = (pobjDstTransaction.T03Info(0).JidoTsushinSettei = "1")
        End If

        Return isJidoTsuchin
    End Function

    ''' <summary>
    ''' 自動通信の設定状態を更新する
    ''' </summary>
    ''' <param name="isJidoTsushin"></param>
    ''' <remarks></remarks>
    Public Sub gsbUpdateShinchakuJidoTsushin(ByVal isJidoTsushin As Boolean)

        ' The shared T03Info table is filled again before editing, so the change is made against
        ' the stored row.
        Dim t03InfoDataTable As dstTransaction.T03InfoDataTable = pobjDstTransaction.T03Info
        pobjT03InfoTableAdapter.Fill(t03InfoDataTable)

        Dim t03InfoRow As dstTransaction.T03InfoRow = Nothing
        If t03InfoDataTable.Rows.Count >= 1 Then
            t03InfoRow = t03InfoDataTable(0)
        Else
            '行が存在しない場合は行の生成、設定
            t03InfoRow = t03InfoDataTable.NewT03InfoRow
            ' A missing row is created with zero intervals and empty times. With an empty
            ' comparison stamp, pfnIsJidoTsushin measures from DateTime.MinValue, so the next
            ' check finds a poll due whenever the setting is "1".
            t03InfoRow.SeikyuKikannaiTsushinKankaku = 0
            t03InfoRow.SeikyuKikangaiTsushinKankaku = 0
            t03InfoRow.SaishuShutokuNichiji = String.Empty
            t03InfoRow.SaishuShutokuNichijiDisp = String.Empty
            t03InfoRow.ComparSaishuShutokuNichiji = String.Empty
            t03InfoDataTable.Rows.Add(t03InfoRow)
        End If

        '真なら自動通信有にする
        If isJidoTsushin Then
            t03InfoRow.JidoTsushinSettei = "1"
        Else
            t03InfoRow.JidoTsushinSettei = "0"
        End If

        pobjT03InfoTableAdapter.Update(t03InfoDataTable)

    End Sub

    ''' <summary>
    ''' 最終取得日時取得：未取得なら-を返す
    ''' </summary>
    ''' <param name="isDairininMode">代理人モードならTrue</param>
    ''' <param name="seirekiMode">西暦モードならTrue</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfnGetShinchakuSaishuShutokuNichiji(ByVal isDairininMode As Boolean, Optional ByVal seirekiMode As Boolean = False) As String
        ' The result starts as "-" and stays "-" when nothing usable is stored. The emptiness test
        ' looks at the display column, even in seireki mode, where the raw yyyyMMddHHmmss value is
        ' returned.
        Dim saishuShutokuNichiji As String = GCstrSaishuShutokuNichijiOfEmpty

        'T03Infoの値を取得
        If pobjT03InfoTableAdapter.Fill(pobjDstTransaction.T03Info) >= 1 Then
            If Not String.IsNullOrEmpty(pobjDstTransaction.T03Info(0).SaishuShutokuNichijiDisp) Then
                If seirekiMode Then
                    saishuShutokuNichiji = pobjDstTransaction.T03Info(0).SaishuShutokuNichiji
                Else
                    saishuShutokuNichiji = pobjDstTransaction.T03Info(0).SaishuShutokuNichijiDisp
                End If
            End If
        End If

        '代理人モード以外は、事業所のお知らせの最終取得日時で上書き
        If Not isDairininMode Then
            ' Outside proxy mode, the office's notice rows override the T03Info value.
            ' GetMinRowData on SaishuShutokuNichiji picks the oldest fetch among the office's
            ' users, so the least recent time is shown. The emptiness check before that looks only
            ' at the first filled row.
            If pobjT03OshiraseTableAdapter.FillByJigyoshoNo(pobjDstTransaction.T03Oshirase, clsTSLoginData.LoginJigyoshoNo) >= 1 Then

                If Not String.IsNullOrEmpty(pobjDstTransaction.T03Oshirase(0).SaishuShutokuNichijiDisp) Then
                    Dim oshiraseSaishuShutokuNichiji As String = pobjDstTransaction.T03Oshirase.SaishuShutokuNichijiColumn.ColumnName
                    Dim oldestOshirase As dstTransaction.T03OshiraseRow = clsTSUtil.GetMinRowData(Of dstTransaction.T03OshiraseRow)(pobjDstTransaction.T03Oshirase, oshiraseSaishuShutokuNichiji)

                    If Not oldestOshirase Is Nothing Then
                        If Not String.IsNullOrEmpty(oldestOshirase.SaishuShutokuNichijiDisp) Then
                            If seirekiMode Then
                                saishuShutokuNichiji = oldestOshirase.SaishuShutokuNichiji
                            Else
                                saishuShutokuNichiji = oldestOshirase.SaishuShutokuNichijiDisp
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return saishuShutokuNichiji
    End Function

    ''' <summary>
    ''' 請求期間内・期間外の通信間隔を取得する（毎月1日～10日を請求期間内とする）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfnGetShinchakuTsuchinKankaku() As Integer
        ' Returns 0 when no T03Info row exists. Days 1 to 10 of the current month use the
        ' in-period interval and every other day uses the out-of-period one; pfnIsJidoTsushin
        ' treats the value as minutes.
        Dim tsushinKankaku As Integer = 0
        '通信間隔の設定を取得
        If pobjT03InfoTableAdapter.Fill(pobjDstTransaction.T03Info) >= 1 Then

            '１日～１０日は請求期間内
            If 1 <= System.DateTime.Now.Day AndAlso System.DateTime.Now.Day <= 10 Then
                tsushinKankaku = pobjDstTransaction.T03Info(0).SeikyuKikannaiTsushinKankaku
            Else
                tsushinKankaku = pobjDstTransaction.T03Info(0).SeikyuKikangaiTsushinKankaku
            End If
        End If
        Return tsushinKankaku
    End Function

    ''' <summary>
    ''' 単位数表マスタのDataTableを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfnGetShinchakuTanisuDataTable() As dstTransaction.T03TanisuDataTable
        ' The shared table is filled again and returned by reference, so a later call on the same
        ' instance changes a table the caller may still hold.
        pobjT03TanisuTableAdapter.Fill(pobjDstTransaction.T03Tanisu)
        Return pobjDstTransaction.T03Tanisu
    End Function

    ''' <summary>
    ''' 自動通信可否の取得
    ''' </summary>
    ''' <param name="T03Info"></param>
    ''' <param name="dairininMode"></param>
    ''' <param name="loginJigyoshoNo"></param>
    ''' <returns>自動通信を行う場合はTrue</returns>
    ''' <remarks></remarks>
    Private Function pfnIsJidoTsushin(ByVal T03Info As dstTransaction.T03InfoRow, ByVal dairininMode As Boolean, ByVal loginJigyoshoNo As String) As Boolean
        ' The interval is measured from a comparison stamp. In proxy mode it is the one in
        ' T03Info; otherwise it is the one on the office's notice row with the oldest
        ' SaishuShutokuNichiji, falling back to T03Info when the office has no notice rows. A
        ' missing stamp leaves DateTime.MinValue, which makes the poll due at once.
        Dim isJidoTsushin As String = T03Info.JidoTsushinSettei
        Dim comparSaishuShutokuNichiji As DateTime = DateTime.MinValue

        If dairininMode Then
            Dim saishuShutokuNichiji As String = T03Info.ComparSaishuShutokuNichiji

            If Not String.IsNullOrEmpty(saishuShutokuNichiji) Then
                comparSaishuShutokuNichiji = DateTime.ParseExact(saishuShutokuNichiji, "yyyyMMddHHmmss", Nothing)
            End If
        Else
            Dim t03ReadDataSet As New dstTransaction

            If pobjT03OshiraseTableAdapter.FillByJigyoshoNo(t03ReadDataSet.T03Oshirase, loginJigyoshoNo) >= 1 Then
                Dim columnName As String = t03ReadDataSet.T03Oshirase.SaishuShutokuNichijiColumn.ColumnName
                Dim row As dstTransaction.T03OshiraseRow = clsTSUtil.GetMinRowData(Of dstTransaction.T03OshiraseRow)(t03ReadDataSet.T03Oshirase, columnName)

                If Not row.IsComparSaishuShutokuNichijiNull Then
                    ' A null stamp on the chosen row is skipped; a non-null stamp that is not
                    ' exactly 14 digits makes ParseExact throw.
                    comparSaishuShutokuNichiji = DateTime.ParseExact(row.ComparSaishuShutokuNichiji, "yyyyMMddHHmmss", Nothing)
                End If
            Else
                Dim saishuShutokuNichiji As String = T03Info.ComparSaishuShutokuNichiji

                If Not String.IsNullOrEmpty(saishuShutokuNichiji) Then
                    comparSaishuShutokuNichiji = DateTime.ParseExact(saishuShutokuNichiji, "yyyyMMddHHmmss", Nothing)
                End If
            End If
        End If

        Dim isJidoTsushinJudge As Boolean = False
        Dim intervalKikangaikan As Integer = 0
        Dim beforeAddDate As DateTime = DateTime.MinValue

        ' Worked example: setting "1", today the 5th, in-period interval 30, stamp 10:00. The due
        ' time is 10:30, so the result is False at 10:29 and True from 10:30 on. If the clock
        ' reads earlier than the stamp, say 09:00 after a clock change, the result is also True. A
        ' negative interval, or a setting other than "1", gives False.
        If isJidoTsushin = "1" Then
            '請求期間内、期間外判定
            If DateTime.Today.Day <= 10 Then
                intervalKikangaikan = T03Info.SeikyuKikannaiTsushinKankaku
            Else
                intervalKikangaikan = T03Info.SeikyuKikangaiTsushinKankaku
            End If

            '請求期間内・期間外通信間隔の取得に失敗したときは何もしない。
            '単位は分
            If intervalKikangaikan >= 0 Then
                beforeAddDate = DateAdd(DateInterval.Minute, intervalKikangaikan, comparSaishuShutokuNichiji)
                '現在時間が最終取得日時＋通信間隔を越えていれば、自動通信可否をTRUEで返す
                '現在時間が最終取得日時より前の場合も自動通信可否をTRUEで返す
                If (DateTime.Compare(DateTime.Now, beforeAddDate) >= 0) OrElse
                   (DateTime.Compare(DateTime.Now, comparSaishuShutokuNichiji) < 0) Then
                    isJidoTsushinJudge = True
                End If
            End If
        End If

        Return isJidoTsushinJudge

    End Function

    ''' <summary>
    ''' 「userId:お知らせ情報取得日時」のリストを作成する。
    ''' </summary>
    ''' <param name="dataTable">お知らせ情報管理データテーブル</param>
    ''' <returns>ユーザーID:oshiraseJohoShutokuNichiji</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateUserIdOyobiOshiraseShutokuNichiji(ByVal dataTable As dstTransaction.T02InfoDataTable) As String

        ' Rows U1 with time T1 and U2 with time T2 give "U1:T1,U2:T2". An empty table gives an
        ' empty string.
        Dim list As New List(Of String)
        For Each row As dstTransaction.T02InfoRow In dataTable.Rows
            list.Add(row.UserId & ":" & row.SaishuShutokuNichiji)
        Next
        Return String.Join(",", list.ToArray)

    End Function

    Private Function pfnCreateShinchakuJoho(ByVal loginJigyoshoNo As String, ByVal dairininMode As Boolean) As DataTable
        Dim dstTransaction As New dstTransaction

        '代理人モードの場合
        If dairininMode Then
            ' Builds the display table from local data only. The proxy view and the office view
            ' both produce version and notice rows from the local T03 tables.
            FillByDairinin(dstTransaction.T03)
        Else
            '事業所番号が一致する新着情報をFill
            FillByJigyoshoNo(dstTransaction.T03, loginJigyoshoNo)
        End If

        Return dstTransaction.T03
    End Function

    ''' <summary>
    ''' Server line breaks are removed first, then a CRLF is inserted before each label. For
    ''' example, "Text データ件数：120 最大件数：100" becomes three lines, with the count and the maximum each
    ''' starting a new line.
    ''' </summary>
    Private Function pfnCreateShinchakuJohoCountOver(ByVal messageNaiyou As String) As DataTable
        messageNaiyou = messageNaiyou.Replace(vbCr, "").Replace(vbLf, "")
        messageNaiyou = messageNaiyou.Replace("データ件数：", vbCrLf & "データ件数：").Replace("最大件数：", vbCrLf & "最大件数：")
        Dim dstTransaction As New dstTransaction
        Dim insertRow = dstTransaction.T03.NewT03Row()
        ' A single notice row with the fixed user ID and prefecture code used by the synthetic
        ' rows, marked T03Error in ResultInfo.
        insertRow.UserId = "HD9999999999"
        insertRow.TodofukenCode = "99"
        insertRow.ShinchakuTitle = "お知らせ"
        insertRow.ShinchakuData = pfnConvCRLF(messageNaiyou)
        insertRow.ResultInfo = "T03Error"

        dstTransaction.T03.AddT03Row(insertRow)

        Return dstTransaction.T03
    End Function

    Private Function pfnCreateShinchakuJohoMentenance(ByVal message As String) As DataTable
        Dim dstTransaction As New dstTransaction
        dstTransaction.T03.NewT03Row()
        ' The version row is added first and is the one marked T03Error. The notice row added
        ' after it carries the same message with no ResultInfo value.
        dstTransaction.T03.AddT03Row(pfnCreateT03RowForSaishinVersion(dstTransaction.T03.NewT03Row(), message))
        dstTransaction.T03(0).ResultInfo = "T03Error"

        Dim insertRow = dstTransaction.T03.NewT03Row()
        insertRow.UserId = "HD9999999999"
        insertRow.TodofukenCode = "99"
        insertRow.ShinchakuTitle = "お知らせ"
        insertRow.ShinchakuData = pfnConvCRLF(message)
        dstTransaction.T03.AddT03Row(insertRow)

        Return dstTransaction.T03

    End Function

    Private Function pfnCreateShinchakuJohoMisetsuzoku() As DataTable
        Dim dstTransaction As New dstTransaction
        '最新バージョン行を作成
        dstTransaction.T03.NewT03Row()
        ' Both messages format the E0056 label, each with its own phrase: one for the version row
        ' and one for the notice row. Only the version row at index 0 is marked T03Error.
        Dim saihinNoshinchakuMisetsuzokuMessage As String = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0056), "最新バージョンが取得")
        dstTransaction.T03.AddT03Row(pfnCreateT03RowForSaishinVersion(dstTransaction.T03.NewT03Row(), saihinNoshinchakuMisetsuzokuMessage))
        dstTransaction.T03(0).ResultInfo = "T03Error"

        'ネットワークに接続できない状態で新着のお知らせ情報を取得できませんでした。
        Dim oshiraseNoshinchakuMisetsuzokuMessage As String = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0056), "新着のお知らせ情報が取得")

        'お知らせ行を作成
        Dim insertRow = dstTransaction.T03.NewT03Row()
        insertRow.UserId = "HD9999999999"
        insertRow.TodofukenCode = "99"
        insertRow.ShinchakuTitle = "お知らせ"
        insertRow.ShinchakuData = pfnConvCRLF(oshiraseNoshinchakuMisetsuzokuMessage)
        dstTransaction.T03.AddT03Row(insertRow)

        Return dstTransaction.T03
    End Function

    Private Function pfnCreateShinchakuJohoTimeOut(ByVal dataTable As dstTransaction.T02InfoDataTable, ByVal loginJigyoshoNo As String, ByVal dairininMode As Boolean, ByVal systemKubun As SystemKubun) As DataTable
        Dim dstTransaction As New dstTransaction
        '最新バージョン行を作成
        dstTransaction.T03.NewT03Row()
        ' The screen name in the message depends on the system kind: one name for KaigoNyuryoku
        ' and another for every other kind. The same choice is repeated for each per-user row.
        Dim saihinNoshinchakuTimeoutMessage As String = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0057),
                                                                        "新着情報画面を表示")
        'システム区分により表示する画面名を切り替える
        If Not systemKubun = SystemKubun.KaigoNyuryoku Then
            saihinNoshinchakuTimeoutMessage = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0057),
                                                           "詳細メニュー画面を表示")
        End If

        dstTransaction.T03.AddT03Row(pfnCreateT03RowForSaishinVersion(dstTransaction.T03.NewT03Row(), saihinNoshinchakuTimeoutMessage))
        dstTransaction.T03(0).ResultInfo = "T03Error"

        'お知らせ情報管理の件数分ループ
        If dataTable.Rows.Count >= 1 Then
            ' One row is built for each T02Info row collected by the caller. Each row's title
            ' carries the proxy or billing-prefecture header for that user.
            For Each row As dstTransaction.T02InfoRow In dataTable.Rows
                Dim hedder As String = pfnCreateShinchakuOshiraseHedder(loginJigyoshoNo, row.UserId, dairininMode)

                Dim oshiraseNoshinchakuTimeoutMessage As String =
                    String.Format(
                        clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0057),
                        "新着情報画面を表示")

                'システム区分により表示する画面名を切り替える
                If Not systemKubun = SystemKubun.KaigoNyuryoku Then
                    oshiraseNoshinchakuTimeoutMessage = String.Format(
                        clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0057),
                            "詳細メニュー画面を表示")
                End If

                Dim insertRow = dstTransaction.T03.NewT03Row()
                insertRow.UserId = row.UserId
                insertRow.TodofukenCode = pfnCreateTodofukenCodeForUserId(row.UserId)
                insertRow.ShinchakuTitle = hedder
                insertRow.ShinchakuData = pfnConvCRLF(oshiraseNoshinchakuTimeoutMessage)
                dstTransaction.T03.AddT03Row(insertRow)
            Next
        Else
            ' With no T02Info rows at all, a single placeholder notice row with the I0006 text is
            ' added instead.
            dstTransaction.T03.AddT03Row(pfnCreateT03RowForOshiraseMishutoku(dstTransaction.T03.NewT03Row()))
        End If

        Return dstTransaction.T03

    End Function

    Private Function pfnCreateShinchakuJohoError(ByVal dataSet As dstShinchakuJouhouShutokuOfServer, ByVal loginJigyoshoNo As String, ByVal dairininMode As Boolean, ByVal userIdList As List(Of String)) As DataTable
        Dim dstTransaction As New dstTransaction

        Dim shougaiNo As String = "障害管理番号"

        ' E0058 is formatted with a phrase and the server's message. When the result contains the
        ' incident-number text, its line breaks are stripped so the message stays on one line.
        Dim saihinNoshinchakuKanryoMessage As String = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0058), "最新バージョン取得", dataSet.ShoriKekkaJouhou(0).MessageNaiyou)
        If saihinNoshinchakuKanryoMessage.Contains(shougaiNo) Then
            saihinNoshinchakuKanryoMessage = saihinNoshinchakuKanryoMessage.Replace(vbCr, "").Replace(vbLf, "")
        End If

        dstTransaction.T03.AddT03Row(pfnCreateT03RowForSaishinVersion(dstTransaction.T03.NewT03Row(), saihinNoshinchakuKanryoMessage))
        dstTransaction.T03(0).ResultInfo = "T03Error"

        If userIdList.Count >= 1 Then
            For Each userId As String In userIdList
                Dim hedder As String = pfnCreateShinchakuOshiraseHedder(loginJigyoshoNo, userId, dairininMode)

                Dim oshiraseNoshinchakuKanryoMessage As String = String.Format(clsLabeledEnumAttribute.GetLabel(ErrorMessage.E0058), "新着のお知らせ取得", dataSet.ShoriKekkaJouhou(0).MessageNaiyou)
                If oshiraseNoshinchakuKanryoMessage.Contains(shougaiNo) Then
                    oshiraseNoshinchakuKanryoMessage = oshiraseNoshinchakuKanryoMessage.Replace(vbCr, "").Replace(vbLf, "")
                End If

                Dim insertRow = dstTransaction.T03.NewT03Row()
                insertRow.UserId = userId
                insertRow.TodofukenCode = pfnCreateTodofukenCodeForUserId(userId)
                insertRow.ShinchakuTitle = hedder
                ' In the per-user rows the line breaks are stripped again unconditionally, so
                ' these rows keep none of the server's own breaks. Only ~CR markers expanded by
                ' pfnConvCRLF produce new lines.
                insertRow.ShinchakuData = pfnConvCRLF(oshiraseNoshinchakuKanryoMessage.Replace(vbCr, "").Replace(vbLf, ""))
                dstTransaction.T03.AddT03Row(insertRow)
            Next
        Else
            dstTransaction.T03.AddT03Row(pfnCreateT03RowForOshiraseMishutoku(dstTransaction.T03.NewT03Row()))
        End If

        Return dstTransaction.T03
    End Function

    ''' <summary>
    ''' A single notice row marked T03Error. Unlike the version-error tables, no version row comes
    ''' before it.
    ''' </summary>
    Private Function pfnCreateShinchakuJohoWebException(ByVal message As String) As DataTable
        Dim dstTransaction As New dstTransaction
        'お知らせ行を作成
        Dim insertRow = dstTransaction.T03.NewT03Row()

        insertRow.UserId = "HD9999999999"
        insertRow.TodofukenCode = "99"
        insertRow.ShinchakuTitle = "お知らせ"
        insertRow.ShinchakuData = pfnConvCRLF(message)
        insertRow.ResultInfo = "T03Error"
        dstTransaction.T03.AddT03Row(insertRow)

        Return dstTransaction.T03
    End Function

    ''' <summary>
    ''' All three text columns carry MISHORI, the marker that gsbShinchakuJohoShutoku returns when
    ''' no poll is due.
    ''' </summary>
    Private Function pfnCreateShoriNothing() As DataTable
        Dim dstTransaction As New dstTransaction
        Dim insertRow = dstTransaction.T03.NewT03Row()

        insertRow.UserId = "HD9999999999"
        insertRow.TodofukenCode = "99"
        insertRow.ShinchakuTitle = "MISHORI"
        insertRow.ShinchakuData = "MISHORI"
        insertRow.ResultInfo = "MISHORI"
        dstTransaction.T03.AddT03Row(insertRow)

        Return dstTransaction.T03
    End Function

    ''' <summary>
    ''' Example: proxy mode with user U1 gives "お知らせ" + CRLF + "代理人:U1". For an office that
    ''' clsTSUtil accepts, the prefecture name derived from the user ID is appended instead; when
    ''' that name is empty, the header stays "お知らせ".
    ''' </summary>
    Private Function pfnCreateShinchakuOshiraseHedder(ByVal jigyoshoNo As String, ByVal userId As String, ByVal dairininMode As Boolean) As String
        Dim hedder As String = "お知らせ"
        '代理人モードの場合
        If dairininMode Then
            hedder &= vbCrLf & "代理人:" & userId
        Else
            '事業所番号の場合は請求先の都道府県名を付加する
            If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(jigyoshoNo) Then
                Dim todofukenName As String = pfnCreateTodofukenForUserId(userId)
                If Not String.IsNullOrEmpty(todofukenName) Then
                    hedder &= vbCrLf & "請求先:" & todofukenName
                End If
            End If

        End If

        Return hedder
    End Function

    ''' <summary>
    ''' Version rows have an empty user ID and prefecture code, which sets them apart from the
    ''' fixed-ID placeholder rows and from per-user rows.
    ''' </summary>
    Private Function pfnCreateT03RowForSaishinVersion(ByVal t03Row As dstTransaction.T03Row, ByVal saishinVerMsg As String) As dstTransaction.T03Row
        t03Row.UserId = ""
        t03Row.TodofukenCode = ""
        t03Row.ShinchakuTitle = "最新バージョン"
        t03Row.ShinchakuData = pfnConvCRLF(saishinVerMsg)

        Return t03Row
    End Function

    ''' <summary>
    ''' Placeholder notice row used when no notice data exists, with the I0006 label as its text.
    ''' </summary>
    Private Function pfnCreateT03RowForOshiraseMishutoku(ByVal t03Row As dstTransaction.T03Row) As dstTransaction.T03Row
        t03Row.UserId = "HD9999999999"
        t03Row.TodofukenCode = "99"
        t03Row.ShinchakuTitle = "お知らせ"
        t03Row.ShinchakuData = pfnConvCRLF(clsLabeledEnumAttribute.GetLabel(InfomationMessage.I0006))
        Return t03Row
    End Function

    ''' <summary>事業所番号にて新着情報を取得する</summary>
    ''' <param name="dataTable">T03DataTable</param>
    ''' <param name="astrJigyoshoNo">事業所番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function FillByJigyoshoNo(ByVal dataTable As dstTransaction.T03DataTable, ByVal astrJigyoshoNo As String) As Integer

        ' Nothing throws, while an empty string returns an empty table and 0. The table is cleared
        ' before anything is added, so it never keeps rows from a previous fill.
        If astrJigyoshoNo Is Nothing Then
            Throw New ArgumentNullException("事業所番号は省略不可です。")
        Else
            '事業所番号が一致する新着情報を取得
            dataTable.Clear()

            If Not astrJigyoshoNo.Equals(String.Empty) Then
                Dim dstTransaction As New dstTransaction
                'バージョン情報があれば追加
                If pobjT03VersionTableAdapter.Fill(dstTransaction.T03Version) = 1 Then
                    ' The version row is added only when exactly one T03Version row exists; zero
                    ' or several rows give no version row.
                    dataTable.AddT03Row(pfnCreateT03RowForSaishinVersion(dataTable.NewT03Row(), dstTransaction.T03Version(0).NewVersionMessage))
                End If

                If pobjT03OshiraseTableAdapter.FillByJigyoshoNo(dstTransaction.T03Oshirase, astrJigyoshoNo) > 0 Then
                    For Each row As dstTransaction.T03OshiraseRow In dstTransaction.T03Oshirase.Rows
                        Dim hedder As String = String.Empty
                        If row.IsTodofukenNameNull Then
                            hedder = "お知らせ"
                        Else
                            hedder = "お知らせ" & vbCrLf & "請求先:" & row.TodofukenName
                        End If
                        Dim insertRow = dataTable.NewT03Row()
                        insertRow.UserId = row.UserID
                        insertRow.TodofukenCode = pfnCreateTodofukenCodeForUserId(row.UserID)
                        insertRow.ShinchakuTitle = hedder
                        insertRow.ShinchakuData = pfnConvCRLF(row.ShinchakuOshiraseMessage)
                        dataTable.AddT03Row(insertRow)
                    Next
                ElseIf dataTable.Rows.Count > 0 Then
                    ' The placeholder is added only when the version row was added and no notice
                    ' rows exist. With neither, the table stays empty and 0 is returned.
                    dataTable.AddT03Row(pfnCreateT03RowForOshiraseMishutoku(dataTable.NewT03Row()))
                End If
            End If

        End If

        Return dataTable.Rows.Count
    End Function

    ''' <summary>代理人モードの時の新着情報を取得する</summary>
    ''' <param name="dataTable">T03DataTable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function FillByDairinin(ByVal dataTable As dstTransaction.T03DataTable) As Integer

        ' Same layout as FillByJigyoshoNo, except that the table is cleared unconditionally and
        ' every notice row is shown under a proxy header with its user ID.
        dataTable.Clear()
        Dim dstTransaction As New dstTransaction

        '最新バージョン情報があれば追加
        If pobjT03VersionTableAdapter.Fill(dstTransaction.T03Version) = 1 Then
            dataTable.AddT03Row(pfnCreateT03RowForSaishinVersion(dataTable.NewT03Row(), dstTransaction.T03Version(0).NewVersionMessage))

        End If


        If pobjT03OshiraseTableAdapter.FillByDairinin(dstTransaction.T03Oshirase) > 0 Then
            For Each row As dstTransaction.T03OshiraseRow In dstTransaction.T03Oshirase.Rows
                Dim hedder As String = "お知らせ" & vbCrLf & "代理人:" & row.UserID
                Dim insertRow = dataTable.NewT03Row()

                insertRow.UserId = row.UserID
                insertRow.TodofukenCode = pfnCreateTodofukenCodeForUserId(row.UserID)
                insertRow.ShinchakuTitle = hedder
                insertRow.ShinchakuData = pfnConvCRLF(row.ShinchakuOshiraseMessage)
                dataTable.AddT03Row(insertRow)
            Next
        ElseIf dataTable.Rows.Count > 0 Then
            dataTable.AddT03Row(pfnCreateT03RowForOshiraseMishutoku(dataTable.NewT03Row()))
        End If

        Return dataTable.Rows.Count
    End Function

#End Region

#Region "点検情報の取得処理"

    ''' <summary>
    ''' 送信済みの請求情報（点検情報）を取得・解凍する
    ''' </summary>
    ''' <param name="loginJigyoshoNo">ログイン事業所番号</param>
    ''' <param name="dairininMode">代理人モードの選択なら真</param>
    ''' <param name="seikyuNengetsu">請求年月(yyyyMM)</param>
    ''' <param name="seikyusakiCode">請求先コード</param>
    ''' <param name="userId">ユーザーID</param>
    ''' <returns>サーバーから返されたレスポンスの内容を取り出して格納したデータセット</returns>
    ''' <remarks></remarks>
    Public Function gfnTenkenJohoShutoku(
        loginJigyoshoNo As String, dairininMode As Boolean, seikyuNengetsu As String, seikyusakiCode As String,
        Optional userId As String = Nothing, Optional ByRef saveUserId As String = Nothing) As DataSet

        'オフライン状態の場合は、何もしない
        If Not NetworkInterface.GetIsNetworkAvailable() Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E0056, "送信済みの請求情報が取得")
            Return Nothing
        End If

        Dim loginData As clsS1LoginUtil.LoginData = clsS1LoginUtil.CreateLoginData(dairininMode, SoshinKubun.Shutoku, loginJigyoshoNo, seikyusakiCode, userId)

        'パラメータを生成
        Dim parameters As New Dictionary(Of String, String)
        parameters.Add(RenkeiDataKey.seikyuuNengetsu.ToString(), seikyuNengetsu)
        parameters.Add(RenkeiDataKey.jigyoushoNo.ToString(), loginJigyoshoNo)
        parameters.Add(RenkeiDataKey.seikyusakiCode.ToString(), seikyusakiCode)

        'レスポンスを取得
        Dim response As clsNetworkManager.Response = clsNetworkManager.gfnDenshiSeikyuRenkei(ProcessName.tenkenJouhouShutoku,
                                                                                             parameters,
                                                                                             loginData.UserId,
                                                                                             500000,
                                                                                             loginData.DisabledUserId,
                                                                                             True,
                                                                                             AsyncMode.NotDisplay,
                                                                                             True)

        '通信タイムアウト、通信失敗時or例外が発生した場合は、処理終了
        If (response Is Nothing) OrElse (response.Exception IsNot Nothing) Then
            ' The ByRef saveUserId is assigned only after this check, so on failure it keeps the
            ' value the caller passed in.
            Return Nothing
        End If

        'レスポンスからのユーザーIDを引数にセット
        saveUserId = response.UserId

        Dim retDs As DataSet

        'Dataset取得結果があればそのまま返す
        If Not response.DataSet Is Nothing Then

            ' A DataSet in the response is returned as it is. The zip path below runs only when
            ' the response has no DataSet.
            Return response.DataSet

        Else
            'Datasetが取得出来ないのはファイルで返却されたとき

            Dim userInstallFolderName As String = Environment.GetEnvironmentVariable("TEMP")
            ' The folder named by the TEMP environment variable must exist; otherwise a
            ' clsDataAccessException with E0018 is thrown rather than Nothing being returned.
            If Not clsFile.gfnFolderExists(userInstallFolderName, "情報") Then
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E0018), True)
            End If

            ' Path.GetFileName drops any folder part of the server's file name, so the zip is
            ' written directly inside TEMP.
            Dim zipFilePath As String = Path.Combine(userInstallFolderName, Path.GetFileName(response.FileName))

            clsFile.gsbCreateFile(zipFilePath, response.FileData, "情報")

            '解凍用のフォルダを作成
            Dim opeDirectoryName As String = Now.ToString("yyyyMMddHHmmssfff")

            ' The extraction folder is named after the current time down to milliseconds, so each
            ' call gets its own folder under TEMP.
            Dim fullOpeDirectoryPath As String = Path.Combine(userInstallFolderName, opeDirectoryName)

            If Not Directory.Exists(fullOpeDirectoryPath) Then
                Directory.CreateDirectory(fullOpeDirectoryPath)
            End If

            ' The trailing separator makes the prefix test exact: a sibling folder whose name
            ' merely starts with the same characters does not pass.
            Dim extractRootPath As String = Path.GetFullPath(fullOpeDirectoryPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar

            Using archive As ZipArchive = ZipFile.OpenRead(zipFilePath)

                For Each entry As ZipArchiveEntry In archive.Entries

                    ' Entries with an empty Name are folder entries and are skipped. Folders are
                    ' created as needed from the file entries' own paths.
                    If Not String.IsNullOrEmpty(entry.Name) Then
                        ' Every file entry must sit inside at least one folder. For a root-level
                        ' entry LastIndexOf returns -1, and Substring(0, -1) throws
                        ' ArgumentOutOfRangeException.
                        Dim pathArr = entry.FullName.Substring(0, entry.FullName.LastIndexOf("/"c))
                        'ZIPファイル内の区切り文字「/」をローカルの「\」に変換
                        Dim entryFolderPath = pathArr.Replace("/", "\")
                        ' The full target path is resolved before the test, so ".." segments are
                        ' collapsed. An entry that resolves outside the extraction folder is
                        ' skipped without being written.
                        Dim entryFilePath As String = Path.GetFullPath(Path.Combine(fullOpeDirectoryPath, entry.FullName.Replace("/", "\")))
                        '解凍用フォルダ外を指すエントリは展開しない
                        If Not entryFilePath.StartsWith(extractRootPath, StringComparison.OrdinalIgnoreCase) Then
                            Continue For
                        End If
                        If Not Directory.Exists(Path.Combine(fullOpeDirectoryPath, entryFolderPath)) Then
                            Directory.CreateDirectory(Path.Combine(fullOpeDirectoryPath, entryFolderPath))
                        End If
                        ' An existing file at the same path is overwritten.
                        entry.ExtractToFile(entryFilePath, True)
                    End If
                Next
            End Using

            ' The zip is deleted once it has been extracted. An exception before this point leaves
            ' both the zip and the extraction folder in TEMP.
            File.Delete(zipFilePath)

            '解凍したxmlを読み込み、保持用DataTableにAdd
            Dim tenkenJohoDataTable As New DataTable

            ' The result table has fixed columns. Each XML column is copied by name, so a column
            ' name outside this list makes the row assignment throw ArgumentException, while list
            ' columns missing from a file stay null.
            tenkenJohoDataTable.Columns.Add("交換情報識別番号")
            tenkenJohoDataTable.Columns.Add("レコード種別コード")
            tenkenJohoDataTable.Columns.Add("サービス提供年月")
            tenkenJohoDataTable.Columns.Add("市町村番号")
            tenkenJohoDataTable.Columns.Add("事業所番号")
            tenkenJohoDataTable.Columns.Add("上限額管理事業所番号")
            tenkenJohoDataTable.Columns.Add("受給者証番号")
            tenkenJohoDataTable.Columns.Add("様式種別番号")
            tenkenJohoDataTable.Columns.Add("到達番号")
            tenkenJohoDataTable.Columns.Add("到達日時")

            ' Only first-level folders are scanned, and only the files directly inside them.
            Dim directoryList = Directory.GetDirectories(fullOpeDirectoryPath)

            For Each directoryName As String In directoryList

                'フォルダのフルパスをフォルダ名だけにする
                Dim folderName As String = Path.GetFileNameWithoutExtension(directoryName)

                ' Folder names are split on underscores: element 0 becomes 到達番号 and element 1
                ' becomes 到達日時. A name without an underscore throws IndexOutOfRangeException once
                ' a row is filled. GetFileNameWithoutExtension also drops anything after a final
                ' dot in the folder name.
                Dim splitFolderName As String() = folderName.Split("_"c)

                'フォルダ内のxmlファイルを探す
                Dim fileList = Directory.GetFiles(directoryName)

                For Each fileDataName As String In fileList

                    Dim strFileData As String = String.Empty

                    'xmlファイルをstring型で読み込む
                    Using sr = New StreamReader(fileDataName)
                        strFileData = sr.ReadToEnd()
                        ' CRLF and lone LF are first turned into the two-character text \n, and
                        ' then every \n becomes CRLF, so all line ends end up as CRLF. A literal
                        ' backslash-n already in the file also becomes a line break.
                        strFileData = strFileData.Replace(vbCrLf, "\n").Replace(vbLf, "\n").Replace("\n", vbCrLf)
                    End Using

                    'XMLからテーブルの情報を読み込む
                    Using sr = New StringReader(strFileData)
                        'テーブルの作成
                        Dim fileDs = New DataSet
                        ' ReadXml infers the schema from the text. Only the first table is copied,
                        ' and every file in the folder is read as XML.
                        fileDs.ReadXml(sr)

                        '読み込んだデータを保持用のテーブルに書き込む
                        For Each rowDs As DataRow In fileDs.Tables(0).Rows

                            Dim rowNewData As DataRow = tenkenJohoDataTable.NewRow

                            For Each columnDs As DataColumn In fileDs.Tables(0).Columns

                                rowNewData(columnDs.ColumnName) = rowDs(columnDs.ColumnName)
                            Next

                            '到達番号
                            rowNewData("到達番号") = splitFolderName(0)
                            '到達日時
                            rowNewData("到達日時") = splitFolderName(1)
                            tenkenJohoDataTable.Rows.Add(rowNewData)

                        Next
                    End Using
                Next

            Next
            '解凍用のフォルダを削除する。
            Dim di = New DirectoryInfo(fullOpeDirectoryPath)
            ' The extraction folder and everything under it is removed after reading, so the
            ' result exists only in memory.
            di.Delete(True)

            ' The flattened rows are returned as a new DataSet holding this single table.
            retDs = New DataSet
            retDs.Tables.Add(tenkenJohoDataTable)

            Return retDs

        End If

    End Function

#End Region

    ''' <summary>
    ''' ユーザーIDから都道府県コード作成
    ''' </summary>
    ''' <param name="userId">ユーザーID</param>
    ''' <returns>都道府県コード</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateTodofukenCodeForUserId(ByVal userId As String) As String
        Dim cut As String = String.Empty
        'ユーザーIDから都道府県コード部分を切り出す
        Try
            ' IDs starting with HK or TK take the two characters after the first hyphen; other IDs
            ' take the characters at index 2 and 3. For example, "HKab-13cd" gives "13" and
            ' "XY13zz" gives "13". An HK or TK ID without a hyphen gives "HK" or "TK", because
            ' IndexOf returns -1 and the start becomes 0. A too-short ID is caught and yields an
            ' empty string.
            Dim cutChar As String = userId.Substring(0, 2)
            If cutChar = "HK" OrElse cutChar = "TK" Then
                cut = userId.Substring(userId.IndexOf("-") + 1, 2)
            Else
                cut = userId.Substring(2, 2)
            End If
        Catch ex As Exception
            cut = String.Empty
        End Try
        Return cut
    End Function

    ''' <summary>
    ''' 都道府県名 作成
    ''' </summary>
    ''' <param name="kenCode">都道府県コード</param>
    ''' <returns>都道府県名</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateTodofukenNameForKenCode(ByVal kenCode As String) As String
        Dim cut As String = String.Empty
        Try
            cut = clsLabeledEnumAttribute.GetLabel(CType(CInt(kenCode), Todofuken))
        Catch ex As Exception
            cut = String.Empty
        End Try
        Return cut
    End Function

    ''' <summary>
    ''' ユーザーIDから都道府県名を取得
    ''' </summary>
    ''' <param name="userId">ユーザーID</param>
    ''' <returns>都道府県名</returns>
    ''' <remarks></remarks>
    Private Function pfnCreateTodofukenForUserId(ByVal userId As String) As String

        ' Chains the two helpers, so a failure in either one gives an empty name, which callers
        ' test before using it.
        Dim code As String = pfnCreateTodofukenCodeForUserId(userId)

        Dim name As String = pfnCreateTodofukenNameForKenCode(code)
        Return name
    End Function

    ''' <summary>改行コードを変換する
    ''' サーバーからの改行コードが「~CR」文字になるため置き換える。
    ''' </summary>
    ''' <param name="msg">対応対象テキスト</param>
    ''' <returns>変換済みテキスト</returns>
    ''' <remarks></remarks>
    Private Function pfnConvCRLF(ByVal msg As String) As String
        ' Only the three-character ~CR marker is replaced; real CR or LF characters in the text
        ' are left as they are.
        msg = msg.Replace("~CR", vbCrLf)
        Return msg
    End Function

#Region "添付明細情報クラス"
    ''' <summary>
    ''' Holds a fetched document's name and bytes, plus the user ID from the response, as public
    ''' fields. The constructor stores the array reference it is given without copying it.
    ''' </summary>
    Public Class FileData
        Public Sub New(ByVal fileName As String, ByVal fileData As Byte(), ByVal paramUserId As String)
            Name = fileName
            Data = fileData
            UserId = paramUserId
        End Sub
        Public Name As String
        Public Data As Byte()
        Public UserId As String

    End Class
#End Region
End Class
