' Two billing checks compare how many detail rows of one kind a claim carries against a count
' limit read from the unit master, and record an error when the count is higher. Each check first
' asks pfnIsExecuteValidate whether it applies. It then reads the year-month from the reference
' row whose type field is "01" and counts the "02" detail rows that carry a given marker in field
' 37. PT80 picks master kind codes from the work mode and the form group, tries them in order and
' stops at the first master hit; PU04 uses one fixed kind code. Both return True when they pass or
' do not apply, and False after adding an error through psbAddErrorInfo.
Option Explicit On

Imports System.Data.SqlClient
Imports TSModel

Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' PT80の種類内検証を行う
    ''' </summary>
    Private Function pfnCheckPT80(ByVal record As ConnectRecordInfo) As Boolean

        ' PT80 passes by default: resultBln is True on every early return and before the limit
        ' loop, and turns False only when the count exceeds a master limit.
        Dim resultBln As Boolean
        ' 帳票種別対象
        Dim targetNyuryokuKeishikiKey() As String = {ShikibetsuBango.J611.ToString, ShikibetsuBango.K611.ToString}
        ' サービス種類対象
        Dim targetMeisaiServiceShuruiArray() As String = New String() {"0501", "0701", "1301", "1401", "1601", "1701", "2401"}
        ' 明細記録年月未満のマスタ検索でヒットすべきサービス種類
        Dim targetMeisaiServiceShuruiArrayForList() As String = {String.Empty}
        ' 事業所記録年月
        If String.Compare(record.TeikyoDate, "202104") >= 0 Then
            ' TeikyoDate is compared as text, which follows calendar order for six-digit
            ' year-months; for example "202104" or later gives this three-code list, while
            ' "202103" takes the Else branch, which also includes "0501".
            targetMeisaiServiceShuruiArrayForList = {"0201", "0301", "0401"}
        Else
            targetMeisaiServiceShuruiArrayForList = {"0201", "0301", "0401", "0501"}
        End If
        ' 実行するべき検証なら検証実行
        If pfnIsExecuteValidate(record, "PT80", targetNyuryokuKeishikiKey, targetMeisaiServiceShuruiArray, targetMeisaiServiceShuruiArrayForList) = False Then
            ' When pfnIsExecuteValidate says the form or service type is out of scope, the check
            ' is skipped and counts as passed.
            resultBln = True
            Return resultBln
        End If

        ' 事業所記録年月
        Dim jigyoshoKofuRecArray As String()
        ' First takes the office row (type field "01") and throws if the reference list has none,
        ' so every record reaching here needs one; field 4 of that row supplies the year-month
        ' used for the master lookup and for choosing the error code.
        jigyoshoKofuRecArray = record.ReferenceRecordDataList _
                                            .Where(Function(fields)
                                                       Return String.Equals(fields(3), "01")
                                                   End Function).First()
        Dim teikyouYearMonth As String = jigyoshoKofuRecArray(4)

        ' 訪問看護明細レコードの件数取得
        Dim visitNurseCount As Integer =
            record.ReferenceRecordDataList _
                .Where(Function(fields)
                           ' Only detail rows (type "02") whose field 37 is "8" are counted, and
                           ' this count is what gets compared with the master's calculation-count
                           ' limit.
                           Return String.Equals(fields(3), "02")
                       End Function) _
                .Where(Function(meisai)
                           Return String.Equals(meisai(37), "8")
                       End Function).Count()
        ' With no counted rows nothing can exceed a limit, so the master is never queried.
        If visitNurseCount = 0 Then
            resultBln = True
            Return resultBln
        End If

        Dim shubetsu51 As String() = {""}
        ' The group code comes from the first reference row, not from the office row found above.
        Dim ShikibetsuGroup As String = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First())
        '請求書の検証と同じ場合分け
        Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)
            ' In work mode J the seven group codes each map to one or two kind codes; any other
            ' mode handles only the four groups 0201 to 0501. An unmatched group leaves shubetsu51
            ' at its initial one-element value.
            Case WorkMode.J
                Select Case ShikibetsuGroup
                    Case "0501"
                        shubetsu51 = {"23"}
                    Case "0701"
                        shubetsu51 = {"22"}
                    Case "1301"
                        shubetsu51 = {"41"}
                    Case "1401"
                        shubetsu51 = {"42"}
                    Case "1601"
                        shubetsu51 = {"43", "44"}
                    Case "1701"
                        shubetsu51 = {"45", "46"}
                    Case "2401"
                        shubetsu51 = {"48"}
                End Select
            Case Else
                Select Case ShikibetsuGroup
                    Case "0201"
                        shubetsu51 = {"21", "33", "42", "44"}
                    Case "0301"
                        shubetsu51 = {"61"}
                    Case "0401"
                        shubetsu51 = {"62"}
                    Case "0501"
                        shubetsu51 = {"63"}
                End Select
        End Select


        resultBln = True
        Dim isOverLimit As Boolean = False
        ' Kind codes are tried in array order. The first code that returns a master row decides
        ' the result and ends the loop, so later codes are never checked. If no code returns a
        ' row, isOverLimit stays False and the claim passes.
        For Each itemKindCD As String In shubetsu51
            '該当する算定単位マスタからサービスコードを探す
            Dim fnPT80 As Func(Of List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)) = Nothing

            Dim tanisuhyoResult As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)
                Case WorkMode.J
                    ' The J selector keeps rows flagged "2" in kessekiji_taio_add, orders them by
                    ' kind code and then item code, puts the highest rireki_no first within a
                    ' code, and keeps only that one row, so the limit comes from a single master
                    ' row.
                    fnPT80 = Function(allResults)
                                 Return allResults _
                                        .Where(Function(seikyu) String.Equals(seikyu.kessekiji_taio_add, "2")) _
                                        .OrderBy(Function(seikyu) seikyu.srv_kindcd) _
                                        .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                        .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                        .Take(1) _
                                        .ToList()
                             End Function
                    tanisuhyoResult =
                        clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                            itemKindCD, teikyouYearMonth, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_J, fnPT80)
                    ' An empty result moves on to the next kind code; for example group 1601 tries
                    ' "43" first and reaches "44" only when "43" has no row.
                    If tanisuhyoResult.Count <= 0 Then
                        '単位数が見つからないときは次のループ
                        Continue For
                    End If
                    ' Example: 5 counted rows against a limit of 4 sets isOverLimit True, but 4
                    ' rows against 4 does not, because the comparison is strictly greater.
                    isOverLimit = (visitNurseCount > pfnCtoInt(tanisuhyoResult.First.santei_kaisu_seigen))
                    Exit For
                Case Else
                    ' Outside J mode the query key and the row selector depend on the group, and
                    ' both stay Nothing for a group not listed below, which skips the master query
                    ' for that code.
                    Dim fnPT80K As Func(Of List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow), List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)) = Nothing

                    Dim tanisuhyoKeyName As String = Nothing

                    Select Case ShikibetsuGroup
                        Case "0201"
                            tanisuhyoKeyName = clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K
                            fnPT80K = Function(allResults)
                                          Return allResults _
                                                 .Where(Function(seikyu) String.Equals(seikyu.kessekiji_taio_add, "2")) _
                                                 .OrderBy(Function(seikyu) seikyu.srv_kindcd) _
                                                 .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                                 .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                                 .Take(1) _
                                                 .ToList()
                                      End Function
                        Case "0301", "0401", "0501"
                            tanisuhyoKeyName = clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT80_K_SANTEI_KAISU_MAX
                            ' For groups 0301, 0401 and 0501 the row with the largest converted
                            ' limit is taken first, so the check applies the highest limit among
                            ' qualifying rows and uses code and history order only to break ties.
                            fnPT80K = Function(allResults)
                                          Return allResults _
                                                 .Where(Function(seikyu) String.Equals(seikyu.kessekiji_taio_add, "2")) _
                                                 .OrderByDescending(Function(seikyu) pfnCtoInt(seikyu.santei_kaisu_seigen)) _
                                                 .ThenBy(Function(seikyu) seikyu.srv_kindcd) _
                                                 .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                                 .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                                 .Take(1) _
                                                 .ToList()
                                      End Function
                    End Select
                    ' Unlike the J branch, an empty result here falls through to the next loop
                    ' pass without an explicit Continue For.
                    If fnPT80K IsNot Nothing AndAlso tanisuhyoKeyName IsNot Nothing Then
                        Dim kTaniResult =
                            clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceShuruiCode(
                                itemKindCD, teikyouYearMonth, tanisuhyoKeyName, fnPT80K)
                        If kTaniResult.Count > 0 Then
                            isOverLimit = (visitNurseCount > pfnCtoInt(kTaniResult.First.santei_kaisu_seigen))
                            Exit For
                        End If
                    End If
            End Select
        Next
        If isOverLimit Then
            ' Year-months before "201810" report PT80_01 and later ones report PT80_02; both put
            ' the counted number into the message text and also pass it as a string argument.
            If String.Compare(teikyouYearMonth, "201810") < 0 Then
                Dim errorInfoText As String = String.Format(ErrorConfigList.PT80_01.ErrorInfo, visitNurseCount)
                psbAddErrorInfo(ErrorConfigList.PT80_01, jigyoshoKofuRecArray, errorInfoText, New String() {visitNurseCount.ToString()}, Nothing)
            Else
                Dim errorInfoText As String = String.Format(ErrorConfigList.PT80_02.ErrorInfo, visitNurseCount)
                psbAddErrorInfo(ErrorConfigList.PT80_02, jigyoshoKofuRecArray, errorInfoText, New String() {visitNurseCount.ToString()}, Nothing)
            End If
            resultBln = False
        End If
        Return resultBln
    End Function

    ''' <summary>                       
    ''' PU04の種類内検証を行う
    ''' </summary>
    Private Function pfnCheckPU04(ByVal record As ConnectRecordInfo) As Boolean
        Dim resultBln As Boolean

        ' PU04 follows the same pass-by-default pattern as PT80 but applies only to form J611 with
        ' service type 2001, and it passes Nothing instead of a lookup list.
        Dim targetNyuryokuKeishikiKey() As String = {ShikibetsuBango.J611.ToString}

        Dim targetMeisaiServiceShuruiArray() As String = {"2001"}

        ' 実行するべき検証なら検証実行
        If pfnIsExecuteValidate(record, "PU04", targetNyuryokuKeishikiKey, targetMeisaiServiceShuruiArray, Nothing) = False Then
            resultBln = True
            Return resultBln
        End If

        ' 事業所記録年月
        Dim jigyoshoKofuRecArray As String()
        jigyoshoKofuRecArray = record.ReferenceRecordDataList _
                                            .Where(Function(fields)
                                                       Return String.Equals(fields(3), "01")
                                                   End Function).First()

        Dim teikyoYearMonth As String = jigyoshoKofuRecArray(4)

        ' PU04 applies only to year-months before "201804"; from that month on, the record passes
        ' without counting anything.
        If String.Compare(teikyoYearMonth, "201804") >= 0 Then
            resultBln = True
            Return resultBln
        End If

        '訪問看護明細レコードの件数取得
        Dim visitNurseCount As Integer =
            record.ReferenceRecordDataList _
                .Where(Function(fields)
                           Return String.Equals(fields(3), "02")
                       End Function) _
                .Where(Function(meisai)
                           ' Here the marker in field 37 is "1" rather than PT80's "8".
                           Return String.Equals(meisai(37), "1")
                       End Function).Count()

        If visitNurseCount = 0 Then
            resultBln = True
            Return resultBln
        End If

        ' A single fixed kind code replaces PT80's per-group list, so there is no loop and no
        ' fallback to another code.
        Dim pu04serviceShurui As String = "53"

        resultBln = True

        ' The selector passed to the J lookup below is a query member of clsTanisuhyoMaster rather
        ' than an inline lambda as in PT80.
        Dim pu04tanisuhyoResult1 As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

        Dim isOverLimit As Boolean = False

        ' 単位数マスタ(Ｊ関連)情報を取得する
        pu04tanisuhyoResult1 =
            clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                pu04serviceShurui, teikyoYearMonth, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1, clsTanisuhyoMaster.QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1)
        ' When the master has no matching row, isOverLimit stays False and no error is recorded.
        If pu04tanisuhyoResult1.Count > 0 Then
            ' 単位数マスタ存在時、取得した算定回数を超過している場合にtrue。
            isOverLimit = (visitNurseCount > pfnCtoInt(pu04tanisuhyoResult1.First.santei_kaisu_seigen))
        End If

        If isOverLimit Then
            ' The error is attached to the office row and carries the count twice: formatted into
            ' the message and as its own string value.
            Dim errorInfoText As String = String.Format(ErrorConfigList.PU04.ErrorInfo, visitNurseCount.ToString())
            psbAddErrorInfo(ErrorConfigList.PU04, jigyoshoKofuRecArray, errorInfoText, New String() {visitNurseCount.ToString()}, Nothing)
            resultBln = False
        End If

        Return resultBln
    End Function

End Class
