''' <summary>
''' Checks EF89 on a connect record by comparing each reference row's field 11 against a base amount
''' built from billing records and decision table rates. gfnCheck is the entry point: it asks
''' clsValidateGyomuCheck.gfnIsExecuteValidate whether the check applies, applies a TeikyoDate
''' cut-off, and then hands off to CheckMain. CheckMain makes two passes over the reference rows
''' whose field 3 is "03". The first pass fills per-prefix totals of field 11, and the second pass
''' reads them. The J or K work mode picks which clsTanisuhyoMaster lookups are used and how the
''' decision table key is built.
''' </summary>
Public Class clsValidateGyomuCheckEF89

    ''' <summary>
    ''' Returns True without checking when the validation does not apply or TeikyoDate is too early;
    ''' otherwise returns CheckMain's result, which is False when at least one error was added.
    ''' </summary>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' Passed with the code "EF89" to gfnIsExecuteValidate, which decides whether this record
        ' is subject to the check at all.
        Dim hanteiJotaiList As String() =
            {ShikibetsuBango.J121.ToString,
             ShikibetsuBango.J131.ToString,
             ShikibetsuBango.J221.ToString,
             ShikibetsuBango.K122.ToString,
             ShikibetsuBango.K221.ToString}
        '審査対象外なら戻る
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF89", hanteiJotaiList, Nothing, Nothing) Then
            Return True
        End If

        ' String.Compare works on the raw strings, so the cut-off is only meaningful when
        ' TeikyoDate has the same fixed-width digit layout as "202406".
        If String.Compare(record.TeikyoDate, "202406") < 0 Then
            Return True
        End If
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' Sets ret to False on a flagged row but keeps looping, so every offending row gets its own
    ''' error entry before the result is returned.
    ''' </summary>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' 参照レコードから項目3が「03」の行を抽出
        Dim import2009Rows = From fields In record.ReferenceRecordDataList
                             Where String.Equals(fields(3), "03")

        '証明書IDの先頭2桁毎に項目11を合計する
        Dim dicSetaiNinzu As New Dictionary(Of String, Integer)
        Dim ret As Boolean = True
        ' import2009Rows is a deferred query, so each For Each re-filters ReferenceRecordDataList;
        ' both passes see the same rows only as long as that list is unchanged in between.
        For Each import2009Row In import2009Rows
            Dim shomeishoId As String = import2009Row(8)
            ' Keys are the first two characters of shomeishoId; an ID shorter than two characters
            ' makes Substring throw ArgumentOutOfRangeException.
            Dim shomeishoIdKey As String = shomeishoId.Substring(0, 2)
            Dim setaiNinzu As Integer = aclsValidateGyomuCheck.gfnCtoInt(import2009Row(11))

            ' 処遇改善加算の算定対象でない場合は計上対象としない
            Dim isShogaiFukushiTaisyo As Boolean = False
            ' Counting needs only one billing record whose shogukaizen_add_sante_taisho is "2".
            ' The second pass is stricter: it requires every record's shogukaizen_add to be "2".
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(shomeishoId, import2009Row(4))
                isShogaiFukushiTaisyo = seikyuList.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            Else
                Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(shomeishoId, import2009Row(4))
                isShogaiFukushiTaisyo = seikyuList.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            End If

            ' The key is created with 0 even when the row is not counted, so the dictionary lookup
            ' in the second pass finds every prefix present. A prefix whose rows are all
            ' ineligible totals 0.
            If Not dicSetaiNinzu.ContainsKey(shomeishoIdKey) Then
                dicSetaiNinzu(shomeishoIdKey) = 0
            End If

            ' 処遇改善加算の算定対象の場合のみ計上する
            If isShogaiFukushiTaisyo Then
                ' Example: two rows with prefix "33" and field 11 values 5 and 7, both eligible,
                ' give dicSetaiNinzu("33") = 12.
                dicSetaiNinzu(shomeishoIdKey) += setaiNinzu
            End If
        Next

        ' Second pass: each row is judged against the largest base amount from its own billing
        ' records. That amount is computed from its prefix total, not from its own field 11.
        For Each import2009Row In import2009Rows
            Dim shomeishoId As String = import2009Row(8)
            Dim shomeishoIdKey As String = shomeishoId.Substring(0, 2)
            Dim importSeikyuShisetsu As String = import2009Row(4)

            ' 請求データを取得
            Dim shogukaizen_add As Integer = Integer.MinValue
            Dim isOutputEF89 As Boolean = False
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(shomeishoId, importSeikyuShisetsu)
                Dim shisetsuShoguKaizenAddSante = From seikyu In seikyuList
                                                  Select shogukaizen_add_sante = seikyu.shogukaizen_add, seikyu.shutaru_jgs_srv_kindcd, seikyu.shisetsukbn, seikyu.shogukaizen_202406, seikyu.shogukaizen5_202406
                ' With no billing records there is no base amount, so the row is skipped without
                ' an error.
                If shisetsuShoguKaizenAddSante.Count = 0 Then
                    Continue For
                End If

                ' 処遇改善加算の算定対象外の請求がある場合は判定しない
                If Not shisetsuShoguKaizenAddSante.All(Function(x) String.Equals(x.shogukaizen_add_sante, "2") AndAlso x.shogukaizen_202406.Length > 1) Then
                    ' Skipped unless every record has shogukaizen_add "2" and a shogukaizen_202406
                    ' of at least two characters. The length test keeps Substring(1, 1) below from
                    ' throwing.
                    Continue For
                End If


                For Each shisetsuShogu In shisetsuShoguKaizenAddSante.ToList()

                    Dim sapnteKubunValue As String = String.Empty
                    ' Builds the santei_tani_kbn key that filters the decision table. Any
                    ' shogukaizen_202406 outside "02" to "06" leaves the key empty, so a match
                    ' would need a decision record with an empty santei_tani_kbn.
                    Select Case shisetsuShogu.shogukaizen_202406
                        Case "02", "03", "04", "05"
                            ' Prefix digit is "1" or "2" for prefix "33" with shisetsukbn "2" or
                            ' "3". Otherwise it is "3" when shutaru_jgs_srv_kindcd converts to a
                            ' positive number, and "0" if not.
                            If String.Equals(shomeishoIdKey, "33") AndAlso String.Equals(shisetsuShogu.shisetsukbn, "2") Then
                                sapnteKubunValue = "1"
                            ElseIf String.Equals(shomeishoIdKey, "33") AndAlso String.Equals(shisetsuShogu.shisetsukbn, "3") Then
                                sapnteKubunValue = "2"
                            Else
                                If aclsValidateGyomuCheck.gfnCtoInt(shisetsuShogu.shutaru_jgs_srv_kindcd) > 0 Then
                                    sapnteKubunValue = "3"
                                Else
                                    sapnteKubunValue = "0"
                                End If
                            End If

                            ' Example: prefix "33", shisetsukbn "2" and code "04" give "14";
                            ' prefix "41", a shutaru_jgs_srv_kindcd converting to 0 and code "03"
                            ' give "03".
                            sapnteKubunValue &= shisetsuShogu.shogukaizen_202406.Substring(1, 1)

                        Case "06"
                            ' Same prefix choice as the branch above, but yielding the letters B,
                            ' C, D and A.
                            If String.Equals(shomeishoIdKey, "33") AndAlso String.Equals(shisetsuShogu.shisetsukbn, "2") Then
                                sapnteKubunValue = "B"
                            ElseIf String.Equals(shomeishoIdKey, "33") AndAlso String.Equals(shisetsuShogu.shisetsukbn, "3") Then
                                sapnteKubunValue = "C"
                            Else
                                If aclsValidateGyomuCheck.gfnCtoInt(shisetsuShogu.shutaru_jgs_srv_kindcd) > 0 Then
                                    sapnteKubunValue = "D"
                                Else
                                    sapnteKubunValue = "A"
                                End If

                            End If

                            ' Values "01" to "09" of shogukaizen5_202406 append their second
                            ' digit, and "10" to "14" append "A" to "E". Example: prefix "33",
                            ' shisetsukbn "3" and "11" give "CB"; an unlisted value leaves only
                            ' the letter.
                            Select Case shisetsuShogu.shogukaizen5_202406

                                Case "01"
                                    sapnteKubunValue &= "1"
                                Case "02"
                                    sapnteKubunValue &= "2"
                                Case "03"
                                    sapnteKubunValue &= "3"
                                Case "04"
                                    sapnteKubunValue &= "4"
                                Case "05"
                                    sapnteKubunValue &= "5"
                                Case "06"
                                    sapnteKubunValue &= "6"
                                Case "07"
                                    sapnteKubunValue &= "7"
                                Case "08"
                                    sapnteKubunValue &= "8"
                                Case "09"
                                    sapnteKubunValue &= "9"
                                Case "10"
                                    sapnteKubunValue &= "A"
                                Case "11"
                                    sapnteKubunValue &= "B"
                                Case "12"
                                    sapnteKubunValue &= "C"
                                Case "13"
                                    sapnteKubunValue &= "D"
                                Case "14"
                                    sapnteKubunValue &= "E"
                            End Select

                    End Select
                    '決定テーブル取得
                    Dim ketteiList = From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceShuruiCode(shomeishoIdKey, importSeikyuShisetsu)
                                     Where String.Equals(kettei.santei_tani_kbn, sapnteKubunValue)
                                     Order By kettei.srv_komoku_cd,
                                              kettei.rireki_no Descending
                                     Select kettei.shogukaizen_add_rate, kettei.shogukaizen_gensan_rate


                    ' Ordering makes First the match with the lowest srv_komoku_cd and, within it,
                    ' the highest rireki_no. With no match the loop exits and isOutputEF89 keeps
                    ' what earlier billing records set.
                    If ketteiList.Count() > 0 Then
                        ' Count and First each enumerate the query, so the filter and sort run
                        ' twice.
                        isOutputEF89 = True
                        Dim kettei = ketteiList.First()

                        '基準額=合計 * 加算率 / 100（四捨五入） * 減算率 / 100（四捨五入）
                        Dim shogukaizen_add_rate As Decimal = 0
                        Dim shogukaizen_gensan_rate As Decimal = 0
                        If Decimal.TryParse(kettei.shogukaizen_add_rate, shogukaizen_add_rate) _
                            AndAlso Decimal.TryParse(kettei.shogukaizen_gensan_rate, shogukaizen_gensan_rate) Then

                            ' Each rate is a percentage, rounded midpoint-away-from-zero after
                            ' each step. Example: total 12345 at add rate 8.6 gives 1061.67,
                            ' rounded to 1062; reduction rate 90 then gives 955.8, rounded to 956.
                            Dim shoguKaizenKijunGaku As Integer = CInt(Math.Round(Math.Round(dicSetaiNinzu(shomeishoIdKey) * shogukaizen_add_rate / 100, MidpointRounding.AwayFromZero) _
                                                                    * shogukaizen_gensan_rate / 100, MidpointRounding.AwayFromZero))

                            '最大値より大きい場合に変数に代入する
                            If shogukaizen_add < shoguKaizenKijunGaku Then
                                ' shogukaizen_add starts at Integer.MinValue, so the first amount
                                ' always replaces it and the variable ends as the maximum over the
                                ' records processed.
                                shogukaizen_add = shoguKaizenKijunGaku
                            End If
                        Else
                            '上記以外はエラー
                            isOutputEF89 = False
                            ' An unparsable rate cancels the check for this row, even if earlier
                            ' billing records already produced an amount.
                            Exit For
                        End If

                    Else
                        Exit For
                    End If
                Next

            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                ' K mode follows the J flow, but has no length test and builds the key without
                ' shisetsukbn or shutaru_jgs_srv_kindcd.
                Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(shomeishoId, importSeikyuShisetsu)
                Dim shisetsuShoguKaizenAddSante = From seikyu In seikyuList
                                                  Select shogukaizen_add_sante = seikyu.shogukaizen_add, seikyu.shogukaizen_202406, seikyu.shogukaizen5_202406
                If shisetsuShoguKaizenAddSante.Count = 0 Then
                    Continue For
                End If

                ' 処遇改善加算の算定対象外の請求がある場合は判定しない
                If Not shisetsuShoguKaizenAddSante.All(Function(x) String.Equals(x.shogukaizen_add_sante, "2")) Then
                    Continue For
                End If
                For Each shisetsuShogu In shisetsuShoguKaizenAddSante.ToList()

                    Dim sapnteKubunValue As String = String.Empty
                    Select Case shisetsuShogu.shogukaizen_202406
                        Case "02", "03", "04", "05"
                            ' Codes "02" to "05" serve unchanged as the key. "06" always starts
                            ' with "A" and then takes the same suffix mapping as in J mode.
                            sapnteKubunValue = shisetsuShogu.shogukaizen_202406
                        Case "06"
                            sapnteKubunValue = "A"
                            Select Case shisetsuShogu.shogukaizen5_202406

                                Case "01"
                                    sapnteKubunValue &= "1"
                                Case "02"
                                    sapnteKubunValue &= "2"
                                Case "03"
                                    sapnteKubunValue &= "3"
                                Case "04"
                                    sapnteKubunValue &= "4"
                                Case "05"
                                    sapnteKubunValue &= "5"
                                Case "06"
                                    sapnteKubunValue &= "6"
                                Case "07"
                                    sapnteKubunValue &= "7"
                                Case "08"
                                    sapnteKubunValue &= "8"
                                Case "09"
                                    sapnteKubunValue &= "9"
                                Case "10"
                                    sapnteKubunValue &= "A"
                                Case "11"
                                    sapnteKubunValue &= "B"
                                Case "12"
                                    sapnteKubunValue &= "C"
                                Case "13"
                                    sapnteKubunValue &= "D"
                                Case "14"
                                    sapnteKubunValue &= "E"
                            End Select
                    End Select

                    '決定テーブル取得
                    Dim ketteiList = From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceShuruiCode(shomeishoIdKey, importSeikyuShisetsu)
                                     Where String.Equals(kettei.santei_tani_kbn, sapnteKubunValue)
                                     Order By kettei.srv_komoku_cd,
                                              kettei.rireki_no Descending
                                     Select kettei.shogukaizen_add_rate, kettei.shogukaizen_gensan_rate

                    ' Decision records come from the K lookup; record selection, rounding and
                    ' maximum tracking match the J branch.
                    If ketteiList.Count() > 0 Then
                        isOutputEF89 = True
                        Dim kettei = ketteiList.First()

                        '基準額=合計 * 加算率 / 100（四捨五入） * 減算率 / 100（四捨五入）
                        Dim shogukaizen_add_rate As Decimal = 0
                        Dim shogukaizen_gensan_rate As Decimal = 0
                        If Decimal.TryParse(kettei.shogukaizen_add_rate, shogukaizen_add_rate) _
                            AndAlso Decimal.TryParse(kettei.shogukaizen_gensan_rate, shogukaizen_gensan_rate) Then

                            Dim shoguKaizenKijunGaku As Integer = CInt(Math.Round(Math.Round(dicSetaiNinzu(shomeishoIdKey) * shogukaizen_add_rate / 100, MidpointRounding.AwayFromZero) _
                                                                    * shogukaizen_gensan_rate / 100, MidpointRounding.AwayFromZero))

                            '最大値より大きい場合に変数に代入する
                            If shogukaizen_add < shoguKaizenKijunGaku Then
                                shogukaizen_add = shoguKaizenKijunGaku
                            End If
                        Else
                            '上記以外はエラー
                            isOutputEF89 = False
                            ' Clearing isOutputEF89 means no error is raised for this row.
                            Exit For
                        End If

                    Else
                        Exit For
                    End If
                Next
            End If
            ' Flags only when a base amount was found and the row's own field 11 exceeds the
            ' maximum; equal values pass. Example: maximum 956 with field 11 at 957 is flagged.
            If isOutputEF89 AndAlso aclsValidateGyomuCheck.gfnCtoInt(import2009Row(11)) > shogukaizen_add Then
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                ' Attaches the error to field 11 of the row, using the EF89 entry of the list
                ' filled by gsbGetErrorConfigList.
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errConfigList.EF89, import2009Row, 11)
                ret = False
            End If
        Next
        ' True when no row was flagged, including when no reference row has field 3 equal to "03".
        Return ret
    End Function

End Class
