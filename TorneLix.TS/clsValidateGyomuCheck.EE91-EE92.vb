' Two business checks, EE91 and EE92, flag support-record rows whose target count is too high
' compared with the total count of their group. Each takes a ConnectRecordInfo and returns True at
' once when pfnIsExecuteValidate reports that the check does not apply. Otherwise it reads the
' reference rows whose field 3 is "03". A first pass sums the field-11 counts per group for rows
' that the clsTanisuhyoMaster lookups mark as eligible. A second pass needs those totals: it turns
' each rate from the same master into a limit and reports a row through psbAddErrorInfoSimple when
' its count exceeds every limit, and the function returns False once any error was added.
Option Explicit On

Imports System.Collections.Generic

Partial Public Class clsValidateGyomuCheck


#Region "３．支援記録チェック"

    ''' <summary>
    ''' 業務チェック（支援記録チェック）
    ''' </summary>
    ''' <param name="record">帳票情報</param>
    ''' <returns>True：エラーなし、False：エラーあり</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEE91(ByVal record As ConnectRecordInfo) As Boolean

        '心身等の状態の悪化により居宅療養管理指導の提供が必要であると認められる者（特別指導管理加算対象）
        '　「保湯01」レコードの２０は「１」以外の場合
        Dim keys As String() = New String() {ShikibetsuBango.J121.ToString,
                                             ShikibetsuBango.J131.ToString,
                                             ShikibetsuBango.J141.ToString,
                                             ShikibetsuBango.J221.ToString,
                                             ShikibetsuBango.J312.ToString,
                                             ShikibetsuBango.J321.ToString,
                                             ShikibetsuBango.K121.ToString,
                                             ShikibetsuBango.K122.ToString,
                                             ShikibetsuBango.K221.ToString,
                                             ShikibetsuBango.K311.ToString,
                                             ShikibetsuBango.K321.ToString}

        ' When pfnIsExecuteValidate returns False for EE91 with these identifiers, the check is
        ' skipped and the record counts as having no error.
        If pfnIsExecuteValidate(record, "EE91", keys, Nothing, Nothing) = False Then
            Return True
        End If

        '①サービス提供年月が平成30年4月サービス提供分(201804)以降の場合：「共01」記録情報レコードをチェックする

        Dim kasan_taisho_start_field_idx As Integer  '「居宅療養管理指導とその種類」フィールドインデックス(0:レコード識別子分ずらし)
        Dim cnt_field_idx As Integer           '「対象件数」フィールドインデックス(0:レコード識別子分ずらし)

        Dim teikyou_ym As String

        Dim kasan_temp_list As IEnumerable(Of String())
        Dim isChecked As Boolean = True

        ' For JohoShubetsu.K the check runs for any provision month, while other kinds return
        ' early before 201804. Both branches read the month from field 4 of the first row whose
        ' field 3 is "01", and both use field 8 as the target code and field 11 as the count.
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then

            teikyou_ym = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).ElementAtOrDefault(0)(4)

            kasan_temp_list = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

            kasan_taisho_start_field_idx = 8
            cnt_field_idx = 11

        Else

            teikyou_ym = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).ElementAtOrDefault(0)(4)

            ' Months are yyyymm strings of equal length, so comparing them as strings orders them
            ' by date: "201803" sorts before "201804" and returns True here.
            If String.Compare(teikyou_ym, "201804") < 0 Then
                Return True
            End If

            kasan_temp_list = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

            kasan_taisho_start_field_idx = 8
            cnt_field_idx = 11

        End If

        ' These hold the per-group count totals. kuniCntDic is keyed by the first two characters
        ' of the target code for kind K, and localCntDic by field 7 for other kinds; only one of
        ' them is filled for a given record.
        Dim kuniCntDic As New Dictionary(Of String, Integer)
        Dim localCntDic As New Dictionary(Of String, Integer)

        For Each fields In kasan_temp_list

            '国）提供年月に該当する「保湯01」レコードの「特別地域加算等の対象」が1である かつ 「保湯03」の「居宅療養管理指導とその種類」が「特別指導管理」である場合
            '地）提供年月に該当する「保湯01」レコードの「特別地域加算等の対象」または、「目安額提示地域」の加算率が1.00超 かつ  「保湯03」の「居宅療養管理指導とその種類」が「特別指導管理」である場合

            Dim kasan_taisho As String = fields(kasan_taisho_start_field_idx)
            Dim cnt As Integer = pfnCtoInt(fields(cnt_field_idx))

            Dim kasan_flag As Boolean

            ' Eligibility depends on work mode, record kind and month. Before the cutoff (201804
            ' in mode J, 202104 for kind K in the other mode), the master's kasan_taisho must be
            ' "1". From the cutoff on, or for other kinds in the other mode,
            ' spcl_chiiki_add_sante_taisho must be "2". One matching master row is enough.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                'メインモードが地域密着の場合

                If String.Compare(teikyou_ym, "201804") < 0 Then
                    kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(kasan_taisho, teikyou_ym).Any(Function(x) String.Equals(x.kasan_taisho, "1"))
                Else
                    kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(kasan_taisho, teikyou_ym).Any(Function(x) String.Equals(x.spcl_chiiki_add_sante_taisho, "2"))
                End If

            Else
                'メインモードが居宅支援の場合

                If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then
                    If String.Compare(teikyou_ym, "202104") < 0 Then
                        kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(kasan_taisho, teikyou_ym).Any(Function(x) String.Equals(x.kasan_taisho, "1"))
                    Else
                        kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(kasan_taisho, teikyou_ym).Any(Function(x) String.Equals(x.spcl_chiiki_add_sante_taisho, "2"))
                    End If
                Else

                    kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(kasan_taisho, teikyou_ym).Any(Function(x) String.Equals(x.spcl_chiiki_add_sante_taisho, "2"))

                End If

            End If

            'メインモードの項目を優先
            Dim cntDic As Dictionary(Of String, Integer)
            Dim key As String

            If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then
                cntDic = kuniCntDic
                key = kasan_taisho.Substring(0, 2)
            Else
                cntDic = localCntDic
                key = fields(7)
            End If

            ' The key is added with 0 even when the row is not eligible, so the second-pass lookup
            ' finds every group that has a row, and a group with no eligible row totals 0.
            If cntDic.ContainsKey(key) = False Then cntDic(key) = 0
            If kasan_flag = True Then
                cntDic(key) += cnt
            End If

        Next

        ' kasan_temp_list is a deferred Where query, so this second loop filters
        ' ReferenceRecordDataList again and walks the same rows in the same order as the first.
        For Each fields In kasan_temp_list

            Dim kasan_taisho As String = fields(kasan_taisho_start_field_idx)
            Dim cnt As Integer = pfnCtoInt(fields(cnt_field_idx))

            Dim seikyu_list As IEnumerable(Of String)

            ' Rates come from the J or K master by work mode. For kind K every non-empty
            ' spcl_chiiki_add_rate is used; otherwise only master rows whose spcl_chiiki_add is
            ' "2" contribute, and their rate may be empty.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                'メインモードが地域密着の場合

                If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then
                    seikyu_list = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(kasan_taisho, teikyou_ym).Where(Function(seikyu) Not String.IsNullOrEmpty(seikyu.spcl_chiiki_add_rate)).Select(Function(seikyu) seikyu.spcl_chiiki_add_rate)
                Else
                    seikyu_list = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(kasan_taisho, teikyou_ym).Where(Function(seikyu) String.Equals(seikyu.spcl_chiiki_add, "2")).Select(Function(seikyu) seikyu.spcl_chiiki_add_rate)
                End If
            Else
                'メインモードが居宅支援の場合

                If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then
                    seikyu_list = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(kasan_taisho, teikyou_ym).Where(Function(seikyu) Not String.IsNullOrEmpty(seikyu.spcl_chiiki_add_rate)).Select(Function(seikyu) seikyu.spcl_chiiki_add_rate)
                Else
                    seikyu_list = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(kasan_taisho, teikyou_ym).Where(Function(seikyu) String.Equals(seikyu.spcl_chiiki_add, "2")).Select(Function(seikyu) seikyu.spcl_chiiki_add_rate)
                End If

            End If

            ' With no rate there is no limit to test, so the row gets no error.
            If seikyu_list.Count = 0 Then
                Continue For
            End If

            Dim isOver As Boolean = True

            'メインモードの項目を優先
            Dim cnt_max As Integer

            If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.K Then
                ' The group total is read from the same dictionary and key that the first pass
                ' filled for this record kind.
                cnt_max = kuniCntDic(kasan_taisho.Substring(0, 2))
            Else
                cnt_max = localCntDic(fields(7))
            End If

            ' isOver stays True only if the count exceeds the limit for every rate. The first rate
            ' whose limit is not exceeded, or which fails to parse, clears it and ends the loop.
            For Each setting In seikyu_list

                Dim rate As Decimal = 0

                ' An unparsable rate, including an empty one, ends the test with no error for this
                ' row.
                If Decimal.TryParse(setting, rate) = False Then
                    isOver = False
                    Exit For
                End If

                ' The limit is total × rate / 100 rounded half away from zero. For example, a
                ' total of 7 and a rate of 50 give 3.5, rounded to 4, so a count of 5 exceeds it
                ' and the next rate is tried, while a count of 4 stops the loop with no error.
                If cnt > CInt(Math.Round(cnt_max * rate / 100, MidpointRounding.AwayFromZero)) Then
                    Continue For
                End If

                isOver = False
                Exit For

            Next

            ' The error is attached to this row's count field, and the loop goes on so that every
            ' offending row is reported.
            If isOver = True Then
                psbAddErrorInfoSimple(ErrorConfigList.EE91, fields, cnt_field_idx)
                isChecked = False
            End If

        Next

        Return isChecked

    End Function

    ''' <summary>
    ''' 業務チェック（支援記録チェック）
    ''' </summary>
    ''' <param name="record">帳票情報</param>
    ''' <returns>True：エラーなし、False：エラーあり</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEE92(ByVal record As ConnectRecordInfo) As Boolean

        '心身等の状態の悪化により居宅療養管理指導の提供が必要であると認められる者に対して１月に５回を超える提供を行った場合（特別地域加算対象）

        Dim keys As String() = New String() {ShikibetsuBango.J121.ToString,
                                             ShikibetsuBango.J131.ToString,
                                             ShikibetsuBango.J141.ToString,
                                             ShikibetsuBango.J221.ToString}

        ' EE92 runs only for these four J identifiers; when pfnIsExecuteValidate returns False,
        ' the record counts as error-free.
        If pfnIsExecuteValidate(record, "EE92", keys, Nothing, Nothing) = False Then
            Return True
        End If

        '【共通】1.「保湯01」レコードの「サービス提供年月」に該当する「保湯03」レコードを抽出する。
        '２.抽出した「保湯03」レコードにつき、以下チェックを行う
        ' ①「特定事業所加算対象」=2である場合、 「保湯03」.「対象件数」 > 「居宅単位数マスタ保湯」.「特定事業所加算率」

        Dim KasanTeisuuList As IEnumerable(Of String())
        Dim onthly_cnt_max_dic As New Dictionary(Of String, Integer)

        ' This is a deferred query: both loops below enumerate it, each time filtering
        ' ReferenceRecordDataList for rows whose field 3 is "03". There is no "01" lookup or early
        ' month cutoff here.
        KasanTeisuuList = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

        For Each fields In KasanTeisuuList
            Dim KasanTaisho As String = fields(8)
            ' Groups are keyed by the first two characters of the target code in field 8, so that
            ' field must be at least two characters long.
            Dim Key As String = KasanTaisho.Substring(0, 2)
            ' Each "03" row supplies its own provision month from field 4.
            Dim TeikyouYm As String = fields(4)
            Dim Cnt As Integer = pfnCtoInt(fields(11))

            '「保湯01」レコードの「特別地域加算対象」又は「目安額提示地域」の加算対象が1:適用 である場合

            Dim kasan_flag As Boolean

            ' Eligibility for the total switches at 202104. Before that month a J master row with
            ' spcl_chiiki_add "2" counts; from then on, one with tokutei_office_add "2".
            If String.Compare(TeikyouYm, "202104") < 0 Then
                kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(KasanTaisho, TeikyouYm).Any(Function(x) String.Equals(x.spcl_chiiki_add, "2"))
            Else
                kasan_flag = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(KasanTaisho, TeikyouYm).Any(Function(x) String.Equals(x.tokutei_office_add, "2"))
            End If

            ' As in EE91, the key is created with 0 whatever the eligibility, so the second pass
            ' can always look it up.
            If onthly_cnt_max_dic.ContainsKey(Key) = False Then onthly_cnt_max_dic(Key) = 0
            If kasan_flag = True Then
                onthly_cnt_max_dic(Key) += Cnt
            End If

        Next

        Dim isChecked As Boolean = True

        For Each fields In KasanTeisuuList
            Dim KasanTaisho As String = fields(8)
            Dim Key As String = KasanTaisho.Substring(0, 2)
            Dim TeikyouYm As String = fields(4)
            Dim Cnt As Integer = pfnCtoInt(fields(11))

            Dim SeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(KasanTaisho, TeikyouYm)
            ' A row is checked only when the master returns at least one row and all of them have
            ' tokutei_office_add "2". An empty result gives False rather than the True that All
            ' would return on an empty list.
            Dim isTokutei As Boolean = If(SeikyuRecords.Count > 0, SeikyuRecords.All(Function(seikyu) String.Equals(seikyu.tokutei_office_add, "2")), False)

            If isTokutei Then

                ' Every master row's tokutei_office_add_rate is a candidate rate, whether empty or
                ' not.
                Dim SeikyuList As IEnumerable(Of String) = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(KasanTaisho, TeikyouYm).
                                                                              Select(Function(seikyu)
                                                                                         Return seikyu.tokutei_office_add_rate
                                                                                     End Function)

                If SeikyuList.Count = 0 Then
                    Continue For
                End If

                Dim isOver As Boolean = True

                For Each setting In SeikyuList

                    Dim rate As Decimal = 0

                    If Decimal.TryParse(setting, rate) = False Then
                        isOver = False
                        Exit For
                    End If

                    ' This applies the same rule as EE91 to the group total. For example, a total
                    ' of 10 and a rate of 25 give 2.5, rounded to 3, so a count of 4 exceeds it;
                    ' the row is flagged only when it exceeds every rate's limit.
                    If Cnt > CInt(Math.Round(onthly_cnt_max_dic(Key) * rate / 100, MidpointRounding.AwayFromZero)) Then
                        Continue For
                    End If

                    isOver = False
                    Exit For
                Next

                If isOver = True Then
                    ' The error points at field 11, the count field of this row.
                    psbAddErrorInfoSimple(ErrorConfigList.EE92, fields, 11)
                    isChecked = False
                End If

            End If

        Next

        Return isChecked

    End Function

#End Region

End Class
