''' <summary>
''' 業務チェック関連のエラー制御クラス
''' </summary>
''' <remarks></remarks>
Public Class clsValidateGyomuCheckEN20

    ''' <summary>
    ''' EN20がエラーないかチェック
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                                    ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' エラーチェック実行有無を判定
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EN20", New String() {
                                                            ShikibetsuBango.J121.ToString(),
                                                            ShikibetsuBango.J131.ToString(),
                                                            ShikibetsuBango.J221.ToString(),
                                                            ShikibetsuBango.K122.ToString(),
                                                            ShikibetsuBango.K221.ToString()
                                                        }, Nothing, Nothing) Then
            ' When gfnIsExecuteValidate returns False for this record, the EN20 check is skipped
            ' and reported as passing. The call names the EN20 check id and the five change-info
            ' ids. No error is added in that case.
            Return True
        End If

        ' 提供地が2012年4月以降が対象
        If String.Compare(record.TeikyoDate, "201204") < 0 Then
            ' TeikyoDate is compared as a six-digit year-month string. For digit strings of equal
            ' length, string order equals date order. So "201203" sorts before "201204" and passes
            ' without checks, while "201204" and later go on to the field comparison.
            Return True
        End If

        ' Only records that pass both gates reach the row-level comparison, and its result is
        ' returned unchanged.
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' EN20がエラーないかチェック (メイン処理)
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                           ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Selects the referenced rows whose field 3 is "04"; only these rows are examined. The
        ' Where query is deferred, so it is evaluated when one of the loops below enumerates it.
        ' If no row matches, neither loop body runs and the method returns True.
        Dim targetFields As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(
        Function(fields) String.Equals(fields(3), "04"))

        ' Starts as True and is only ever set to False. One failing row makes the whole result
        ' False, but the loop keeps going and records an error for every failing row.
        Dim rtn As Boolean = True  ' 返却用

        ' 異動識別情報：J121, J131, J221の場合

        If record.ChangeInfoId.Equals("J121") OrElse
            record.ChangeInfoId.Equals("J131") OrElse
            record.ChangeInfoId.Equals("J221") Then

            ' Each "04" row is checked on its own. Field 9 decides whether the row is checked at
            ' all, and fields 15 and 14 are the two amounts compared.
            For Each feldNo09 As String() In targetFields
                Dim kateKaishi As String = feldNo09(9)
                Dim kateHiyoRitsu As String = feldNo09(15)
                Dim kateHiyo As String = feldNo09(14)

                ' For J121, J131 and J221, only field 9 values "1" and "2" are checked; any other
                ' value, empty included, leaves the row unchecked. A checked row must satisfy
                ' field 15 = field 14 / 10 with the fraction dropped. For example, field 14
                ' "12345" gives 1234.5, truncated to 1234, so field 15 "1234" passes and "1235" or
                ' "1233" raises EN20.
                If kateKaishi.Equals("1") OrElse kateKaishi.Equals("2") Then
                    '過程開始区分：1,2の場合
                    '高額療養費の点数集計額=Int(高額療養費の費用額／10)で比較
                    If aclsValidateGyomuCheck.gfnCtoDecimal(kateHiyoRitsu) <>
                        Math.Truncate(aclsValidateGyomuCheck.gfnCtoDecimal(kateHiyo) / 10) Then

                        ' 診療年月取得
                        Dim nengatsu As Integer = aclsValidateGyomuCheck.gfnCtoInt(feldNo09(1))
                        ' The record name and the column names of fields 15 and 14 are looked up
                        ' only for a failing row, for use in the message.
                        Dim record_Name As String = aclsValidateGyomuCheck.gfnGetRecordName(feldNo09)
                        Dim columnNames15 As String = aclsValidateGyomuCheck.gfnGetColumnName(feldNo09, 15)
                        Dim columnNames14 As String = aclsValidateGyomuCheck.gfnGetColumnName(feldNo09, 14)

                        ' エラーメッセージを作成して返す
                        Dim errorconfiglist As ErrorConfigList = Nothing
                        ' errorconfiglist is declared as Nothing and must be filled by this call
                        ' before its EN20 entry is read. It is fetched again for every failing
                        ' row.
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)

                        ' Fills the EN20 template in this order: the field 1 value as an integer,
                        ' then the literal 16, record name, column name and value for field 15,
                        ' then the same items for field 14 with the literal 15. Each literal is
                        ' one more than the index of the field it accompanies. The template's
                        ' placeholders must follow this ten-argument order.
                        Dim errorInfo As String = String.Format(errorconfiglist.EN20.ErrorInfo,
                            nengatsu, 16,
                            record_Name, columnNames15, kateHiyoRitsu, nengatsu, 15,
                            record_Name, columnNames14, kateHiyo)

                        ' エラー情報追加（エラー発生項目を持ったレコード情報）
                        aclsValidateGyomuCheck.gsbAddErrorInfo(errorconfiglist.EN20, feldNo09, errorInfo, New String() {kateHiyoRitsu, kateHiyo}, Nothing)
                        ' The call before this also passes the two compared values, field 15
                        ' first, together with the failing row.
                        rtn = False
                    End If
                End If
            Next
        ElseIf record.ChangeInfoId.Equals("K122") OrElse
            record.ChangeInfoId.Equals("K221") Then
            ' 異動識別情報：K122, K221の場合
            For Each feldNo09 As String() In targetFields
                ' Uses the same field layout as the J-branch: field 9 selects the row, and fields
                ' 15 and 14 are compared.
                Dim kateKaishi As String = feldNo09(9)
                Dim kateHiyoRitsu As String = feldNo09(15)
                Dim kateHiyo As String = feldNo09(14)

                ' K122 and K221 differ from the J-branch only in also checking rows whose field 9
                ' is "7". The truncation rule and the message are identical, so an edit to the
                ' rule or message in one branch is not carried into the other.
                If kateKaishi.Equals("1") OrElse
                    kateKaishi.Equals("2") OrElse
                    kateKaishi.Equals("7") Then
                    '過程開始区分：1,2,7の場合
                    '高額療養費の点数集計額=Int(高額療養費の費用額／10)で比較
                    If aclsValidateGyomuCheck.gfnCtoDecimal(kateHiyoRitsu) <>
                        Math.Truncate(aclsValidateGyomuCheck.gfnCtoDecimal(kateHiyo) / 10) Then

                        ' 診療年月取得
                        Dim nengatsu As Integer = aclsValidateGyomuCheck.gfnCtoInt(feldNo09(1))
                        Dim record_Name As String = aclsValidateGyomuCheck.gfnGetRecordName(feldNo09)
                        Dim columnNames15 As String = aclsValidateGyomuCheck.gfnGetColumnName(feldNo09, 15)
                        Dim columnNames14 As String = aclsValidateGyomuCheck.gfnGetColumnName(feldNo09, 14)

                        ' エラーメッセージを作成して返す
                        Dim errorconfiglist As ErrorConfigList = Nothing
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)

                        Dim errorInfo As String = String.Format(errorconfiglist.EN20.ErrorInfo,
                            nengatsu, 16,
                            record_Name, columnNames15, kateHiyoRitsu, nengatsu, 15,
                            record_Name, columnNames14, kateHiyo)

                        ' エラー情報追加（エラー発生項目を持ったレコード情報）
                        aclsValidateGyomuCheck.gsbAddErrorInfo(errorconfiglist.EN20, feldNo09, errorInfo, New String() {kateHiyoRitsu, kateHiyo}, Nothing)
                        rtn = False
                    End If
                End If
            Next
        End If
        ' True when no row failed, when there were no "04" rows, or when ChangeInfoId matched
        ' neither branch.
        Return rtn

    End Function

