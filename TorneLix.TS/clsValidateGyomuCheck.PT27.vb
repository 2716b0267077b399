' Checks whether a claim's care record bills the item more times than the monthly ceiling held in
' the unit-count master. pfnCheckPT27 first lets pfnIsExecuteValidate decide whether the claim is
' in scope. It then maps the form type of the first reference record to service kind codes, looks
' up one master row per code in turn, and compares the billed count in field 53 against that row's
' limit. A breach is logged through psbAddErrorInfoSimple and makes the result False; out-of-scope
' and zero-count records return True.
Partial Public Class clsValidateGyomuCheck

#Region "[PT27]訪問介護_生活機能向上連携加算(Ⅰ)・(Ⅱ)"

    ''' <summary>
    ''' [PT27]訪問介護_生活機能向上連携加算(Ⅰ)・(Ⅱ)のチェック処理を行います。
    ''' </summary>
    ''' <param name="record">対象レコード</param>
    ''' <returns>True:正常  False:異常(エラー)</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckPT27(ByVal record As ConnectRecordInfo) As Boolean

        '#### 前準備1：変数宣言 ##############################################

        'サービス種類コードの取得
        Dim serviceShuruiCodes() As String = {ShikibetsuBango.J611.ToString(), ShikibetsuBango.K611.ToString()}

        'サービスコード（訪問系）の取得
        Dim kokuhoHomonKeiServiceCd() As String =
            {"0501", "0701", "1601", "1701"}

        'サービスコード（通所・訪問看護）の取得
        Dim tsusho_homon_servicecd_code() As String = {String.Empty}
        ' Compares yyyymm strings character by character; e.g. "202103" sorts before "202104" and
        ' keeps all four codes, while "202104" or later narrows the list to "0201".
        If (String.Compare(record.TeikyoDate, "202104") >= 0) Then
            tsusho_homon_servicecd_code = {"0201"}
        Else
            tsusho_homon_servicecd_code =
            {"0201", "0301", "0401", "0501"}
        End If

        Dim checkResult As Boolean
        ' The three code lists decide scope; a False answer means the rule does not apply, which
        ' counts as a pass rather than an error.
        If Not pfnIsExecuteValidate(record, "PT27", serviceShuruiCodes, kokuhoHomonKeiServiceCd, tsusho_homon_servicecd_code) Then
            '単一サービスによる算定対象としないレセプトの場合は以下の処理を実施しない
            Return True
        End If

        'ケアレコードを取得する
        Dim outServiceRecord As String() =
                record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).First

        ' Field 4 holds the service year-month, used both to pick effective master rows and to
        ' choose the error code; field 53 holds the billed count checked against the limit.
        Dim ServiceYYYYMM As String = outServiceRecord(4)
        Dim NissuKaisu As Integer = pfnCtoInt(outServiceRecord(53))
        '回数が０の場合処理実行無し
        If NissuKaisu = 0 Then
            Return True
        End If

        '様式種別番号に応じて対象のサービス種類コードを絞り込む
        Dim tergetServiceFilterTargetServiceCodes() As String = {}

        Dim serviceCd As String
        ' The form type of the first reference record selects which service kind codes to search;
        ' a value not listed in the active Select Case leaves the array empty, so the loop never
        ' runs and the check passes.
        serviceCd = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First)
        ' Work mode J and the other mode map form types to different service kind code sets and
        ' also query different master tables below.
        If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
            Select Case serviceCd
                Case "0501"
                    tergetServiceFilterTargetServiceCodes = {"23"}
                Case "0701"
                    tergetServiceFilterTargetServiceCodes = {"22"}
                Case "1601"
                    tergetServiceFilterTargetServiceCodes = {"43", "44"}
                Case "1701"
                    tergetServiceFilterTargetServiceCodes = {"45", "46"}
            End Select
        Else
            Select Case serviceCd
                Case "0201"
                    tergetServiceFilterTargetServiceCodes = {"21", "33", "42", "44"}
                Case "0301"
                    tergetServiceFilterTargetServiceCodes = {"61"}
                Case "0401"
                    tergetServiceFilterTargetServiceCodes = {"62"}
                Case "0501"
                    tergetServiceFilterTargetServiceCodes = {"63"}
            End Select
        End If

        Dim RangeRecordList As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
        Dim HRangeRecordList As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)
        Dim RangeRecord As dstTanisuhyoMaster.tani_cnt_seikyuRow
        Dim HRangeRecord As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow
        Dim PT27Flag As Boolean = False

        '単位数マスタレコード取得
        '提供年月に基づいたマスタ情報を取得する
        For Each targetServiceCode As String In tergetServiceFilterTargetServiceCodes
            ' Rows with an empty homonshien_toku_kasan_kbn are dropped, and the rest are sorted by
            ' kind code, item code and descending history number, so Take(1) keeps the newest
            ' history row of the lowest kind and item code.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                'J
                RangeRecordList = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(targetServiceCode, ServiceYYYYMM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_J,
                                                                                        Function(allResults As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)) _
                                                                                        allResults.Where(Function(seikyu) Not String.IsNullOrEmpty(seikyu.homonshien_toku_kasan_kbn)) _
                                                                                        .OrderBy(Function(seikyu) seikyu.srv_kindcd).ThenBy(Function(seikyu) seikyu.srv_komoku_cd).ThenByDescending(Function(seikyu) seikyu.rireki_no).Take(1).ToList)
                If RangeRecordList.Count > 0 Then
                    RangeRecord = RangeRecordList.First
                    ' The limit is parsed with pfnCtoInt; e.g. a count of 3 against a limit of 2
                    ' sets the flag, while 2 against 2 does not.
                    If NissuKaisu > pfnCtoInt(RangeRecord.santei_kaisu_seigen) Then
                        PT27Flag = True
                    End If
                    ' The first code that yields a master row decides the outcome whether or not
                    ' its limit was exceeded; later codes, such as "44" after "43", are then not
                    ' queried.
                    Exit For
                End If
            Else
                'K
                HRangeRecordList = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceShuruiCode(targetServiceCode, ServiceYYYYMM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT27_K,
                                                                                            Function(allResults As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)) _
                                                                                            allResults.Where(Function(seikyu) Not String.IsNullOrEmpty(seikyu.homonshien_toku_kasan_kbn)) _
                                                                                            .OrderBy(Function(seikyu) seikyu.srv_kindcd).ThenBy(Function(seikyu) seikyu.srv_komoku_cd).ThenByDescending(Function(seikyu) seikyu.rireki_no).Take(1).ToList)

                ' The K branch mirrors the J branch against the facility master rows, with the
                ' same filter, ordering, limit test and early exit.
                If HRangeRecordList.Count > 0 Then
                    HRangeRecord = HRangeRecordList.First
                    If NissuKaisu > pfnCtoInt(HRangeRecord.santei_kaisu_seigen) Then
                        PT27Flag = True
                    End If
                    Exit For
                End If
            End If
        Next

        '算定回数の上限を超えている場合
        If PT27Flag Then
            ' Service months before "201810" report PT27_01 and later ones PT27_02, both pointing
            ' at field 53 of the care record.
            If String.Compare(ServiceYYYYMM, "201810") < 0 Then
                Call psbAddErrorInfoSimple(ErrorConfigList.PT27_01, outServiceRecord, 53)
            Else
                Call psbAddErrorInfoSimple(ErrorConfigList.PT27_02, outServiceRecord, 53)
            End If

            checkResult = False
        Else
            checkResult = True
        End If

        Return checkResult

    End Function

#End Region

End Class
