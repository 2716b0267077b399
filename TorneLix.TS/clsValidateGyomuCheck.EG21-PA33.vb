' Runs four warning checks on one connect record against the unit-count master tables: EG21, EK25,
' PA30 and PA33. Each check first asks pfnIsExecuteValidate whether it applies to the J121, J131,
' J141 and J221 identifiers, and returns True when it does not. The record's reference rows are
' split by field 3 into "01", "03" and "04" rows. In "03" rows, field 4 is the year-month, field 8
' the service code and field 10 the count. Failures are recorded through psbAddErrorInfo or
' psbAddErrorInfoSimple, and the check returns False; EG21 also calls the helper
' J12_Unit_IsHenkoes1unit on "04" rows.
Option Strict Off
Option Explicit On

Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' RE01 警告チェック
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEG21(record As ConnectRecordInfo) As Boolean
        ' Per service kind, adds minimum units and field-10 values from "03" rows and warns when the
        ' sum exceeds the month's days less two; J121 records with a qualifying "04" row
        ' accumulate nothing.
        Dim ShareEG21Service() As String = {
            ShikibetsuBango.J121.ToString,
            ShikibetsuBango.J131.ToString,
            ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString
            }


        ' A record outside this check's scope returns True, so callers treat it the same as a
        ' record that passed.
        If Not pfnIsExecuteValidate(record, "EG21", ShareEG21Service, Nothing, Nothing) Then
            Return True
        End If

        ' These are deferred LINQ queries, so each enumeration or index filters
        ' ReferenceRecordDataList again.
        Dim J1_List = From fields In record.ReferenceRecordDataList
                      Where fields(3) = "01"

        Dim J11_List = From fields In record.ReferenceRecordDataList
                       Where fields(3) = "03"

        Dim J12_List = From fields In record.ReferenceRecordDataList
                       Where fields(3) = "04"

        ' Running total per service kind of the smallest master unit value, taken from rows whose
        ' master entries all have kasan_taisho "1".
        Dim UnitRecordDic_Jigyosha As New Dictionary(Of String, Decimal)
        ' Running total per service kind of field 10, taken only from rows that pass the
        ' kasan_taisho "2" and R41 tests. Only the kinds stored here are checked after the loop.
        Dim UnitCountIdoKaigoKasanKbnDic_Riyosha As New Dictionary(Of String, Integer)
        ' Holds the first qualifying "03" row of each kind, which becomes the row the warning
        ' points at.
        Dim J11_Riyosha_ErrorListItemInfoDic As New Dictionary(Of String, String())
        ' Caches the "04"-row flag per service kind, so it is worked out once, on the first "03"
        ' row of each kind.
        Dim RiyoshaDic_J12User_AllS1unit As New Dictionary(Of String, Boolean)
        For Each J11_Unit As String() In J11_List

            Dim ServicecdJ61 = J11_Unit(8)
            ' The first two characters of the service code are the service kind code; a shorter code throws
            ' here.
            Dim serviceShuruiCode As String = ServicecdJ61.Substring(0, 2)
            Dim ServiceYyyyMm = J11_Unit(4)
            ' Field 10 is only added to a total when the row later passes the kasan_taisho "2"
            ' path.
            Dim IdoKaigoKasanKbn As Integer = pfnCtoInt(J11_Unit(10))

            If Not RiyoshaDic_J12User_AllS1unit.ContainsKey(serviceShuruiCode) Then
                If record.ChangeInfoId = ShikibetsuBango.J121.ToString Then
                    ' The value does not depend on serviceShuruiCode, so every user in this record gets the
                    ' same result, taken from all "04" rows and only for J121 records.
                    RiyoshaDic_J12User_AllS1unit(serviceShuruiCode) = J12_List.Any(AddressOf J12_Unit_IsHenkoes1unit)
                Else
                    ' For J131, J141 and J221 records the flag is always False, so every "03" row
                    ' goes on to the master lookups.
                    RiyoshaDic_J12User_AllS1unit(serviceShuruiCode) = False
                End If
            End If

            '事業所変更あり対象利用者に存在しない場合
            If Not RiyoshaDic_J12User_AllS1unit(serviceShuruiCode) Then

                Dim Rows As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServicecdJ61, ServiceYyyyMm)

                ' Distinct decision service codes of the matching master rows; each one must have
                ' a decision-table row for the R41 test below to pass.
                Dim J11_Unit_ServiceIds As List(Of String) = (From seikyu In Rows
                                                              Select seikyu.shikyu_kettei_srv_cd Distinct).ToList

                Dim TanisuhyoMasterRows = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServicecdJ61, ServiceYyyyMm)

                ' Any matching master row with decision code "334000" blocks the minimum-unit
                ' contribution, even when every row is kasan_taisho "1".
                Dim J_Is_Exist_Row As Boolean = TanisuhyoMasterRows.Where(Function(fields) fields.shikyu_kettei_srv_cd.Equals("334000")).Any

                If Rows.Count > 0 Then
                    ' All requires every master row to qualify, so a service code whose master
                    ' rows mix "1" and other values adds nothing here.
                    If Rows.All(Function(seikyu) seikyu.kasan_taisho = "1") AndAlso J_Is_Exist_Row = False Then

                        Dim C_list As List(Of Decimal) = (From Taisho1 In Rows Select Taisho1.itchi_kans_houmonkaigo_tanisu).ToList
                        If Not UnitRecordDic_Jigyosha.ContainsKey(serviceShuruiCode) Then
                            UnitRecordDic_Jigyosha.Add(serviceShuruiCode, 0) 'Unitの作成
                        End If
                        If C_list.Count > 0 Then
                            ' The smallest unit value is added once per "03" row. For example,
                            ' master values 3 and 5 add 3, and two such rows of the same kind
                            ' bring the total to 6.
                            UnitRecordDic_Jigyosha(serviceShuruiCode) += C_list.Min
                        End If
                    End If
                End If

                If Rows.Count > 0 Then
                    ' The length test runs before Substring, so a decision code shorter than two
                    ' characters fails the test instead of throwing. Every row must also start
                    ' with "31", "33" or "34" and have either add-on code equal to "11".
                    If Rows.All(Function(seikyu) seikyu.kasan_taisho = "2" AndAlso seikyu.shikyu_kettei_srv_cd.Length >= 2 AndAlso {"31", "33", "34"}.Contains(seikyu.shikyu_kettei_srv_cd.Substring(0, 2)) AndAlso (seikyu.nyuin_shien_toku_kasan_kbn_1 = "11" OrElse seikyu.kitaku_shien_kasan_kbn = "11")) Then
                        Dim J45_Servicetype As String
                        Dim IsR41Count As Boolean = True
                        ' Each distinct decision code is looked up in the decision table for the
                        ' row's month.
                        For Each J45_Servicetype In J11_Unit_ServiceIds
                            Dim tani_cnt_ketteiRows As List(Of dstTanisuhyoMaster.tani_cnt_ketteiRow) = clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(J45_Servicetype, ServiceYyyyMm)
                            '(R41)タニ数表マスタテーブル_タニ数決定 自立生活型（サービス行_サービス種類コード+サービス行_年月(和)）の行が１件以上存在した場合
                            IsR41Count = tani_cnt_ketteiRows.Select(Function(a) a).Any

                            ' The loop stops at the first code with no decision rows, leaving
                            ' IsR41Count False for this row.
                            If IsR41Count = False Then Exit For
                        Next
                        If IsR41Count Then
                            If Not UnitCountIdoKaigoKasanKbnDic_Riyosha.ContainsKey(serviceShuruiCode) Then
                                UnitCountIdoKaigoKasanKbnDic_Riyosha.Add(serviceShuruiCode, 0)
                            End If

                            UnitCountIdoKaigoKasanKbnDic_Riyosha(serviceShuruiCode) += IdoKaigoKasanKbn
                            If Not J11_Riyosha_ErrorListItemInfoDic.ContainsKey(serviceShuruiCode) Then
                                ' Only the first qualifying row of a kind is kept; later rows add
                                ' to the count but do not replace this row.
                                J11_Riyosha_ErrorListItemInfoDic.Add(serviceShuruiCode, J11_Unit)
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' The month comes from the first "01" row, so the record is assumed to hold one.
        Dim Key As String = J1_List(0)(4)
        Dim day = pfnGetDaysInMonth(Key)

        Dim record_result As Boolean = True
        ' A kind that only collected minimum units, with no qualifying kasan_taisho "2" rows, is
        ' never checked.
        For Each User1 In UnitCountIdoKaigoKasanKbnDic_Riyosha.Keys

            ' A kind is added to UnitCountIdoKaigoKasanKbnDic_Riyosha only after its flag was
            ' stored as False, so every key reaching here goes on to the comparison.
            If RiyoshaDic_J12User_AllS1unit.ContainsKey(User1) Then
                If RiyoshaDic_J12User_AllS1unit(User1) = False Then
                    ' A kind with no kasan_taisho "1" contribution starts at 0, so its total is
                    ' just the summed field-10 values.
                    If Not UnitRecordDic_Jigyosha.ContainsKey(User1) Then
                        UnitRecordDic_Jigyosha.Add(User1, 0)
                    End If

                    ' For example, in a 30-day month the limit is 28. Minimum units of 10 plus
                    ' field-10 values of 19 give 29, which raises the warning; a total of exactly
                    ' 28 does not.
                    Dim taniCount = UnitRecordDic_Jigyosha(User1) + UnitCountIdoKaigoKasanKbnDic_Riyosha(User1)
                    If taniCount > day - 2 Then
                        If J11_Riyosha_ErrorListItemInfoDic.ContainsKey(User1) Then

                            Dim ErrorInfo = String.Format(ErrorConfigList.EG21.ErrorInfo, taniCount.ToString())
                            ' The total is placed both in the formatted message and in the
                            ' parameter array, and the error points at the first qualifying row of
                            ' that kind.
                            psbAddErrorInfo(ErrorConfigList.EG21, J11_Riyosha_ErrorListItemInfoDic(User1), ErrorInfo, {taniCount.ToString}, Nothing)
                            record_result = False
                        End If
                    End If
                End If
            End If
        Next
        ' One warning is raised per failing service kind, and any warning makes the result False.
        Return record_result
    End Function

    ''' <summary>
    ''' EK25 特別地域加算
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEK25(record As ConnectRecordInfo) As Boolean
        Dim ShareEK25Service() As String = {ShikibetsuBango.J121.ToString,
                                           ShikibetsuBango.J131.ToString,
                                           ShikibetsuBango.J141.ToString,
                                           ShikibetsuBango.J221.ToString
                                           }
        ' Skipped records return True, as in the other checks.
        If Not pfnIsExecuteValidate(record, "EK25", ShareEK25Service, Nothing, Nothing) Then Return True

        Dim kihonRecords = From fields In record.ReferenceRecordDataList
                           Where fields(3) = "01"

        Dim meisaiRecords = (From fields In record.ReferenceRecordDataList
                       Where fields(3) = "03")
        ' Year-months are six-digit strings, so ordinal comparison matches date order. From
        ' "201804" on, this check never reports.
        If String.Compare(kihonRecords(0)(4), "201804") >= 0 Then Return True

        Dim UnitJoList As IEnumerable(Of String())
        UnitJoList = meisaiRecords

        ' Sum of field 10 over rows whose grouped master entries include at least one kasan_taisho
        ' "1", srv_kbn "01", srv_kindcd "24" entry.
        Dim i As Integer = 0
        For Each UnitJo As String() In UnitJoList

            Dim ServicecdJ61 As String = UnitJo(8)
            Dim ServiceYyyyMm As String = UnitJo(4)
            Dim Value As Integer = pfnCtoInt(UnitJo(10))
            'タニ数表マスタテーブルより対象レコードを取得
            Dim TanisuhyoMaster As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ServicecdJ61, ServiceYyyyMm)
            ' Any needs only one matching master entry, unlike the All test in the second pass.
            If (TanisuhyoMaster.Any(Function(x) x.kasan_taisho = "1" AndAlso x.srv_kbn = "01" AndAlso x.srv_kindcd = "24")) Then
                '上記取得レコードに対してタニ数のカウントを計算する
                i += Value
            End If
        Next

        Dim record_result As Boolean = True
        ' Second pass over the same deferred query, which filters the reference rows again. It
        ' compares each row with the total finished in the first pass.
        For Each UnitJo As String() In UnitJoList
            Dim ServicecdJ61 As String = UnitJo(8)
            Dim ServiceYyyyMm As String = UnitJo(4)
            Dim Value As Integer = pfnCtoInt(UnitJo(10))
            Dim TanisuhyoMaster As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ServicecdJ61, ServiceYyyyMm)
            ' The Count test is needed because All is True on an empty list; without it a row with
            ' no master entries would be checked.
            Dim IsExits = TanisuhyoMaster.Count > 0 AndAlso TanisuhyoMaster.All(Function(seikyu) seikyu.srv_kindcd = "24" AndAlso (seikyu.judo_shogai_shien_kasan = "3" OrElse seikyu.judo_shogai_shien_kasan_kyodo = "2"))
            '行区分”24”を含めてこれを超える場合、
            If IsExits AndAlso Value > i Then
                ' For example, with a first-pass total of 5, a qualifying row whose field 10 is 7
                ' is flagged at field 10. A row with 5 is not flagged.
                psbAddErrorInfoSimple(ErrorConfigList.EK25, UnitJo, 10)
                record_result = False
            End If
        Next
        Return record_result
    End Function
    ''' <summary>
    ''' PA30 生活介護利用日数
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckPA30(record As ConnectRecordInfo) As Boolean
        Dim ShareErrorService() As String = {
            ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString, ShikibetsuBango.J221.ToString
            }
        If Not pfnIsExecuteValidate(record, "PA30", ShareErrorService, Nothing, Nothing) Then
            'チェック処理実行対象外の場合、処理終了
            Return True
        End If

        ' Each "03" row is judged on its own, so several rows of one kind can each add an error
        ' against the same days row.
        Dim meisaiRecords = From fields In record.ReferenceRecordDataList
                   Where fields(3) = "03"

        Dim meisaiFields As String()
        Dim myReturn As Boolean = True
        For Each meisaiFields In meisaiRecords

            Dim serviceCode = meisaiFields(8)
            Dim Service2ShuruiCode As String = ""
            ' A service code shorter than two characters throws here.
            Service2ShuruiCode = serviceCode.Substring(0, 2)
            '該当のサービス種類コードのJ61レコードを取得
            Dim ServiceYyyyMm = meisaiFields(4)

            ' The days row for this service kind; an empty array means there is nothing to
            ' measure, and the row is skipped.
            Dim nissuRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, Service2ShuruiCode)
            If nissuRecord.Length = 0 Then
                Continue For
            End If

            ' Field 9 of the days row must be a yyyyMMdd date; ParseExact throws on any other
            ' form.
            Dim ServiceYyyyMmdd As String = nissuRecord(9)
            Dim subDate = DateTime.ParseExact(ServiceYyyyMmdd, "yyyyMMdd", Nothing)
            Dim subDateDd As String = ServiceYyyyMmdd.Substring(6, 2)
            ' The row month is taken as its first day. DateDiff by month counts calendar-month
            ' boundaries and ignores the day. For example, 20070415 to 200804 gives 12.
            Dim ServiceYyyyMmToSub1 = DateTime.ParseExact(meisaiFields(4) + "01", "yyyyMMdd", Nothing)
            Dim CheckMonth = DateDiff(DateInterval.Month, subDate, ServiceYyyyMmToSub1)
            Dim J61SeikatsuDaysCount As Integer = 0
            ' Distinct period codes from the grouped master entries; a service code with none is
            ' skipped.
            Dim J61Kyodos As List(Of String) = (From seikyu In clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceCode, ServiceYyyyMm) Select seikyu.seikatsu_kunren_riyokikan_kbn).Distinct.ToList


            If J61Kyodos.Count = 0 Then
                Continue For
            End If

            '該当レコードの行サービス年月が200903以前の場合
            For Each J61Kyodo As String In J61Kyodos

                ' Rows before "200904" use the 12- and 13-month limits with codes "1" and "2";
                ' later rows use 24, 25, 36 and 37 months with codes "1" to "4".
                If String.Compare(ServiceYyyyMm, "200904") < 0 Then

                    ' A start date on day "01" uses the lower limit, and any other start day needs
                    ' one month more. For example, with code "1", start 20070401 and row month
                    ' 200804 gives 12 and counts. Start 20070415 gives 12, needs 13, and does not
                    ' count. Code values not listed here never count.
                    Select Case J61Kyodo
                        Case "1"
                            '該当レコードの行サービス年月日の日部分が1以外の場合は計算処理へ（※3③）
                            If subDateDd = "01" Then
                                'その結果生じたタニ数が12タニ数未満（※3④）の場合は次のレコードへ
                                If CheckMonth >= 12 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                'その結果生じたタニ数が13タニ数未満（※3⑤）の場合は次のレコードへ
                                If CheckMonth >= 13 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                        Case "2"
                            If subDateDd = "01" Then
                                If CheckMonth < 12 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                If CheckMonth < 13 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                    End Select
                Else

                    Select Case J61Kyodo
                        Case "1"
                            '該当レコードの行サービス年月日の日部分が1以外の場合は計算処理へ（※3③）
                            If subDateDd = "01" Then
                                'その結果生じたタニ数が24タニ数未満（※3④）の場合は次のレコードへ
                                If CheckMonth >= 24 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                'その結果生じたタニ数が25タニ数未満（※3⑤）の場合は次のレコードへ
                                If CheckMonth >= 25 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                        Case "2"
                            If subDateDd = "01" Then
                                If CheckMonth < 24 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                If CheckMonth < 25 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                        Case "3"
                            If subDateDd = "01" Then
                                If CheckMonth >= 36 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                If CheckMonth >= 37 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                        Case "4"
                            If subDateDd = "01" Then
                                If CheckMonth < 36 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            Else
                                If CheckMonth < 37 Then
                                    J61SeikatsuDaysCount += 1
                                End If
                            End If
                    End Select
                End If

            Next

            '該当のサービス名称のレコードで判定（※3⑦）
            If J61Kyodos.Count = J61SeikatsuDaysCount Then
                '該当レコードの行サービス年月が200903以前の場合
                If String.Compare(ServiceYyyyMm, "200904") < 0 Then
                    ' An error is raised only when every distinct period code counted. It is
                    ' placed at field 9 of the days row, and the message is chosen by the row
                    ' month.
                    psbAddErrorInfoSimple(ErrorConfigList.PA30_01, nissuRecord, 9)
                    myReturn = False
                Else
                    psbAddErrorInfoSimple(ErrorConfigList.PA30_02, nissuRecord, 9)
                    myReturn = False
                End If
            End If
        Next
        Return myReturn
    End Function

    ''' <summary>
    ''' RE07-3 警告チェック
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnCheckPA33(record As ConnectRecordInfo) As Boolean
        Dim ShareRE07_3Service() As String = {
            ShikibetsuBango.J121.ToString,
            ShikibetsuBango.J131.ToString,
            ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString
            }


        ' Skipped records return True.
        If Not pfnIsExecuteValidate(record, "PA33", ShareRE07_3Service, Nothing, Nothing) Then
            Return True
        End If

        Dim kihonRecords = From fields In record.ReferenceRecordDataList
                           Where fields(3) = "01"

        ' The first "01" row's year-month controls both the cutoff and the master lookup for every
        ' "03" row.
        Dim YYYYMM As String = kihonRecords(0)(4)
        ' From "201804" on, this check never reports.
        If String.Compare(YYYYMM, "201804") >= 0 Then Return True

        Dim UnitCount As Integer = 0
        Dim UnitCount2 As Integer = 0
        Dim ErrorListItemInfos As New List(Of String())
        Dim ErrorListItemInfos2 As New List(Of String())
        Dim Unit_JLists As IEnumerable(Of String())
        ' Every "03" row goes into one of two groups, or into neither.
        Unit_JLists = From fields In record.ReferenceRecordDataList
                      Where fields(3) = "03"

        Dim Unit_JList As String()
        For Each Unit_JList In Unit_JLists
            Dim ServicecdJ61 As String = Unit_JList(8)
            Dim Value As Integer = pfnCtoInt(Unit_JList(10))
            ' The lookup uses the record month from the "01" row, not the row's own field 4.
            Dim TanisuhyoMaster = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServicecdJ61, YYYYMM)

            '「ido_kaigo_kasan_kbn」がNOT NULL OR 0を超えた場合　AND 「haken_2」=”2”以外
            If TanisuhyoMaster.Count = 0 Then Continue For
            ' The empty-list skip above matters because All on no rows is True, which would put
            ' the row in both groups. A row whose master entries mix haken_2 values joins neither
            ' group.
            If TanisuhyoMaster.All(Function(seikyu) pfnCtoInt(seikyu.ido_kaigo_kasan_kbn) > 0 AndAlso Not (seikyu.haken_2 = "2")) Then
                UnitCount += Value
                ErrorListItemInfos.Add(Unit_JList)
            End If
            '「ido_kaigo_kasan_kbn」がNOT NULL OR 0を超えた場合　AND 「haken_2」=”2”
            If TanisuhyoMaster.All(Function(seikyu) pfnCtoInt(seikyu.ido_kaigo_kasan_kbn) > 0 AndAlso seikyu.haken_2 = "2") Then
                ' Group two gets rows whose master entries all have a positive ido_kaigo_kasan_kbn
                ' and haken_2 equal to "2".
                UnitCount2 += Value
                ErrorListItemInfos2.Add(Unit_JList)
            End If
        Next
        ' Each group is compared with the month length on its own, and the two totals are never
        ' added together.
        Dim DayInMonth As Integer = pfnGetDaysInMonth(YYYYMM)

        Dim myReturn As Boolean = True
        ' For example, in a 31-day month a group total of 32 warns and a total of 31 does not.
        If (UnitCount > DayInMonth) AndAlso ErrorListItemInfos.Count > 0 Then
            Dim error_info = String.Format(ErrorConfigList.PA33.ErrorInfo, UnitCount.ToString())
            ' The error points at the first row of the group and carries the group total.
            psbAddErrorInfo(ErrorConfigList.PA33, ErrorListItemInfos.First, error_info, {UnitCount.ToString}, Nothing)
            myReturn = False
        End If

        ' The second group reports with the same PA33 configuration, so the two warnings differ
        ' only in their row and total.
        If (UnitCount2 > DayInMonth) AndAlso ErrorListItemInfos2.Count > 0 Then
            Dim error_info = String.Format(ErrorConfigList.PA33.ErrorInfo, UnitCount2.ToString())
            psbAddErrorInfo(ErrorConfigList.PA33, ErrorListItemInfos2.First, error_info, {UnitCount2.ToString}, Nothing)
            myReturn = False
        End If

        Return myReturn
    End Function

    ''' <summary>
    ''' 集計（04）行が事業所変更ありの単位（サービス種類コード S1）か。障害福祉のサービス種類コードは数字のみのため、通常のデータでは該当しない
    ''' </summary>
    Private Function J12_Unit_IsHenkoes1unit(ByVal fields As String()) As Boolean
        ' The length test keeps fields(8) in range for short rows. String.Equals is an exact,
        ' case-sensitive match, so "s1" does not qualify.
        Return fields.Length > 8 AndAlso String.Equals(fields(8), "S1")
    End Function
End Class
