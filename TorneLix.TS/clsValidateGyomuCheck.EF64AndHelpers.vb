' Checks that the EF64 improvement-add units on each matching detail record do not exceed a limit
' computed from master rates, and provides shared helpers for all checks. pfnCheckEF64 first asks
' pfnIsExecuteValidate whether the record is in scope. It then makes two passes over the detail
' rows: one totals eligible units per product kind code, and one derives a per-row maximum from J
' or K master rates and reports any row whose units exceed it. pfnIsExecuteValidate records each
' error code in the called list before gating and in the checked list only after every gate
' passes. Those lists, the error list and validateCommon are shared across callers, so every
' access to them is done under SyncLock. The public g-prefixed members forward to the private
' p-prefixed helpers.
Option Strict Off
Option Explicit On

Partial Public Class clsValidateGyomuCheck

#Region "業務チェックメンバー"

    'データベースアクセスオブジェクト

    'エラー設定

    'エラーリスト

    'チェック関数実行済みエラーコードリスト

    'チェック関数チェック済みエラーコードリスト

#End Region

#Region "各エラーチェック処理"

    ''' <summary>
    ''' 処遇改善加算の単位数が、対象単位数に加算率を乗じた値を超えていないかチェックする。
    ''' </summary>
    Private Function pfnCheckEF64(record As ConnectRecordInfo) As Boolean

        ' Passed to pfnIsExecuteValidate, so it is the key recorded in the called and checked
        ' error code lists.
        Const errorCodeName As String = "EF64"
        ' Only reference rows whose field 3 equals this code are examined, in both passes below.
        Const serviceShuruiCode As String = "03"

        'チェック対象の識別番号
        Dim targetShikibetsuBangoList As String() = {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString,
                                  ShikibetsuBango.J141.ToString, ShikibetsuBango.J221.ToString,
                                  ShikibetsuBango.K121.ToString, ShikibetsuBango.K122.ToString,
                                  ShikibetsuBango.K221.ToString}

        '対象レコードでない場合、チェックを行わない。
        If pfnIsExecuteValidate(record, errorCodeName, targetShikibetsuBangoList:=targetShikibetsuBangoList) = False Then
            ' An out-of-scope record counts as passing, so no error is added for it.
            pfnCheckEF64 = True
            Return pfnCheckEF64
        End If

        ' The result starts True and is set False only when some row exceeds its limit. Each
        ' exceeding row adds its own error, and the loop does not stop at the first one.
        pfnCheckEF64 = True

        '同じ種類支給限度基準額管理対象サービスのサービスの1明細単位のレコード取得
        Dim meisaiRecords = From fields In record.ReferenceRecordDataList
                            Where (String.Equals(fields(3), serviceShuruiCode)
                                   )
                        Select fields

        '商品種類ごとの単位数を格納する
        Dim shohinTaniDict As New Dictionary(Of String, Integer)

        ' First pass builds a total per product kind code, which is the first two characters of
        ' field 8. Field 11 is added only when a master seikyu row for the type code and field 4
        ' has shogukaizen_add_sante_taisho "2". For example, two eligible rows whose field 8
        ' starts "24", with 300 and 200 units, give shohinTaniDict("24") = 500.
        For Each fields In meisaiRecords
            '類型コードを保持
            Dim ruikeiCd As String = fields(8)
            ' Substring throws if field 8 is shorter than two characters.
            Dim shohinShubetsuCd As String = ruikeiCd.Substring(0, 2)

            '商品種類ごとの単位数を求める
            Dim shisetsuKbn As String = fields(4)
            ' A non-numeric or empty field 11 counts as 0 units because pfnCtoInt returns 0 on
            ' failure.
            Dim shohinTani As Integer = pfnCtoInt(fields(11))
            Dim seikyuGaito As Boolean
            ' The work mode derived from ChangeInfoId chooses between the J and K master tables.
            ' The second pass makes the same choice.
            If (clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J) Then
                seikyuGaito = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ruikeiCd, shisetsuKbn).Any(
                    Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            Else
                seikyuGaito = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ruikeiCd, shisetsuKbn).Any(
                    Function(x) String.Equals(x.shogukaizen_add_sante_taisho, "2"))
            End If

            ' Every kind code seen gets an entry, even with 0 units, so the dictionary lookups in
            ' the second pass always find their key.
            If Not shohinTaniDict.ContainsKey(shohinShubetsuCd) Then
                shohinTaniDict(shohinShubetsuCd) = 0
            End If

            '請求該当であれば単位数に追加
            If seikyuGaito Then
                shohinTaniDict(shohinShubetsuCd) += shohinTani
            End If
        Next

        ' Second pass: for each row it finds the largest allowed value, round(kind total × rate /
        ' 100), over that row's master seikyu entries, then compares the row's own field 11 with
        ' it. The limit uses the total for the whole kind code, not just this row's units.
        For Each fields In meisaiRecords
            '類型コードを保持
            Dim ruikeiCd As String = fields(8)
            Dim shohinShubetsuCd As String = ruikeiCd.Substring(0, 2)

            ' Field 4 is the same value the first pass used as shisetsuKbn for the seikyu lookup.
            Dim refKindCode As String = fields(4)
            ' Only the J branch replaces this value, so K rate lookups always use the product kind
            ' code.
            Dim addKindCode As String = shohinShubetsuCd
            ' These three values are reset for every row, so a limit or a rate error never carries
            ' over from the previous row.
            Dim kettei処遇改善加算率 As Decimal = 0
            Dim shohinMaxTani As Integer = 0
            Dim hasGettingRateErr = False

            If (clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J) Then
                '請求情報を取得(J)
                Dim seikyuList = From seikyu In clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ruikeiCd, refKindCode)
                                 Select seikyu.toku_shogukaizen_add, seikyu.toku_shogukaizen_add_kbn, seikyu.keikasochi_gaito_srv,
                                        seikyu.shutaru_jgs_shisetsu_kbn, seikyu.shisetsukbn, seikyu.shutaru_jgs_srv_kindcd

                ' A row with no master seikyu entries is skipped, so no comparison and no error is
                ' made for it.
                If seikyuList.Count = 0 Then
                    Continue For
                End If

                ' The row is checked only if every seikyu entry has toku_shogukaizen_add "2". A
                ' single entry with another value skips the whole row.
                If Not seikyuList.All(Function(x) String.Equals(x.toku_shogukaizen_add, "2")) Then
                    Continue For
                End If

                ' ToList runs the query once, so the loop walks a fixed list instead of
                ' re-querying the master on each enumeration.
                For Each seikyuInfo In seikyuList.ToList()
                    ' These flags combine a seikyu field with a specific product kind code. They
                    ' feed the branch chain below, which picks the add type code used to filter
                    ' master rates.
                    Dim isKeikaSochi As Boolean = String.Equals(seikyuInfo.keikasochi_gaito_srv, "2") AndAlso
                                                  (New String() {"22", "32"}).Contains(shohinShubetsuCd)
                    Dim isTanki2 As Boolean = String.Equals(seikyuInfo.shutaru_jgs_shisetsu_kbn, "2") AndAlso shohinShubetsuCd = "24"
                    Dim isIryoin2 As Boolean = String.Equals(seikyuInfo.shisetsukbn, "2") AndAlso shohinShubetsuCd = "33"
                    Dim isTanki3 As Boolean = String.Equals(seikyuInfo.shutaru_jgs_shisetsu_kbn, "3") AndAlso shohinShubetsuCd = "24"
                    Dim isIryoin3 As Boolean = String.Equals(seikyuInfo.shisetsukbn, "3") AndAlso shohinShubetsuCd = "33"

                    '加算種別コードを判定する
                    Dim kasanShubetsuCd As String = ""
                    ' The first matching branch wins, and a kbn of "2" selects the second code of
                    ' each pair. For example, keikasochi_gaito_srv "2" with kind "22" and kbn "2"
                    ' gives "42"; kind "24" with shutaru_jgs_shisetsu_kbn "3" and kbn "1" gives
                    ' "51".
                    If isKeikaSochi OrElse isTanki2 OrElse isIryoin2 Then
                        If String.Equals(seikyuInfo.toku_shogukaizen_add_kbn, "2") Then
                            kasanShubetsuCd = "42"
                        Else
                            kasanShubetsuCd = "41"
                        End If
                    ElseIf isTanki3 OrElse isIryoin3 Then
                        If String.Equals(seikyuInfo.toku_shogukaizen_add_kbn, "2") Then
                            kasanShubetsuCd = "52"
                        Else
                            kasanShubetsuCd = "51"
                        End If
                    ElseIf String.Compare(record.TeikyoDate, "202104") >= 0 AndAlso
                           pfnCtoInt(seikyuInfo.shutaru_jgs_srv_kindcd) > 0 Then
                        If pfnIsNullOrZero(seikyuInfo.toku_shogukaizen_add_kbn) OrElse String.Equals(seikyuInfo.toku_shogukaizen_add_kbn, "1") Then
                            kasanShubetsuCd = "71"
                        End If
                    ElseIf String.Equals(seikyuInfo.toku_shogukaizen_add_kbn, "2") Then
                        ' The fallback pair "32"/"31" is the same one the K branch always uses.
                        kasanShubetsuCd = "32"
                    Else
                        kasanShubetsuCd = "31"
                    End If

                    ' addKindCode is the product kind code unless this row has a positive
                    ' service kind code, in which case that code is used for this row.
                    If pfnCtoInt(seikyuInfo.shutaru_jgs_srv_kindcd) > 0 Then
                        ' Because this is reassigned for every seikyu entry, different entries of
                        ' one row can look up rates under different kind codes.
                        addKindCode = seikyuInfo.shutaru_jgs_srv_kindcd
                    Else
                        addKindCode = shohinShubetsuCd
                    End If

                    'サービス項目を取得(J)
                    Dim ketteiRates = From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceShuruiCode(addKindCode, refKindCode)
                                      Where String.Equals(kettei.shogukaizen_add_tokubetsu_hantei, kasanShubetsuCd)
                                      Order By kettei.srv_komoku_cd, kettei.rireki_no Descending
                                      Select kettei.toku_shogukaizen_add_rate

                    'マスタ存在チェック
                    If ketteiRates.Count = 0 Then
                        ' A missing rate stops the loop and sets the flag. The row is then not
                        ' compared at all, even if earlier entries already produced a limit.
                        hasGettingRateErr = True
                        Exit For
                    End If

                    Dim strRate As String = ketteiRates.First()
                    ' Reset so that a failed parse on this entry never reuses the previous entry's
                    ' rate.
                    kettei処遇改善加算率 = 0

                    If Decimal.TryParse(strRate, kettei処遇改善加算率) Then
                        ' Example: a total of 500 with rate "13.7" gives 500 × 13.7 / 100 = 68.5,
                        ' which is rounded away from zero to 69.
                        Dim tmp = Convert.ToInt32(Math.Round(Decimal.Multiply(New Decimal(shohinTaniDict(shohinShubetsuCd)), kettei処遇改善加算率) / 100D,
                                                             MidpointRounding.AwayFromZero))
                        ' The row keeps the largest limit among its seikyu entries, so the most
                        ' permissive rate decides the row.
                        If shohinMaxTani < tmp Then
                            shohinMaxTani = tmp
                        End If
                    Else
                        ' An unparsable rate string is handled like a missing one: the row is
                        ' exempted from the comparison.
                        hasGettingRateErr = True
                        Exit For
                    End If
                Next
            Else
                '請求情報を取得(K)
                Dim seikyuListK = From seikyu In clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ruikeiCd, refKindCode)
                                  Select seikyu.toku_shogukaizen_add, seikyu.toku_shogukaizen_add_kbn, seikyu.shisetsukbn

                ' This skip rule and the All rule below mirror the J branch.
                If seikyuListK.Count = 0 Then
                    Continue For
                End If

                If Not seikyuListK.All(Function(x) String.Equals(x.toku_shogukaizen_add, "2")) Then
                    Continue For
                End If

                For Each seikyuInfoK In seikyuListK.ToList()
                    '加算種別コードを判定する
                    Dim kasanShubetsuCdK As String = ""
                    ' A kbn of "2" gives "32" and any other value, including empty, gives "31".
                    If String.Equals(seikyuInfoK.toku_shogukaizen_add_kbn, "2") Then
                        kasanShubetsuCdK = "32"
                    Else
                        kasanShubetsuCdK = "31"
                    End If

                    'サービス項目を取得(K)
                    Dim ketteiRates2 = From kettei In clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceShuruiCode(addKindCode, refKindCode)
                                       Where String.Equals(kettei.shogukaizen_add_tokubetsu_hantei, kasanShubetsuCdK)
                                       Order By kettei.srv_komoku_cd, kettei.rireki_no Descending
                                       Select kettei.toku_shogukaizen_add_rate

                    'マスタ存在チェック
                    If ketteiRates2.Count = 0 Then
                        hasGettingRateErr = True
                        Exit For
                    End If

                    ' This rate variable is declared inside the loop, so it starts at 0 for every
                    ' entry.
                    Dim strRate2 As String = ketteiRates2.First()
                    Dim kettei処遇改善加算率2 As Decimal = 0
                    If Decimal.TryParse(strRate2, kettei処遇改善加算率2) Then
                        Dim tmp = Convert.ToInt32(Math.Round(Decimal.Multiply(New Decimal(shohinTaniDict(shohinShubetsuCd)), kettei処遇改善加算率2) / 100D,
                                                             MidpointRounding.AwayFromZero))
                        If shohinMaxTani < tmp Then
                            shohinMaxTani = tmp
                        End If
                    Else
                        hasGettingRateErr = True
                        Exit For
                    End If
                Next
            End If

            ' The row is compared only when every rate it needed was found and parsed. Its own
            ' field 11 units must not exceed the largest limit; equal is allowed.
            If Not hasGettingRateErr AndAlso pfnCtoInt(fields(11)) > shohinMaxTani Then
                ' Index 11 points the error at the units column of this row.
                psbAddErrorInfoSimple(ErrorConfigList.EF64, fields, 11)
                pfnCheckEF64 = False
            End If

        Next

    End Function

#End Region

#Region "各エラー共通処理"
    ''' <summary>
    ''' Gates a check for one record. The error code is added to the called list unconditionally,
    ''' before any test. It is added to the checked list only after the record passes every test, so
    ''' a code in the called list but not the checked list was invoked but skipped.
    ''' </summary>
    Private Function pfnIsExecuteValidate(ByVal record As ConnectRecordInfo,
                                          ByVal errorCodeName As String,
                                         ByVal targetShikibetsuBangoList As String(),
                                         Optional ByVal targetYoshikiShubetsuBangoListJ611 As String() = Nothing,
                                         Optional ByVal targetYoshikiShubetsuBangoListK611 As String() = Nothing) _
     As Boolean
        ' Contains before Add keeps each code at most once, however many records are validated.
        SyncLock calledErrorCodeList
            If calledErrorCodeList.Contains(errorCodeName) = False Then
                calledErrorCodeList.Add(errorCodeName)
            End If
        End SyncLock

        'チェック対象の識別番号でない場合(モードが異なる場合は、Falseになる)
        If targetShikibetsuBangoList.Contains(record.ChangeInfoId) = False Then
            pfnIsExecuteValidate = False
            Exit Function
        End If

        'チェック対象の様式種別番号でない場合
        If record.ChangeInfoId.Equals(ShikibetsuBango.J611.ToString) AndAlso
                   targetYoshikiShubetsuBangoListJ611 IsNot Nothing AndAlso
                   pfnYoshikiBangoCheck(record, targetYoshikiShubetsuBangoListJ611) = False Then
            pfnIsExecuteValidate = False
            Exit Function
        End If
        'チェック対象の様式種別番号でない場合
        If record.ChangeInfoId.Equals(ShikibetsuBango.K611.ToString) AndAlso
                   targetYoshikiShubetsuBangoListK611 IsNot Nothing AndAlso
                   pfnYoshikiBangoCheck(record, targetYoshikiShubetsuBangoListK611) = False Then
            pfnIsExecuteValidate = False
            Exit Function
        End If

        ' Reached only when all gates pass, so this list holds just the codes that actually ran
        ' against some record.
        SyncLock checkedErrorCodeList
            If checkedErrorCodeList.Contains(errorCodeName) = False Then
                checkedErrorCodeList.Add(errorCodeName)
            End If
        End SyncLock

        pfnIsExecuteValidate = True
    End Function

    ''' <summary>
    ''' チェック関数実行済みのエラーコードを取得
    ''' </summary>
    ''' <returns></returns>
    Public Function gfnGetCalledErrorCodeList() As List(Of String)
        ' Returns the shared list instance itself, so later adds and clears made through this
        ' class show up in what the caller holds. The lock covers only the return.
        SyncLock calledErrorCodeList
            Return calledErrorCodeList
        End SyncLock
    End Function

    ''' <summary>
    ''' チェック関数実行済みのエラーコードをクリア
    ''' </summary>
    Public Sub gfnClearCalledErrorCodeList()
        ' Codes are only ever added by pfnIsExecuteValidate, so this and the checked-list clear
        ' are the only ways either list shrinks.
        SyncLock calledErrorCodeList
            calledErrorCodeList.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' チェック完了したエラーコードのみ取得
    ''' </summary>
    ''' <returns></returns>
    Public Function gfnGetCheckedErrorCodeList() As List(Of String)
        SyncLock checkedErrorCodeList
            Return checkedErrorCodeList
        End SyncLock
    End Function

    ''' <summary>
    ''' チェック完了したエラーコードをクリア
    ''' </summary>
    Public Sub gfnClearCheckedErrorCodeList()
        SyncLock checkedErrorCodeList
            checkedErrorCodeList.Clear()
        End SyncLock
    End Sub


    ''' <summary>
    ''' エラーリストに追加
    ''' </summary>
    ''' <param name="errorConfig">エラー設定パラメタ</param>
    ''' <param name="dataRecord">データレコード配列</param>
    ''' <param name="valueIndex">エラー項目インデックス</param>
    Private Sub psbAddErrorInfoSimple(ByVal errorConfig As ErrorConfig,
                                      ByVal dataRecord As String(),
                                      ByVal valueIndex As Integer)
        ' Both add helpers take validateCommon first and then validateErrorInfoList. Keeping that
        ' same order everywhere prevents two callers from each holding one lock while waiting for
        ' the other.
        SyncLock validateCommon
            SyncLock validateErrorInfoList
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfig, dataRecord, valueIndex)
            End SyncLock
        End SyncLock
    End Sub

    ''' <summary>
    ''' エラーリストに追加
    ''' </summary>
    ''' <param name="errorConfig">エラー設定パラメタ</param>
    ''' <param name="errorRecord">エラー対象レコード配列</param>
    ''' <param name="errorInfoString">エラー情報文字列</param>
    ''' <param name="errorIchiranReplaceStringArray">エラー一覧置換文字列配列</param>
    ''' <param name="supportInfoReplaceStringArray">サポート情報置換文字列配列</param>
    ''' <remarks></remarks>
    Private Sub psbAddErrorInfo(ByVal errorConfig As ErrorConfig,
                                ByVal errorRecord As String(),
                                ByVal errorInfoString As String,
                                Optional ByVal errorIchiranReplaceStringArray As String() = Nothing,
                                Optional ByVal supportInfoReplaceStringArray As String() = Nothing)
        ' Passes Nothing for the unused positional parameters and supplies the two replace arrays
        ' in the order the callee expects.
        SyncLock validateCommon
            SyncLock validateErrorInfoList
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfig, errorInfoString, Nothing, errorRecord, Nothing,
                                                       supportInfoReplaceStringArray, errorIchiranReplaceStringArray, Nothing)
            End SyncLock
        End SyncLock
    End Sub

    ''' <summary>
    ''' レコードの様式種別番号を取得する
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <returns></returns>
    Private Function pfnGetYoshikiShubetsuBango(ByVal dataRecord As String()) As String
        ' All lookups through the shared validateCommon object are serialized by the same lock
        ' used when adding errors.
        SyncLock validateCommon
            Return validateCommon.gfnGetYoshikiShubetsuBango(dataRecord)

        End SyncLock

    End Function
    ''' <summary>
    ''' レコード名称を取得する
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <returns></returns>
    Private Function pfnGetRecordName(ByVal dataRecord As String()) As String
        SyncLock validateCommon
            Return validateCommon.gfnGetRecordName(dataRecord)
        End SyncLock

    End Function
    ''' <summary>
    ''' 項目名称を取得する
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="valueIndex">項目インデックス</param>
    ''' <returns></returns>
    Private Function pfnGetColumnName(ByVal dataRecord As String(),
                                      ByVal valueIndex As Integer) As String
        SyncLock validateCommon
            Return validateCommon.gfnGetColumnName(dataRecord, valueIndex)
        End SyncLock

    End Function

    ''' <summary>
    ''' 文字列がNullまたは数値型の値が0であれば「真」を返す
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <returns></returns>
    Private Function pfnIsNullOrZero(ByVal astrValue As String) As Boolean
        ' The value is parsed as Decimal despite the name, so "0.00" counts as zero. A non-numeric
        ' string such as "abc" gives False.
        Dim intValue As Decimal

        Return String.IsNullOrEmpty(astrValue) OrElse
               (Decimal.TryParse(astrValue, intValue) AndAlso intValue = 0)

    End Function

    ''' <summary>
    ''' yyyyMMに対して月を指定個数足す
    ''' </summary>
    ''' <param name="yyyyMM"></param>
    ''' <param name="addNum"></param>
    ''' <returns></returns>
    Private Function pfnAddMonths(ByVal yyyyMM As String, ByVal addNum As Integer) _
        As String

        Dim dt As Date

        '日付型へ変換
        dt = Date.ParseExact(yyyyMM.Substring(0, 6) & "01", "yyyyMMdd", Nothing)

        '月を加算
        dt = dt.AddMonths(addNum)

        Return dt.ToString("yyyyMM")
    End Function

    ''' <summary>
    ''' yyyyMMddに対して日付を指定個数足す
    ''' </summary>
    ''' <param name="yyyyMMdd"></param>
    ''' <param name="addNum"></param>
    ''' <returns></returns>
    Private Function pfnAddDays(ByVal yyyyMMdd As String, ByVal addNum As Integer) _
        As String

        Dim dt As Date

        '日付型へ変換
        dt = Date.ParseExact(yyyyMMdd, "yyyyMMdd", Nothing)

        '日を加算
        dt = dt.AddDays(addNum)

        Return dt.ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' 指定月の日数を取得
    ''' </summary>
    ''' <param name="yyyyMM">年月</param>
    ''' <returns>指定された年月の日数</returns>
    Private Function pfnGetDaysInMonth(ByVal yyyyMM As String) As Integer
        ' Non-numeric year or month parts become 0 through pfnCtoInt, which DaysInMonth rejects
        ' with ArgumentOutOfRangeException.
        pfnGetDaysInMonth = DateTime.DaysInMonth(pfnCtoInt(yyyyMM.Substring(0, 4)), pfnCtoInt(yyyyMM.Substring(4, 2)))
    End Function

    ''' <summary>
    ''' 数値を強制的にIntegerに変換する関数
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <returns></returns>
    Private Function pfnCtoInt(ByVal strNum As String) As Integer

        Dim intRet As Integer

        ' Null, decimal text such as "1.5" and values outside the Integer range all fail TryParse
        ' and fall through to 0.
        If Integer.TryParse(strNum, intRet) Then
            Return intRet
        End If

        Return 0

    End Function

    ''' <summary>
    ''' 数値を強制的にDecimalに変換する関数
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <returns></returns>
    Private Function pfnCtoDecimal(ByVal strNum As String) As Decimal

        Dim decRet As Decimal

        ' Any text that does not parse as a Decimal, including null, gives 0, the same as a real
        ' zero.
        If Decimal.TryParse(strNum, decRet) Then
            Return decRet
        End If

        Return 0

    End Function

    ''' <summary>
    ''' 引数の様式番号配列に含まれるか確認します。
    ''' </summary>
    ''' <param name="record">エラー判定対象のレコード情報</param>
    ''' <param name="yoshikiBangoList">様式番号配列（チェック対象としたい様式の様式番号リスト）</param>
    ''' <returns>チェック対象の様式の場合はTrueを返します。</returns>
    ''' <remarks></remarks>
    Private Function pfnYoshikiBangoCheck(ByVal record As ConnectRecordInfo,
                                          ByVal yoshikiBangoList As String()) As Boolean

        '様式番号を取得
        Dim yoshikiBango As String = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First())

        '様式番号がNull（画面入力の場合）はチェック対象内
        If String.IsNullOrEmpty(yoshikiBango) Then Return True

        'チェック対象内かをチェック
        If yoshikiBangoList.Contains(yoshikiBango) = True Then Return True

        ' Only the first reference record's format number is examined. First throws if
        ' ReferenceRecordDataList is empty.
        Return False

    End Function

    ''' <summary>
    ''' 日数レコードを取得します。
    ''' </summary>
    ''' <param name="record">エラー判定対象のレコード情報</param>
    ''' <param name="serviceShuruiCode">サービス種類コード</param>
    ''' <returns>日数レコード</returns>
    Private Function pfnGetNissuRecordByServiceShuruiCode(ByVal record As ConnectRecordInfo,
                                                  ByVal serviceShuruiCode As String) As String()
        '前提条件：対象の情報種別のレコードの場合
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) <> JohoShubetsu.Kyotaku Then
            ' Non-Kyotaku records get an empty array rather than Nothing, so callers can check
            ' Length without a null test.
            Return {}
        End If

        '②取得した同じ種類支給限度基準額管理対象サービスの1明細単位のレコードについて、サービス種類コードが
        '引数と同じデータを取得
        Dim RefindhRecords = From fields In record.ReferenceRecordDataList
                             Where (fields(3) = serviceShuruiCode)

        'Linq実行時に例外が発生する場合がある対応
        If RefindhRecords.Count() = 0 Then
            ' The Count test avoids the exception First would throw on an empty sequence.
            Return {}
        End If

        ' When several records share the service type code, only the first one in list order is
        ' returned.
        Return RefindhRecords.First
    End Function

    ''' <summary>
    ''' 明細レコードに関連する同一科目単位レコードの配列を取得する
    ''' </summary>
    ''' <param name="meisaiRecord">明細レコード</param>
    ''' <param name="groupRecord">同一科目単位の全レコード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnGetServiceJohoListAssociatedWithMeisai(ByVal meisaiRecord As String(),
                                                               ByVal groupRecord As List(Of String())) As List(Of String())
        '対象の情報種別でない場合、または項目が「02」でない場合は対象外とする
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(meisaiRecord(2)) <> JohoShubetsu.MeisaiList OrElse meisaiRecord(3) <> "02" Then
            ' This returns Nothing, not an empty list, so callers must handle both Nothing and an
            ' empty result.
            Return Nothing
        End If

        Const serviceShuruiCode = "03"

        Dim associatedRecord As New List(Of String())

        '検索キー
        Dim refindhKey07 As String = meisaiRecord(8)

        '項目が「03」かつ検索キーが一致するレコードを抽出
        For Each shinsaService As String() In groupRecord
            ' A group record is associated when field 3 is the service type code and its field 7
            ' equals the detail record's field 8.
            If shinsaService(3) = serviceShuruiCode AndAlso refindhKey07 = shinsaService(7) Then
                associatedRecord.Add(shinsaService)
            End If
        Next

        Return associatedRecord

    End Function

#End Region

#Region "公開メソッド"


    ''' <summary>
    ''' エラーリストを取得する
    ''' </summary>
    ''' <param name="aobjErrorConfigList">エラーリスト</param>
    ''' <remarks></remarks>
    Public Sub gsbGetErrorConfigList(ByRef aobjErrorConfigList As ErrorConfigList)
        'エラーリストを返す。
        aobjErrorConfigList = ErrorConfigList
    End Sub

    ''' <summary>
    ''' チェック対象とする項目かチェックを行う
    ''' </summary>
    ''' <param name="record">エラー判定対象のレコード情報</param>
    ''' <param name="errorCodeName">エラーコード（項目名称）</param>
    ''' <param name="targetShikibetsuBangoList">エラーチェック対象となる識別番号リスト</param>
    ''' <param name="targetYoshikiShubetsuBangoListJ611">この識別番号においてエラーチェック対象となる様式種別番号リスト</param>
    ''' <param name="targetYoshikiShubetsuBangoListK611">この識別番号においてエラーチェック対象となる様式種別番号リスト</param>
    ''' <returns></returns>
    Public Function gfnIsExecuteValidate(ByRef record As ConnectRecordInfo,
                                         ByRef errorCodeName As String,
                                         ByRef targetShikibetsuBangoList As String(),
                                         Optional ByRef targetYoshikiShubetsuBangoListJ611 As String() = Nothing,
                                         Optional ByRef targetYoshikiShubetsuBangoListK611 As String() = Nothing) _
     As Boolean
        ' The ByRef arguments are forwarded to a ByVal helper, so the caller's variables are never
        ' reassigned.
        Return pfnIsExecuteValidate(record, errorCodeName, targetShikibetsuBangoList, targetYoshikiShubetsuBangoListJ611, targetYoshikiShubetsuBangoListK611)
    End Function

    ''' <summary>
    ''' エラーリストに追加
    ''' </summary>
    ''' <param name="errorConfig">エラー設定パラメタ</param>
    ''' <param name="errorRecord">エラー対象レコード配列</param>
    ''' <param name="errorInfoString">エラー情報文字列</param>
    ''' <param name="errorIchiranReplaceStringArray">エラー一覧置換文字列配列</param>
    ''' <param name="supportInfoReplaceStringArray">サポート情報置換文字列配列</param>
    ''' <remarks></remarks>
    Public Sub gsbAddErrorInfo(ByRef errorConfig As ErrorConfig,
                                ByRef errorRecord As String(),
                                ByRef errorInfoString As String,
                                Optional ByRef errorIchiranReplaceStringArray As String() = Nothing,
                                Optional ByRef supportInfoReplaceStringArray As String() = Nothing)
        ' This wrapper and gsbAddErrorInfoSimple below take their locks inside the private
        ' helpers, so callers need no locking of their own.
        psbAddErrorInfo(errorConfig, errorRecord, errorInfoString, errorIchiranReplaceStringArray, supportInfoReplaceStringArray)
    End Sub

    ''' <summary>
    ''' エラーリストに追加
    ''' </summary>
    ''' <param name="errorConfig">エラー設定パラメタ</param>
    ''' <param name="dataRecord">データレコード配列</param>
    ''' <param name="valueIndex">エラー項目インデックス</param>
    Public Sub gsbAddErrorInfoSimple(ByRef errorConfig As ErrorConfig,
                                         ByRef dataRecord As String(),
                                         ByRef valueIndex As Integer)
        psbAddErrorInfoSimple(errorConfig, dataRecord, valueIndex)
    End Sub


    ''' <summary>
    ''' 数値を強制的にIntegerに変換する関数
    ''' </summary>
    ''' <param name="strNum"></param>
    ''' <returns></returns>
    Public Function gfnCtoInt(ByRef strNum As String) As Integer
        Return pfnCtoInt(strNum)
    End Function

    ''' <summary>
    ''' 文字列がNullまたは数値型の値が0であれば「真」を返す
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <returns></returns>
    Public Function gfnIsNullOrZero(ByRef astrValue As String) As Boolean
        Return pfnIsNullOrZero(astrValue)
    End Function

    ''' <summary>
    ''' レコードの名称を取得する
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <returns></returns>
    Public Function gfnGetRecordName(ByRef dataRecord As String()) As String
        Return pfnGetRecordName(dataRecord)
    End Function

    ''' <summary>
    ''' 項目の項目名称を取得する
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="valueIndex">項目インデックス</param>
    ''' <returns></returns>
    Public Function gfnGetColumnName(ByRef dataRecord As String(),
                                     ByRef valueIndex As Integer) As String
        Return pfnGetColumnName(dataRecord, valueIndex)
    End Function

    ''' <summary>
    ''' Exposes pfnCtoDecimal, so unparsable text gives 0 here as well.
    ''' </summary>
    Public Function gfnCtoDecimal(ByRef strNum As String) As Decimal
        Return pfnCtoDecimal(strNum)
    End Function

    ''' <summary>
    ''' 指定月の日数を取得
    ''' </summary>
    ''' <param name="yyyyMM">年月</param>
    ''' <returns>指定された年月の日数</returns>
    Public Function gfnGetDaysInMonth(ByRef yyyyMM As String) As Integer
        Return pfnGetDaysInMonth(yyyyMM)
    End Function

    ''' <summary>
    ''' yyyyMMddに対して日付を指定個数足す
    ''' </summary>
    ''' <param name="yyyyMMdd"></param>
    ''' <param name="addNum"></param>
    ''' <returns></returns>
    Public Function gfnAddDays(ByRef yyyyMMdd As String, ByRef addNum As Integer) _
        As String
        ' Same FormatException behavior as pfnAddDays for input that is not a valid yyyyMMdd.
        Return pfnAddDays(yyyyMMdd, addNum)
    End Function

#End Region

End Class
