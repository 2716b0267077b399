' Validates that each reference row with detail line number "03" does not bill more units than a
' limit derived from the total of add-on-eligible units in its two-character service-type group.
' The function makes two passes over the same filtered rows. The first pass builds per-group unit
' totals from master lookups. The second pass derives each row's limit as a percentage of its
' group total and compares the row against it. Master data come from clsTanisuhyoMaster, using one
' lookup path for work mode J and another for every other mode; the mode is chosen from the
' record's change info id. Every offending row gets an EF17 error entry, and the function returns
' False if any row failed.
Option Strict On

Imports System.Linq

Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' EF17:[J]ユニット数が制限単位数を超えている場合にエラーとするチェックを行う
    ''' </summary>
    ''' <param name="record">情報を保有するデータ行</param>
    ''' <returns>チェック結果　True:エラーなし False:エラーあり</returns>
    Private Function pfnCheckEF17(ByVal record As ConnectRecordInfo) As Boolean

        '指定識別番号のレコード取得
        Dim targetShikibetsuList As String() = {ShikibetsuBango.J121.ToString,
                                                ShikibetsuBango.J131.ToString,
                                                ShikibetsuBango.J141.ToString,
                                                ShikibetsuBango.J221.ToString,
                                                ShikibetsuBango.K121.ToString,
                                                ShikibetsuBango.K122.ToString,
                                                ShikibetsuBango.K221.ToString}

        ' When the shared gate, given the listed identification numbers, says EF17 does not apply
        ' to this record, the check passes without looking at any rows.
        If pfnIsExecuteValidate(record, "EF17", targetShikibetsuList, Nothing, Nothing) = False Then
            Return True
        End If

        ' This query is deferred and is enumerated once by each pass below, so both passes see the
        ' same rows in the same order as long as the reference list does not change in between.
        Dim targetRecords = From fields As String() In record.ReferenceRecordDataList _
                            Where String.Equals(fields(FieldNo.MeisaiGyoNo), "03")

        Dim result As Boolean = True

        ' Maps the first two characters of the service-type code to the summed unit count of that
        ' group's add-on-eligible rows; the first pass fills it and the second pass reads it.
        Dim shisetsuKbnSum As New Dictionary(Of String, Integer)

        For Each targetField In targetRecords
            Dim serviceShuruiCode As String = targetField(FieldNo.ServiceShuruiCode)
            ' The group key needs a code of at least two characters; a shorter code makes
            ' Substring throw.
            Dim serviceShuruiCdForGroup = serviceShuruiCode.Substring(0, 2)
            Dim serviceRyakugo As String = targetField(FieldNo.ServiceRyakugo)
            Dim unitCnt = pfnCtoInt(targetField(FieldNo.ServiceTanisu))

            '集計先/集計元判定
            Dim isShuukeisaki As Boolean

            ' A row counts toward its group total when any matching master billing record has
            ' shogukaizen_add_sante_taisho = "2"; J mode and the other mode read different master
            ' lookups but apply the same test.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                '[J]モードの場合
                Dim seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, serviceRyakugo)
                '加算種類「2」が含まれている場合に「加算対象」として扱う
                isShuukeisaki = seikyuRecords.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            Else
                '[K]モードの場合
                Dim seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, serviceRyakugo)
                '加算種類「2」が含まれている場合に「加算対象」として扱う
                isShuukeisaki = seikyuRecords.Any(Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            End If

            ' Every group seen gets a key even if none of its rows count, so the second pass can
            ' index the dictionary for any row without a missing-key exception; such a group's
            ' total stays 0.
            If shisetsuKbnSum.ContainsKey(serviceShuruiCdForGroup) = False Then
                shisetsuKbnSum(serviceShuruiCdForGroup) = 0
            End If

            'グループ集計対象となる場合
            If isShuukeisaki Then
                ' Example: rows with codes 2211 (300 units) and 2212 (700 units), both eligible,
                ' give shisetsuKbnSum("22") = 1000.
                shisetsuKbnSum(serviceShuruiCdForGroup) += unitCnt
            End If
        Next

        ' The second pass derives a unit limit for each row and compares the row's own unit count
        ' to it; a row with no master billing record, or whose records do not all carry
        ' shogukaizen_toku_add = "2", is skipped and never raises an error.
        For Each targetField In targetRecords
            Dim serviceShuruiCode As String = targetField(FieldNo.ServiceShuruiCode)
            Dim serviceShuruiCdForGroup = serviceShuruiCode.Substring(0, 2)
            Dim serviceRyakugo As String = targetField(FieldNo.ServiceRyakugo)

            ' These are reset for each row so one row's outcome does not carry into the next; the
            ' J branch may overwrite the lookup code, while the K branch always uses the
            ' two-character group code.
            Dim serviceShuruiCodeForKettei = serviceShuruiCdForGroup
            Dim maxUnitCnt As Integer = 0
            Dim isMiyakoteiService = False

            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                '[J]モードの場合

                Dim seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, serviceRyakugo)

                If seikyuRecords.Count = 0 Then
                    Continue For
                End If

                '介護給付費算定に係る施設区分　または　施設区分　が全てグループ期以外の場合は単位数限度設定はなし
                If (From seikyu In seikyuRecords
                    Select seikyu.shogukaizen_toku_add).All(Function(x) String.Equals(x, "2")) = False Then
                    Continue For
                End If

                ' Yields one projected item per billing record, carrying only the five fields used
                ' below.
                Dim distinctSeikyu =
                    From seikyu In seikyuRecords
                        Select seikyu.shogukaizen_toku_add, seikyu.keikasochi_gaito_srv, seikyu.shutaru_jgs_shisetsu_kbn, seikyu.shisetsukbn, seikyu.shutaru_jgs_srv_kindcd

                For Each seikyu In distinctSeikyu.ToList

                    Dim keika As String = seikyu.keikasochi_gaito_srv         '経過措置適用（グループ集計のみ）
                    Dim jgs As String = seikyu.shutaru_jgs_shisetsu_kbn       '短期滞在時 自立生活支援加算対象外（売り上げ）（グループ集計のみ）
                    Dim hp As String = seikyu.shisetsukbn                     '短期滞在時 自立生活支援加算対象外（事業所設備）（グループ集計のみ）

                    'グループ期の福祉・介護職員処遇改善加算の適用状態によるサービスコードの決定
                    Dim hasJgs As Boolean = If(String.Equals(keika, "2") AndAlso {"22", "32"}.Contains(serviceShuruiCdForGroup), True, False)
                    '短期滞在時の自立生活支援加算対象外によるサービスコードの決定
                    Dim isTanJgs = If(String.Equals(jgs, "2") AndAlso String.Equals(serviceShuruiCdForGroup, "24"), True, False)
                    Dim isTanHp = If(String.Equals(hp, "2") AndAlso String.Equals(serviceShuruiCdForGroup, "33"), True, False)
                    Dim isMirJgs = If(String.Equals(jgs, "3") AndAlso String.Equals(serviceShuruiCdForGroup, "24"), True, False)
                    Dim isMirHp = If(String.Equals(hp, "3") AndAlso String.Equals(serviceShuruiCdForGroup, "33"), True, False)

                    '処理対象とするレコードの加算区分の決定

                    Dim ketteiTokuAddKbn As String = ""
                    ' hasJgs (keika "2" with group 22 or 32), isTanJgs (jgs "2" with group 24) or
                    ' isTanHp (hp "2" with group 33) select class "1". jgs "3" with group 24, or
                    ' hp "3" with group 33, select "2"; anything else selects "0". Example: group
                    ' 24 with jgs = "3" gives "2".
                    If hasJgs OrElse isTanJgs OrElse isTanHp Then
                        '[短期滞在]短期滞在時 自立生活支援加算対象外 = 2 かつ サービス種類コード = 24(or 33)の場合または
                        '[障害]介護給付費種類に合った加算に対する処置を行う(本体)
                        ketteiTokuAddKbn = "1"
                    ElseIf isMirJgs OrElse isMirHp Then
                        '[未受]送迎加算を適用する場合または
                        '[訪看]サービス種類が訪問看護
                        ketteiTokuAddKbn = "2"
                    Else
                        ketteiTokuAddKbn = "0"
                    End If

                    '短期滞在系のサービス種類コードがある場合

                    If pfnCtoInt(seikyu.shutaru_jgs_srv_kindcd) > 0 Then
                        ' This variable is declared outside the inner loop, so it is set again
                        ' for each row of this line.
                        serviceShuruiCodeForKettei = seikyu.shutaru_jgs_srv_kindcd      '短期滞在時 自立生活支援加算対象外（売り上げ）（グループ集計のみ）
                    Else
                        ' When pfnCtoInt gives 0 or less for shutaru_jgs_srv_kindcd, the lookup
                        ' falls back to the group code.
                        serviceShuruiCodeForKettei = serviceShuruiCdForGroup
                    End If

                    '単位数限度設定（K007）の決定を行う
                    '単位数限度設定情報の取得
                    Dim shogukaizen_toku_add_rate As IEnumerable(Of String) = (From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceShuruiCode(serviceShuruiCodeForKettei, serviceRyakugo)
                                                                                Where kettei.shogukaizen_toku_add = ketteiTokuAddKbn
                                                                                Order By kettei.srv_komoku_cd, kettei.rireki_no Descending
                                                                                Select tokuAddRate = kettei.shogukaizen_toku_add_rate)

                    ' With no limit record for this item, the loop stops and the row is left
                    ' unchecked, even if earlier items already produced a limit.
                    If shogukaizen_toku_add_rate.Count = 0 Then
                        isMiyakoteiService = True
                        Exit For
                    Else
                        '最新履歴１件のみを使用する
                        Dim target As String = shogukaizen_toku_add_rate.First
                        Dim rate As Decimal = 0D

                        ' Only the first rate after ordering by srv_komoku_cd ascending and
                        ' rireki_no descending is used, which is the highest history number of the
                        ' lowest item code. The limit is group total × rate / 100, rounded half
                        ' away from zero: a total of 1000 with rate 85 gives 850, and a total of
                        ' 10 with rate 85 gives 8.5, rounded to 9.
                        If Decimal.TryParse(target, rate) Then
                            '単位数に0.85（などの値）を掛け合わせる。小数点以下が発生した場合は、小数点以下は四捨五入する。
                            'その結果、算出内容2と比較し、算出内容2の方が大きな場合はエラー。

                            Dim uplimited As Integer = Convert.ToInt32(Math.Round(Decimal.Divide(Decimal.Multiply(New Decimal(shisetsuKbnSum(serviceShuruiCdForGroup)), rate), 100D), MidpointRounding.AwayFromZero))

                            ' Across several billing records for one row, the largest computed
                            ' limit wins, so a row fails only when it exceeds every limit.
                            If maxUnitCnt < uplimited Then
                                maxUnitCnt = uplimited
                            End If
                        Else
                            '一致する履歴が無い場合エラーチェックは行わない
                            isMiyakoteiService = True
                            Exit For
                        End If
                    End If
                Next
            Else
                ' Mode K applies the same gates as mode J but makes a single lookup with the group
                ' code and no add-on class filter, then uses the first rate directly as the limit.
                Dim seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, serviceRyakugo)

                If seikyuRecords.Count = 0 Then
                    Continue For
                End If

                '介護給付費算定に係る施設区分　または　施設区分　が全てグループ期以外の場合は単位数限度設定はなし
                If (From seikyu In seikyuRecords
                    Select seikyu.shogukaizen_toku_add).All(Function(x) String.Equals(x, "2")) = False Then
                    Continue For
                End If

                '単位数限度設定（K007）の決定を行う
                '単位数限度設定情報の取得
                Dim shogukaizen_toku_add_rate As IEnumerable(Of String) = (From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceShuruiCode(serviceShuruiCodeForKettei, serviceRyakugo)
                                                                            Order By kettei.srv_komoku_cd, kettei.rireki_no Descending
                                                                            Select tokuAddRate = kettei.shogukaizen_toku_add_rate)

                ' No limit record, or a rate that does not parse, means this row is not checked.
                If shogukaizen_toku_add_rate.Count = 0 Then
                    '一致する履歴が無い場合エラーチェックは行わない
                    isMiyakoteiService = True
                Else
                    Dim target As String = shogukaizen_toku_add_rate.First
                    Dim rate As Decimal = 0D

                    If Decimal.TryParse(target, rate) Then
                        ' Same formula as J mode: a total of 400 with rate 90 gives 360.
                        maxUnitCnt = Convert.ToInt32(Math.Round(Decimal.Divide(Decimal.Multiply(New Decimal(shisetsuKbnSum(serviceShuruiCdForGroup)), rate), 100D), MidpointRounding.AwayFromZero))
                    Else
                        '一致する履歴が無い場合エラーチェックは行わない
                        isMiyakoteiService = True
                    End If
                End If
            End If

            If isMiyakoteiService = False Then
                ' The unit count is converted again from the row's field. A group total of 0 gives
                ' a limit of 0, so any positive count is flagged. The loop continues after a
                ' failure, so every offending row gets its own EF17 entry.
                If pfnCtoInt(targetField(FieldNo.ServiceTanisu)) > maxUnitCnt Then
                    'エラー情報追加
                    psbAddErrorInfoSimple(ErrorConfigList.EF17, targetField, FieldNo.ServiceTanisu)
                    result = False
                End If
            End If
        Next

        ' True only when no checked row exceeded its limit.
        Return result
    End Function

End Class
