' Holds warning checks PA60 through PB58 for the partial class, each a private function that takes
' one ConnectRecordInfo and returns False once it has recorded at least one warning, True
' otherwise. Every check first asks pfnIsExecuteValidate whether it applies to this record and the
' listed ShikibetsuBango codes, and returns True at once when told not to run. It then walks the
' reference rows whose field 3 is "03", looks up billed rows through
' clsTanisuhyoMaster.GetSeikyuRecordsGroupJ by the service code in field 8 and the month in field
' 4, and tests a flag column on those rows. Most checks then compare the month against field 9 of
' the row returned by pfnGetNissuRecordByServiceShuruiCode and report through
' psbAddErrorInfoSimple, while PA83 instead totals counts and reports once through
' psbAddErrorInfo.
Option Explicit On

Imports TorneLix.DBCommon
Imports TorneLix.TS.clsCodeConst

''' <summary>
''' 共通インポートチェック用クラス
''' </summary>
''' <remarks></remarks>
Partial Public Class clsValidateGyomuCheck
    'G17


#Region "PA.障害支援 各種加算・減算(8)"

#Region "独自検証"
    ''' <summary>
    ''' [PA60]帰宅時支援加算を帰宅後の日に算定していない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA60(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA60", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA60True As Boolean = True

        ' Each daily row is checked on its own and the loop keeps going after a hit, so every
        ' offending row adds its own warning while resPA60True only records that one occurred.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            ' The service code is expected to have at least two characters, since Substring(0, 2)
            ' throws otherwise; this prefix drives both the "47" exclusion and the lookup of the
            ' days record.
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            '帰宅時支援加算をサービス提供非該当の場合は除外する
            If Not String.Equals(serviceCode2, "47") Then
                '今回請求している加算減算情報を取得
                Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                Dim teikyoDate As String = nichijiRecord(4) '提供年月
                ' The lookup key is the full code from field 8 plus the month from field 4, so the
                ' same service billed in different months is looked up once per daily row.
                seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

                Dim hasKitakuKasanInSeikyu As Boolean = False
                ' All returns True on an empty sequence, so this Count guard keeps a month with no
                ' billed rows from counting as a claim; with rows present, every row must carry
                ' "2" in shoki_kasan.
                If seikyuRecords.Count > 0 Then
                    '加算減算条件に該当する請求レコードが見つかった場合
                    hasKitakuKasanInSeikyu = seikyuRecords.All(Function(seikyu) _
                        String.Equals(seikyu.shoki_kasan, "2"))
                End If

                If hasKitakuKasanInSeikyu Then
                    ' The days record is found by the two-character prefix only, so every daily
                    ' row sharing that prefix is compared against the same days record.
                    Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                    ' With Option Strict off the Integer Length converts to Boolean, so any
                    ' non-zero length passes and an empty array means no days record and therefore
                    ' no warning.
                    If shienNissuInRecord.Length Then
                        ' The first six characters of field 9 give the year-month that teikyoDate,
                        ' also a six-character year-month string, is compared against.
                        Dim shienString As String = shienNissuInRecord(9).Substring(0, 6)
                        ' Example: with shienString "202305", teikyoDate "202305" passes, and so
                        ' does the month pfnAddMonths returns one month on; "202307" is warned as
                        ' long as that returned month is "202306".
                        Dim nextMonth As String = pfnAddMonths(shienString, 1)

                        '提供年月が当月でも翌月でもない場合
                        If Not teikyoDate.Equals(shienString) AndAlso Not teikyoDate.Equals(nextMonth) Then
                            ' The warning points at field 9 of the days record, not at the daily
                            ' row, since that is the value the months were compared against.
                            psbAddErrorInfoSimple(ErrorConfigList.PA60, shienNissuInRecord, 9)
                            resPA60True = False
                        End If

                    End If
                End If

            End If

        Next

        '検証後処理
        Return resPA60True
    End Function

    ''' <summary>
    ''' [PA61]入所時特別支援加算(Ⅱ)を入所時の月に算定していない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA61(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA61", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA61True As Boolean = True

        ' Same flow as PA60 except that no service prefix is excluded, so every daily row is
        ' tested and may add its own warning.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月
            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim hasNyushoTokuBetsuKasan2InSeikyu As Boolean = False
            ' nyusho_toku_shien_kasan must be "2" on every billed row; a month with no billed rows
            ' leaves the flag False because of this guard.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                hasNyushoTokuBetsuKasan2InSeikyu = seikyuRecords.All(Function(seikyu) _
                        String.Equals(seikyu.nyusho_toku_shien_kasan, "2"))
            End If

            If hasNyushoTokuBetsuKasan2InSeikyu Then
                Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                If shienNissuInRecord.Length Then
                    Dim shienString As String = shienNissuInRecord(9).Substring(0, 6)
                    ' The accepted window is two months, the days record's month and the one after
                    ' it; a provision month that is earlier or later than both is warned.
                    Dim nextMonth As String = pfnAddMonths(shienString, 1)

                    '提供年月が当月でも翌月でもない場合
                    If Not teikyoDate.Equals(shienString) AndAlso Not teikyoDate.Equals(nextMonth) Then
                        ' Several daily rows that share a prefix can each fail against the same
                        ' days record, so one days record may collect more than one PA61 warning.
                        psbAddErrorInfoSimple(ErrorConfigList.PA61, shienNissuInRecord, 9)
                        resPA61True = False
                    End If

                End If
            End If

        Next

        '検証後処理
        Return resPA61True
    End Function

    ''' <summary>
    ''' [PA65]訪問支援員特別加算の対象となる従業者の訪問であることが支援の実績により確認できない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA65(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA65", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA65True As Boolean = True

        ' Unlike the checks around it, this one uses no days record; the decision rests only on
        ' the daily row and its billed rows.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim teikyoDate As String = nichijiRecord(4) '提供年月
            ' Field 10 is read as the visit count; a count below 1 makes the condition false for
            ' every billed row, so such a daily row never warns.
            Dim houmonNinnzuu As Integer = pfnCtoInt(nichijiRecord(10))

            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim hasHoumonShienInSeikyu As Boolean = False
            ' Example: billed rows with houmonshien_add "" and "0" and a field 10 of "2" give
            ' True, while a single row with "1" gives False. houmonNinnzuu is the same for every
            ' row, so it only gates the result.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                hasHoumonShienInSeikyu = seikyuRecords.All(Function(seikyu) _
                     (String.IsNullOrEmpty(seikyu.houmonshien_add) OrElse String.Equals(seikyu.houmonshien_add, "0")) AndAlso
                     houmonNinnzuu >= 1)

            End If

            If hasHoumonShienInSeikyu Then
                ' The warning points at field 10 of the daily row, the visit count used in the
                ' test.
                psbAddErrorInfoSimple(ErrorConfigList.PA65, nichijiRecord, 10)
                resPA65True = False
            End If

        Next

        '検証後処理
        Return resPA65True
    End Function

    ''' <summary>
    ''' [PA72]家族が私有車を運転するか、あるいは、公用車を使用（ただし、社会福祉協議会等の公的な団体が行っている場合に限る）して送迎を行った
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA72(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA72", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA72True As Boolean = True

        ' Same shape as PA60, but without the "47" exclusion and with a one-month window instead
        ' of two.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月
            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim hasShokaiAdd2InSeikyu As Boolean = False
            ' shokai_add must be "2" on every billed row; an empty lookup never warns.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                hasShokaiAdd2InSeikyu = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.shokai_add, "2"))
            End If

            If hasShokaiAdd2InSeikyu Then
                Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                If shienNissuInRecord.Length Then
                    ' Only the exact month of the days record is accepted, with no next-month
                    ' allowance as in PA60, PA61 and PA81, so teikyoDate "202306" against "202305"
                    ' is warned.
                    Dim shienString As String = shienNissuInRecord(9).Substring(0, 6)

                    '提供年月が当月でない場合
                    If Not teikyoDate.Equals(shienString) Then
                        ' Reported on field 9 of the days record, once for each failing daily row.
                        psbAddErrorInfoSimple(ErrorConfigList.PA72, shienNissuInRecord, 9)
                        resPA72True = False
                    End If

                End If
            End If

        Next

        '検証後処理
        Return resPA72True
    End Function

    ''' <summary>
    ''' 金額は通勤訓練を実施の日数で除して得た額が算定されていない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA81(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA81", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA81True As Boolean = True

        ' Same two-month window rule as PA60 and PA61, keyed on tanki_riyo_add instead.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月
            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim hasTankiRiyoAdd2InSeikyu As Boolean = False
            ' tanki_riyo_add must be "2" on every billed row, and a month with no billed rows
            ' never warns.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                hasTankiRiyoAdd2InSeikyu = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.tanki_riyo_add, "2"))
            End If

            If hasTankiRiyoAdd2InSeikyu Then
                Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                If shienNissuInRecord.Length Then
                    Dim shienString As String = shienNissuInRecord(9).Substring(0, 6)
                    Dim nextMonth As String = pfnAddMonths(shienString, 1)

                    '提供年月が当月でも翌月でもない場合
                    If Not teikyoDate.Equals(shienString) AndAlso Not teikyoDate.Equals(nextMonth) Then
                        ' Each failing daily row adds its own PA81 warning against the shared days
                        ' record.
                        psbAddErrorInfoSimple(ErrorConfigList.PA81, shienNissuInRecord, 9)
                        resPA81True = False
                    End If

                End If
            End If

        Next

        '検証後処理
        Return resPA81True
    End Function

    ''' <summary>
    ''' [PA83]栄養士連携加算または喫食時離床訓練加算又は経口摂取時離床訓練加算を月に20回を超えて算定している
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPA83(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PA83", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If

        '2021/03/26 追加 地域区分にて栄養士連携加算Ⅱは廃止となっているため検証除外
        If String.Compare(record.TeikyoDate, "202104") >= 0 Then
            ' Months are compared as six-character strings, so "202103" sorts before "202104" and
            ' is still checked, while "202104" and later return True before any rows are read.
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPA83True As Boolean = True

        ' recordSum totals field 10 over every matching daily row in the whole record, so the
        ' limit applies to the sum rather than to any single row.
        Dim recordSum As Integer = 0
        ' The limit is a fixed count of 20 per month. Matching daily records whose counts sum
        ' to 21 or more give one warning.
        Dim maxCount As Integer = 20
        ' errorList keeps the matching rows only so that the first one can anchor the single
        ' warning; the other rows are not reported individually.
        Dim errorList As New List(Of String())

        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim teikyoDate As String = nichijiRecord(4) '提供年月
            ' Read for every daily row, but only added to the sum when the row's billed rows
            ' match.
            Dim calcCount As Integer = pfnCtoInt(nichijiRecord(10))
            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)

            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim hasRecord As Boolean = False
            ' A row matches when every billed row has ryoyoshoku_add "2", keiko_iko_add "2", or
            ' keiko_iko_add_kbn "1" or "2"; the three are alternatives per billed row, so
            ' different rows may meet different ones.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                hasRecord = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.ryoyoshoku_add, "2") OrElse String.Equals(seikyu.keiko_iko_add, "2") OrElse
                     {"1", "2"}.Contains(seikyu.keiko_iko_add_kbn))
            End If

            If hasRecord Then
                recordSum += calcCount
                errorList.Add(nichijiRecord)

            End If

        Next

        '検証後処理
        If recordSum > maxCount AndAlso errorList.Count > 0 Then
            ' The total is formatted into the configured message text and also passed as the sole
            ' parameter value. Example: counts 15 and 5 give 20, which is not above maxCount, so
            ' nothing is reported.
            Dim message As String = String.Format(ErrorConfigList.PA83.ErrorInfo, recordSum.ToString())
            ' Only the first matching daily row is passed as the location, whichever row pushed
            ' the sum over the limit.
            psbAddErrorInfo(ErrorConfigList.PA83, errorList.First(), message, {recordSum.ToString()}, Nothing)
            resPA83True = False
        End If

        Return resPA83True
    End Function

    ''' <summary>
    ''' [PB45]短期滞在（児童）の体制を確保していないが当該加算を算定している（共同生活援助、施設入所支援として短期滞在を行った場合を除く）
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPB45(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PB45", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPB45True As Boolean = True

        ' Set by the first pass; when any daily row's billed rows include one with srv_kindcd
        ' "33", shisetsukbn "2" and kasan_taisho "1", the whole record is exempt.
        Dim exceptionCondition1 As Boolean = False
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim seikyuRecord As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            seikyuRecord = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, nichijiRecord(4))

            ' Any, not All: one qualifying billed row in one daily row is enough, and Exit For
            ' stops scanning at that point.
            If seikyuRecord.Any(Function(seikyu) _
                                    String.Equals(seikyu.srv_kindcd, "33") AndAlso
                                    String.Equals(seikyu.shisetsukbn, "2") AndAlso
                                    String.Equals(seikyu.kasan_taisho, "1")) Then
                exceptionCondition1 = True
                Exit For
            End If
        Next

        If exceptionCondition1 Then
            ' Returning here skips the second pass entirely, so an exempt record never gets a PB45
            ' warning even when other rows claim the addition.
            Return True
        End If

        ' nichijiList is a LINQ query, so this second For Each runs the Where filter over
        ' ReferenceRecordDataList again instead of reusing the first pass.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月

            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            ' A daily row with no billed rows is skipped; otherwise every billed row must have
            ' tanki_taizai_add_ji "2" for a warning.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                Dim hasRecord = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.tanki_taizai_add_ji, "2"))

                If hasRecord Then
                    ' Reported on field 8 of the daily row, the service code, rather than on a
                    ' days record.
                    psbAddErrorInfoSimple(ErrorConfigList.PB45, nichijiRecord, 8)
                    resPB45True = False
                End If
            End If
        Next

        '検証後処理
        Return resPB45True
    End Function

    ''' <summary>
    ''' 看護職員常勤配置加算（Ⅰ）又は看護職員常勤配置加算（Ⅱ）を算定している場合において、上乗せ給付と給付費明細欄に正しく請求しているか確認できない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPB57(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PB57", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPB57True As Boolean = True

        ' Same lookup as the month-window checks, but the limit is counted in days from the full
        ' field 9 value instead of in months.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月

            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim has As Boolean = False
            ' fks_senmon_shokuin_renke_add must be "2" on every billed row; an empty lookup never
            ' warns.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                has = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.fks_senmon_shokuin_renke_add, "2"))
            End If

            If has Then
                Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                If shienNissuInRecord.Length Then
                    ' Field 9 is passed whole to pfnAddDays here, not trimmed to six characters
                    ' first.
                    Dim shienString As String = shienNissuInRecord(9)
                    ' Only the first six characters of the shifted date are compared. Example: if
                    ' the shifted value starts with "202304", teikyoDate "202304" passes and
                    ' "202305" is warned because the string comparison finds it greater.
                    Dim nextMonth As String = pfnAddDays(shienString, 89)

                    '提供可能期間を超える場合
                    If String.Compare(teikyoDate, nextMonth.Substring(0, 6)) > 0 Then
                        ' Equal or earlier months never reach here, so only provision after the
                        ' end month is reported, against field 9 of the days record.
                        psbAddErrorInfoSimple(ErrorConfigList.PB57, shienNissuInRecord, 9)
                        resPB57True = False
                    End If

                End If
            End If

        Next

        '検証後処理
        Return resPB57True
    End Function

    ''' <summary>
    ''' 行動関連項目に関して、JSON形式の支援計画シートをもとに、連携して請求しているか確認できない
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    ''' <remarks>規制フラグ : 警告</remarks>
    Private Function pfnCheckPB58(record As ConnectRecordInfo) As Boolean
        '検証条件のチェック
        If pfnIsExecuteValidate(record, "PB58", _
                       (New List(Of String) From {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), ShikibetsuBango.J221.ToString()}).ToArray, Nothing, Nothing) = False Then
            '検証除外判定
            Return True
        End If


        '参照レコードのうちRecordTypeが「03」のもの = 日々の記録情報
        Dim nichijiList = From fields In record.ReferenceRecordDataList _
                          Where String.Equals(fields(3), "03") 'FieldNameToIndex関数は型変換が入り低速のため使用せず
        '検証ロジック
        Dim resPB58True As Boolean = True

        ' Same structure as PB57, with a 29-day offset and kodo_shogai_renke_add as the flag.
        For Each nichijiRecord In nichijiList
            Dim serviceShuruiCode = nichijiRecord(8) '障害支援区分コード4・連番
            Dim serviceCode2 = serviceShuruiCode.Substring(0, 2)
            Dim teikyoDate As String = nichijiRecord(4) '提供年月

            '今回請求している加算減算情報を取得
            Dim seikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            seikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceShuruiCode, teikyoDate)

            Dim has As Boolean = False
            ' kodo_shogai_renke_add must be "2" on every billed row; a month with no billed rows
            ' never warns.
            If seikyuRecords.Count > 0 Then
                '加算減算条件に該当する請求レコードが見つかった場合
                has = seikyuRecords.All(Function(seikyu) _
                     String.Equals(seikyu.kodo_shogai_renke_add, "2"))
            End If

            If has Then
                Dim shienNissuInRecord As String() = pfnGetNissuRecordByServiceShuruiCode(record, serviceCode2)

                If shienNissuInRecord.Length Then
                    Dim shienString As String = shienNissuInRecord(9)
                    ' As in PB57, the end month is the first six characters of the shifted date,
                    ' and only a later teikyoDate is warned.
                    Dim nextMonth As String = pfnAddDays(shienString, 29)

                    '計画期間終了月を翌年月が超えている場合
                    If String.Compare(teikyoDate, nextMonth.Substring(0, 6)) > 0 Then
                        ' The message depends on the provision month: "201809" sorts before
                        ' "201810" and gets PB58_01, while "201810" and later get PB58_02.
                        If String.Compare(teikyoDate, "201810") < 0 Then
                            psbAddErrorInfoSimple(ErrorConfigList.PB58_01, shienNissuInRecord, 9)
                        Else
                            psbAddErrorInfoSimple(ErrorConfigList.PB58_02, shienNissuInRecord, 9)
                        End If
                        ' Set whichever message was chosen, so both variants make the function
                        ' return False.
                        resPB58True = False
                    End If

                End If
            End If

        Next

        '検証後処理
        Return resPB58True
    End Function

#End Region
#End Region

End Class
