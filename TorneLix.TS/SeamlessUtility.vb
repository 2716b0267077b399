' Groups shared entry points that call clsDenshiSeikyuRenkei and the local T01 table, then turn
' the results into typed result objects. Each public method checks its required parameters, makes
' the call, and copies the returned DataSet into typed tables with Merge. It returns Nothing or
' False when the call does not succeed. Failures go to psbOutputErrorInfo, which picks a message
' box, a log entry or both from the exception type, after one of the pfn…LogEx builders has
' formatted the parameters. GetTsuchiBunsho and GetSaishinJoho share TsuchiShoruiShutokuUserId: a
' successful document fetch records its user ID, and the next status fetch reuses that ID and then
' clears it. Because the field is Shared, that ID is visible to every caller in the process.
Option Strict On
Option Explicit On
Option Infer On

Imports System.IO
Imports System.Net
Imports System.Text
Imports TorneLix.ExLib

Public Class SeamlessUtility
  ''' <summary>
  ''' Log layout templates. Format1 opens a block with a header line, then a label indented three
  ''' spaces and its value indented six. Format2 adds one more label/value pair, Format3 writes a
  ''' label alone, and Format5 writes a list item under it. Each line ends in a space and CRLF, so
  ''' Format2 with "請求年月" and "X" yields "   請求年月 " and then "      X ".
  ''' </summary>
  Private Const GCstrErrorLogFormat1 As String = "{0}" & vbCrLf & "   {1} " & vbCrLf & "      {2} " & vbCrLf
  Private Const GCstrErrorLogFormat2 As String = "   {0} " & vbCrLf & "      {1} " & vbCrLf
  Private Const GCstrErrorLogFormat3 As String = "   {0} " & vbCrLf
  ''' <summary>
  ''' Puts a label and a value on one six-space line, separated by a full-width colon.
  ''' </summary>
  Private Const GCstrErrorLogFormat4 As String = "      {0} ：{1}" & vbCrLf
  Private Const GCstrErrorLogFormat5 As String = "      {0}" & vbCrLf

  ''' <summary>
  ''' GetTsuchiBunsho writes this field. GetSaishinJoho reads it, and its Finally block always sets
  ''' it back to Nothing. The key is the office number, billing month and prefecture number joined
  ''' with no separator. The value is the user ID from the last successful document fetch. Nothing
  ''' means no ID is held.
  ''' </summary>
  Private Shared TsuchiShoruiShutokuUserId As Dictionary(Of String, String) = Nothing

  ''' <summary>
  ''' Used as a marker text. GetShinchakuJoho throws an Exception with this message when the link
  ''' call returns no table. Its catch then rethrows that exception without logging or showing an
  ''' error. Any other exception whose message equals this text is treated the same way.
  ''' </summary>
  Private Shared ReturnedNothing As String = "Returned Nothing"

  ''' <summary>
  ''' Pass-through to clsSessionManager; nothing else is done here.
  ''' </summary>
  Public Shared Sub ClearAllSession()
    clsSessionManager.ClearAllSession()
  End Sub

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   履歴情報（電子種別：到達結果(ok_T01_TTOTATSU_K)）から該当レコードの削除を行う。
  ''' </summary>
  '''
  ''' <param name="astrJigyoshoNo">
  '''  事業所番号<para />
  '''  削除対象のレコードを決定するのに使用する。
  ''' </param>
  ''' --------------------------------------------------------------------------------
  Public Shared Function DeleteHistory(astrJigyoshoNo As String) As Boolean

    ' When the check returns False, the method returns False before any deletion is attempted.
    If False = clsValidate.gfnChkEmpty(astrJigyoshoNo, False) Then
      Return False
    End If

    Try
      ' Deletes in a fixed order: first the T01 rows matched by the office number, then the
      ' transaction data for the user IDs built for the Shinki and Teisei send kinds. An exception
      ' from any step ends the method with False. Steps that already ran are not undone here.
      Dim talT01 As New dstTransactionTableAdapters.clsT01TableAdapter

      talT01.DeleteBySearchKey(astrJigyoshoNo)

      '新規
      clsDataCommon.deleteTransactionDataByUserId(
        clsTSUtil.CreateUserIdForAllJigyosho(astrJigyoshoNo, SoshinKubun.Shinki, Nothing))
      '訂正
      clsDataCommon.deleteTransactionDataByUserId(
        clsTSUtil.CreateUserIdForAllJigyosho(astrJigyoshoNo, SoshinKubun.Teisei, Nothing))

      ' Reached only when all three deletions ran without throwing.
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  '''   最新状態情報を取得する
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="aWorkMode">業務モード</param>
  ''' <param name="astrSystemVersion">システムバージョン</param>
  ''' <param name="ablnJidoTsushinChecked">自動通信設定</param>
  ''' <param name="ablnkyoseiTsushin">強制通信</param>
  ''' <param name="alstShichosonBango">市町村番号</param>
  ''' <returns>
  '''   最新状態情報データを保持するデータテーブルクラス情報のインスタンス
  ''' </returns>
  Public Shared Function GetShinchakuJoho(
        astrJigyoshoNo As String,
        ablnDairinin As Boolean,
        aWorkMode As WorkMode,
        astrSystemVersion As String,
        ablnJidoTsushinChecked As Boolean,
        ablnkyoseiTsushin As Boolean,
        Optional alstShichosonBango As List(Of String) = Nothing) As clsShinchakuJohoData


    Dim ret As New clsShinchakuJohoData

    Try
      ' aWorkMode = 0 treats the enum's zero value as unset. A missing value raises
      ' clsSeamlessException, which the catch below logs with the generic linkage message and then
      ' rethrows.
      If String.IsNullOrEmpty(astrJigyoshoNo) OrElse
         String.IsNullOrEmpty(astrSystemVersion) OrElse
         aWorkMode = 0 Then

        Throw New clsSeamlessException("必須のパラメータが設定されていません。")
      End If

      Dim sbcRenkei As New clsDenshiSeikyuRenkei

      ' The automatic-communication setting is pushed to the link object before the fetch that
      ' follows.
      sbcRenkei.gsbUpdateShinchakuJidoTsushin(ablnJidoTsushinChecked)

      ' mv is the default, so a WorkMode other than mv, tn or dk falls back to mv instead of
      ' failing.
      Dim systemKbn As SystemKubun = SystemKubun.mv

      Select Case aWorkMode
        Case WorkMode.mv
          systemKbn = SystemKubun.mv
        Case WorkMode.tn
          systemKbn = SystemKubun.tn
        Case WorkMode.dk
          systemKbn = SystemKubun.dk
      End Select

      Dim shinchakuInfo As DataTable = sbcRenkei.gsbShinchakuJohoShutoku(
          astrJigyoshoNo, ablnDairinin, systemKbn, astrSystemVersion, ablnkyoseiTsushin, alstShichosonBango)


      ' A missing table raises the ReturnedNothing marker, so the catch rethrows it without a
      ' dialog or log.
      If shinchakuInfo Is Nothing Then
        Throw New Exception(ReturnedNothing)
      End If

      Dim dstResult As New dstTransaction
      ' With MissingSchemaAction.Ignore, only columns that the T03 schema defines are copied into
      ' the typed table. shinchakuInfo itself still holds every returned column.
      dstResult.T03.Merge(shinchakuInfo, True, System.Data.MissingSchemaAction.Ignore)

      ' Only the first row's ResultInfo is read. If the table has no rows, this indexer throws,
      ' and the catch logs the error and rethrows it.
      Dim resultInfo As String = dstResult.T03(0).ResultInfo

      ' "MISHORI" returns Nothing with no logging and no further calls to the link object.
      If "MISHORI".Equals(resultInfo) Then
        Return Nothing
      End If

      '応答情報の列は不要なので削除する(応答情報列が残っていると、その後に行うバインド(addMultiRow)で列の並び順が一致せずエラーになる)
      shinchakuInfo.Columns.Remove(dstResult.T03.ResultInfoColumn.ColumnName)

      'ソート
      Dim dvRseults As DataView = shinchakuInfo.DefaultView
      ' The sort order depends on the agent flag. ToTable copies the rows in view order, so
      ' ShinchakuJoho receives them already sorted.
      dvRseults.Sort = sbcRenkei.gfnGetShinchakuSortColumnName(ablnDairinin)
      ret.ShinchakuJoho.Merge(dvRseults.ToTable())

      ret.TaniSuuhyouKoushinJouhou = sbcRenkei.gfnGetShinchakuTanisuDataTable()

      ' "T03Error" skips reading the stored timestamp and uses MinValue as the empty value. Any
      ' other result reads and parses the timestamp.
      If "T03Error".Equals(resultInfo) Then
        '最新情報取得日時はDateTime型なので、空文字列を想定した値を設定する
        ret.SaishuShutokuNichiji = DateTime.MinValue
      Else
        Dim saishuShutokuNichiji As String = sbcRenkei.gfnGetShinchakuSaishuShutokuNichiji(ablnDairinin, True)
        Try
          ' Needs exactly a 14-digit yyyyMMddHHmmss string and parses it with the current culture.
          ' An empty or malformed value throws and falls back to MinValue.
          ret.SaishuShutokuNichiji = DateTime.ParseExact(saishuShutokuNichiji, "yyyyMMddHHmmss", Nothing)
        Catch ex As Exception
          '最新情報取得日時はDateTime型なので、空文字列を想定した値を設定する
          ret.SaishuShutokuNichiji = DateTime.MinValue
        End Try
      End If

      ret.TsushinKankaku = sbcRenkei.gfnGetShinchakuTsuchinKankaku()
    Catch ex As Exception

      ' Marker exceptions pass straight up to the caller, with no dialog and no log.
      If ReturnedNothing.Equals(ex.Message) Then
        Throw
      End If

      ' For every other exception, the parameters are dumped, the error is shown or logged, and
      ' the same exception is rethrown. The caller therefore still receives it after the user has
      ' seen the dialog.
      Dim strErrorLogEx As String = pfnShinchakuJohoLogEx(astrJigyoshoNo, ablnDairinin, aWorkMode, astrSystemVersion,
                                            ablnJidoTsushinChecked, ablnkyoseiTsushin, alstShichosonBango)

      psbOutputErrorInfo("詳細メニュー", "不明", ex, strErrorLogEx)
      Throw
    End Try

    ' Reached only on the success path. A "MISHORI" result returns Nothing earlier.
    Return ret

  End Function

  ''' <summary>
  '''   最新情報を取得し、データを返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="alstTotatsuBango">到達番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>
  '''   最新情報データを保持するデータテーブルクラス情報のインスタンス
  ''' </returns>
  Public Shared Function GetSaishinJoho(
        astrJigyoshoNo As String,
        astrSeikyuNengetsu As String,
        astrSeikyusakiTodofukenBango As String,
        alstTotatsuBango As List(Of String),
        ablnDairinin As Boolean,
        Optional userId As String = Nothing) As clsSaishinJohoData

    Dim sbcRenkei As clsDenshiSeikyuRenkei = Nothing

    Dim ret As clsSaishinJohoData = Nothing

    Try

      ' A null or empty number list also counts as missing. Unlike GetShinchakuJoho, this method's
      ' catch does not rethrow, so the caller just receives Nothing.
      If String.IsNullOrEmpty(astrJigyoshoNo) OrElse
                String.IsNullOrEmpty(astrSeikyuNengetsu) OrElse
                String.IsNullOrEmpty(astrSeikyusakiTodofukenBango) OrElse
                alstTotatsuBango Is Nothing OrElse
                alstTotatsuBango.Count = 0 Then

        Throw New clsSeamlessException("必須のパラメータが設定されていません。")
      End If

      ' A userId passed by the caller always wins. The saved ID is used only when userId is null
      ' or empty and the saved key matches exactly. Any error during the lookup is ignored,
      ' leaving userId as it was passed.
      Try
        '同一画面で複数の通知書類を取得する際はユーザID(DBテーブルのKEY)を再利用する。

        '引数でユーザIDが未指定だった場合

        If String.IsNullOrEmpty(userId) AndAlso (Not TsuchiShoruiShutokuUserId Is Nothing) Then
          '前回の通知書類取得時のユーザIDがある場合
          Dim prevUserId As String = String.Empty

          '現在のパラメータと前回のパラメータが同じ場合は、ユーザIDが変わらない
          Dim strKey As String = astrJigyoshoNo & astrSeikyuNengetsu & astrSeikyusakiTodofukenBango

          ' The key is built the same way as in GetTsuchiBunsho. Since there is no separator,
          ' "12","34","5" and "1","234","5" both give the key "12345".
          If TsuchiShoruiShutokuUserId.ContainsKey(strKey) = True Then
            prevUserId = TsuchiShoruiShutokuUserId(strKey)
            userId = prevUserId
          End If

        End If
      Catch ex As Exception
      End Try

      ret = New clsSaishinJohoData
      sbcRenkei = New clsDenshiSeikyuRenkei

      ' userId may still be Nothing here when no saved ID applied; it is passed on as is.
      Dim dstResults As DataSet = sbcRenkei.gfnSaishinJohoShutoku(
                astrJigyoshoNo,
                ablnDairinin,
                astrSeikyuNengetsu,
                astrSeikyusakiTodofukenBango,
                alstTotatsuBango,
                userId)

      ' When the link call returns Nothing, the method falls through to Return Nothing without
      ' logging.
      If Not dstResults Is Nothing Then
        Dim dstReturn As New dstSaishinJouhouOfServer
        dstReturn.Merge(dstResults, True, System.Data.MissingSchemaAction.Ignore)

        With dstReturn.ShoriKekkaJouhou
          ' Only the first ShoriKekkaJouhou row is checked. "0002" returns Nothing, "0001" builds
          ' the result, and any other code falls through to Nothing. An empty table makes Item(0)
          ' throw, which the catch logs.
          If .Item(0).KekkaCode = "0002" Then
            Return Nothing
          ElseIf .Item(0).KekkaCode = "0001" Then

            '履歴データまたは、請求ヘッダー削除済みの場合
            If dstReturn.SeikyuuJouhou.Rows.Count = 0 Then
              ' Adds one placeholder row per requested arrival number, with fixed values "4C99",
              ' "削除済み", "0" and "". The parameter check requires at least one number, so
              ' SeikyuuJouhou always has rows after this step and the next block always runs.
              For Each totatsuBango In alstTotatsuBango
                dstReturn.SeikyuuJouhou.AddSeikyuuJouhouRow(
                  totatsuBango,
                  "4C99",
                  "削除済み",
                  "0",
                  "")
              Next
            End If

            If dstReturn.SeikyuuJouhou.Rows.Count >= 1 Then

              ' The rows in dstReturn are edited in place before they are merged into ret.
              For Each item As dstSaishinJouhouOfServer.SeikyuuJouhouRow In dstReturn.SeikyuuJouhou.Rows
                'subSTATUSが「－」の場合、表示しないため文字列を空にする。
                If item.SubStatusMei = "-" Then
                  ' Only an exact "-" is blanked; any other text is kept.
                  item.SubStatusMei = String.Empty
                End If
              Next

              ret.SeikyuuJouhou.Merge(dstReturn.SeikyuuJouhou)

            End If

            If dstReturn.TsuuchiBunshoJouhou.Rows.Count >= 1 Then
              ' Each row is rebuilt in a dstKaninyuryokuRenkei table so the two Disp columns can
              ' be filled next to the raw values.
              Dim dstWork As New dstKaninyuryokuRenkei
              For Each row As dstSaishinJouhouOfServer.TsuuchiBunshoJouhouRow In dstReturn.TsuuchiBunshoJouhou.Rows
                Dim newRow As dstKaninyuryokuRenkei.TsuuchiBunshoJouhouRow = dstWork.TsuuchiBunshoJouhou.NewTsuuchiBunshoJouhouRow
                newRow.TsuuchiBunshoBangou = row.TsuuchiBunshoBangou
                newRow.ShoruiMei = row.ShoruiMei
                newRow.DataTypeMei = row.DataTypeMei
                newRow.ShokuinHakkouNichiji = row.ShokuinHakkouNichiji
                '表示用項目(ISHSO_HAKKOU_NICHIJI_DISP)は和暦年に変換し表示する
                Dim shokuinHakkouNichiji As DateTime = DateTime.ParseExact(newRow.ShokuinHakkouNichiji, "yyyyMMddHHmmss", Nothing)
                newRow.ShokuinHakkouNichijiDisp = clsDate.ConvertToWarekiString(shokuinHakkouNichiji, WarekiDateFormat.YMD)

                newRow.JuryouKakuninNichiji = row.JuryouKakuninNichiji
                ' For state code "0", the display column takes the state name and the date field
                ' is not parsed, so that field may be empty. For any other code, the date must
                ' parse.
                If row.JuryouKakuninJoutaiCode = "0" Then
                  '未処理の場合、パラメータ戻り値の受領確認状態名をセットする
                  newRow.JuryouKakuninNichijiDisp = row.JuryouKakuninJoutaiMei
                Else
                  Dim juryouKakuninNichiji As DateTime = DateTime.ParseExact(row.JuryouKakuninNichiji, "yyyyMMddHHmmss", Nothing)
                  newRow.JuryouKakuninNichijiDisp = clsDate.ConvertToWarekiString(juryouKakuninNichiji, WarekiDateFormat.YMD)
                End If

                dstWork.TsuuchiBunshoJouhou.Rows.Add(newRow)
              Next
              ret.TsuuchiBunshoJouhou.Merge(dstWork.TsuuchiBunshoJouhou)

            End If

            ' When no row exists, SaishuShutokuNichiji keeps whatever default clsSaishinJohoData
            ' gives it.
            If dstReturn.SeikyuuJouhouShutokuJouhou.Count >= 1 Then
              Dim strShutokuNichiji As String = dstReturn.SeikyuuJouhouShutokuJouhou(0).SeikyuuJouhouShutokuNichiji
              Try
                ret.SaishuShutokuNichiji = DateTime.ParseExact(strShutokuNichiji, "yyyyMMddHHmmss", Nothing)
              Catch ex As Exception
                '最新情報取得日時はDateTime型なので、空文字列を想定した値を設定する
                ret.SaishuShutokuNichiji = DateTime.MinValue
              End Try
            End If

            Return ret
          End If

        End With

      End If

    Catch ex As Exception
      ' The error is logged and shown, but not rethrown, so execution continues to the final
      ' Return Nothing.
      Dim strErrorLogEx As String = pfnSaishinJohoLogEx(astrJigyoshoNo, astrSeikyuNengetsu, astrSeikyusakiTodofukenBango, alstTotatsuBango, ablnDairinin, userId)

      psbOutputErrorInfo("送信内容確認", "不明", ex, strErrorLogEx)
    Finally
      ' 通知書類取得で保持したユーザIDをクリア
      TsuchiShoruiShutokuUserId = Nothing

    End Try

    ' The Finally block runs on every exit, including the early Return Nothing and Return ret. A
    ' saved user ID is therefore reused by at most one call.
    Return Nothing

  End Function

  ''' <summary>
  '''   取下を行う
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="astrTorisageTaishoTotatsuBango">取下対象到達番号</param>
  ''' <param name="alstSaishinJohoKoshinTaishoTotatsuBango">最新情報更新対象到達番号一覧</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  '''<param name="userId">ユーザID</param>
  ''' <returns>
  '''   最新情報データを保持するデータテーブルクラス情報のインスタンス
  ''' </returns>
  Public Shared Function Torisage(
      astrJigyoshoNo As String,
      astrSeikyuNengetsu As String,
      astrSeikyusakiTodofukenBango As String,
      astrTorisageTaishoTotatsuBango As String,
      alstSaishinJohoKoshinTaishoTotatsuBango As List(Of String),
      ablnDairinin As Boolean,
      Optional userId As String = Nothing) As clsTorisageData

    Dim sbcRenkei As clsDenshiSeikyuRenkei = Nothing

    Try

      ' The list is not checked here because a null list is replaced just below.
      If String.IsNullOrEmpty(astrJigyoshoNo) OrElse
         String.IsNullOrEmpty(astrSeikyuNengetsu) OrElse
         String.IsNullOrEmpty(astrSeikyusakiTodofukenBango) OrElse
         String.IsNullOrEmpty(astrTorisageTaishoTotatsuBango) Then

        Throw New clsSeamlessException("必須のパラメータが設定されていません。")
      End If

      Dim ret As New clsTorisageData

      ' A null list is replaced with a new one. When the caller passed a list, the append below
      ' changes that same instance, and the caller sees the change after return.
      If alstSaishinJohoKoshinTaishoTotatsuBango Is Nothing Then
        alstSaishinJohoKoshinTaishoTotatsuBango = New List(Of String)
      End If

      ' The target number is added only if absent, so it appears in the update list without this
      ' step adding a duplicate.
      If alstSaishinJohoKoshinTaishoTotatsuBango.Contains(astrTorisageTaishoTotatsuBango) = False Then
        alstSaishinJohoKoshinTaishoTotatsuBango.Add(astrTorisageTaishoTotatsuBango)
      End If

      sbcRenkei = New clsDenshiSeikyuRenkei

      ' userId is passed as given. TsuchiShoruiShutokuUserId is neither read nor cleared by this
      ' method.
      Dim dstResults As DataSet = sbcRenkei.gfnTorisage(
          astrJigyoshoNo,
          ablnDairinin,
          astrSeikyuNengetsu,
          astrSeikyusakiTodofukenBango,
          astrTorisageTaishoTotatsuBango,
          alstSaishinJohoKoshinTaishoTotatsuBango,
          userId)

      If Not dstResults Is Nothing Then
        Dim dstReturn As New dstSeikyuuTorisageOfServer
        dstReturn.Merge(dstResults, True, System.Data.MissingSchemaAction.Ignore)

        With dstReturn.ShoriKekkaJouhou
          ' Result codes are handled as in GetSaishinJoho, except that no placeholder rows are
          ' added when SeikyuuJouhou is empty.
          If .Item(0).KekkaCode = "0002" Then
            Return Nothing
          ElseIf .Item(0).KekkaCode = "0001" Then

            If dstReturn.SeikyuuJouhou.Rows.Count >= 1 Then

              For Each item As dstSeikyuuTorisageOfServer.SeikyuuJouhouRow In dstReturn.SeikyuuJouhou.Rows
                'subSTATUSが「－」の場合、表示しないため文字列を空にする。
                If item.SubStatusMei = "-" Then
                  item.SubStatusMei = String.Empty
                End If
              Next

              ret.SeikyuuJouhou.Merge(dstReturn.SeikyuuJouhou)
            End If

            If dstReturn.SeikyuuJouhouShutokuJouhou.Count >= 1 Then
              Dim strShutokuNichiji As String = dstReturn.SeikyuuJouhouShutokuJouhou(0).SeikyuuJouhouShutokuNichiji
              ' Unlike GetSaishinJoho, a parse failure here is not turned into MinValue. It
              ' reaches the catch, so the method logs and returns Nothing even though gfnTorisage
              ' has already returned.
              ret.SaishuShutokuNichiji = DateTime.ParseExact(strShutokuNichiji, "yyyyMMddHHmmss", Nothing)
            End If

            Return ret
          End If

        End With
      End If

    Catch ex As Exception
      Dim strErrorLogEx As String = pfnTorisageLogEx(
          astrJigyoshoNo,
          astrSeikyuNengetsu,
          astrSeikyusakiTodofukenBango,
          astrTorisageTaishoTotatsuBango,
          alstSaishinJohoKoshinTaishoTotatsuBango,
          ablnDairinin,
          userId)

      ' エラーダイアログを出力
      psbOutputErrorInfo("送信内容確認", "不明", ex, strErrorLogEx)
    End Try

    ' This is the result for a Nothing DataSet, a result code other than "0001", or any caught
    ' exception.
    Return Nothing

  End Function

  ''' <summary>
  '''   通知書類を取得し、データを返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="alstTsuchiShoruiBango">通知書類番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>通知書類データを保持するクラスのインスタンス</returns>
  Public Shared Function GetTsuchiBunsho(
                                        astrJigyoshoNo As String,
                                        astrSeikyuNengetsu As String,
                                        astrSeikyusakiTodofukenBango As String,
                                        alstTsuchiShoruiBango As List(Of String),
                                        ablnDairinin As Boolean,
                                        Optional userId As String = Nothing) As clsTsuchiBunshoData

    Try

      If String.IsNullOrEmpty(astrJigyoshoNo) OrElse
       String.IsNullOrEmpty(astrSeikyuNengetsu) OrElse
       String.IsNullOrEmpty(astrSeikyusakiTodofukenBango) OrElse
       alstTsuchiShoruiBango Is Nothing OrElse
       alstTsuchiShoruiBango.Count = 0 Then

        Throw New clsSeamlessException("必須のパラメータが設定されていません。")
      End If

      Dim ret As New clsTsuchiBunshoData

      Dim renkei As New clsDenshiSeikyuRenkei
      ' The returned object carries the file name, its data and the user ID used for the fetch.
      Dim fileData As clsDenshiSeikyuRenkei.FileData = renkei.gfnTsuchiBunshoShutoku(
             astrJigyoshoNo,
             ablnDairinin,
             astrSeikyuNengetsu,
             astrSeikyusakiTodofukenBango,
             alstTsuchiShoruiBango,
             userId)

      ' A missing object or missing Data returns Nothing without logging and leaves any saved user
      ' ID untouched.
      If Not fileData Is Nothing AndAlso
         Not fileData.Data Is Nothing Then
        ret.FileName = fileData.Name
        ret.FileData = fileData.Data

        '最新情報更新で複数の通知書類を取得することを考慮し、
        'ユーザID(通知書回収結果テーブルのKEY)を記録する
        TsuchiShoruiShutokuUserId = New Dictionary(Of String, String)
        ' The dictionary was just created, so Add cannot hit a duplicate key. Replacing the
        ' dictionary on every success keeps only the key from the latest fetch.
        TsuchiShoruiShutokuUserId.Add(
            astrJigyoshoNo & astrSeikyuNengetsu & astrSeikyusakiTodofukenBango, fileData.UserId)
      Else
        Return Nothing
      End If


      Return ret

    Catch ex As Exception

      ' Every caught exception, including a failed parameter check, is logged and shown, and the
      ' method returns Nothing.
      Dim strErrorLogEx As String = pfnTsuchiBunshoLogEx(
                        astrJigyoshoNo,
                        astrSeikyuNengetsu,
                        astrSeikyusakiTodofukenBango,
                        alstTsuchiShoruiBango,
                        ablnDairinin,
                        userId)

      psbOutputErrorInfo("送信内容確認", "不明", ex, strErrorLogEx)
    End Try

    Return Nothing

  End Function

  ''' <summary>
  '''   到達結果確認を行う
  ''' </summary>
  ''' <param name="astrApplicationTitle">アプリケーションタイトル</param>
  ''' <param name="astrApplicationVersion">アプリケーションバージョン</param>
  ''' <param name="astrSoshinKekkaFilePath">到達結果確認ファイルパス</param>
  ''' <returns>True:成功 False:失敗</returns>
  Public Shared Function ConfirmTotatsu(
        astrApplicationTitle As String,
        astrApplicationVersion As String,
        astrSoshinKekkaFilePath As String) As Boolean

    Try
      ' Both checks raise clsSeamlessException. psbOutputErrorInfo reports it with the generic
      ' linkage message, and the method returns False.
      If String.IsNullOrEmpty(astrSoshinKekkaFilePath) Then
        Throw New clsSeamlessException("必須のパラメータが設定されていません。")
      End If

      If clsFile.gfnFileExists(astrSoshinKekkaFilePath, "情報") = False Then
        Throw New clsSeamlessException("パラメータで指定されたファイルが存在しません。")
      End If

      ' frmChild is the host window. The frmForm control is placed in its pnlHome panel below.
      Dim frmChild As New frmChildFormBase(astrApplicationVersion)
      Dim frmForm As New clsFormTotatsuKekkaKakunin

      'フォームのタイトルを設定
      frmChild.WindowTitle = astrApplicationTitle

      'フォームにコントロールを追加
      frmChild.pnlHome.Controls.Add(frmForm)

      ' スクロールを有効にする
      frmChild.pnlHome.AutoScroll = True

      frmForm.FilePath = astrSoshinKekkaFilePath

      'SVGAサイズの場合
      If clsControl.pfnIsDisplaySmallerThanSVGA(frmChild) = True Then
        'SVGA以下の画面サイズに合わせる
        frmChild.MaximumSize = New Size(Screen.GetBounds(frmChild).Width, Screen.GetBounds(frmChild).Height - 40)
        ' On a small screen the window fills the screen width and the height minus 40, and the
        ' inner control is 40 narrower and 70 shorter. An 800x600 screen gives an 800x560 window
        ' and a 760x490 control.
        frmChild.Height = Screen.GetBounds(frmChild).Height - 40
        frmChild.Width = Screen.GetBounds(frmChild).Width

        'SVGA表示に合わせ、変更する
        frmForm.Height = frmChild.Height - 70
        frmForm.Width = frmChild.Width - 40
      Else

        'このコントロールの高さに合わせるように設定
        frmChild.MaximumSize = New Size(816, 734 + frmChild.OverFormHeight)
        ' Otherwise the size is fixed: width 816 and height 734 plus OverFormHeight, with the same
        ' values used as the maximum. For example, an OverFormHeight of 30 gives 764.
        frmChild.Height = 734 + frmChild.OverFormHeight
        'このコントロールの幅に合わせるように設定
        frmChild.Width = 816

      End If

      ' ShowDialog is modal. True is returned after the window closes, whatever the user did in
      ' it.
      frmChild.ShowDialog()
      frmChild.Dispose()

      Return True
    Catch ex As Exception
      Dim strErrorLogEx As String = pfnTotatsuKekkaLogEx(
                        astrApplicationTitle,
                        astrApplicationVersion,
                        astrSoshinKekkaFilePath)

      ' This method passes the real application version, while the other callers pass "不明".
      psbOutputErrorInfo("到達結果確認", astrApplicationVersion, ex, strErrorLogEx)

      Return False
    End Try

  End Function


  ''' <summary>
  ''' 送信日時を返す
  ''' </summary>
  ''' <param name="astrJigyoshoBango">事業所番号</param>
  ''' <param name="astrTotatsuBango">到達番号</param>
  ''' <returns>送信日時</returns>
  Public Shared Function GetSoshinNichiji(astrJigyoshoBango As String, astrTotatsuBango As String) As String

    ' An empty string is returned for missing arguments, no rows, no match, or a failed column
    ' read.
    Dim result As String = String.Empty

    If String.IsNullOrEmpty(astrJigyoshoBango) OrElse
       String.IsNullOrEmpty(astrTotatsuBango) Then
      Return result
    End If

    Dim talT01 As New dstTransactionTableAdapters.clsT01TableAdapter
    Dim dstT01 As New dstTransaction
    Dim cnt As Integer = 0

    ' The Fill is not guarded, so exceptions from the adapter propagate to the caller.
    cnt = talT01.FillBySearchKey(dstT01.T01, astrJigyoshoBango)

    If cnt > 0 Then
      Dim key As String = dstT01.T01.TotatsuNoColumn.ColumnName
      ' Single quotes are doubled for the DataTable filter syntax: "A'B" becomes the filter
      ' <column> = 'A''B'.
      Dim rows() As DataRow = dstT01.T01.Select(key & " = '" & astrTotatsuBango.Replace("'", "''") & "'")

      If rows.Length > 0 Then
        Dim col As String
        Try
          col = dstT01.T01.SoshinNichijiColumn.ColumnName
          ' Only the first matching row is used. A DBNull value turns into an empty string through
          ' ToString.
          result = rows(0)(col).ToString
        Catch ex As Exception
        End Try
      End If
    End If

    Return result
  End Function

  ''' <summary>
  ''' MV主画面の最新情報更新メニューアイコンを表示するべきか否か
  ''' </summary>
  ''' <returns>True:表示する False:表示しない</returns>
  Public Shared Function IsDisplayTsushinIconForMnuMV() As Boolean
    Try
      ' Any exception is treated as "do not show the icon."
      Return clsMVLogic.gfnIsDisplayTsushinIconForMnuMV()
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' TN主画面の最新情報更新メニューアイコンを表示するべきか否か
  ''' </summary>
  ''' <returns>True:表示する False:表示しない</returns>
  Public Shared Function IsDisplayTsushinIconForMnuTN() As Boolean
    Try
      ' Any exception is treated as "do not show the icon."
      Return clsTNLogic.gfnIsDisplayTsushinIconForMnuTN()
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  '''   最新状態情報取得のログ出力用文字列を返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="aWorkMode">業務モード</param>
  ''' <param name="astrSystemVersion">システムバージョン</param>
  ''' <param name="ablnJidoTsushinChecked">自動通信設定</param>
  ''' <param name="ablnkyoseiTsushin">強制通信</param>
  ''' <param name="alstShichosonBango">市町村番号</param>
  ''' <returns>取得結果リスト</returns>
  Private Shared Function pfnShinchakuJohoLogEx(
                                astrJigyoshoNo As String,
                                ablnDairinin As Boolean,
                                aWorkMode As WorkMode,
                                astrSystemVersion As String,
                                ablnJidoTsushinChecked As Boolean,
                                ablnkyoseiTsushin As Boolean,
                               Optional alstShichosonBango As List(Of String) = Nothing) As String

    ' Boolean parameters print as True or False through String.Format. The enum prints by its
    ' member name.
    Dim ret As New StringBuilder
    ret.Append(String.Format(GCstrErrorLogFormat1, "パラメータ情報", "事業所番号", astrJigyoshoNo))
    ret.Append(String.Format(GCstrErrorLogFormat2, "代理人フラグ", ablnDairinin))
    ret.Append(String.Format(GCstrErrorLogFormat2, "業務モード", aWorkMode.ToString))
    ret.Append(String.Format(GCstrErrorLogFormat2, "システムバージョン", astrSystemVersion))
    ret.Append(String.Format(GCstrErrorLogFormat2, "自動通信設定", ablnJidoTsushinChecked))
    ret.Append(String.Format(GCstrErrorLogFormat2, "強制通信", ablnkyoseiTsushin))

    ret.Append(String.Format(GCstrErrorLogFormat3, "市町村番号"))
    ' The list label is always written, and items follow only for a non-null list.
    If Not alstShichosonBango Is Nothing Then
      For Each totatsu As String In alstShichosonBango
        ret.Append(String.Format(GCstrErrorLogFormat5, totatsu))
      Next
    End If

    Return ret.ToString
  End Function

  ''' <summary>
  '''   最新情報のログ出力用文字列を返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="alstTotatsuBango">到達番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>最新情報結果リスト</returns>
  Private Shared Function pfnSaishinJohoLogEx(
                              astrJigyoshoNo As String,
                              astrSeikyuNengetsu As String,
                              astrSeikyusakiTodofukenBango As String,
                              alstTotatsuBango As List(Of String),
                              ablnDairinin As Boolean,
                              Optional userId As String = Nothing) As String


    Dim ret As New StringBuilder
    ret.Append(String.Format(GCstrErrorLogFormat1, "パラメータ情報", "事業所番号", astrJigyoshoNo))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求年月", astrSeikyuNengetsu))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求先都道府県番号", astrSeikyusakiTodofukenBango))
    ret.Append(String.Format(GCstrErrorLogFormat2, "代理人フラグ", ablnDairinin))
    ' In Visual Basic, comparing a String to Nothing with = is true for both null and "", so
    ' either case prints an empty value. Only the local copy of the argument changes.
    If userId = Nothing Then
      userId = String.Empty
    End If
    ret.Append(String.Format(GCstrErrorLogFormat2, "ユーザID", userId))

    ret.Append(String.Format(GCstrErrorLogFormat3, "最新情報更新対象到達番号"))
    If Not alstTotatsuBango Is Nothing Then
      For Each totatsu As String In alstTotatsuBango
        ret.Append(String.Format(GCstrErrorLogFormat5, totatsu))
      Next
    End If

    Return ret.ToString
  End Function

  ''' <summary>
  '''   取下のログ出力用文字列を返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="astrTorisageTaishoTotatsuBango">取下対象到達番号</param>
  ''' <param name="alstSaishinJohoKoshinTaishoTotatsuBango">最新情報更新対象到達番号一覧</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>取下結果リスト</returns>
  Private Shared Function pfnTorisageLogEx(
                              astrJigyoshoNo As String,
                              astrSeikyuNengetsu As String,
                              astrSeikyusakiTodofukenBango As String,
                              astrTorisageTaishoTotatsuBango As String,
                              alstSaishinJohoKoshinTaishoTotatsuBango As List(Of String),
                              ablnDairinin As Boolean,
                              Optional userId As String = Nothing) As String

    Dim ret As New StringBuilder
    ret.Append(String.Format(GCstrErrorLogFormat1, "パラメータ情報", "事業所番号", astrJigyoshoNo))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求年月", astrSeikyuNengetsu))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求先都道府県番号", astrSeikyusakiTodofukenBango))
    ret.Append(String.Format(GCstrErrorLogFormat2, "取下対象到達番号", astrTorisageTaishoTotatsuBango))
    ret.Append(String.Format(GCstrErrorLogFormat2, "代理人フラグ", ablnDairinin))
    ' Null and empty both print as an empty user ID; the caller's value is unaffected.
    If userId = Nothing Then
      userId = String.Empty
    End If
    ret.Append(String.Format(GCstrErrorLogFormat2, "ユーザID", userId))

    ret.Append(String.Format(GCstrErrorLogFormat3, "最新情報更新対象到達番号"))
    If Not alstSaishinJohoKoshinTaishoTotatsuBango Is Nothing Then
      For Each totatsu As String In alstSaishinJohoKoshinTaishoTotatsuBango
        ret.Append(String.Format(GCstrErrorLogFormat5, totatsu))
      Next
    End If

    Return ret.ToString
  End Function

  ''' <summary>
  '''   通知書類取得のログ出力用文字列を返す
  ''' </summary>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <param name="astrSeikyusakiTodofukenBango">請求先都道府県番号</param>
  ''' <param name="alstTsuchiShoruiBango">通知書類番号</param>
  ''' <param name="ablnDairinin">代理人フラグ</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>通知書類取得結果リスト</returns>
  Private Shared Function pfnTsuchiBunshoLogEx(
                                    astrJigyoshoNo As String,
                                    astrSeikyuNengetsu As String,
                                    astrSeikyusakiTodofukenBango As String,
                                    alstTsuchiShoruiBango As List(Of String),
                                    ablnDairinin As Boolean,
                                    Optional userId As String = Nothing) As String

    Dim ret As New StringBuilder
    ret.Append(String.Format(GCstrErrorLogFormat1, "パラメータ情報", "事業所番号", astrJigyoshoNo))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求年月", astrSeikyuNengetsu))
    ret.Append(String.Format(GCstrErrorLogFormat2, "請求先都道府県番号", astrSeikyusakiTodofukenBango))
    ret.Append(String.Format(GCstrErrorLogFormat2, "代理人フラグ", ablnDairinin))
    ' Null and empty both print as an empty user ID; the caller's value is unaffected.
    If userId = Nothing Then
      userId = String.Empty
    End If
    ret.Append(String.Format(GCstrErrorLogFormat2, "ユーザID", userId))

    ret.Append(String.Format(GCstrErrorLogFormat3, "通知書類番号"))
    If Not alstTsuchiShoruiBango Is Nothing Then
      For Each totatsu As String In alstTsuchiShoruiBango
        ret.Append(String.Format(GCstrErrorLogFormat5, totatsu))
      Next
    End If

    Return ret.ToString
  End Function

  ''' <summary>
  ''' 到達結果確認のログ出力用文字列を返す
  ''' </summary>
  ''' <param name="astrApplicationTitle">アプリケーションタイトル</param>
  ''' <param name="astrApplicationVersion">アプリケーションバージョン</param>
  ''' <param name="astrSoshinKekkaFilePath">到達結果確認ファイルパス</param>
  ''' <returns>取得結果リスト</returns>
  Private Shared Function pfnTotatsuKekkaLogEx(
                        astrApplicationTitle As String,
                        astrApplicationVersion As String,
                        astrSoshinKekkaFilePath As String) As String

    Dim ret As New StringBuilder
    ' Unlike the other builders, the first pair written is the application title.
    ret.Append(String.Format(GCstrErrorLogFormat1, "パラメータ情報", "アプリケーションタイトル", astrApplicationTitle))
    ret.Append(String.Format(GCstrErrorLogFormat2, "アプリケーションバージョン", astrApplicationVersion))
    ret.Append(String.Format(GCstrErrorLogFormat2, "到達結果確認ファイルパス", astrSoshinKekkaFilePath))

    Return ret.ToString
  End Function

  ''' <summary>
  ''' Chooses how to report an error by exception type, checked in this order:
  ''' clsDataAccessException, clsSeamlessException, WebException, then anything else. The
  ''' WebException branch logs without strErrorLogEx; the other logging branches pass it to
  ''' clsError.gsbOutput.
  ''' </summary>
  Private Shared Sub psbOutputErrorInfo(
                    astrFormName As String,
                    astrApplicationVersion As String,
                    ex As Exception,
                    Optional strErrorLogEx As String = "")

    ' DataAccessExceptionの場合
    If TypeOf ex Is clsDataAccessException Then
      Dim msg As String = ex.Message

      ' When AddDefaultMessage is False, only the exception's own message is shown and nothing is
      ' logged.
      If Not DirectCast(ex, clsDataAccessException).AddDefaultMessage Then
        ' 想定内エラーの場合、メッセージをそのまま表示する
        ' ログ出力は行わない
        clsMessageBox.gfnShowErrorMessage(msg)
      Else
        ' 想定外エラーの場合

        If Not ex.InnerException Is Nothing _
          AndAlso TypeOf ex.InnerException Is UnauthorizedAccessException Then

          ' メッセージ表示のみを行う

          clsMessageBox.gfnShowErrorMessage(msg)
          ' An inner UnauthorizedAccessException likewise shows only the message, with no log
          ' entry.
          Return

        End If

        ' エラー情報の出力
        ' ログ出力およびダイアログ表示
        clsError.gsbOutput(astrFormName, astrApplicationVersion, ApplicationMode.HSgo, ex, msg, strErrorLogEx)
        ' Other data-access errors are logged and shown with the exception's own message.
        Exit Sub
      End If

      ' SeamlessExceptionの場合、想定外のエラーとしてログへ出力しエラーダイアログを表示する
    ElseIf TypeOf ex Is clsSeamlessException Then
      ' パラメータ不足のエラーと想定
      ' エラーログ出力および汎用エラーを表示
      clsError.gsbOutput(astrFormName, astrApplicationVersion, ApplicationMode.HSgo, ex, "システム連携エラーです。", strErrorLogEx)
      ' A parameter or linkage error is logged and shown with a fixed generic message.
      Exit Sub
      'WebExceptionエラーの場合ダイアログとログ出力を行う

    ElseIf TypeOf (ex) Is System.Net.WebException Then

      ' The status and message text pick one of four dialogs. A text match requires the Message to
      ' contain those exact lines joined with vbNewLine.
      Dim webEx As System.Net.WebException = CType(ex, System.Net.WebException)

      'システムタイムアウトエラー判定(S1CLM0017E)
      If webEx.Status = WebExceptionStatus.ReceiveFailure AndAlso
         ex.Message.Contains(
         "ご迷惑をお掛けしています。" & vbNewLine &
         "現在大変込み合っているか、メンテナンス中です。" & vbNewLine &
         "しばらく経ってから、アクセスしてください。"
         ) Then

        ' The maintenance test must come before the plain ReceiveFailure test; otherwise it could
        ' never match.
        clsMessageBox.gfnShowErrorMessageOfNetworkMaintenance(ex.Message)

        'レスポンスがないエラー(S1CLM0016E)
      ElseIf webEx.Status = WebExceptionStatus.ReceiveFailure Then

        clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0016E",
                                    "通信時にエラーが発生しました。" & vbNewLine &
                                    "再度、電子請求受付システムにアクセスしてください。")

        'プロキシサーバ設定なしエラー(S1CLM0022E)
      ElseIf webEx.Status = WebExceptionStatus.SendFailure AndAlso
        ex.Message.Contains(
        "プロキシ設定を取得できませんでした。" & vbNewLine &
        "プロキシが正しく設定されているか確認してください。"
        ) Then

        ' For SendFailure, this dialog appears only when the proxy text matches. Any other status
        ' falls to the connection-failure dialog.
        clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0022E",
                                    "プロキシ設定を取得できませんでした。" & vbNewLine &
                                    "プロキシが正しく設定されているか確認してください。")

      Else

        'サーバーに接続できない(S1CLM0015E)
        clsMessageBox.gfnShowErrorMessageOfNetwork("S1CLM0015E",
                                    "電子請求受付システムに接続できませんでした。" & vbNewLine &
                                    "インターネットに接続されているか確認してください。")

      End If

      ' エラーログを出力
      If clsError.gfnOutputLog(clsConstPath.GCstrLogFile, astrFormName, astrApplicationVersion, ApplicationMode.HSgo, Nothing, ex, "") = False Then

        ' デスクトップパスにログファイル作成
        clsError.gfnOutputLog(
              Path.Combine(
                   System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop),
                   clsConstPath.GCstrLogFileName),
             astrFormName,
             astrApplicationVersion,
             ApplicationMode.HSgo,
             Nothing,
             ex,
             "")
      End If
      ' The entry is first written to clsConstPath.GCstrLogFile. If that returns False, the same
      ' entry goes to a GCstrLogFileName file on the user's desktop. This branch never calls
      ' gsbOutput.
      Exit Sub

      ' 上記以外の場合、想定外のエラーとしてログへ出力し汎用エラーダイアログを表示する
    Else
      ' エラー情報の出力
      ' エラーログ出力を出力し、汎用エラーダイアログを表示
      clsError.gsbOutput(astrFormName, astrApplicationVersion, ApplicationMode.HSgo, ex, "特定できないエラーです。", strErrorLogEx)
    End If
  End Sub

End Class
