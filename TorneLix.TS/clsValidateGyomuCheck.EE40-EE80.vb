' Four private validators of the partial clsValidateGyomuCheck class (EE40, EE77, EE78 and EE80)
' each check one ConnectRecordInfo against unit-count master rows. Each first passes its code and
' target identification list to pfnIsExecuteValidate and returns True (not applicable) when that
' gate says no. Each then walks the reference rows whose element 3 is "03", takes the service code
' from element 8 and looks it up through clsTanisuhyoMaster.GetSeikyuRecordsGroupJ, or
' GetSeikyuRecordsGroupK outside work mode J. EE40 takes its base date from the "01" row, and the
' others take it from element 4 of each row. Failures go through psbAddErrorInfoSimple or
' psbAddErrorInfo, and looping continues, so every failing row is reported before False is
' returned.
Option Strict On

''' <summary>業務チェッククラス</summary>
Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' レコードEE40のチェックを行います。
    ''' </summary>
    ''' <param name="record">チェック対象のレコード</param>
    ''' <returns>true:正常データ、false:異常データ</returns>
    Private Function pfnCheckEE40(ByVal record As ConnectRecordInfo) As Boolean
        ' Passed with the code list below to pfnIsExecuteValidate, which decides whether this
        ' check applies to the record.
        Dim validateCode As String = "EE40"

        ' Eleven identification codes, six J and five K, so both the J and the K master lookups
        ' below can be reached.
        Dim targetShibetsuCodes As String() = _
            {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), _
             ShikibetsuBango.J221.ToString(), ShikibetsuBango.J312.ToString(), ShikibetsuBango.J321.ToString(), _
             ShikibetsuBango.K121.ToString(), ShikibetsuBango.K122.ToString(), ShikibetsuBango.K221.ToString(), _
             ShikibetsuBango.K311.ToString(), ShikibetsuBango.K321.ToString()}

        ' A False from the gate means the rule is out of scope, which counts as a pass, so True is
        ' returned without reading the reference rows.
        If pfnIsExecuteValidate(record, validateCode, targetShibetsuCodes, Nothing, Nothing) = False Then
            Return True '対象外
        End If

        '判定基準日
        Dim hanteiKijunDate As String

        '01000[3]=03
        Dim fields03 As IEnumerable(Of String())

        '予定サービス種類コード、回数
        Dim targetGroupSyuruiCode As Integer
        Dim targetGroupCount As Integer

        ' The information kind decides whether the year-month cut-off applies: JohoShubetsu1
        ' records are checked for any base date, others only from 201804 on.
        Dim shikibetsucode As JohoShubetsu? = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
        If shikibetsucode.HasValue = True AndAlso _
            shikibetsucode.Value = JohoShubetsu.JohoShubetsu1 Then
            '居宅介護の場合

            '01000[3]=01
            hanteiKijunDate = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "01"))(0)(4)

            '01000[3]=03
            fields03 = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "03"))

            ' Both branches use column 8 for the service type code and column 10 for the count, so
            ' the loops below read the same positions whatever the kind.
            targetGroupSyuruiCode = 8
            targetGroupCount = 10
        Else
            '01000[3]=01
            hanteiKijunDate = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "01"))(0)(4)

            '01000[3]=01の01000[4]の値が201804(平成30年4月)より前の場合は対象外
            If String.Compare(hanteiKijunDate, "201804") < 0 Then
                ' String.Compare on two six-digit year-month strings orders them like numbers, so
                ' for example "201803" returns here as out of scope while "201804" and later go
                ' on.
                Return True
            End If

            '01000[3]=03
            fields03 = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "03"))

            targetGroupSyuruiCode = 8
            targetGroupCount = 10
        End If

        ' Total count, over rows whose master entries all carry santei_kikan_seigen "01" with
        ' taiken_riyo_syubetsu "2" or "3", that the EE40_02 message reports; it stays 0 outside
        ' work mode J or for other information kinds, which keeps EE40_02 from firing.
        Dim nSyuruiError As Integer = 0
        If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
            shikibetsucode = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            If shikibetsucode.HasValue = True AndAlso _
                shikibetsucode.Value = JohoShubetsu.JohoShubetsu1 Then
                '居宅介護の場合

                For Each fields As String() In fields03

                    '該当するサービス種類コードでマスタ検索を行い、取得した項目でチェックする
                    Dim strSyuruiCode1 As String = fields(targetGroupSyuruiCode)
                    Dim nSyuruiCount1 As Integer = pfnCtoInt(fields(targetGroupCount))

                    Dim lstSeikyuTmp1 As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                        = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(strSyuruiCode1, hanteiKijunDate)

                    ' All requires every master row for the code to match, and the Count > 0 guard
                    ' keeps an empty lookup from qualifying, since All on an empty list is True.
                    Dim isSonzai1 As Boolean = lstSeikyuTmp1.Count > 0 AndAlso _
                        lstSeikyuTmp1.All(Function(x) String.Equals(x.santei_kikan_seigen, "01") AndAlso _
                        {"2", "3"}.Contains(x.taiken_riyo_syubetsu))

                    ' Example: two qualifying rows with counts 3 and 2 give nSyuruiError = 5.
                    If isSonzai1 Then
                        '端数処理をする回数を編集
                        nSyuruiError = nSyuruiError + nSyuruiCount1
                    End If

                Next
            End If
        End If

        ' Starts True and only ever turns False, so one failing row fails the record while the
        ' loop still reports the rest.
        Dim dstCheckError As Boolean = True '判定対象のレコードの1レコードでもエラーならfalse

        ' fields03 is a deferred Where query, so this second loop filters ReferenceRecordDataList
        ' again rather than reusing the first pass.
        For Each fields As String() In fields03
            Dim syuruiCode As String = fields(targetGroupSyuruiCode)
            Dim seikyuCount As Integer = pfnCtoInt(fields(targetGroupCount))

            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then

                Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                    = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(syuruiCode, hanteiKijunDate)

                ' In mode J a code with no master rows is skipped, so neither EE40_01 nor EE40_02
                ' can be raised for it.
                If lstSeikyuTmp.Count = 0 Then
                    Continue For
                End If

                shikibetsucode = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
                If shikibetsucode.HasValue = True AndAlso _
                    shikibetsucode.Value = JohoShubetsu.JohoShubetsu1 Then
                    '居宅介護の場合

                    If lstSeikyuTmp.All(Function(x) String.Equals(x.santei_kikan_seigen, "01") AndAlso _
                                                    {"2", "3"}.Contains(x.taiken_riyo_syubetsu)) Then
                        ' EE40_01 is attached to the count column; these are the same rows whose
                        ' counts were summed into nSyuruiError.
                        psbAddErrorInfoSimple(ErrorConfigList.EE40_01, fields, targetGroupCount)
                        dstCheckError = False
                    End If

                    ' EE40_02 marks the other rows, those whose master entries all lie outside
                    ' taiken_riyo_syubetsu "2"/"3", but only when at least one qualifying row
                    ' exists; the message gets targetGroupCount + 1 (that is 11) and the total,
                    ' for example 5.
                    If nSyuruiError > 0 AndAlso _
                        lstSeikyuTmp.All(Function(x) Not {"2", "3"}.Contains(x.taiken_riyo_syubetsu)) Then
                        Dim messageFormat As String = String.Format(ErrorConfigList.EE40_02.ErrorInfo, targetGroupCount + 1, nSyuruiError)
                        psbAddErrorInfo(ErrorConfigList.EE40_02, fields, messageFormat, New String() {nSyuruiError.ToString()}, Nothing)
                        dstCheckError = False
                    End If

                ElseIf lstSeikyuTmp.All(Function(x) String.Equals(x.santei_kikan_seigen, "01") AndAlso _
                                                    {"22"}.Contains(x.taiken_riyo_syubetsu)) Then
                    ' In mode J for other information kinds the same santei_kikan_seigen "01" test
                    ' is paired with taiken_riyo_syubetsu "22" instead of "2" or "3".
                    psbAddErrorInfoSimple(ErrorConfigList.EE40_01, fields, targetGroupCount)
                    dstCheckError = False
                End If
            Else

                ' Outside work mode J the lookup goes to the K master, whose rows are matched on
                ' syuruigun_cd "22" instead of taiken_riyo_syubetsu, with the same empty-list
                ' guard.
                Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) _
                    = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(syuruiCode, hanteiKijunDate)

                If lstSeikyuTmp.Count > 0 AndAlso _
                    lstSeikyuTmp.All(Function(x) String.Equals(x.santei_kikan_seigen, "01") AndAlso _
                                                 {"22"}.Contains(x.syuruigun_cd)) Then
                    psbAddErrorInfoSimple(ErrorConfigList.EE40_01, fields, targetGroupCount)
                    dstCheckError = False
                End If

            End If

        Next

        Return dstCheckError
    End Function

    ''' <summary>
    ''' レコードEE77のチェックを実施する
    ''' </summary>
    ''' <param name="record">チェック対象のレコード</param>
    ''' <returns>判定結果を返す。Trur=正常、False=異常</returns>
    Private Function pfnCheckEE77(ByVal record As ConnectRecordInfo) As Boolean
        Dim validateCode As String = "EE77"

        ' Column index passed to pfnGetColumnName for the message; the same column 8 is read
        ' directly as yyyyMM below.
        Const TargetGroupYMale As Integer = 8

        ' Four J codes only, so this check always uses the J master lookup.
        Dim targetShibetsuCodes As String() = _
            {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), _
             ShikibetsuBango.J221.ToString()}

        If pfnIsExecuteValidate(record, validateCode, targetShibetsuCodes, Nothing, Nothing) = False Then
            Return True '対象外
        End If

        ' Deferred query over the "03" rows, enumerated once by each of the two passes below.
        Dim fields03 As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "03"))

        '1レコードでも存在すればエラーチェックを実施する
        'サービス種類ごとの先頭レコードを加工用連想配列に保持
        Dim dicTashoRec As New Dictionary(Of String, Tuple(Of String, Integer))
        ' First pass: for each two-character service-type prefix, remember the first row whose
        ' master entries are all srv_kindcd 31, 33 or 34 with nyuin_shien_toku_kasan_kbn_1 "01" or
        ' "03", keeping its full code and record number; later matching rows with that prefix are
        ' ignored by the ContainsKey test.
        For Each fields As String() In fields03

            Dim yyyyMM As String = fields(8)
            ' yyyyMM holds the service code from column 8; its first two characters group rows by
            ' service type, and Substring(0, 2) needs the value to have at least two characters.
            Dim syuruicode As String = yyyyMM.Substring(0, 2)
            Dim kijunDate As String = fields(4)

            Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(yyyyMM, kijunDate)

            '予定サービス・種類コードの連想配列に同じ予定サービス種類コードがあるか
            If lstSeikyuTmp.Count > 0 AndAlso _
                lstSeikyuTmp.All(Function(seikyu) {"31", "33", "34"}.Contains(seikyu.srv_kindcd) AndAlso _
                                                  {"01", "03"}.Contains(seikyu.nyuin_shien_toku_kasan_kbn_1)) AndAlso _
                Not dicTashoRec.ContainsKey(syuruicode) Then
                ' CInt on column 1 needs a numeric record number; it is kept so the message can
                ' cite the remembered row.
                dicTashoRec.Item(syuruicode) = New Tuple(Of String, Integer)(yyyyMM, CInt(fields(1)))

            End If

        Next

        ' With no remembered row there is nothing to compare against, so the record passes.
        If dicTashoRec.Count() = 0 Then
            Return True
        End If

        Dim dstResultTmp As Boolean = True
        For Each fieldsdst As String() In fields03

            Dim yyyyMM As String = fieldsdst(8)
            Dim syuruicode As String = yyyyMM.Substring(0, 2)
            Dim kijunDate As String = fieldsdst(4)

            ' Only rows sharing a prefix with a remembered row are compared.
            If dicTashoRec.ContainsKey(syuruicode) = False Then
                Continue For
            End If

            Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(yyyyMM, kijunDate)

            ' Skipping an empty lookup matters because All on an empty list is True and would
            ' report a row that has no master data.
            If lstSeikyuTmp.Count() = 0 Then
                Continue For
            End If

            ' A remembered row has flags "01"/"03" and so never matches "11" here; example: row
            ' "311111" with flag "01" is remembered, and a later row "312222" with flag "11" is
            ' reported citing both codes and both record numbers.
            If lstSeikyuTmp.All(Function(seikyu) {"31", "33", "34"}.Contains(seikyu.srv_kindcd) AndAlso _
                                                 String.Equals(seikyu.nyuin_shien_toku_kasan_kbn_1, "11")) Then

                Dim modFieldsKhzk As String() = fieldsdst

                Dim recNoKhzkError As Integer = CInt(modFieldsKhzk(1))
                Dim indexVal1 As String = pfnGetRecordName(modFieldsKhzk)
                Dim indexVal2 As String = pfnGetColumnName(modFieldsKhzk, TargetGroupYMale)
                Dim indexVal3 As String = yyyyMM
                Dim indexVal4 As String = dicTashoRec.Item(syuruicode).Item1
                Dim recNoTashoError As Integer = dicTashoRec.Item(syuruicode).Item2

                ' The arguments form two groups, the reported row and then the remembered row,
                ' each with a record number, the literal 9, a record name and a column name; both
                ' names come from the reported row.
                Dim message As String = String.Format(ErrorConfigList.EE77.ErrorInfo, _
                                             recNoKhzkError, 9, indexVal1, indexVal2, _
                                             indexVal3, recNoTashoError, 9, indexVal1, indexVal2, indexVal4)

                ' The two service codes are also passed as an array alongside the prebuilt
                ' message.
                psbAddErrorInfo(ErrorConfigList.EE77, modFieldsKhzk, message, New String() {indexVal3, indexVal4}, Nothing)
                dstResultTmp = False

            End If

        Next
        Return dstResultTmp
    End Function

    ''' <summary>
    ''' レコードEE78のチェックを実施する
    ''' </summary>
    ''' <param name="record">チェック対象のレコード</param>
    ''' <returns>判定結果を返す。Trur=正常、False=異常</returns>
    Private Function pfnCheckEE78(ByVal record As ConnectRecordInfo) As Boolean
        ' Same two-pass structure as pfnCheckEE77, except that the master column tested is
        ' kitaku_shien_kasan_kbn.
        Dim validateCode As String = "EE78"

        Const TargetGroupYMale As Integer = 8

        Dim targetShibetsuCodes As String() = _
            {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), _
             ShikibetsuBango.J221.ToString()}

        If pfnIsExecuteValidate(record, validateCode, targetShibetsuCodes, Nothing, Nothing) = False Then
            Return True '対象外
        End If

        Dim fields03 As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "03"))

        '1レコードでも存在すればエラーチェックを実施する
        'サービス種類ごとの先頭レコードを加工用連想配列に保持
        Dim dicTashoRec As New Dictionary(Of String, Tuple(Of String, Integer))
        ' First pass keeps, for each two-character prefix, the first row whose master entries are
        ' all service kinds 31, 33 or 34 with kitaku_shien_kasan_kbn "01" or "03".
        For Each fields As String() In fields03

            Dim yyyyMM As String = fields(8)
            Dim syuruicode As String = yyyyMM.Substring(0, 2)
            Dim kijunDate As String = fields(4)

            Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(yyyyMM, kijunDate)

            '予定サービス・種類コードの連想配列に同じ予定サービス種類コードがあるか
            If lstSeikyuTmp.Count > 0 AndAlso _
                lstSeikyuTmp.All(Function(seikyu) {"31", "33", "34"}.Contains(seikyu.srv_kindcd) AndAlso _
                                                  {"01", "03"}.Contains(seikyu.kitaku_shien_kasan_kbn)) AndAlso _
                Not dicTashoRec.ContainsKey(syuruicode) Then
                dicTashoRec.Item(syuruicode) = New Tuple(Of String, Integer)(yyyyMM, CInt(fields(1)))

            End If

        Next

        ' No remembered row means nothing can conflict, so the record passes.
        If dicTashoRec.Count() = 0 Then
            Return True
        End If

        Dim dstResultTmp As Boolean = True
        ' Rows under a remembered prefix whose master entries all carry kitaku_shien_kasan_kbn
        ' "11" are reported against the remembered row, which itself can never match.
        For Each fieldsdst As String() In fields03

            Dim yyyyMM As String = fieldsdst(8)
            Dim syuruicode As String = yyyyMM.Substring(0, 2)
            Dim kijunDate As String = fieldsdst(4)

            If dicTashoRec.ContainsKey(syuruicode) = False Then
                Continue For
            End If

            Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) _
                = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(yyyyMM, kijunDate)

            ' An empty lookup would satisfy All vacuously, so it is skipped.
            If lstSeikyuTmp.Count() = 0 Then
                Continue For
            End If

            If lstSeikyuTmp.All(Function(seikyu) {"31", "33", "34"}.Contains(seikyu.srv_kindcd) AndAlso _
                                                 String.Equals(seikyu.kitaku_shien_kasan_kbn, "11")) Then

                Dim modFieldsKhzk As String() = fieldsdst

                Dim recNoKhzkError As Integer = CInt(modFieldsKhzk(1))
                Dim indexVal1 As String = pfnGetRecordName(modFieldsKhzk)
                Dim indexVal2 As String = pfnGetColumnName(modFieldsKhzk, TargetGroupYMale)
                Dim indexVal3 As String = yyyyMM
                Dim indexVal4 As String = dicTashoRec.Item(syuruicode).Item1
                Dim recNoTashoError As Integer = dicTashoRec.Item(syuruicode).Item2

                ' Same argument layout as the EE77 message, filled into the EE78 template.
                Dim message As String = String.Format(ErrorConfigList.EE78.ErrorInfo, _
                                             recNoKhzkError, 9, indexVal1, indexVal2, _
                                             indexVal3, recNoTashoError, 9, indexVal1, indexVal2, indexVal4)

                psbAddErrorInfo(ErrorConfigList.EE78, modFieldsKhzk, message, New String() {indexVal3, indexVal4}, Nothing)
                dstResultTmp = False

            End If

        Next
        Return dstResultTmp
    End Function

    ''' <summary>
    ''' レコードEE80のチェックを実施する
    ''' </summary>
    ''' <param name="record">チェック対象のレコード</param>
    ''' <returns>判定結果を返す。Trur=正常、False=異常</returns>
    Private Function pfnCheckEE80(ByVal record As ConnectRecordInfo) As Boolean
        Dim validateCode As String = "EE80"

        ' Column 10 is the column the EE80 error is attached to.
        Const TargetGroupCount As Integer = 10

        ' Seven codes, J and K, so both master groups can be used depending on the work mode.
        Dim targetShibetsuCodes As String() = _
            {ShikibetsuBango.J121.ToString(), ShikibetsuBango.J131.ToString(), ShikibetsuBango.J141.ToString(), _
             ShikibetsuBango.J221.ToString(), ShikibetsuBango.K121.ToString(), ShikibetsuBango.K122.ToString(), _
             ShikibetsuBango.K221.ToString()}

        If pfnIsExecuteValidate(record, validateCode, targetShibetsuCodes, Nothing, Nothing) = False Then
            Return True '対象外
        End If

        Dim fields03 As IEnumerable(Of String()) = _
            record.ReferenceRecordDataList.Where(Function(ByVal fields As String()) String.Equals(fields(3), "03"))

        Dim result As Boolean = True

        Dim fieldsDst As String()
        ' Each "03" row is judged on its own: the service code in column 8 and the base date in
        ' column 4 select master rows, and the row fails when every one of them has a value beyond
        ' the day count for the base date.
        For Each fields As String() In fields03

            fieldsDst = fields

            Dim yyyyMM As String = fieldsDst(8)
            Dim kijunDate As String = fieldsDst(4)

            Dim nCount5 As Integer = pfnCtoInt(fieldsDst(TargetGroupCount))
            ' The day count from pfnGetDaysInMonth for the base date is the limit for both master
            ' comparisons; with a limit of 30, a master value of 31 flags the row and 30 does not.
            Dim nGetuMatuDay As Integer = pfnGetDaysInMonth(kijunDate)

            Dim isErr As Boolean = False

            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = _
                    clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(yyyyMM, kijunDate)

                ' Count > 0 keeps a code with no master rows from being flagged.
                If lstSeikyuTmp.Count > 0 AndAlso _
                    lstSeikyuTmp.All(Function(x) x.santei_kikan_from > nGetuMatuDay) Then

                    isErr = True
                End If

            Else
                ' In the K master the compared column is shisetsu_ninzu_teikyogaku, tested against
                ' the same day count.
                Dim lstSeikyuTmp As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = _
                    clsTanisuhyoMaster.GetSeikyuRecordsGroupK(yyyyMM, kijunDate)

                If lstSeikyuTmp.Count > 0 AndAlso _
                    lstSeikyuTmp.All(Function(x) x.shisetsu_ninzu_teikyogaku > nGetuMatuDay) Then

                    isErr = True
                End If

            End If

            If isErr Then
                ' fieldsDst and fields refer to the same array, so the error lands on column 10 of
                ' the current row.
                psbAddErrorInfoSimple(ErrorConfigList.EE80, fields, TargetGroupCount)
                result = False
            End If

        Next

        ' True only if no row raised EE80.
        Return result

    End Function

End Class
