''' <summary>
''' Checks one split record against billing rules that depend on its year-month. The entry method
''' compares field 4 with fixed year-month boundaries, and the billing date with 201312, and calls
''' each dated rule method that applies; several can run for the same record. Service-kind rules all
''' go through psbValidateServiceShuruiCode: it filters by the identification number in field 2,
''' admits only certain field 3 values, tests field 8 against forbidden codes, and appends a
''' TS056_01 error. The TS058 rules walk shared ColumnPosition arrays and add one error per
''' offending position. Every error is appended to the caller's list through the shared
''' errConfigList and validateCommon instances.
''' </summary>
Public Class clsValidateSeikyuKanouNengetsu

    ''' <summary>
    ''' One shared ErrorConfigList, created on first use of the class, supplies every error setting
    ''' used here; its fields, such as TS051 or TS058_02, are passed by reference into the
    ''' error-building calls, and the TS058_02 comparison further down relies on this same instance.
    ''' </summary>
    Private Shared errConfigList As ErrorConfigList = New ErrorConfigList()
    ''' <summary>
    ''' Shared helper that builds ValidateErrorInfo entries, fills row and column placeholders in
    ''' message text, and looks up column names for every method in this class.
    ''' </summary>
    Private Shared validateCommon As New clsValidateCommon()

    ''' <summary>
    ''' [TS0058]処遇改善加算が存在しないときは、下記レコードに対する２から４のレコードが存在してはならない
    ''' </summary>
    ''' <remarks>処遇改善加算が存在しないときは、下記レコードに対する２から４のレコードが存在してはならない</remarks>
    Private Shared cpArrayShoguKaizenKyufu As ColumnPosition() = _
        New List(Of ColumnPosition) From {
        New ColumnPosition(ShikibetsuBango.J111, "02", 7),
        New ColumnPosition(ShikibetsuBango.J211, "02", 7),
        New ColumnPosition(ShikibetsuBango.K111, "02", 7)
    }.ToArray

    ''' <summary>
    ''' [TS0058]処遇改善加算が存在しないときは、下記レコードに対する５から９のレコードが存在してはならない
    ''' </summary>
    ''' <remarks>処遇改善加算が存在しないときは、下記レコードに対する６のレコードが存在してはならない</remarks>
    Private Shared cpArrayShoguKaizenRecord As ColumnPosition() = _
        New List(Of ColumnPosition) From {
        New ColumnPosition(ShikibetsuBango.J121, "06", 3),
        New ColumnPosition(ShikibetsuBango.J131, "06", 3),
        New ColumnPosition(ShikibetsuBango.J221, "06", 3),
        New ColumnPosition(ShikibetsuBango.K121, "06", 3)
    }.ToArray

    ''' <summary>
    ''' [TS0058]処遇改善加算が存在しないときは、下記レコードに対する15~30のレコードが存在してはならない
    ''' </summary>
    ''' <remarks>処遇改善加算が存在しないときは、下記レコードに対する15~30のレコードが存在してはならない</remarks>
    Private Shared cpArrayTokubetsuTaisakuhi As ColumnPosition() = _
        New List(Of ColumnPosition) From {
        New ColumnPosition(ShikibetsuBango.J111, "01", 12),
        New ColumnPosition(ShikibetsuBango.J111, "01", 22),
        New ColumnPosition(ShikibetsuBango.J111, "02", 13),
        New ColumnPosition(ShikibetsuBango.J121, "01", 31),
        New ColumnPosition(ShikibetsuBango.J121, "04", 25),
        New ColumnPosition(ShikibetsuBango.J131, "01", 31),
        New ColumnPosition(ShikibetsuBango.J131, "04", 25),
        New ColumnPosition(ShikibetsuBango.J211, "01", 12),
        New ColumnPosition(ShikibetsuBango.J211, "01", 22),
        New ColumnPosition(ShikibetsuBango.J211, "02", 13),
        New ColumnPosition(ShikibetsuBango.J221, "01", 31),
        New ColumnPosition(ShikibetsuBango.J221, "04", 25),
        New ColumnPosition(ShikibetsuBango.K111, "01", 12),
        New ColumnPosition(ShikibetsuBango.K111, "01", 22),
        New ColumnPosition(ShikibetsuBango.K111, "02", 13),
        New ColumnPosition(ShikibetsuBango.K112, "01", 12),
        New ColumnPosition(ShikibetsuBango.K112, "01", 22),
        New ColumnPosition(ShikibetsuBango.K112, "02", 13),
        New ColumnPosition(ShikibetsuBango.K121, "01", 31),
        New ColumnPosition(ShikibetsuBango.K121, "04", 25),
        New ColumnPosition(ShikibetsuBango.K122, "01", 31),
        New ColumnPosition(ShikibetsuBango.K122, "04", 25),
        New ColumnPosition(ShikibetsuBango.K211, "01", 12),
        New ColumnPosition(ShikibetsuBango.K211, "01", 22),
        New ColumnPosition(ShikibetsuBango.K211, "02", 13),
        New ColumnPosition(ShikibetsuBango.K221, "01", 31),
        New ColumnPosition(ShikibetsuBango.K221, "04", 25)
    }.ToArray


#Region "内部データチェック"

    ''' <summary>
    ''' [TS0051][TS0052][TS0053][TS0054][TS0056][TS0058]
    ''' 請求可能年月ごとのバリデーションを行う
    ''' </summary>
    ''' <param name="seikyuDate">請求年月日</param>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Public Shared Sub gsbValidateSeikyuKanouNengetsu(seikyuDate As String, dataRecord As String(),
                                                     validateErrorInfoList As List(Of ValidateErrorInfo))
        ' Field 4 holds the service year-month as six-digit text, and errField below labels it
        ' サービス提供年月; every gate in this method except the last one tests this field.
        Dim strSeikyuNengetsu As String = dataRecord(4)

        ' Gates compare the values as text, which orders six-digit year-months chronologically; "<
        ' 0" is a strict bound and "<= 0" or "0 <=" an inclusive one. Example for "201110": the
        ' 201106 gate is skipped (later), the 201110 gate is skipped (equal, strict), the 201203,
        ' 201803 and 202509 gates run, and the 201204 and 201404 gates do not.
        If strSeikyuNengetsu.CompareTo("201106") < 0 Then
            psbValidateSeikyuKanou201106(dataRecord, validateErrorInfoList)
        End If

        If strSeikyuNengetsu.CompareTo("201110") < 0 Then
            psbValidateSeikyuKanou201110(dataRecord, validateErrorInfoList)
        End If

        ' The 201203 and 201204 gates complement each other, so any six-digit year-month takes
        ' exactly one of these two rule methods.
        If strSeikyuNengetsu.CompareTo("201203") <= 0 Then
            psbValidateSeikyuKanou201203(dataRecord, validateErrorInfoList)
        End If

        If 0 <= strSeikyuNengetsu.CompareTo("201204") Then
            psbValidateSeikyuKanou201204(dataRecord, validateErrorInfoList)
        End If

        ' Inclusive lower bound: a record dated 201404 gets this check, and one dated 201403 does
        ' not.
        If 0 <= strSeikyuNengetsu.CompareTo("201404") Then
            psbValidateSeikyuKanou201404(dataRecord, validateErrorInfoList)
        End If

        ' Inclusive upper bounds: a record dated 201804 skips the 201803 check but still meets the
        ' 202509 one.
        If strSeikyuNengetsu.CompareTo("201803") <= 0 Then
            psbValidateSeikyuKanou201803(dataRecord, validateErrorInfoList)
        End If

        If strSeikyuNengetsu.CompareTo("202509") <= 0 Then
            psbValidateSeikyuKanou202509(dataRecord, validateErrorInfoList)
        End If
        ' The TS058 gate uses the billing date, not field 4. Its first six characters are the
        ' year-month, so seikyuDate needs at least six characters; "20131201" gives "201312",
        ' which passes because the comparison is inclusive.
        Dim strTargetNengetsu As String = seikyuDate.Substring(0, 6)

        If 0 <= strTargetNengetsu.CompareTo("201312") Then
            psbValidateSeikyuKanou201312(strTargetNengetsu, dataRecord, validateErrorInfoList)
        End If
    End Sub

    ''' <summary>
    ''' [TS0051]介護給付費単位数表の24（夜間対応型訪問介護）は、平成23年6月以降、請求可能なサービスでないため、請求書、介
    ''' 護給付費明細書のそれぞれ「サービス種類（給付の種類）」にはﾊﾞﾘｭｰ「24（夜間対応型訪問介護）」を記録してはならない。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201106(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))
        ' Field 2 is compared with enum names through ToString, and field 3 decides which record
        ' lines are checked: J211 only with "02", J221 with "02", "04" or "06".
        Dim strShikibetsuBango As String = dataRecord(2)
        Dim strKijutsu As String = dataRecord(3)

        ' Field 8 is compared with the enum's numeric value written as plain decimal text, with no
        ' zero padding, unlike the "00" format used in isContainErrorServiceShuruiCode.
        If CInt(ServiceShuruiJ.NokaigoYakanTaioutaiHoumon).ToString().Equals(dataRecord(8)) Then
            Select Case strShikibetsuBango
                Case ShikibetsuBango.J211.ToString()
                    If "02".Equals(strKijutsu) Then
                        ' Column 4, the year-month field, is reported as the location of the TS051
                        ' error.
                        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS051, dataRecord, 4)
                    End If
                Case ShikibetsuBango.J221.ToString()
                    If "02".Equals(strKijutsu) OrElse "04".Equals(strKijutsu) OrElse "06".Equals(strKijutsu) Then
                        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS051, dataRecord, 4)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' [TS0052] 
    ''' 介護給付費単位数表の15（複合型サービス）は、平成23年10月以降、
    ''' 請求可能なサービスでないため、請求書、介護給付費明細書のそれぞれ「サービス種類（給付の種類）」には
    ''' ﾊﾞﾘｭｰ「15（複合型サービス）」を記録してはならない。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201110(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))
        Dim strShikibetsuBango As String = dataRecord(2)
        Dim strKijutsu As String = dataRecord(3)

        ' Same pattern as the 201106 rule, but J111 and J211 lines are checked only with "02", and
        ' J121 and J221 lines with "02", "04" or "06".
        If CInt(ServiceShuruiJ.KagoSairu).ToString().Equals(dataRecord(8)) Then
            Select Case strShikibetsuBango
                Case ShikibetsuBango.J111.ToString(), ShikibetsuBango.J211.ToString()
                    If "02".Equals(strKijutsu) Then
                        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS052, dataRecord, 4)
                    End If
                Case ShikibetsuBango.J121.ToString(), ShikibetsuBango.J221.ToString()
                    If "02".Equals(strKijutsu) OrElse "04".Equals(strKijutsu) OrElse "06".Equals(strKijutsu) Then
                        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS052, dataRecord, 4)
                    End If
            End Select
        End If

        ' This J131 check runs whatever the service kind. Fields 35 and 36 are tested separately,
        ' so one record can raise both TS053 and TS054. A blank field counts as zero, and a
        ' positive number raises the error at that column.
        If ShikibetsuBango.J131.ToString().Equals(strShikibetsuBango) _
                AndAlso "01".Equals(strKijutsu) Then
            Dim strField As String = dataRecord(35)
            If Not String.IsNullOrEmpty(strField) AndAlso Integer.Parse(strField) > 0 Then
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS053, dataRecord, 35)
            End If

            strField = dataRecord(36)
            If Not String.IsNullOrEmpty(strField) AndAlso Integer.Parse(strField) > 0 Then
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errConfigList.TS054, dataRecord, 36)
            End If
        End If
    End Sub

    ''' <summary>
    ''' [TS0056]
    ''' 介護給付費単位数表の49（地域移行支援）、50（地域定着支援）は、平成24年4月以降、
    ''' 請求可能なサービスでないため、請求書、介護給付費明細書のそれぞれ「サービス種類（給付の種類）」には
    ''' ﾊﾞﾘｭｰ「49（地域移行支援）」「50（地域定着支援）」を記録してはならない。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201203(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))
        'サービス提供年月				サービス提供年月に対する条件
        '平成24年4月以降（201204）		以降ならエラー
        '平成24年3月以前（201203）		以前ならエラー

        'サービス種類
        'サービス種類がJ49,J50でエラー
        Dim ngConditionJoken As String = "平成24年4月以降"
        ' These labels are only message text; the date gate in gsbValidateSeikyuKanouNengetsu has
        ' already decided whether this rule applies to the record.
        Dim okConditionJoken As String = "平成24年3月以前"

        ' A List(Of [Enum]) lets codes from the J, K and L enums share one list;
        ' isContainErrorServiceShuruiCode converts each code according to its own enum type.
        Dim serviceShuruiCodeList As New List(Of [Enum])
        serviceShuruiCodeList.Add(ServiceShuruiJ.ChiikiIkouShien)
        serviceShuruiCodeList.Add(ServiceShuruiJ.ChiikiTeichakuShien)

        ' The four identification numbers are passed as the ParamArray, and records with any other
        ' field 2 value are ignored.
        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCodeList,
                                       {ShikibetsuBango.J111, ShikibetsuBango.J121,
                                        ShikibetsuBango.J211, ShikibetsuBango.J221})
    End Sub

    ''' <summary>
    ''' [TS0058］
    ''' 介護給付費単位数表の69（自動介護日常生活訓練） は、平成24年4月以降、
    ''' 請求可能なサービスでないため、請求書、介護給付費明細書のそれぞれ「サービス種類（給付の種類）」には
    ''' ﾊﾞﾘｭｰ「69（自動介護日常生活訓練）」を記録してはならない。
    ''' （二以上のサービス種類コードを記録する場合はそのいずれかにこのバリューを記録してはならない）
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201204(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))

        'サービス提供年月				サービス提供年月に対する条件
        '平成24年3月以前（201203）		以前ならエラー
        '平成24年4月以降（201204）		以降ならエラー

        'サービス種類
        'サービス種類がJ69でエラー(種類区分は00-99問わない)
        Dim ngConditionJoken As String = "平成24年3月以前"
        Dim okConditionJoken As String = "平成24年4月以降"
        ' A single code goes to the overload that wraps it in a one-item list before running the
        ' shared check.
        Dim serviceShuruiCode As [Enum] = ServiceShuruiJ.JidouDayService

        '対象レコード
        '「請求書」の「証記載保険者番号」の値が J111,J121,J211,J221 のものであること。
        Dim targetShikibetsuBangoArray As ShikibetsuBango() =
            {ShikibetsuBango.J111, ShikibetsuBango.J121,
             ShikibetsuBango.J211, ShikibetsuBango.J221}

        ' First check: the J69 code, checked against four identification numbers. The second check
        ' below reuses the same labels with a different code list.
        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCode, targetShikibetsuBangoArray)

        '複数ある

        'サービス提供年月
        '平成24年3月以前（201203）		以前ならエラー
        'サービス提供年月に対する条件
        '平成24年4月以降（201204）		以降ならエラー

        'サービス種類
        '次の＊のサービス種類がJ72,J73,J74,J75,J76,J77でエラー
        '＊62（身体障害者療護）、63（身体障害者通所授産）、64（身体障害者入所更生）、65（身体障害者通所更生）、
        '　66（身体障害者入所授産）、67（身体障害者入所療護）、85（精神障害者通所事業）、86（精神障害者入所事業）、
        '　88（精神障害者退院訓練事業）、117（精神障害者入所事業（退院支援のみ））、118（精神障害者入所事業(を除く））、
        '　173（知的障害者入所(更生)施設）、174（知的障害者入所（授産)施設）、215（知的障害者通所授産事業）、
        '　216（知的障害者通所更生事業）

        '対象レコード
        '「請求書」の「証記載保険者番号」の値が J111,J121 のものであること。

        Dim serivceShuruiCodeList As New List(Of [Enum])
        ' Eleven codes are added here, and the second call tests them only against J111 and J121
        ' records.
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiNyushoKousei)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiTsushoKousei)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiNyushoRyougo)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiTsushoRyougo)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiNyushoJusan)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShintaiTsushoJusan)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ChitekiNyushoKousei)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ChitekiTsushoKousei)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ChitekiNyushoJusan)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ChitekiTsushoJusan)
        serivceShuruiCodeList.Add(ServiceShuruiJ.ChitekiTsukinRyou)

        ' Reassigning the local array narrows the second check to J111 and J121.
        targetShikibetsuBangoArray =
            {ShikibetsuBango.J111, ShikibetsuBango.J121}

        ' Each call reports on its own, so this call and the one above can each append an error
        ' for the same record.
        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serivceShuruiCodeList, targetShikibetsuBangoArray)
    End Sub

    ''' <summary>
    ''' [TS0058］
    ''' 介護給付費単位数表の95「共同生活介護」は、平成26年4月以降、請求可能なサービスでないため、
    ''' 請求書、介護給付費明細書のそれぞれ「サービス種類（給付の種類）」にはﾊﾞﾘｭｰ「95」を記録してはならない。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201404(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))

        'サービス提供年月				サービス提供年月に対する条件
        '平成26年3月以前（201403）		以前ならエラー
        '平成26年4月以降（201404）		以降ならエラー

        'サービス種類
        'サービス種類がJ95でエラー(種類区分は00-99問わない)
        Dim ngConditionJoken As String = "平成26年3月以前"
        Dim okConditionJoken As String = "平成26年4月以降"
        ' J95 is checked only on J111 and J131 records, with the labels set above.
        Dim serviceShuruiCode As [Enum] = ServiceShuruiJ.KyoudouSeikatsuKaigo

        '対象レコード
        '「請求書」の「証記載保険者番号」の値が J111,J131 のものであること。
        Dim targetShikibetsuBangoArray As ShikibetsuBango() =
            {ShikibetsuBango.J111, ShikibetsuBango.J131}

        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCode, targetShikibetsuBangoArray)
    End Sub

    ''' <summary>
    ''' [TS0058］
    ''' 介護給付費単位数表の47（自立生活援助（その他の生活上の必要な説明及び便宜の提供を除く）)、
    ''' 48（自立生活援助(その他の生活上の必要な説明及び便宜の提供を除く)）、55（就労定着支援）は、
    ''' 平成30年4月以降、請求可能なサービスでないため、
    ''' 請求書、介護給付費明細書のそれぞれ「サービス種類（給付の種類）」にはﾊﾞﾘｭｰ「47」「48」「55」を記録してはならない。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201803(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))

        'サービス提供年月				サービス提供年月に対する条件
        '平成30年3月以前（201803）		以前ならエラー
        '平成30年4月以降（201804）		以降ならエラー

        'サービス種類
        'サービス種類がJ47,J55でエラー(種類区分は00-99問わない) *Jテーブル
        'サービス種類がK48でエラー(種類区分は00-99問わない)   *Kテーブル
        'サービス種類がL06,L07,L08,L09でエラー(種類区分は00-99問わない)   *Lテーブル
        Dim ngConditionJoken As String = "平成30年4月以降"
        Dim okConditionJoken As String = "平成30年3月以前"

        ' One list is reused for the J, K and L checks. It is cleared before each table, so codes
        ' from an earlier table are never tested against a later table's identification numbers.
        Dim serviceShuruiCodeList As New List(Of [Enum])

        ' J テーブル
        serviceShuruiCodeList.Clear()
        ' 用事画面の「サービス種類コード」
        serviceShuruiCodeList.Add(ServiceShuruiJ.JiritsuSeikatsuEnjo)
        ' The J table check covers these two codes on J111 and J121 records.
        serviceShuruiCodeList.Add(ServiceShuruiJ.ShurouTeichakuShien)

        ' 対象レコード
        ' 「請求書」の「証記載保険者番号」の値が J111, J121 のものであること。
        Dim targetShikibetsuBangoArray As ShikibetsuBango() =
            {ShikibetsuBango.J111, ShikibetsuBango.J121}

        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCodeList, targetShikibetsuBangoArray)

        ' K テーブル
        serviceShuruiCodeList.Clear()
        ' Because of the Clear just above, the K check tests only this code, and only on K112 and
        ' K122 records.
        serviceShuruiCodeList.Add(ServiceShuruiK.KyotakuHoumongataJidouHattatsuShien)

        targetShikibetsuBangoArray =
            {ShikibetsuBango.K112, ShikibetsuBango.K122}

        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCodeList, targetShikibetsuBangoArray)

        ' L テーブル
        serviceShuruiCodeList.Clear()
        ' Four L-table codes are checked on L111 and L121 records, all under the same 201803
        ' labels as the J and K checks.
        serviceShuruiCodeList.Add(ServiceShuruiL.ServiceShurui06)
        serviceShuruiCodeList.Add(ServiceShuruiL.ServiceShurui07)
        serviceShuruiCodeList.Add(ServiceShuruiL.ServiceShurui08)
        serviceShuruiCodeList.Add(ServiceShuruiL.ServiceShurui09)

        targetShikibetsuBangoArray =
            {ShikibetsuBango.L111, ShikibetsuBango.L121}

        ' The three calls use distinct identification numbers, and field 2 holds one value, so at
        ' most one of them can pass its identification filter for a given record.
        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
                                       serviceShuruiCodeList, targetShikibetsuBangoArray)
    End Sub

    '↓↓2025/09/30 障害者総合支援改修 ADD START
    ''' <summary>
    ''' 1.7	自立生活援助サービス導入
    ''' 	1.7.1	請求書・明細書データ作成時の対応
    ''' 	  (2)	サービス提供年月が令和7年9月以前のサービス費コードのサービス種類が「58」の場合はエラーとする。
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou202509(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))
        ' Labels for the 202509 rule; as in the other rule methods, they feed only the message,
        ' because the gate at 202509 has already chosen the records.
        Dim ngConditionJoken As String = "令和7年10月以降"
        Dim okConditionJoken As String = "令和7年09月以前"

        Dim serivceShuruiCodeList As List(Of [Enum]) = New List(Of [Enum])()

        ' J テーブル
        serivceShuruiCodeList.Clear()
        ' A fresh list is cleared and holds a single J code, checked against J111 and J121
        ' records.
        serivceShuruiCodeList.Add(ServiceShuruiJ.ShurouSentakuShien)
        Dim targetShikibetsuBangoArray As ShikibetsuBango() = {ShikibetsuBango.J111, ShikibetsuBango.J121}
        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, ngConditionJoken, okConditionJoken,
            serivceShuruiCodeList, targetShikibetsuBangoArray)
    End Sub
    '↑↑2025/09/30 障害者総合支援改修 ADD  END

    ''' <summary>
    ''' サービス種類コードに対する指定されたエラーチェック
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    ''' <param name="seikyuOkNengetsu">条件に一致してよい請求年月に対する条件 エラーメッセージのパラメータ</param>
    ''' <param name="seikyuNgNengetsu">条件に一致してはならない請求年月に対する条件 エラーの条件</param>
    ''' <param name="enmServiceShuruiCode">条件に一致してはならないサービス種類コード</param>
    ''' <param name="shikibetsuBangoArray">対象の識別番号(パターン：J111,J121等)</param>
    Private Shared Sub psbValidateServiceShuruiCode(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo),
                                                    seikyuOkNengetsu As String,
                                                    seikyuNgNengetsu As String,
                                                    enmServiceShuruiCode As [Enum],
                                                    ParamArray shikibetsuBangoArray As ShikibetsuBango())
        ' Wraps the single code in a list and forwards the identification array unchanged, so both
        ' overloads share one implementation.
        Dim serivceShuruiCodeList As New List(Of [Enum])
        serivceShuruiCodeList.Add(enmServiceShuruiCode)

        psbValidateServiceShuruiCode(dataRecord, validateErrorInfoList, seikyuOkNengetsu, seikyuNgNengetsu,
                                       serivceShuruiCodeList, shikibetsuBangoArray)
    End Sub

    ''' <summary>
    ''' サービス種類コードに対する指定されたエラーチェック
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    ''' <param name="seikyuOkNengetsu">条件に一致してよい請求年月に対する条件 エラーメッセージのパラメータ</param>
    ''' <param name="seikyuNgNengetsu">条件に一致してはならない請求年月に対する条件 エラーの条件</param>
    ''' <param name="serviceShuruiCodeList">条件に一致してはならないサービス種類コードのリスト</param>
    ''' <param name="shikibetsuBangoArray">対象の識別番号(パターン：J111,J121等)</param>
    Private Shared Sub psbValidateServiceShuruiCode(dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo),
                                                    seikyuOkNengetsu As String,
                                                    seikyuNgNengetsu As String,
                                                    serviceShuruiCodeList As List(Of [Enum]),
                                                    ParamArray shikibetsuBangoArray As ShikibetsuBango())

        ' Only the array entry whose name equals field 2 goes further. Exit For stops after the
        ' first error, so each call adds at most one error.
        For Each enmShikibetsuBango As ShikibetsuBango In shikibetsuBangoArray
            Dim strShikibetsuBango As String = dataRecord(2)
            If enmShikibetsuBango.ToString().Equals(strShikibetsuBango) Then
                Dim strKijutsu As String = dataRecord(3)

                Dim bIsError As Boolean = False
                ' The identification number decides the allowed field 3 values: invoice-type
                ' numbers are checked only on "02", and statement-type numbers on "02", "04" or
                ' "06". Any other kind, or any other field 3 value, leaves bIsError False and adds
                ' nothing.
                Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(enmShikibetsuBango)
                    Case JohoShubetsu.Seikyusho
                        If "02".Equals(strKijutsu) Then
                            bIsError = isContainErrorServiceShuruiCode(dataRecord, serviceShuruiCodeList)
                        End If
                    Case JohoShubetsu.Meisaisho
                        If "02".Equals(strKijutsu) OrElse "04".Equals(strKijutsu) OrElse "06".Equals(strKijutsu) Then
                            bIsError = isContainErrorServiceShuruiCode(dataRecord, serviceShuruiCodeList)
                        End If
                End Select

                ' The error is raised only when the service kind matches; the year-month condition
                ' was already applied by the caller's gate.
                If bIsError Then
                    psbAddErrorOfServiceShurui(dataRecord, validateErrorInfoList, seikyuOkNengetsu, seikyuNgNengetsu)

                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' 対象のデータレコードのサービス種類コードが指定されたサービス種類コードコード値リストに
    ''' 指定された指定されたサービス種類コード一覧に含まれているかの判定
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="serviceShuruiCodeList">
    ''' 条件のサービス種類コード一覧(00は含まれないこと)
    ''' </param>
    ''' <returns>条件のサービス種類が一覧に含まれている場合、Trueを返す</returns>
    Private Shared Function isContainErrorServiceShuruiCode(dataRecord As String(),
                                                            serviceShuruiCodeList As List(Of [Enum])) As Boolean
        ' Field 8 is matched against each code written with at least two digits, so a value of 6
        ' becomes "06" while 123 stays "123".
        Dim strTargetServiceShurui As String = dataRecord(8)
        For Each enmServiceShuruiCode As [Enum] In serviceShuruiCodeList
            Dim strErrorServiceShuruiCode As String = String.Empty

            If TypeOf enmServiceShuruiCode Is ServiceShuruiJ Then
                strErrorServiceShuruiCode = CInt(DirectCast(enmServiceShuruiCode, ServiceShuruiJ)).ToString("00")
            ElseIf TypeOf enmServiceShuruiCode Is ServiceShuruiK Then
                strErrorServiceShuruiCode = CInt(DirectCast(enmServiceShuruiCode, ServiceShuruiK)).ToString("00")
            ElseIf TypeOf enmServiceShuruiCode Is ServiceShuruiL Then
                strErrorServiceShuruiCode = CInt(DirectCast(enmServiceShuruiCode, ServiceShuruiL)).ToString("00")
            End If

            ' The first match returns True, so the order of the list never changes the result.
            If strErrorServiceShuruiCode.Equals(strTargetServiceShurui) Then
                Return True
            End If
        Next

        ' No listed code matched field 8, including the case of an empty list.
        Return False
    End Function

    ''' <summary>
    ''' サービス種類チェック用のエラーメッセージの作成とChkErrListへの追加
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">バリデートエラー情報</param>
    ''' <param name="seikyuOkNengetsu">条件に一致してよい請求年月に対する条件 エラーメッセージのパラメータ</param>
    ''' <param name="seikyuNgNengetsu">条件に一致してはならない請求年月に対する条件 エラーの条件</param>
    Private Shared Sub psbAddErrorOfServiceShurui(dataRecord As String(),
                                                  validateErrorInfoList As List(Of ValidateErrorInfo),
                                                  seikyuOkNengetsu As String,
                                                  seikyuNgNengetsu As String)

        ' Every service-kind error uses TS056_01; the specific rule shows only through the
        ' year-month labels and the service name in the message.
        Dim errConfig As ErrorConfig = errConfigList.TS056_01
        Dim errColInd As Integer
        Dim errCol As String
        Dim errServiceShuruiMei As String = String.Empty
        Dim errField As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' Column 8 holds the service kind; its display name depends on the WorkMode derived from
        ' the number in field 6.
        errColInd = 8
        errCol = dataRecord(errColInd)

        Dim enmWorkMode As WorkMode = clsTSUtil.GetServiceByJigyoshoNo(dataRecord(6))

        '共通関数でサービス種類名を取得する
        errServiceShuruiMei = clsTSUtil.GetServiceShuruiMei(errCol, enmWorkMode)

        '28 フィールド エラーが発生した項目とその値を保持するMap
        ' キー 項目名
        ' 値  項目に設定された値
        ' エラーメッセージ生成時に使用する
        errField.Add("サービス提供年月", dataRecord(4))

        ' Row and column placeholders in ErrorInfo are filled against column 4, so the error
        ' points at the year-month field rather than the service kind.
        Dim errorInfo As String = validateCommon.gfnReplaceErrorInfoRowColumnValue(
            errConfig.ErrorInfo, dataRecord, 4)

        ' The two arrays differ: the info parameters carry the first label and the service name,
        ' while the place parameters add the second label as a third item. Their positions must
        ' line up with the placeholders in the configured texts.
        Dim errorInfoParamArray As String() =
                {seikyuNgNengetsu, errServiceShuruiMei}

        Dim errorPlaceParamArray As String() =
                {seikyuNgNengetsu, errServiceShuruiMei, seikyuOkNengetsu}

        ' The two trailing Nothing arguments leave those optional parts of the error entry unset.
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errConfig, errorInfo, errField,
                                               dataRecord, errorInfoParamArray, errorPlaceParamArray, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' [TS0058］
    ''' 処遇改善加算・特別地域加算対応のレコードの存在チェックを行う
    ''' </summary>
    ''' <param name="seikyuNengetsu">請求年月(nnnn)</param>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    Private Shared Sub psbValidateSeikyuKanou201312(seikyuNengetsu As String,
                                                    dataRecord As String(),
                                                    validateErrorInfoList As List(Of ValidateErrorInfo))

        'サービス提供年月				サービス提供年月に対する条件
        '平成25年12月以降（201312）		以降ならエラー

        'サービス種類
        '(1)	2レコードの存在チェック
        '(2) 5レコードの存在チェック
        '(3)	15~30レコードの存在チェック
        '(1)ではサービス提供年月・サービス種類の制約のない、対象レコードの存在チェックを行う
        '(2)ではサービス提供年月・サービス種類の制約のない、対象レコードの存在チェックを行う

        '↓↓2014/03/03 修正 START
        '「平成25年12月」を条件に加える
        Dim ngSeikyuNengetsuConditionJoken As String = String.Format("{0}以降", "平成25年12月")
        '↑↑2014/03/03 修正 END

        '(1)	2レコードの存在チェック
        psbValidateTokuteiValueBySeikyuNengetsu(dataRecord, validateErrorInfoList,
                                                ngSeikyuNengetsuConditionJoken, "3",
                                                errConfigList.TS058_01,
                                                cpArrayShoguKaizenKyufu)

        '(2)	5レコードの存在チェック
        psbValidateTokuteiValueBySeikyuNengetsu(dataRecord, validateErrorInfoList,
                                                ngSeikyuNengetsuConditionJoken, "06",
                                                errConfigList.TS058_02,
                                                cpArrayShoguKaizenRecord)

        '(3)	15~30レコードの存在チェック
        psbValidateNotExistsValueBySeikyuNengetsu(dataRecord, validateErrorInfoList,
                                                  ngSeikyuNengetsuConditionJoken,
                                                  errConfigList.TS058_03,
                                                  cpArrayTokubetsuTaisakuhi)
    End Sub

    ''' <summary>
    ''' [TS0058]レコードの特定フィールドが特定値の存在チェック
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    ''' <param name="seikyuNgNengetsu">対象年月に対する条件</param>
    ''' <param name="errorValue">判定するべき値</param>
    ''' <param name="errorCnf">該当エラーの設定</param>
    ''' <param name="cpArray">起算点情報</param>
    Private Shared Sub psbValidateTokuteiValueBySeikyuNengetsu(dataRecord As String(),
                                                               validateErrorInfoList As List(Of ValidateErrorInfo),
                                                               seikyuNgNengetsu As String,
                                                               errorValue As String,
                                                               errorCnf As ErrorConfig,
                                                               ParamArray cpArray As ColumnPosition())
        ' Each position whose value is not Nothing and equals errorValue exactly adds its own
        ' error, with no early exit. The caller passes "3" and "06", so a stored "03" does not
        ' match "3".
        For Each cp As ColumnPosition In cpArray
            Dim value As String = cp.GetValueFromRecordArray(dataRecord)
            If value IsNot Nothing AndAlso errorValue.Equals(value) Then
                ' The error is attached to the column of the matching position, not to a fixed
                ' column.
                psbAddErrorOfSeikyuNengetsuTS058(dataRecord, validateErrorInfoList,
                                                 seikyuNgNengetsu, cp.columnIndex, errorCnf)
            End If
        Next
    End Sub

    ''' <summary>
    ''' [TS0058]レコードの特定フィールドに値が存在するかの存在チェック
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    ''' <param name="seikyuNgNengetsu">対象年月に対する条件</param>
    ''' <param name="errorCnf">該当エラーの設定</param>
    ''' <param name="cpArray">起算点情報</param>
    Private Shared Sub psbValidateNotExistsValueBySeikyuNengetsu(dataRecord As String(),
                                                                 validateErrorInfoList As List(Of ValidateErrorInfo),
                                                                 seikyuNgNengetsu As String,
                                                                 errorCnf As ErrorConfig,
                                                                 ParamArray cpArray As ColumnPosition())
        ' Every position in the array whose value fails clsValidate.gfnChkZeroAllowMinus adds its
        ' own error at that position's column.
        For Each cp As ColumnPosition In cpArray
            If Not clsValidate.gfnChkZeroAllowMinus(cp.GetValueFromRecordArray(dataRecord)) Then
                psbAddErrorOfSeikyuNengetsuTS058(dataRecord, validateErrorInfoList,
                                                 seikyuNgNengetsu, cp.columnIndex, errorCnf)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 請求年月によるエラーのエラー情報生成とエラーリストへの追加
    ''' </summary>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="validateErrorInfoList">エラー情報Listへの参照</param>
    ''' <param name="seikyuNgNengetsu">対象年月に対する条件</param>
    ''' <param name="columnIndex">エラーカラムのインデックス</param>
    ''' <param name="errorCnf">該当エラーの設定</param>
    Private Shared Sub psbAddErrorOfSeikyuNengetsuTS058(dataRecord As String(),
                                                        validateErrorInfoList As List(Of ValidateErrorInfo),
                                                        seikyuNgNengetsu As String,
                                                        columnIndex As Integer,
                                                        errorCnf As ErrorConfig)
        ' The error field map is keyed by the column's display name from validateCommon and holds
        ' that column's raw value.
        Dim errFieldName As String = validateCommon.gfnGetColumnName(dataRecord, columnIndex)
        Dim errFieldValue As String = dataRecord(columnIndex)

        Dim errField As Dictionary(Of String, String) = New Dictionary(Of String, String)
        errField.Add(errFieldName, errFieldValue)

        Dim errorInfo As String = String.Empty

        ' レコード数の記録にのみ特殊対応 レコード数 の値 の記録 レコード数 の項目 の値 NNNN
        If errorCnf.Equals(errConfigList.TS058_02) Then
            ' The row number comes from field 1 as an integer, and the column is shown 1-based.
            ' Example: field 1 "12", columnIndex 3 and value "06" format as (12, 4, "06").
            Dim rowValue As Integer = CInt(dataRecord(1))
            Dim colIndex As Integer = columnIndex + 1
            Dim colValue As String = dataRecord(columnIndex)
            errorInfo = String.Format(errorCnf.ErrorInfo, rowValue, colIndex, colValue)
        Else
            ' All other TS058 settings use the shared placeholder replacement at the offending
            ' column.
            errorInfo = validateCommon.gfnReplaceErrorInfoRowColumnValue(errorCnf.ErrorInfo, dataRecord, columnIndex)
        End If

        ' The single year-month condition serves as both the info parameters and the place
        ' parameters.
        Dim errorParams As String() = {seikyuNgNengetsu}

        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorCnf, errorInfo, errField,
                                               dataRecord, errorParams, errorParams, Nothing, Nothing)
    End Sub

#End Region

End Class
