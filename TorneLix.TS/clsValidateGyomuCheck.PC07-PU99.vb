' Runs a set of business-rule checks on one ConnectRecordInfo, each returning True when it finds
' no error and recording every failure through psbAddErrorInfoSimple or psbAddErrorInfo. Each
' check first asks pfnIsExecuteValidate whether its code applies to the record, and passes at once
' when it does not. PC07 and the PK checks scan detail rows whose field 3 is "03", fetch seikyu
' records from clsTanisuhyoMaster by the service code in field 8 and the year-month in field 4,
' and act only when every fetched record carries a given flag value. They then compare that
' year-month with the period start date in field 9 of the row returned by
' pfnGetNissuRecordByServiceShuruiCode. PU98 and PU99 instead count rows whose field 3 is "02" by
' the value in field 37, and compare that count with a limit from the master.
Partial Public Class clsValidateGyomuCheck

#Region "変数"

#End Region

#Region "サービスコード存在チェック"
    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PC07]ショートステイにおいて、利用前後の連続する利用かどうか
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPC07(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.J121.ToString,
            ShikibetsuBango.J131.ToString,
            ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString}

        ' The gate covers the J121, J131, J141 and J221 identifiers; when pfnIsExecuteValidate
        ' returns False the check reports success without reading any rows.
        If Not pfnIsExecuteValidate(record, "PC07", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        ' Deferred LINQ query: only rows whose field 3 equals "03" are treated as detail rows, and
        ' it is evaluated when the loop below enumerates it.
        Dim qryShortstay = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        ' Starts True and is only ever set to False, so one failing row fails the whole check
        ' while the loop still records errors for the remaining rows.
        Dim RetValue As Boolean = True
        For Each shortstayMeisaiFields In qryShortstay
            Dim ServiceshuruiCode = shortstayMeisaiFields(8)
            ' Substring(0, 2) throws ArgumentOutOfRangeException when field 8 is shorter than two
            ' characters; only codes starting with "47" go further.
            Dim ServiceShuruiCodeTwoChars = ServiceshuruiCode.Substring(0, 2)
            If String.Equals(ServiceShuruiCodeTwoChars, "47") Then
                Dim KoteeinyukyoFromYM = shortstayMeisaiFields(4)
                ' The lookup uses the full service code and the row's year-month from field 4, so
                ' a different month can return a different set of seikyu records.
                Dim ShortstaySeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ServiceshuruiCode, KoteeinyukyoFromYM)
                Dim IsShokiKasan As Boolean
                If ShortstaySeikyuRecords.Count > 0 Then
                    ' Every returned record must have shoki_kasan "2"; one differing record skips
                    ' the row. The Count guard matters because All over an empty list returns
                    ' True, which would otherwise turn a failed lookup into a check.
                    IsShokiKasan = ShortstaySeikyuRecords.All(Function(seikyu)
                                                                  Return String.Equals(seikyu.shoki_kasan, "2")
                                                              End Function)
                Else
                    IsShokiKasan = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
                End If

                If IsShokiKasan Then
                    ' The lookup is keyed on the two-character prefix only; an empty array means
                    ' no matching nissu row, and the detail row is then skipped without an error.
                    Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, ServiceShuruiCodeTwoChars)
                    'J1・J2レコードから、ユーザーローカル変数項目KoteinyukyoFromYMを取得する
                    If nissuFields.Length <> 0 Then
                        ' The first six characters of field 9 give a yyyyMM value to compare with
                        ' field 4. Example: a start of 20180315 gives 201803, so a detail month of
                        ' 201804 fails and 201803 passes.
                        Dim kikanSTartYM = nissuFields(9).Substring(0, 6)  '期間開始年月日
                        '月変わりの場合
                        If Not KoteeinyukyoFromYM.Equals(kikanSTartYM) Then
                            ' The error is attached to field 9 of the nissu row, not to the detail
                            ' row being examined.
                            psbAddErrorInfoSimple(Me.ErrorConfigList.PC07, nissuFields, 9) '期間開始年月日
                            RetValue = False
                        End If
                    End If
                End If
            End If
        Next
        Return RetValue

    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PK10]集中的短期集中リハビリテーション実施加算が設定されている場合に、利用開始日以降２ヶ月（60日）以内かチェックする
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPK10(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString}

        ' Gated on K121, K122 and K221; a False result from pfnIsExecuteValidate ends the check
        ' with success.
        If Not pfnIsExecuteValidate(record, "PK10", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        Dim qryOutpatientReha = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        Dim RetValue As Boolean = True
        For Each meisaiFields In qryOutpatientReha
            'K1=K121,K122、K2=K221
            Dim ServiceShuruiCode = meisaiFields(8)
            Dim serviceShuruiCodeTwoChars = ServiceShuruiCode.Substring(0, 2)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            ' The seikyu records come from the K-group lookup, again keyed on the full code and
            ' the detail row's year-month.
            Dim OutpatientRehaSeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceShuruiCode, KoteeinyukyoFromYM)
            Dim IsYukiYumokuteki As Boolean
            If OutpatientRehaSeikyuRecords.Count > 0 Then
                ' A row qualifies only when every record has yuki_yumokuteki_kikan_kbn "4"; an
                ' empty lookup is kept as no check by the Else branch.
                IsYukiYumokuteki = OutpatientRehaSeikyuRecords.All(Function(seikyu)
                                                                       Return String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "4")
                                                                   End Function)
            Else
                IsYukiYumokuteki = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
            End If

            If IsYukiYumokuteki Then
                ' Unlike PC07, there is no prefix filter here, so every qualifying detail row
                ' looks up its nissu row by its own two-character prefix.
                Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, serviceShuruiCodeTwoChars)
                'K1・K2レコードから、ユーザーローカル変数項目j項目KoteinyukyoFromYMを取得する
                If nissuFields.Length <> 0 Then
                    Dim kikanSTartYMD = nissuFields(9)
                    ' Offsets 59 and 179 from the start date bound the error window. Example: a
                    ' start of 20180110 gives 20180310 and 20180708, so detail months 201804
                    ' through 201807 fail, while 201803 and earlier, and 201808 and later, pass.
                    Dim ThirdMonthEndYMD = pfnAddDays(kikanSTartYMD, 59)
                    Dim KikanEndYMD = pfnAddDays(kikanSTartYMD, 179)
                    '対象年月が３ヶ月末
                    If String.Compare(KoteeinyukyoFromYM, ThirdMonthEndYMD.Substring(0, 6)) > 0 AndAlso String.Compare(KoteeinyukyoFromYM, KikanEndYMD.Substring(0, 6)) <= 0 Then
                        psbAddErrorInfoSimple(Me.ErrorConfigList.PK10, nissuFields, 9) '期間開始年月日
                        RetValue = False
                    End If
                End If
            End If
        Next
        Return RetValue

    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PK11]外来リハビリテーション診療料における個別リハビリテーション実施加算が３月目（中一月以上）で算定されていないかチェックする。
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPK11(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString}

        ' Same K121/K122/K221 gate as PK10, checked under the code "PK11".
        If Not pfnIsExecuteValidate(record, "PK11", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        Dim qryOutpatientReha = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        ' nissu is a single total over all qualifying rows, not a per-row count, so the second
        ' loop compares each row against the combined figure.
        Dim nissu = 0   '３回目か判断するため合計日数をカウント
        Dim meisais As New List(Of String())
        For Each meisaiFields In qryOutpatientReha
            'K1=K121,K122、K2=K221
            Dim ServiceShuruiCode = meisaiFields(8)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            ' Field 10 is converted with pfnCtoInt and added to the total only when the row
            ' qualifies below.
            Dim kaisu = pfnCtoInt(meisaiFields(10))
            Dim OutpatientRehaSeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceShuruiCode, KoteeinyukyoFromYM)
            Dim IsYukiYumokuteki As Boolean
            If OutpatientRehaSeikyuRecords.Count > 0 Then
                ' Same all-records flag test as PK10 (value "4"), with an empty lookup excluded.
                IsYukiYumokuteki = OutpatientRehaSeikyuRecords.All(Function(seikyu)
                                                                       Return String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "4")
                                                                   End Function)
            Else
                IsYukiYumokuteki = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
            End If
            If IsYukiYumokuteki Then
                nissu = nissu + kaisu
                ' The rows are collected because the comparison needs the complete total, which is
                ' known only after this first pass ends.
                meisais.Add(meisaiFields)
            End If
        Next

        Dim RetValue As Boolean = True
        '３月目に週２回以上実施している場合
        'K1・K2・K3レコードから、ユーザーローカル変数項目j項目KoteinyukyoFromYMを取得する
        For Each meisaiFields In meisais
            ' Field 8 was already used in the first pass, so the prefix can be taken directly from
            ' the stored row.
            Dim serviceShuruiCodeTwoChars = meisaiFields(8).Substring(0, 2)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, serviceShuruiCodeTwoChars)
            If nissuFields.Length <> 0 Then
                Dim kikanSTartYMD = nissuFields(9)
                Dim ThirdMonthEndYMD = pfnAddDays(kikanSTartYMD, 59)
                Dim IsThirdMonth As Boolean = False
                If String.Equals(KoteeinyukyoFromYM, kikanSTartYMD.Substring(0, 6)) Then
                    ' In the start month the days available are the days in the month minus the
                    ' start day plus one. Example: a start of 20180125 in a 31-day month gives 31
                    ' - 25 + 1 = 7, so a total of 8 marks the row.
                    IsThirdMonth = pfnGetDaysInMonth(KoteeinyukyoFromYM) - pfnCtoInt(kikanSTartYMD.Substring(6, 2)) + 1 < nissu
                ElseIf String.Equals(KoteeinyukyoFromYM, ThirdMonthEndYMD.Substring(0, 6)) Then
                    ' In the month of start + 59 days, the day-of-month of that date is the limit.
                    ' Example: a start of 20180110 gives 20180310, so a total above 10 marks the
                    ' row; any other month is never marked.
                    IsThirdMonth = pfnCtoInt(ThirdMonthEndYMD.Substring(6, 2)) < nissu
                End If
                If IsThirdMonth Then
                    ' Months before 201810 use PK11_01 and later months use PK11_02. Both format
                    ' their ErrorInfo with the total, and the error is attached to the detail row
                    ' rather than the nissu row.
                    If String.Compare(KoteeinyukyoFromYM, "201810") < 0 Then
                        Dim ErrInfo As String = String.Format(ErrorConfigList.PK11_01.ErrorInfo, nissu.ToString)
                        psbAddErrorInfo(Me.ErrorConfigList.PK11_01, meisaiFields, ErrInfo, {nissu.ToString}, Nothing)
                    Else
                        Dim ErrInfo As String = String.Format(ErrorConfigList.PK11_02.ErrorInfo, nissu.ToString)
                        psbAddErrorInfo(Me.ErrorConfigList.PK11_02, meisaiFields, ErrInfo, {nissu.ToString}, Nothing)
                    End If
                    ' RetValue becomes False for each marked row, but the loop continues so every
                    ' stored row is evaluated.
                    RetValue = False
                End If
            End If
        Next
        Return RetValue
    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PK12]個別リハビリテーション実施加算を算定している場合に、一月以内の期間が空いた場合（一月と60日の間の期間が空いた場合）に、個別リハビリテーション実施加算が再度算定されている場合チェックする。
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPK12(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString}

        ' Same K-identifier gate, under the code "PK12".
        If Not pfnIsExecuteValidate(record, "PK12", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        Dim qryOutpatientReha = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        Dim RetValue As Boolean = True
        For Each meisaiFields In qryOutpatientReha
            'K1=K121,K122、K2=K221
            Dim ServiceShuruiCode = meisaiFields(8)
            Dim serviceShuruiCodeTwoChars = ServiceShuruiCode.Substring(0, 2)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            Dim OutpatientRehaSeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceShuruiCode, KoteeinyukyoFromYM)
            Dim IsYukiYumokuteki As Boolean
            If OutpatientRehaSeikyuRecords.Count > 0 Then
                IsYukiYumokuteki = OutpatientRehaSeikyuRecords.All(Function(seikyu)
                                                                       ' PK12 and PK13 select rows whose seikyu records all
                                                                       ' have yuki_yumokuteki_kikan_kbn "5", not "4".
                                                                       Return String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "5")
                                                                   End Function)
            Else
                IsYukiYumokuteki = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
            End If
            If IsYukiYumokuteki Then
                Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, serviceShuruiCodeTwoChars)
                'K1・K2レコードから、ユーザーローカル変数項目j項目KoteinyukyoFromYMを取得する
                If nissuFields.Length <> 0 Then
                    Dim kikanSTartYMD = nissuFields(9)
                    ' Offsets 60, 89 and 179 from the start define two error ranges. Example: a
                    ' start of 20180110 gives 20180311, 20180409 and 20180708, so months up to
                    ' 201802 fail, 201803 and 201804 pass, 201805 through 201807 fail, and 201808
                    ' onward pass.
                    Dim firstMiruhaYMD = pfnAddDays(kikanSTartYMD, 60)
                    Dim secondMonthStartYMD = pfnAddDays(kikanSTartYMD, 89)
                    Dim thirdMonthEndYMD = pfnAddDays(kikanSTartYMD, 179)
                    '対象年月が２月目の末日までの30日未満　または３月目の日にち変わり以降　
                    Dim isError As Boolean = False
                    ' Any detail month earlier than the month of start + 60 is an error, including
                    ' months before the start itself.
                    If String.Compare(KoteeinyukyoFromYM, firstMiruhaYMD.Substring(0, 6)) < 0 Then
                        isError = True
                    ElseIf String.Compare(KoteeinyukyoFromYM, secondMonthStartYMD.Substring(0, 6)) > 0 AndAlso String.Compare(KoteeinyukyoFromYM, thirdMonthEndYMD.Substring(0, 6)) <= 0 Then
                        isError = True
                    End If
                    If isError Then
                        ' As in PK10, the error points at field 9 of the nissu row.
                        psbAddErrorInfoSimple(Me.ErrorConfigList.PK12, nissuFields, 9) '期間開始年月日
                        RetValue = False
                    End If
                End If
            End If
        Next
        Return RetValue

    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PK13]外来リハビリテーション診療料における個別リハビリテーション実施加算が３月目（中一月以上）で算定された上、1月以内の期間が空いた後（1月と120の間に期間が空いた場合）に、個別リハビリテーション実施加算が再度算定されている場合、チェックする。
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPK13(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString}

        ' Same K-identifier gate, under the code "PK13".
        If Not pfnIsExecuteValidate(record, "PK13", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        Dim qryOutpatientReha = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        ' As in PK11, one running total over every qualifying row is compared against each stored
        ' row in the second loop.
        Dim nissu = 0   '３回目か判断するため合計日数をカウント
        Dim meisais As New List(Of String())
        For Each meisaiFields In qryOutpatientReha
            'K1=K121,K122、K2=K221
            Dim ServiceShuruiCode = meisaiFields(8)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            ' Field 10 is converted with pfnCtoInt before it is added to the total.
            Dim kaisu = pfnCtoInt(meisaiFields(10))
            Dim OutpatientRehaSeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceShuruiCode, KoteeinyukyoFromYM)
            Dim IsYukiYumokuteki As Boolean
            If OutpatientRehaSeikyuRecords.Count > 0 Then
                IsYukiYumokuteki = OutpatientRehaSeikyuRecords.All(Function(seikyu)
                                                                       ' Only rows whose seikyu records all carry "5"
                                                                       ' contribute to the total.
                                                                       Return String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "5")
                                                                   End Function)
            Else
                IsYukiYumokuteki = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
            End If
            If IsYukiYumokuteki Then
                nissu = nissu + kaisu
                ' The row is stored for the second pass; rows that do not qualify neither add to
                ' the total nor get checked.
                meisais.Add(meisaiFields)
            End If
        Next

        Dim RetValue As Boolean = True
        '３月目に週２回以上実施している場合
        'K1・K2レコードから、ユーザーローカル変数項目j項目KoteinyukyoFromYMを取得する。
        For Each meisaiFields In meisais
            Dim serviceShuruiCodeTwoChars = meisaiFields(8).Substring(0, 2)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, serviceShuruiCodeTwoChars)
            If nissuFields.Length <> 0 Then
                Dim kikanSTartYMD = nissuFields(9)
                Dim firstMiruhaYMD = pfnAddDays(kikanSTartYMD, 60)
                ' These dates are start + 60 days and start + 89 days, the PK12 offsets, in place
                ' of PK11's start date and start + 59.
                Dim secondMonthStartYMD = pfnAddDays(kikanSTartYMD, 89)
                '60日以降の期間
                Dim IsThirdMonth As Boolean = False
                If String.Equals(KoteeinyukyoFromYM, firstMiruhaYMD.Substring(0, 6)) Then
                    ' Remaining days are counted from the start + 60 date. Example: a start of
                    ' 20180110 gives 20180311, so 31 - 11 + 1 = 21, and a total of 22 or more
                    ' marks the row.
                    If pfnGetDaysInMonth(KoteeinyukyoFromYM) - pfnCtoInt(firstMiruhaYMD.Substring(6, 2)) + 1 < nissu Then
                        IsThirdMonth = True
                    End If
                End If
                '90日目以降
                If String.Equals(KoteeinyukyoFromYM, secondMonthStartYMD.Substring(0, 6)) Then
                    ' The two tests are independent Ifs, so either can set the flag. Example: with
                    ' 20180409 as start + 89, a total above 9 marks a 201804 row.
                    If pfnCtoInt(secondMonthStartYMD.Substring(6, 2)) < nissu Then
                        IsThirdMonth = True
                    End If
                End If

                If IsThirdMonth Then
                    ' The same 201810 split as PK11 chooses between PK13_01 and PK13_02, with the
                    ' total passed both in the formatted text and as a parameter.
                    If String.Compare(KoteeinyukyoFromYM, "201810") < 0 Then
                        Dim ErrInfo As String = String.Format(ErrorConfigList.PK13_01.ErrorInfo, nissu.ToString)
                        psbAddErrorInfo(Me.ErrorConfigList.PK13_01, meisaiFields, ErrInfo, {nissu.ToString}, Nothing)
                    Else
                        Dim ErrInfo As String = String.Format(ErrorConfigList.PK13_02.ErrorInfo, nissu.ToString)
                        psbAddErrorInfo(Me.ErrorConfigList.PK13_02, meisaiFields, ErrInfo, {nissu.ToString}, Nothing)
                    End If
                    RetValue = False
                End If
            End If
        Next
        Return RetValue

    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PK15]外来リハビリテーション診療料における「初期加算」の算定日が中１月（２月目）にある時、初月（１月目）に「初期加算」が算定されているかどうかをチェックする
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPK15(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString}

        ' Same K-identifier gate, under the code "PK15".
        If Not pfnIsExecuteValidate(record, "PK15", targetFlds, Nothing, Nothing) Then
            Return True
        End If

        Dim qryOutpatientReha = From fields As String() In record.ReferenceRecordDataList
                Where fields(3) = "03"
                Select fields

        Dim RetValue As Boolean = True
        For Each meisaiFields In qryOutpatientReha
            'K1=K121,K122、K2=K221
            Dim ServiceShuruiCode = meisaiFields(8)
            Dim serviceShuruiCodeTwoChars = ServiceShuruiCode.Substring(0, 2)
            Dim KoteeinyukyoFromYM = meisaiFields(4)
            Dim OutpatientRehaSeikyuRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceShuruiCode, KoteeinyukyoFromYM)
            Dim IsShokaiAdd As Boolean
            If OutpatientRehaSeikyuRecords.Count > 0 Then
                IsShokaiAdd = OutpatientRehaSeikyuRecords.All(Function(seikyu)
                                                                  ' Selection uses shokai_add "2"; the month
                                                                  ' comparison that follows matches PC07's but applies
                                                                  ' to every service code prefix.
                                                                  Return String.Equals(seikyu.shokai_add, "2")
                                                              End Function)
            Else
                IsShokaiAdd = False    '請求レコードが一件も取得できなかった場合は、チェックなしとする
            End If
            If IsShokaiAdd Then
                Dim nissuFields = pfnGetNissuRecordByServiceShuruiCode(record, serviceShuruiCodeTwoChars)
                'K1・K2レコードから、ユーザーローカル変数項目j項目KoteinyukyoFromYMを取得する
                If nissuFields.Length <> 0 Then
                    ' The year-month of the period start is compared with the detail month, so any
                    ' month other than the start month fails.
                    Dim kikanSTartYM = nissuFields(9).Substring(0, 6)  '期間開始年月日
                    '月変わりの場合
                    If Not KoteeinyukyoFromYM.Equals(kikanSTartYM) Then
                        ' The PK15 error is attached to field 9 of the nissu row.
                        psbAddErrorInfoSimple(Me.ErrorConfigList.PK15, nissuFields, 9) '期間開始年月日
                        RetValue = False
                    End If
                End If
            End If
        Next
        Return RetValue

    End Function