End Class

''' <summary>
''' 業務チェック関連のエラー制御クラス
''' </summary>
''' <remarks></remarks>
Public Class clsValidateGyomuCheckPS94
    ''' <summary>
    ''' 非該当区分・自己負担限度額集計開始年月・自己負担限度額集計終了年月のエラーチェックを行う
    ''' （最新の団体レコード基本情報.提供地の自己負担限度額集計開始年月、自己負担限度額集計終了年月の複合キーと一致する増減点レコード情報)
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                                    ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' エラーチェック実行有無を判定
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "PS94", New String() {ShikibetsuBango.J611.ToString()},
                                                           New String() {"0701", "1301", "1401", "1501", "1601", "1701"}, Nothing) Then
            ' The PS94 gate covers only J611 with the listed codes. When gfnIsExecuteValidate
            ' returns False, the record passes with no further checks.
            Return True
        End If

        ' チェック対象とする情報種別コード：2018年10月以降の場合
        If String.Compare(record.TeikyoDate, "201810") < 0 Then

            ' Year-months before "201810" pass untouched, using the same string ordering as the
            ' other checks here; for example, "201809" returns True at this point.
            Return True

        End If

        ' チェック実行
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' 非該当区分・自己負担限度額集計開始年月・自己負担限度額集計終了年月のエラーチェックを行う
    ''' （最新の団体レコード基本情報.提供地の自己負担限度額集計開始年月、自己負担限度額集計終了年月の複合キーと一致する増減点レコード情報)
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                                      ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Filters rows whose field 3 is "01", but only the first one, targetFields(0), is ever
        ' read below. Because the query is deferred, each use of targetFields(0) re-runs the
        ' filter over ReferenceRecordDataList. The code requires at least one such row, with
        ' fields up to index 73.
        Dim targetFields As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(
            Function(fields) String.Equals(fields(3), "01"))

        ' チェック種別フラグ
        Dim bolCheck As Boolean = True

        ' Field 73 holds the count that is compared against day spans below.
        Dim strKoteiRituKNK As String = targetFields(0)(73)

        Dim intKoteiRituHNTGKN As Integer

        ' The conversion happens before the emptiness test, but the integer is only used once that
        ' test has let the value through.
        intKoteiRituHNTGKN = aclsValidateGyomuCheck.gfnCtoInt(strKoteiRituKNK)
        ' An empty or zero count means there is nothing to check. The method returns True before
        ' the date fields are even read.
        If aclsValidateGyomuCheck.gfnIsNullOrZero(strKoteiRituKNK) Then
            ' 未入力の時はチェックを行わない
            Return True
        End If

        ' Fields 71 and 72 are treated as eight-digit year-month-day values. Their first six
        ' characters give the year-month compared with TeikyoDate, and the full value is formatted
        ' as yyyy/mm/dd for parsing.
        Dim strHanteitangaeKaishiTuki As String = targetFields(0)(71)
        Dim strKaishiNen As String = String.Empty
        Dim strHanteitangaeShuryoTuki As String = targetFields(0)(72)
        Dim strShuryoNen As String = String.Empty

        ' 該傷月開始(72)と該傷月終了(73)の値を切り取る
        If aclsValidateGyomuCheck.gfnIsNullOrZero(strHanteitangaeKaishiTuki) OrElse
           aclsValidateGyomuCheck.gfnIsNullOrZero(strHanteitangaeShuryoTuki) Then
            ' A count with a missing start or end date is itself an error. Since bolCheck is now
            ' False, every later test is skipped by AndAlso, and the empty year-month strings are
            ' never compared.
            bolCheck = False
        Else
            ' Substring(0, 6) needs at least six characters in each field; for example, "20181015"
            ' gives "201810".
            strKaishiNen = strHanteitangaeKaishiTuki.Substring(0, 6)
            strShuryoNen = strHanteitangaeShuryoTuki.Substring(0, 6)
        End If

        ' 途中開始・終了の判断
        '追加処理　提供月が開始月かつ終了月の場合
        If bolCheck AndAlso String.Compare(record.TeikyoDate, strKaishiNen) = 0 AndAlso
           String.Compare(record.TeikyoDate, strShuryoNen) = 0 AndAlso
           (intKoteiRituHNTGKN > CInt(DateDiff(DateInterval.Day, Date.Parse(Format(CInt(strHanteitangaeKaishiTuki), "0000/00/00")), Date.Parse(Format(CInt(strHanteitangaeShuryoTuki), "0000/00/00"))) + 1)) Then
            ' Case where the provider month equals both the start and end month: the count may not
            ' exceed the inclusive number of days from start to end. For example, start 20181003
            ' and end 20181010 give DateDiff 7, plus 1 is 8, so a count of 9 fails and 8 passes.
            bolCheck = False
        End If


        '追加処理　提供月が開始月で終了月より過去の場合
        If bolCheck AndAlso String.Compare(record.TeikyoDate, strKaishiNen) = 0 AndAlso
           String.Compare(record.TeikyoDate, strShuryoNen) < 0 AndAlso
           (intKoteiRituHNTGKN > CInt(DateDiff(DateInterval.Day, Date.Parse(Format(CInt(strHanteitangaeKaishiTuki), "0000/00/00")), DateSerial(CInt(record.TeikyoDate.Substring(0, 4)), CInt(record.TeikyoDate.Substring(4, 2)) + 1, 0)) + 1)) Then
            ' Case where the provider month is the start month and earlier than the end month: the
            ' span runs from the start date to the last day of the provider month. DateSerial with
            ' month + 1 and day 0 yields that month's last day. For example, TeikyoDate 201810
            ' with start 20181025 gives 2018/10/31; DateDiff is 6, plus 1 is 7, so a count of 8
            ' fails.
            bolCheck = False
        End If

        '追加処理　提供月が終了月で開始月より未来の場合
        If bolCheck AndAlso String.Compare(record.TeikyoDate, strKaishiNen) > 0 AndAlso
           String.Compare(record.TeikyoDate, strShuryoNen) = 0 AndAlso
           (intKoteiRituHNTGKN > CInt(strHanteitangaeShuryoTuki.Substring(6, 2))) Then
            ' Case where the provider month is the end month and later than the start month: the
            ' span is day 1 through the end date's day, taken from characters 7 and 8 of field 72.
            ' For example, end 20181012 allows a count of at most 12.
            bolCheck = False
        End If

        '追加処理　提供月が開始月と終了月の間の場合
        If bolCheck AndAlso String.Compare(record.TeikyoDate, strKaishiNen) > 0 AndAlso
           String.Compare(record.TeikyoDate, strShuryoNen) < 0 AndAlso
           intKoteiRituHNTGKN > aclsValidateGyomuCheck.gfnGetDaysInMonth(record.TeikyoDate) Then
            ' Case where the provider month is strictly between start and end: the limit is
            ' whatever gfnGetDaysInMonth returns for TeikyoDate.
            bolCheck = False
        End If


        '追加処理　提供月が終了月より未来の場合
        If bolCheck AndAlso (String.Compare(record.TeikyoDate, strShuryoNen) > 0) Then
            ' A provider month after the end month is an error whatever the count.
            bolCheck = False
        End If

        '追加処理　提供月が開始月より過去の場合
        If bolCheck AndAlso (String.Compare(record.TeikyoDate, strKaishiNen) < 0) Then
            ' A provider month before the start month is also an error. Together with the four
            ' span cases above, every ordering of TeikyoDate against the two months is examined.
            ' Each test requires bolCheck to still be True, so at most one of them changes it.
            bolCheck = False
        End If

        ' Whichever test failed, a single error is recorded, always against the first "01" row.
        If Not bolCheck Then
            ' The field 1 value of that row and the names of fields 73, 71 and 72 feed the
            ' message.
            Dim recordNo1 As Integer = aclsValidateGyomuCheck.gfnCtoInt(targetFields(0)(1))
            Dim record_Name = aclsValidateGyomuCheck.gfnGetRecordName(targetFields(0))
            Dim column_Name73 = aclsValidateGyomuCheck.gfnGetColumnName(targetFields(0), 73)
            Dim column_Name71 = aclsValidateGyomuCheck.gfnGetColumnName(targetFields(0), 71)
            Dim column_Name72 = aclsValidateGyomuCheck.gfnGetColumnName(targetFields(0), 72)

            ' エラーメッセージを作成して返す
            Dim errorconfiglist As ErrorConfigList = Nothing
            ' As in EN20, the list starts as Nothing and must be filled here before PS94 is read.
            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)

            ' Arguments come in three groups of five: the field 1 integer, a literal, the record
            ' name, the column name and the raw value. The groups are for fields 73, 71 and 72,
            ' with literals 74, 72 and 73, each one more than its field index. The PS94 template
            ' must follow this order.
            Dim errorInfo As String = String.Format(errorconfiglist.PS94.ErrorInfo,
                 recordNo1, 74, record_Name, column_Name73, strKoteiRituKNK, recordNo1, 72, record_Name, column_Name71, strHanteitangaeKaishiTuki, recordNo1, 73, record_Name, column_Name72, strHanteitangaeShuryoTuki)

            ' エラー情報追加（エラー発生項目を持ったレコード情報）
            aclsValidateGyomuCheck.gsbAddErrorInfo(errorconfiglist.PS94, targetFields(0), errorInfo, New String() {strKoteiRituKNK, strHanteitangaeKaishiTuki, strHanteitangaeShuryoTuki}, Nothing)

        End If
        ' True when the count is empty or zero or all range tests pass; False after the error has
        ' been added.
        Return bolCheck
    End Function

