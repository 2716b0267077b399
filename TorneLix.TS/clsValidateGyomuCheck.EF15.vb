' Checks each reference row of a record against a limit derived from master rates and reports EF15
' where the row's unit count in field 11 exceeds it. Rows whose field 3 is "03" are scanned twice:
' first to total, per two-character prefix of field 8, the counts of rows whose
' GetSeikyuRecordsGroup records carry shogukaizen_add_sante_taisho "2"; then to compute each row's
' limit from that total and the add and gensan rates of the matching kettei records. The work mode
' of record.ChangeInfoId chooses the J or K master lookups in both passes. A row is exempted when
' its seikyu records are not all flagged, or when a needed kettei record is missing or has
' unparsable rates. The function returns False if any row was reported, otherwise True.
Option Strict On
Option Explicit On

Imports TSLibrary.Constant
Imports System.Data.Common
Imports TorneLix.TS.[Enum]

Partial Public Class clsValidateGyomuCheck

#Region "単位数チェック"

    ''' <summary>
    ''' 加算確定対象利用者分担以外における同一加算の合計が基準を超えた場合にエラーとする
    ''' </summary>
    ''' 
    ''' <param name="record">レコードデータ</param>
    ''' 
    ''' <returns>チェック結果　True:処理実行成功、False:処理実行失敗</returns>
    ''' 
    ''' <remarks>
    ''' </remarks>
    Private Function pfnCheckEF15(record As ConnectRecordInfo) As Boolean

        ' Rule code passed to pfnIsExecuteValidate to decide whether this check applies to the
        ' record.
        Const SHORTCUT_JGS40 As String = "EF15"

        Dim ret As Boolean

        Dim acceptedShikibetsuBango() As String = {ShikibetsuBango.J121.ToString,
                                                   ShikibetsuBango.J131.ToString,
                                                   ShikibetsuBango.J141.ToString,
                                                   ShikibetsuBango.J221.ToString,
                                                   ShikibetsuBango.K121.ToString,
                                                   ShikibetsuBango.K122.ToString,
                                                   ShikibetsuBango.K221.ToString}

        ' When pfnIsExecuteValidate rejects the record for EF15 with the accepted identifiers, the
        ' check is skipped and counts as passed.
        If Not pfnIsExecuteValidate(record, SHORTCUT_JGS40, acceptedShikibetsuBango, Nothing, Nothing) Then

            Return True

        End If

        ' String.Compare on yyyyMM text orders by the digits, so any provision month from 202406
        ' onward, e.g. "202407", ends the check as passed.
        If String.Compare(record.TeikyoDate, "202406") >= 0 Then
            Return True
        End If


        ' Deferred LINQ query that each of the two loops below re-evaluates, so both see the same
        ' rows while ReferenceRecordDataList is unchanged; this keeps every key the second loop
        ' looks up present in the dictionary.
        Dim JotaiKaishuTeki_awardedShikibetsuBangoList =
            From fields In record.ReferenceRecordDataList
            Where String.Equals(fields(3), "03")

        ' Stays True unless some row is reported; the loop does not stop at the first failure, so
        ' every offending row gets its own error entry.
        ret = True

        '' 同一加算の合計（分担以外）
        ''
        Dim dicTotalAddingDoseiShogukaizen As New Dictionary(Of String, Integer)

        ' First pass: sum the field 11 counts per key, so that the second pass can scale each
        ' key's total by the rates.
        For Each field In JotaiKaishuTeki_awardedShikibetsuBangoList

            Dim ShikibetsuBango = field(8)
            ' The key is the first two characters of field 8; a value shorter than two characters
            ' throws here.
            Dim key = ShikibetsuBango.Substring(0, 2)
            Dim ShogukaizenAddKbn = field(4)
            Dim count = pfnCtoInt(field(11))
            ' flg is True when any seikyu record for this identifier and add kbn, from the J or K
            ' master according to the work mode, has shogukaizen_add_sante_taisho "2".
            Dim flg As Boolean
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim Seikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ShikibetsuBango, ShogukaizenAddKbn)
                flg = Seikyu.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            Else
                Dim Seikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ShikibetsuBango, ShogukaizenAddKbn)
                flg = Seikyu.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            End If

            ' Every key is registered, even when its total stays 0, so the dictionary lookup in
            ' the second pass cannot miss.
            If Not dicTotalAddingDoseiShogukaizen.ContainsKey(key) Then
                dicTotalAddingDoseiShogukaizen.Add(key, 0)
            End If

            ' Only flagged rows contribute; e.g. rows with counts 500 and 300 under key "22", of
            ' which only the first is flagged, give a total of 500.
            If flg = True Then
                dicTotalAddingDoseiShogukaizen(key) += count
            End If

        Next field

        '' 加算確定対象ループ
        ''
        For Each fields In JotaiKaishuTeki_awardedShikibetsuBangoList

            Dim srvKomokuCdList() As String

            Dim ShikibetsuBango = fields(8)
            Dim key = ShikibetsuBango.Substring(0, 2)
            Dim ShogukaizenAddKbn = fields(4)

            ' Reset per row; if a record's add kbn matches no case below, the list keeps its
            ' previous value, which for the first record is this empty array, so no kettei record
            ' can match and the row is exempted.
            srvKomokuCdList = New String() {}

            ' Service type code for the kettei lookup; it starts as the key, the J branch may
            ' replace it per seikyu record, and in the K branch it stays the key.
            Dim teikyoDate = key

            ' Running maximum of the limits computed from the row's seikyu records. Starting at 0
            ' means a row whose limits are all 0 fails with any positive count.
            Dim serviceShuruiCode As Integer = 0
            ' Set when a kettei record is missing or its rates do not parse; it ends the record
            ' loop and suppresses the comparison for this row.
            Dim isEffectiveShogukaizenAdd As Boolean = False

            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim seikyuRows = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ShikibetsuBango, ShogukaizenAddKbn)
                Dim SeikyuGroup = seikyuRows.Select(Function(seikyu) New With {seikyu.shogukaizen_add, seikyu.keikasochi_gaito_srv, seikyu.shutaru_jgs_shisetsu_kbn, seikyu.shisetsukbn, seikyu.shogukaizen_add_kbn, seikyu.shutaru_jgs_srv_kindcd})
                ' A row with no seikyu records, or with any record whose shogukaizen_add is not
                ' "2", is skipped without error.
                If SeikyuGroup.Count = 0 Then Continue For
                If Not SeikyuGroup.All(Function(x) String.Equals(x.shogukaizen_add, "2")) Then Continue For

                ' Each seikyu record picks a set of srv_komoku_cd values by its
                ' shogukaizen_add_kbn, from one of four code families (1x, 2x, 6x, 0x) chosen by
                ' the flags below.
                For Each Seikyu In SeikyuGroup.ToList()
                    ' Each flag pairs one seikyu field value with specific keys; the first three
                    ' flags select the 1x codes, the last two the 2x codes.
                    Dim isKeikasochi_ShokiKubunShinseiCase_ServiceSha = String.Equals(Seikyu.keikasochi_gaito_srv, "2") AndAlso {"22", "32"}.Contains(key)
                    Dim isKeikasochi_ShokiKubunShinseiCase_ShisetsuSha = String.Equals(Seikyu.shutaru_jgs_shisetsu_kbn, "2") AndAlso String.Equals(key, "24")
                    Dim isKeikasochi_TajuKanrendaCase_ShisetsuSha = String.Equals(Seikyu.shisetsukbn, "2") AndAlso String.Equals(key, "33")
                    Dim isKeikasochi_ShisetsuShaWithService = String.Equals(Seikyu.shutaru_jgs_shisetsu_kbn, "3") AndAlso String.Equals(key, "24")
                    Dim isKeikasochi_TajuKanrendaCaseWithService = String.Equals(Seikyu.shisetsukbn, "3") AndAlso String.Equals(key, "33")

                    If isKeikasochi_ShokiKubunShinseiCase_ServiceSha OrElse isKeikasochi_ShokiKubunShinseiCase_ShisetsuSha OrElse isKeikasochi_TajuKanrendaCase_ShisetsuSha Then

                        ' In every family kbn "2" maps to two codes, and either one can supply the
                        ' rates.
                        Select Case Seikyu.shogukaizen_add_kbn
                            Case "1"
                                srvKomokuCdList = New String() {"11"}
                            Case "2"
                                srvKomokuCdList = New String() {"13",
                                                                "14"}
                            Case "3"
                                srvKomokuCdList = New String() {"12"}
                            Case "4"
                                srvKomokuCdList = New String() {"15"}
                            Case "5"
                                srvKomokuCdList = New String() {"16"}
                        End Select

                    ElseIf isKeikasochi_ShisetsuShaWithService OrElse isKeikasochi_TajuKanrendaCaseWithService Then

                        Select Case Seikyu.shogukaizen_add_kbn
                            Case "1"
                                srvKomokuCdList = New String() {"21"}
                            Case "2"
                                srvKomokuCdList = New String() {"23",
                                                                "24"}
                            Case "3"
                                srvKomokuCdList = New String() {"22"}
                            Case "4"
                                srvKomokuCdList = New String() {"25"}
                            Case "5"
                                srvKomokuCdList = New String() {"26"}
                        End Select

                    Else

                        ' Neither flag group matched: from provision month 202104 onward a
                        ' positive shutaru_jgs_srv_kindcd selects the 6x codes, otherwise the 0x
                        ' codes apply.
                        If String.Compare(record.TeikyoDate, "202104") >= 0 AndAlso
                            pfnCtoInt(Seikyu.shutaru_jgs_srv_kindcd) > 0 Then

                            Select Case Seikyu.shogukaizen_add_kbn
                                Case "1"
                                    srvKomokuCdList = New String() {"61"}
                                Case "2"
                                    srvKomokuCdList = New String() {"63",
                                                                    "64"}
                                Case "3"
                                    srvKomokuCdList = New String() {"62"}
                                Case "4"
                                    srvKomokuCdList = New String() {"65"}
                                Case "5"
                                    srvKomokuCdList = New String() {"66"}
                            End Select

                        Else

                            Select Case Seikyu.shogukaizen_add_kbn
                                Case "1"
                                    srvKomokuCdList = New String() {"01"}
                                Case "2"
                                    srvKomokuCdList = New String() {"03",
                                                                    "04"}
                                Case "3"
                                    srvKomokuCdList = New String() {"02"}
                                Case "4"
                                    srvKomokuCdList = New String() {"05"}
                                Case "5"
                                    srvKomokuCdList = New String() {"06"}
                            End Select

                        End If

                    End If

                    ' teikyoDate is the two-character key unless this row has a positive
                    ' service kind code, in which case that code is used for this row.
                    If pfnCtoInt(Seikyu.shutaru_jgs_srv_kindcd) > 0 Then
                        teikyoDate = Seikyu.shutaru_jgs_srv_kindcd
                    Else
                        teikyoDate = key
                    End If
                    ' Kettei records for the service type and add kbn whose srv_komoku_cd is in
                    ' the list, ordered by code and then newest rireki_no first, so First takes
                    ' the latest history entry of the lowest matching code.
                    Dim KetteiGroup = (From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceShuruiCode(teikyoDate, ShogukaizenAddKbn)
                                Where srvKomokuCdList.Contains(kettei.srv_komoku_cd)
                                Order By kettei.srv_komoku_cd, kettei.rireki_no Descending).
                                Select(Function(kettei) New With {
                                    kettei.shogukaizen_add_rate,
                                    kettei.shogukaizen_gensan_rate
                                    })

                    ' No matching kettei record exempts the whole row and stops evaluating its
                    ' remaining seikyu records.
                    If KetteiGroup.Count = 0 Then
                        isEffectiveShogukaizenAdd = True
                        Exit For
                    End If

                    Dim ketteiRec = KetteiGroup.First
                    Dim Shogukaizen_add_rate As Decimal = 0
                    Dim Shogukaizen_gensan_rate As Decimal = 0
                    ' Both rates must parse as Decimal; the key's total is scaled by the add rate
                    ' and rounded half away from zero, then by the gensan rate and rounded again.
                    ' E.g. total 1000, add rate 13.7, gensan rate 90: 137.0 gives 137, then 123.3
                    ' gives 123.
                    If Decimal.TryParse(ketteiRec.shogukaizen_add_rate, Shogukaizen_add_rate) AndAlso
                        Decimal.TryParse(ketteiRec.shogukaizen_gensan_rate, Shogukaizen_gensan_rate) Then
                        ' 逓減後単数(逓減前単位数 x 加算単位数割合)
                        Dim total As Integer = CInt(Math.Round(Math.Round((dicTotalAddingDoseiShogukaizen(key) * Shogukaizen_add_rate / 100), MidpointRounding.AwayFromZero) * Shogukaizen_gensan_rate / 100, MidpointRounding.AwayFromZero))
                        ' Keeps the largest limit among the row's seikyu records.
                        If serviceShuruiCode < total Then serviceShuruiCode = total
                    Else
                        ' An unparsable rate exempts the row in the same way as a missing kettei
                        ' record.
                        isEffectiveShogukaizenAdd = True
                        Exit For
                    End If
                Next
            Else
                ' K mode reads only shogukaizen_add and the add kbn; the same all-"2" rule decides
                ' whether the row is checked.
                Dim SeikyuGroup = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ShikibetsuBango, ShogukaizenAddKbn).
                                Select(Function(seikyu) New With {
                                    seikyu.shogukaizen_add,
                                    seikyu.shogukaizen_add_kbn
                                    })

                If SeikyuGroup.Count = 0 Then Continue For
                If Not SeikyuGroup.All(Function(x) String.Equals(x.shogukaizen_add, "2")) Then Continue For

                For Each Seikyu In SeikyuGroup.ToList()

                    ' K mode uses only the 0x code family, with no flag-based selection.
                    Select Case Seikyu.shogukaizen_add_kbn
                        Case "1"
                            srvKomokuCdList = New String() {"01"}
                        Case "2"
                            srvKomokuCdList = New String() {"03",
                                                            "04"}
                        Case "3"
                            srvKomokuCdList = New String() {"02"}
                        Case "4"
                            srvKomokuCdList = New String() {"05"}
                        Case "5"
                            srvKomokuCdList = New String() {"06"}
                    End Select

                    ' teikyoDate is still the two-character key here because the K branch never
                    ' replaces it; the ordering and First work as in the J branch.
                    Dim KetteiGroup = (From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceShuruiCode(teikyoDate, ShogukaizenAddKbn)
                            Where srvKomokuCdList.Contains(kettei.srv_komoku_cd)
                            Order By kettei.srv_komoku_cd, kettei.rireki_no Descending).
                            Select(Function(kettei) New With {
                                    kettei.shogukaizen_add_rate,
                                    kettei.shogukaizen_gensan_rate
                                    })

                    If KetteiGroup.Count = 0 Then
                        isEffectiveShogukaizenAdd = True
                        Exit For
                    End If

                    Dim ketteiRec = KetteiGroup.First
                    Dim Shogukaizen_add_rate As Decimal = 0
                    Dim Shogukaizen_gensan_rate As Decimal = 0
                    If Decimal.TryParse(ketteiRec.shogukaizen_add_rate, Shogukaizen_add_rate) AndAlso
                        Decimal.TryParse(ketteiRec.shogukaizen_gensan_rate, Shogukaizen_gensan_rate) Then

                        ' 逓減後単数(逓減前単位数 x 加算単位数割合)
                        Dim total As Integer = CInt(Math.Round(Math.Round((dicTotalAddingDoseiShogukaizen(key) * Shogukaizen_add_rate / 100), MidpointRounding.AwayFromZero) * Shogukaizen_gensan_rate / 100, MidpointRounding.AwayFromZero))
                        ' Same two-step rounding and running maximum as in the J branch.
                        If serviceShuruiCode < total Then serviceShuruiCode = total

                    Else
                        isEffectiveShogukaizenAdd = True
                        Exit For
                    End If
                Next
            End If

            ' Only rows that obtained a limit from every one of their seikyu records are compared.
            If Not isEffectiveShogukaizenAdd Then

                ' Error when the row's field 11 count exceeds the limit, while an equal count
                ' passes; psbAddErrorInfoSimple receives the row and field index 11 for the
                ' message.
                If pfnCtoInt(fields(11)) > serviceShuruiCode Then

                    '' エラーメッセージへ置換するコードを設定
                    psbAddErrorInfoSimple(ErrorConfigList.EF15, fields, 11)
                    ret = False

                End If

            End If

        Next

        ' True when no row was reported or the check did not apply.
        Return ret

    End Function

#End Region

End Class