#End Region


#Region "JR98,99,f218, f210"


    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PU98]通所リハビリテーション(53)において、サービス提供市町村番号の指定なし（東京保険者統合）かつ、上限管理対象外がある場合は、上限管理対象外の利用のうち上限管理が必要な要介護度レコードがあれば、その数は請求上限回数以内であるかチェックする
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPU98(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.J611.ToString}

        ' The service list "2001" is passed as the third argument, so the gate also considers it
        ' together with the J611 identifier.
        Dim targetSvs As String() = {
            "2001"}

        If Not pfnIsExecuteValidate(record, "PU98", targetFlds, targetSvs, Nothing) Then
            Return True
        End If

        ' First() throws InvalidOperationException when no row has "01" in field 3; that row
        ' supplies the year-month and also anchors any error.
        Dim hokenJ1Fields = (From fields As String() In record.ReferenceRecordDataList
                             Where fields(3) = "01").First()
        Dim ServiceTeikyouYM = hokenJ1Fields(4)

        ' yyyyMM strings compare correctly as text, so any month before 201804 passes without
        ' counting.
        If String.Compare(ServiceTeikyouYM, "201804") < 0 Then
            'サービス提供年月が平成30年4月未満の場合、チェックを行わない
            Return True
        End If

        Dim qryHokenJ2 = From fields As String() In record.ReferenceRecordDataList
                         Where fields(3) = "02"

        ' Counts rows whose field 3 is "02" and whose field 37 equals "1"; the query runs once
        ' here.
        Dim qry611 = (From meisai In qryHokenJ2
                      Where meisai(37) = "1").Count

        ' A count of zero passes before the master lookup is made.
        If qry611 = 0 Then
            Return True
        End If

        Dim serviceShuruiCode53 As String = "53"
        Dim RetValue As Boolean = True
        Dim IsOverRiyouSantei As Boolean = False

        '有効期間内の請求レコード
        Dim seikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(serviceShuruiCode53,
        ServiceTeikyouYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1,
        clsTanisuhyoMaster.QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1)
        ' Only the first returned record's santei_kaisu_seigen is used as the limit. Example: a
        ' count of 5 against "4" fails, and a count of 4 passes; with no records the flag stays
        ' False and the check passes.
        If seikyuRecords.Count > 0 Then
            IsOverRiyouSantei = qry611 > pfnCtoInt(seikyuRecords.First.santei_kaisu_seigen)
        End If

        If IsOverRiyouSantei Then
            ' Months before 201810 report PU98_01 and later ones PU98_02, both on the J1 row with
            ' the count as the parameter.
            If String.Compare(ServiceTeikyouYM, "201810") < 0 Then
                Dim ErrInfo As String = String.Format(ErrorConfigList.PU98_01.ErrorInfo, qry611.ToString)
                psbAddErrorInfo(Me.ErrorConfigList.PU98_01, hokenJ1Fields, ErrInfo, {qry611.ToString}, Nothing)
            Else
                Dim ErrInfo As String = String.Format(ErrorConfigList.PU98_02.ErrorInfo, qry611.ToString)
                psbAddErrorInfo(Me.ErrorConfigList.PU98_02, hokenJ1Fields, ErrInfo, {qry611.ToString}, Nothing)
            End If
            RetValue = False
        End If
        Return RetValue

    End Function

    '''---------------------------------------------------------------------
    ''' <summary>
    ''' [PU99]通所リハビリテーション(53)において、サービス提供市町村番号の指定なし（東京保険者統合）かつ、上限管理対象外がある場合は、上限管理対象外の利用のうち上限管理が必要な要介護度レコードがあれば、その数は請求上限回数以内であるかチェックする
    ''' </summary>
    ''' <returns>チェック結果 True=OK</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '''----------------------------------------------------------------------
    Private Function pfnCheckPU99(ByVal record As ConnectRecordInfo) As Boolean

        '対象レコードチェック
        Dim targetFlds As String() = {
            ShikibetsuBango.J611.ToString}

        Dim targetSvs As String() = {
            "2001"}

        ' Same J611 identifier and "2001" service gate as PU98, under the code "PU99".
        If Not pfnIsExecuteValidate(record, "PU99", targetFlds, targetSvs, Nothing) Then
            Return True
        End If

        ' As in PU98, First() throws InvalidOperationException when no row has "01" in field 3.
        Dim hokenJ1Fields = (From fields As String() In record.ReferenceRecordDataList
                             Where fields(3) = "01").First()
        Dim ServiceTeikyouYM = hokenJ1Fields(4)

        If String.Compare(ServiceTeikyouYM, "201804") < 0 Then
            'サービス提供年月が平成30年4月未満の場合、チェックを行わない
            Return True
        End If

        Dim qryHokenJ2 = From fields As String() In record.ReferenceRecordDataList
                         Where fields(3) = "02"

        ' Differs from PU98 only in counting field 37 value "4" and in using the RIYOU_2 query key
        ' and query for the limit.
        Dim qry611 = (From meisai In qryHokenJ2
                      Where meisai(37) = "4").Count

        If qry611 = 0 Then
            Return True
        End If

        Dim serviceShuruiCode53 As String = "53"
        Dim RetValue As Boolean = True
        Dim IsOverRiyouSantei As Boolean = False

        '有効期間内の請求レコード
        Dim seikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(serviceShuruiCode53,
        ServiceTeikyouYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2,
        clsTanisuhyoMaster.QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2)
        ' As before, an empty result leaves IsOverRiyouSantei False, so an unknown limit never
        ' produces an error.
        If seikyuRecords.Count > 0 Then
            IsOverRiyouSantei = qry611 > pfnCtoInt(seikyuRecords.First.santei_kaisu_seigen)
        End If

        If IsOverRiyouSantei Then
            ' The 201810 split selects between PU99_01 and PU99_02, and the error is attached to
            ' the J1 row.
            If String.Compare(ServiceTeikyouYM, "201810") < 0 Then
                Dim ErrInfo As String = String.Format(ErrorConfigList.PU99_01.ErrorInfo, qry611.ToString)
                psbAddErrorInfo(Me.ErrorConfigList.PU99_01, hokenJ1Fields, ErrInfo, {qry611.ToString}, Nothing)
            Else
                Dim ErrInfo As String = String.Format(ErrorConfigList.PU99_02.ErrorInfo, qry611.ToString)
                psbAddErrorInfo(Me.ErrorConfigList.PU99_02, hokenJ1Fields, ErrInfo, {qry611.ToString}, Nothing)
            End If
            RetValue = False
        End If
        Return RetValue

    End Function


#End Region

End Class