End Class


''' <summary>
''' Checks each "02" row of a J611 or K611 record. It records PT56 for each row whose field 8 code
''' applies, whose field 22 count is above zero and whose field 15 is empty. PT57 below repeats this
''' logic but reads field 16.
''' </summary>
Public Class clsValidateGyomuCheckPT56
    ''' <summary>
    ''' 非該当区分が自己負担限度額案内用であればエラー
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                                    ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' エラーチェック実行有無を判定
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "PT56",
            New String() {ShikibetsuBango.J611.ToString(), ShikibetsuBango.K611.ToString()},
            New String() {"0501", "0701", "1601", "1701", "2401"},
            New String() {"0301", "0401", "0501"}) Then
            Return True
        End If

        ' The gate's second and third arrays list exactly the J611 and K611 codes handled below. A
        ' record the gate rejects passes.
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' 非該当区分が自己負担限度額案内用であればエラー (メイン処理)
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                                      ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' Deferred filter on field 3 "02"; if no row matches, the loop does nothing and True is
        ' returned.
        Dim targetFields As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(
        Function(fields) String.Equals(fields(3), "02"))

        ' Only ever set to False, so one failing row fails the record while every row is still
        ' checked and reported.
        Dim rtn As Boolean = True  ' 返却用

        For Each feldNo09 As String() In targetFields
            ' Field 22 is the count and field 15 the number that must be present; field 30 matters
            ' only for codes 1601 and 1701.
            Dim kenSeikyuu As String = feldNo09(22)     ' 件数
            Dim taishoushaNo As String = feldNo09(15)
            Dim shikyuuDataHenkan As String = feldNo09(30)

            ' Field 2 of each row, not record.ChangeInfoId, decides between the J611 and K611
            ' rules. Rows with any other value in field 2 are skipped, as are codes not listed in
            ' a Select Case.
            Dim rec_J = feldNo09(2)
            Dim hihokubunCd As String = feldNo09(8)


            If rec_J.Equals("J611") Then

                '非該当区分：0501
                Select Case hihokubunCd
                    ' For J611 code 0501, the row fails when TeikyoDate is "201006" or later, the
                    ' count converts to more than 0, and field 15 is Nothing or empty. A field 15
                    ' of spaces counts as present, and TeikyoDate 201005 never fails here.
                    Case "0501"
                        '提供地が2010年6月以降で各ファイル共通の対象者情報の非該当区分＝0501（自己負担額（頭打ち）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201006") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            ' Records PT56 against the row with the literal 10; every case below
                            ' uses the same call.
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 0701 applies the same rule as 0501, but from "201204" on.
                    Case "0701"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝0701（自己負担額（外来年間合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 1601 applies from "201204" and also requires field 30 to be empty or
                    ' zero. A nonzero field 30 exempts the row even when field 15 is empty.
                    Case "1601"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝1601（自己負担額（外来・入院年間合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '提供元端末識別が未入力で対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            aclsValidateGyomuCheck.gfnIsNullOrZero(shikyuuDataHenkan) AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 1701 uses exactly the conditions of 1601.
                    Case "1701"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝1701（自己負担額（外来・入院・世帯合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '提供元端末識別が未入力で対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            aclsValidateGyomuCheck.gfnIsNullOrZero(shikyuuDataHenkan) AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 2401 applies only from "202510" on; earlier months never fail here.
                    Case "2401"
                        '非該当区分：2401
                        '提供地が2025年10月以降で、
                        '各ファイル共通の対象者情報の非該当区分＝2401（加入者情報（支給区分:01:案内）確認用）
                        '[J611]レコード.件数（件数[第5～8回],件数[第16～20回]）>=1
                        '対象者（被保険者）番号が存在しない
                        If String.Compare(record.TeikyoDate, "202510") >= 0 AndAlso
                        aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                        String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                End Select
            ElseIf rec_J.Equals("K611") Then


                '非該当区分：0301
                Select Case hihokubunCd
                    ' For K611 code 0301 there is no date limit: any month fails when the count is
                    ' above 0 and field 15 is empty.
                    Case "0301"
                        '各ファイル共通の対象者情報の非該当区分＝0301
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' For K611 code 0401, the rule applies only from "201804" on.
                    Case "0401"
                        '提供地が2018年4月以降で各ファイル共通の対象者情報の非該当区分＝0401（自己負担額（外来特例）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201804") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                    ' K611 code 0501 has no date limit, unlike J611 code 0501, which starts at
                    ' "201006".
                    Case "0501"
                        '各ファイル共通の対象者情報の非該当区分＝0501:自己負担額（減額）案内用の場合
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合

                        If aclsValidateGyomuCheck.gfnCtoInt(kenSeikyuu) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT56, feldNo09, 10)
                            rtn = False
                        End If

                End Select

            End If
        Next

        ' False if any row failed; each failing row already has its own PT56 entry.
        Return rtn            ' 返却
    End Function

End Class

''' <summary>
''' Uses the same gate, filter and case rules as PT56, but reads the required number from field 16
''' and records PT57. An edit to the rules in one class is not picked up by the other.
''' </summary>
Public Class clsValidateGyomuCheckPT57
    ''' <summary>
    ''' 非該当区分が自己負担限度額案内用であればエラー
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                                    ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' エラーチェック実行有無を判定
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "PT57",
            New String() {ShikibetsuBango.J611.ToString(), ShikibetsuBango.K611.ToString()},
            New String() {"0501", "0701", "1601", "1701", "2401"},
            New String() {"0301", "0401", "0501"}) Then
            Return True
        End If

        ' Records the gate rejects pass; all others get the row checks.
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' 非該当区分が自己負担限度額案内用であればエラー (メイン処理)
    ''' </summary>
    ''' <param name="record">チェック対象項目を持ったレコード情報（ArrayList内にString()）</param>
    ''' <param name="aclsValidateGyomuCheck">入力チェッククラス</param>
    ''' <returns>True:エラーなし False:エラーあり</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                                      ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' Deferred filter on field 3 "02"; if no row matches, the method returns True.
        Dim targetFields As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(
        Function(fields) String.Equals(fields(3), "02"))

        Dim rtn As Boolean = True  ' 返却用

        For Each feldNo09 As String() In targetFields
            ' Field 22 is the count, and field 30 again matters only for codes 1601 and 1701.
            Dim zaitakuKenSeikyuu14 As String = feldNo09(22)     ' 件数
            ' This is the one field that differs from PT56: field 16 here versus field 15 there.
            Dim taishoushaNo As String = feldNo09(16)
            Dim shikyuuDataHenkan As String = feldNo09(30)

            Dim rec_J = feldNo09(2)
            Dim hihokubunCd As String = feldNo09(8)


            ' Field 2 of the row chooses the J611 or K611 rules; other values and unlisted codes
            ' add no error.
            If rec_J.Equals("J611") Then

                '非該当区分：0501
                Select Case hihokubunCd
                    ' For J611 code 0501, the rule applies from "201006"; empty or Nothing in
                    ' field 16 with a count above 0 fails.
                    Case "0501"
                        '提供地が2010年6月以降で各ファイル共通の対象者情報の非該当区分＝0501（自己負担額（頭打ち）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201006") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            ' Records PT57 against the row with the literal 10, the same call
                            ' shape as in PT56.
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    Case "0701"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝0701（自己負担額（外来年間合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 1601 applies from "201204", and only when field 30 is empty or zero.
                    Case "1601"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝1601（自己負担額（外来・入院年間合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '提供元端末識別が未入力で対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            aclsValidateGyomuCheck.gfnIsNullOrZero(shikyuuDataHenkan) AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    Case "1701"
                        '提供地が2012年4月以降で各ファイル共通の対象者情報の非該当区分＝1701（自己負担額（外来・入院・世帯合算）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '提供元端末識別が未入力で対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201204") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            aclsValidateGyomuCheck.gfnIsNullOrZero(shikyuuDataHenkan) AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    ' Code 2401 applies only from "202510" on.
                    Case "2401"
                        '非該当区分：2401
                        '提供地が2025年10月以降で、
                        '各ファイル共通の対象者情報の非該当区分＝2401（加入者情報（支給区分:01:案内）確認用）
                        '[J611]レコード.件数（件数[第5～8回],件数[第16～20回]）>=1
                        '対象者（被保険者）番号が存在しない
                        If String.Compare(record.TeikyoDate, "202510") >= 0 AndAlso
                        aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                        String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                End Select
            ElseIf rec_J.Equals("K611") Then


                '非該当区分：0301
                Select Case hihokubunCd
                    ' For K611 code 0301 there is no date limit.
                    Case "0301"
                        '各ファイル共通の対象者情報の非該当区分＝0301
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    ' For K611 code 0401, the rule applies from "201804" on.
                    Case "0401"
                        '提供地が2018年4月以降で各ファイル共通の対象者情報の非該当区分＝0401（自己負担額（外来特例）案内用）
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合
                        If String.Compare(record.TeikyoDate, "201804") >= 0 AndAlso
                            aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                    ' K611 code 0501 has no date limit.
                    Case "0501"
                        '各ファイル共通の対象者情報の非該当区分＝0501:自己負担額（減額）案内用の場合
                        '件数（[J611]レコード.件数[第5～8回],[J611]レコード.件数[第16～20回]）>=1
                        '対象者番号が入力されていない場合

                        If aclsValidateGyomuCheck.gfnCtoInt(zaitakuKenSeikyuu14) > 0 AndAlso
                            String.IsNullOrEmpty(taishoushaNo) Then

                            ' エラーメッセージを作成して返す
                            Dim errorconfiglist As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorconfiglist)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorconfiglist.PT57, feldNo09, 10)
                            rtn = False
                        End If

                End Select

            End If
        Next

        ' False if any row failed, with one PT57 entry recorded per failing row.
        Return rtn            ' 返却
    End Function

End Class
