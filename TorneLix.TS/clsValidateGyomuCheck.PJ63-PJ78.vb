' Checks in this partial class test grouped billing rows against a tariff master and a start date
' held in a day-count record. Each check asks pfnIsExecuteValidate whether it applies to the
' record and returns True at once if not. Otherwise it takes the reference rows whose field 3 is
' "03" and looks up master entries by service code (field 8) and year-month (field 4). It acts
' only when that lookup is non-empty and every entry has the required classification. Window
' checks compare the row's year-month with dates shifted from field 9 of the day-count record,
' while total checks compare a summed unit count with the days available in a boundary month.
Imports TorneLix.TS.clsRoujinhokenShiharaiInfoEntity
Imports TorneLix.TS.dstTanisuhyoMaster
Imports TorneLix.TS.dstTiekiList

Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' Flags each "03" row whose master entries all have gekihenkanwa_add_tokutai "2". Returns
    ''' False if at least one error was recorded, and True when the check does not apply, the
    ''' acceptance month is before 201312, or no row qualifies.
    ''' </summary>
    Private Function pfnCheckPJ63(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ63ValidateID As String = "PJ63" '要支援単位数過剰チェック
        ' The same three identifier codes are passed to pfnIsExecuteValidate by every check here,
        ' so changing the set for one rule does not affect the others.
        Dim groupedReferenceSikibetsu = New String() {ShikibetsuBango.K121.ToString(),
                                                        ShikibetsuBango.K122.ToString(),
                                                        ShikibetsuBango.K221.ToString()}
        ' When pfnIsExecuteValidate says the rule does not apply, the method returns True, so the
        ' record counts as passing rather than failing.
        Dim isExecute = pfnIsExecuteValidate([record], PJ63ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        ' Rows are held as string arrays and filtered on field 3. The LINQ query is deferred, so
        ' it does no work until the loop enumerates it, and the early return below costs nothing.
        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        ' uketsukeNengetsu is class state and is not set here. Both sides are six-digit year-month
        ' strings, so the string comparison follows calendar order; for example, "201311" sorts
        ' before "201312" and returns True with no checking.
        If String.Compare(CStr(uketsukeNengetsu), "201312") < 0 Then
            Return True
        End If
        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            ' The master is queried with the full service code plus the row's year-month, so the
            ' same code can give different entries in different months.
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            ' All returns True on an empty sequence, so without this Count guard a code missing
            ' from the master would be flagged for every row.
            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.gekihenkanwa_add_tokutai, "2"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                Dim [_fromDate] As String = tanisuhyo(1)
                Dim [_toDate] As String = pfnGetRecordName(tanisuhyo)
                Dim key As String = pfnGetColumnName(tanisuhyo, 8)
                ' The message template receives the value from field 1, a literal 9, the name from
                ' pfnGetRecordName, the column name for field 8, and the service code, in that
                ' order. Reordering these changes what the configured message shows.
                Dim errorInfo As String = String.Format(ErrorConfigList.PJ63.ErrorInfo, [_fromDate], 9, [_toDate], key, serviceShuruiCode)
                psbAddErrorInfo(ErrorConfigList.PJ63, tanisuhyo, errorInfo, New String() {[_toDate], serviceShuruiCode}, New String() {uketsukeNengetsu})
                ' The flag is cleared but the loop goes on, so every qualifying row gets its own
                ' error entry in a single call.
                flag = False
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Flags rows with classification "2" whose year-month falls before the month of the date 90
    ''' days after the day-count start date. The error is reported against field 9 of the day-count
    ''' record rather than against the billing row.
    ''' </summary>
    Private Function pfnCheckPJ64(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ64ValidateID As String = "PJ64" '要支援短期間チェック
        Dim groupedReferenceSikibetsu = New String() {ShikibetsuBango.K121.ToString(),
                                                        ShikibetsuBango.K122.ToString(),
                                                        ShikibetsuBango.K221.ToString()}
        Dim isExecute = pfnIsExecuteValidate([record], PJ64ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            ' Only the first two characters of the service code are used to find the day-count
            ' record. Substring throws if field 8 is shorter than two characters.
            Dim serviceShuruiCode_is2Char As String = serviceShuruiCode.Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "2"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                Dim nissuRecord() As String
                ' An empty array means no day-count record matched the two-character code, so the
                ' row is skipped instead of flagged.
                nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode_is2Char)
                If nissuRecord.Length = 0 Then
                    Continue For
                End If
                ' Field 9 is handled as a yyyyMMdd string: its first six characters give the
                ' year-month, and elsewhere characters 6 and 7 give the day.
                Dim nissuRecordDate As String = nissuRecord(9)
                Dim tsuiDate As String = pfnAddDays(nissuRecordDate, 90)
                Dim tsuiCompareYYYYMM As String = tsuiDate.Substring(0, 6)
                ' Year-month strings are compared. With a shifted date starting "202404", a row
                ' for "202403" compares below it and is flagged, while "202404" and later pass.
                If String.Compare(shisetsuRyoyouHiDate, tsuiCompareYYYYMM) < 0 Then
                    psbAddErrorInfoSimple(ErrorConfigList.PJ64, nissuRecord, 9)
                    flag = False
                End If
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Adds up the units (field 10) of every row whose entries all have classification "1", then
    ''' checks that total against the days available in the start month or in the month of the
    ''' 89-day date.
    ''' </summary>
    Private Function pfnCheckPJ65(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ65ValidateID As String = "PJ65" '要支援単位数短期間チェックエラー
        Dim groupedReferenceSikibetsu = New String() {ShikibetsuBango.K121.ToString(),
                                                        ShikibetsuBango.K122.ToString(),
                                                        ShikibetsuBango.K221.ToString()}
        Dim isExecute = pfnIsExecuteValidate([record], PJ65ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        ' The sum covers all qualifying rows together, whatever their month or service code. It
        ' must be finished before the second loop, because each row is tested against the full
        ' total.
        Dim sum As Integer = 0
        Dim tanisuhyoListFillted As New List(Of String())()

        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            ' pfnCtoInt converts field 10; the sum is a plain Integer, so a very large unit total
            ' would overflow.
            Dim tannisuKumiawasegaku As Integer = pfnCtoInt(tanisuhyo(10))
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "1"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                sum += tannisuKumiawasegaku
                tanisuhyoListFillted.Add(tanisuhyo)
            End If
        Next

        Dim flag As Boolean = True
        ' Each collected row is tested separately against the same total, so several rows can each
        ' record an error with the same sum.
        For Each tanisuhyo In tanisuhyoListFillted
            Dim serviceShuruiCode As String = tanisuhyo(8).Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim nissuRecord() As String
            nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode)
            If nissuRecord.Length = 0 Then
                Continue For
            End If
            Dim nissuRecordDate As String = nissuRecord(9)
            ' The day 89 days after the start date marks the last month this rule checks; in that
            ' month only the days up to and including it are counted.
            Dim tsuiDate As String = pfnAddDays(nissuRecordDate, 89)

            Dim bIsOver As Boolean = False
            ' In the start month, the days counted run from the start day to the end of the month,
            ' inclusive. For example, a start of 20240120 in a 31-day month gives 31 - 20 + 1 =
            ' 12, so a sum of 15 is flagged and a sum of 12 is not.
            If shisetsuRyoyouHiDate = nissuRecordDate.Substring(0, 6) Then
                Dim shisetsuDay As Integer = pfnGetDaysInMonth(shisetsuRyoyouHiDate) - pfnCtoInt(nissuRecordDate.Substring(6, 2)) + 1
                bIsOver = shisetsuDay < sum
            ElseIf shisetsuRyoyouHiDate = tsuiDate.Substring(0, 6) Then
                bIsOver = pfnCtoInt(tsuiDate.Substring(6, 2)) < sum
            End If
            If bIsOver Then
                Dim errorInfo As String = String.Format(ErrorConfigList.PJ65.ErrorInfo, sum.ToString())
                psbAddErrorInfo(ErrorConfigList.PJ65, tanisuhyo, errorInfo, New String() {sum.ToString()}, Nothing)
                flag = False
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Flags rows with classification "1" whose year-month is after the month of the 89-day date
    ''' and no later than the month of the 179-day date. The error is reported on field 9 of the
    ''' day-count record.
    ''' </summary>
    Private Function pfnCheckPJ66(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ66ValidateID As String = "PJ66" '要支援中期間チェック
        Dim groupedReferenceSikibetsu As String() = New String() {ShikibetsuBango.K121.ToString(),
                                                                  ShikibetsuBango.K122.ToString(),
                                                                  ShikibetsuBango.K221.ToString()}
        Dim isExecute As Boolean = pfnIsExecuteValidate([record], PJ66ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim serviceShuruiCode_is2Char As String = serviceShuruiCode.Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "1"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                Dim nissuRecord() As String
                nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode_is2Char)
                If nissuRecord.Length = 0 Then
                    Continue For
                End If
                Dim nissuRecordDate As String = nissuRecord(9)
                Dim tsuiDate As String = pfnAddDays(nissuRecordDate, 89)
                Dim toiDate As String = pfnAddDays(nissuRecordDate, 179)

                Dim tsuiCompareYYYYMM As String = tsuiDate.Substring(0, 6)
                ' The lower bound is exclusive: a row in the same month as the 89-day date is not
                ' in range. The upper bound below is inclusive, so the month of the 179-day date
                ' is still flagged.
                Dim isInRange As Boolean = String.Compare(shisetsuRyoyouHiDate, tsuiCompareYYYYMM) > 0
                Dim toiCompareYYYYMM As String = toiDate.Substring(0, 6)
                isInRange = isInRange AndAlso String.Compare(shisetsuRyoyouHiDate, toiCompareYYYYMM) <= 0

                If isInRange Then
                    psbAddErrorInfoSimple(ErrorConfigList.PJ66, nissuRecord, 9)
                    flag = False
                End If
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Same two-pass total check as PJ65, but for classification "2", using the dates 90 and 179
    ''' days after the start as the two boundary months. The error configuration depends on whether
    ''' the row is before 201810.
    ''' </summary>
    Private Function pfnCheckPJ67(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ67ValidateID As String = "PJ67" '経過的要支援単位数短期間チェック
        Dim groupedReferenceSikibetsu = New String() {ShikibetsuBango.K121.ToString(),
                                                      ShikibetsuBango.K122.ToString(),
                                                      ShikibetsuBango.K221.ToString()}
        Dim isExecute = pfnIsExecuteValidate([record], PJ67ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        ' As in PJ65, the total is taken over every qualifying row before any row is tested, and
        ' each row is compared with the whole total.
        Dim sum As Integer = 0
        Dim tanisuhyoListFillted As New List(Of String())()

        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim tannisuKumiawasegaku As Integer = pfnCtoInt(tanisuhyo(10))
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "2"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                sum += tannisuKumiawasegaku
                tanisuhyoListFillted.Add(tanisuhyo)
            End If
        Next

        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoListFillted
            Dim serviceShuruiCode As String = tanisuhyo(8).Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim nissuRecord() As String
            nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode)
            If nissuRecord.Length = 0 Then
                Continue For
            End If
            Dim nissuRecordDate As String = nissuRecord(9)
            Dim tsuiDate As String = pfnAddDays(nissuRecordDate, 90)
            Dim toiDate As String = pfnAddDays(nissuRecordDate, 179)
            Dim bIsOver As Boolean = False
            ' In the month of the 90-day date, the days counted run from that date to the end of
            ' the month, inclusive. For example, a 30-day month and a date ending in 25 give 30 -
            ' 25 + 1 = 6 days.
            If String.Equals(shisetsuRyoyouHiDate, tsuiDate.Substring(0, 6)) Then
                Dim shisetsuDay As Integer = pfnGetDaysInMonth(shisetsuRyoyouHiDate) - pfnCtoInt(tsuiDate.Substring(6, 2)) + 1
                bIsOver = shisetsuDay < sum
            ElseIf String.Equals(shisetsuRyoyouHiDate, toiDate.Substring(0, 6)) Then
                bIsOver = pfnCtoInt(toiDate.Substring(6, 2)) < sum
            End If
            If bIsOver Then

                ' Rows for year-months before "201810" use PJ67_01, and all later rows use
                ' PJ67_02. Only the configuration differs; both get the same arguments.
                If String.Compare(shisetsuRyoyouHiDate, "201810") < 0 Then
                    Dim errorInfo As String = String.Format(ErrorConfigList.PJ67_01.ErrorInfo, sum.ToString())
                    psbAddErrorInfo(ErrorConfigList.PJ67_01, tanisuhyo, errorInfo, New String() {sum.ToString()}, Nothing)
                Else
                    Dim errorInfo As String = String.Format(ErrorConfigList.PJ67_02.ErrorInfo, sum.ToString())
                    psbAddErrorInfo(ErrorConfigList.PJ67_02, tanisuhyo, errorInfo, New String() {sum.ToString()}, Nothing)
                End If
                flag = False
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Flags rows whose entries all have a classification of "1", "2", "4" or "5" and whose
    ''' year-month is after the month of the date 179 days past the start. The error is reported on
    ''' field 9 of the day-count record.
    ''' </summary>
    Private Function pfnCheckPJ68(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ68ValidateID As String = "PJ68" '要支援中期間超過チェック
        Dim groupedReferenceSikibetsu As String() = New String() {ShikibetsuBango.K121.ToString(),
                                                                  ShikibetsuBango.K122.ToString(),
                                                                  ShikibetsuBango.K221.ToString()}
        Dim isExecute As Boolean = pfnIsExecuteValidate([record], PJ68ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        Dim flag As Boolean = True

        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim serviceShuruiCode_is2Char As String = serviceShuruiCode.Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim isConfirmWithConstraint As Boolean

            ' Classification "3" is left out of this set, so rows of that class go to PJ69 and
            ' PJ78 instead.
            Dim arrYuki_gekihenkanwa_kbn As String() = New String() {"1", "2", "4", "5"}

            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            If seikyuList.Count > 0 Then
                ' Contains here is the LINQ extension on the array and compares with ordinary
                ' string equality.
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) arrYuki_gekihenkanwa_kbn.Contains(seikyu.yuki_yumokuteki_kikan_kbn))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                Dim nissuRecord() As String
                nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode_is2Char)
                If nissuRecord.Length = 0 Then
                    Continue For
                End If
                Dim nissuRecordDate As String = nissuRecord(9)
                Dim toiDate As String = pfnAddDays(nissuRecordDate, 179)

                Dim toiCompareYYYYMM As String = toiDate.Substring(0, 6)
                ' The month of the 179-day date itself is allowed. Only strictly later year-months
                ' fail.
                Dim isOK As Boolean = String.Compare(shisetsuRyoyouHiDate, toiCompareYYYYMM) <= 0

                If Not isOK Then
                    psbAddErrorInfoSimple(ErrorConfigList.PJ68, nissuRecord, 9)
                    flag = False
                End If
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Sums units over rows whose entries all have classification "3", then checks the total
    ''' against the days from the 180-day date to the end of that month. The error configuration
    ''' depends on whether the row is before 201810.
    ''' </summary>
    Private Function pfnCheckPJ69(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ69ValidateID As String = "PJ69" '経過的要支援単位数中期間超過チェック
        Dim groupedReferenceSikibetsu = New String() {ShikibetsuBango.K121.ToString(),
                                                      ShikibetsuBango.K122.ToString(),
                                                      ShikibetsuBango.K221.ToString()}
        Dim isExecute = pfnIsExecuteValidate([record], PJ69ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        ' The total includes every qualifying row before any comparison, as in PJ65 and PJ67.
        Dim sum As Integer = 0
        Dim tanisuhyoListFillted As New List(Of String())()

        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim tannisuKumiawasegaku As Integer = pfnCtoInt(tanisuhyo(10))
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "3"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                sum += tannisuKumiawasegaku
                tanisuhyoListFillted.Add(tanisuhyo)
            End If
        Next

        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoListFillted
            Dim serviceShuruiCode As String = tanisuhyo(8).Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim nissuRecord() As String
            nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode)
            If nissuRecord.Length = 0 Then
                Continue For
            End If
            Dim nissuRecordDate As String = nissuRecord(9)
            Dim toiDate As String = pfnAddDays(nissuRecordDate, 180)

            Dim bIsOver As Boolean = False
            ' Only rows in the month of the 180-day date are tested. For example, a 31-day month
            ' and a date ending in 10 give 31 - 10 + 1 = 22, so a sum of 23 is flagged. Rows in
            ' other months are never flagged.
            If String.Equals(shisetsuRyoyouHiDate, toiDate.Substring(0, 6)) Then
                Dim shisetsuDay As Integer = pfnGetDaysInMonth(shisetsuRyoyouHiDate) - pfnCtoInt(toiDate.Substring(6, 2)) + 1
                bIsOver = shisetsuDay < sum
            End If
            If bIsOver Then

                ' The "201810" boundary selects PJ69_01 for earlier year-months and PJ69_02 for
                ' later ones, as in PJ67.
                If String.Compare(shisetsuRyoyouHiDate, "201810") < 0 Then
                    Dim errorInfo As String = String.Format(ErrorConfigList.PJ69_01.ErrorInfo, sum.ToString())
                    psbAddErrorInfo(ErrorConfigList.PJ69_01, tanisuhyo, errorInfo, New String() {sum.ToString()}, Nothing)
                Else
                    Dim errorInfo As String = String.Format(ErrorConfigList.PJ69_02.ErrorInfo, sum.ToString())
                    psbAddErrorInfo(ErrorConfigList.PJ69_02, tanisuhyo, errorInfo, New String() {sum.ToString()}, Nothing)
                End If

                flag = False
            End If
        Next

        Return flag

    End Function


    ''' <summary>
    ''' Flags rows with classification "3" whose year-month is before the month of the date 180 days
    ''' after the start. The error is reported on field 9 of the day-count record.
    ''' </summary>
    Private Function pfnCheckPJ78(ByVal [record] As ConnectRecordInfo) As Boolean

        Const PJ78ValidateID As String = "PJ78" '要支援中期開始後180日超過チェック
        Dim groupedReferenceSikibetsu As String() = New String() {ShikibetsuBango.K121.ToString(),
                                                                  ShikibetsuBango.K122.ToString(),
                                                                  ShikibetsuBango.K221.ToString()}
        Dim isExecute As Boolean = pfnIsExecuteValidate([record], PJ78ValidateID, groupedReferenceSikibetsu, Nothing, Nothing)
        If Not isExecute Then
            Return True
        End If

        Dim tanisuhyoList = From fields In [record].ReferenceRecordDataList
                            Where String.Equals(fields(3), "03")
        Dim flag As Boolean = True
        For Each tanisuhyo In tanisuhyoList
            Dim serviceShuruiCode As String = tanisuhyo(8)
            Dim serviceShuruiCode_is2Char As String = serviceShuruiCode.Substring(0, 2)
            Dim shisetsuRyoyouHiDate As String = tanisuhyo(4)
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceShuruiCode, shisetsuRyoyouHiDate)
            Dim isConfirmWithConstraint As Boolean

            If seikyuList.Count > 0 Then
                isConfirmWithConstraint = seikyuList.All(Function(seikyu) String.Equals(seikyu.yuki_yumokuteki_kikan_kbn, "3"))
            Else
                isConfirmWithConstraint = False
            End If

            If isConfirmWithConstraint Then
                Dim nissuRecord() As String
                nissuRecord = pfnGetNissuRecordByServiceShuruiCode([record], serviceShuruiCode_is2Char)
                If nissuRecord.Length = 0 Then
                    Continue For
                End If
                Dim nissuRecordDate As String = nissuRecord(9)
                ' This is the same 180-day shift PJ69 uses, so the month PJ69 checks for total
                ' units is also the first month this rule allows.
                Dim toiDate As String = pfnAddDays(nissuRecordDate, 180)

                Dim toiCompareYYYYMM As String = toiDate.Substring(0, 6)
                ' The comparison is the reverse of PJ68's: the month of the 180-day date and later
                ' months pass, and earlier months fail. For example, with a shifted date starting
                ' "202407", a row for "202406" is flagged.
                Dim isOK As Boolean = String.Compare(shisetsuRyoyouHiDate, toiCompareYYYYMM) >= 0

                If Not isOK Then
                    psbAddErrorInfoSimple(ErrorConfigList.PJ78, nissuRecord, 9)
                    flag = False
                End If
            End If
        Next

        Return flag

    End Function

End Class
