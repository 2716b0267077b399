''' <summary>
''' 内容チェック　コード内容をチェックするクラス
''' </summary>
Public Class clsValidateCodeValue

#Region "メンバ変数"
    ''' <summary>
    ''' エラー設定一覧
    ''' </summary>
    Private errorConfigs As ErrorConfigList

    ''' <summary>
    ''' 相関チェック用クラス
    ''' </summary>
    Private validateCommon As clsValidateCommon
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    Public Sub New()
        ' The error-setting list and the correlation helper are created once per instance and
        ' shared by every check method below. Each check takes its ErrorConfig from errorConfigs
        ' (for example EA04_04) and passes reporting on to validateCommon. Both fields must
        ' therefore exist before gsbValidateCodeValue is called.
        Me.errorConfigs = New ErrorConfigList()
        ' Every error entry in this class is added through
        ' validateCommon.gsbCreateErrorInfoForSimple, and psbValidateTanisuTanka also uses its
        ' IsEqualValueForNumeric. No method here appends to validateErrorInfoList directly.
        Me.validateCommon = New clsValidateCommon()
    End Sub
#End Region

#Region "チェック処理"
    ''' <summary>
    ''' チェック処理を行う
    ''' </summary>
    ''' <param name="astrDataType">データ種別バージョン</param>
    ''' <param name="validateErrorInfoList">エラー一覧に追加するリスト</param>
    ''' <param name="youshikiShubetsuDictionary">様式種別辞書</param>
    ''' <param name="serviceShuruiDictionary">サービス種類辞書</param>
    Public Sub gsbValidateCodeValue(ByVal astrDataType As String,
                                    ByVal validateErrorInfoList As List(Of ValidateErrorInfo),
                                    ByVal youshikiShubetsuDictionary As Dictionary(Of String, RecordGroup),
                                    ByVal serviceShuruiDictionary As Dictionary(Of String, RecordGroup))

        ' The data type string is compared with enum member names through ToString, so "J11"
        ' matches DataType.J11. The two If chains are independent, but each name appears in only
        ' one of them, so a call runs at most one of the four private checks. A type not named
        ' here leaves the list untouched. Errors are only appended and never cleared, so the
        ' caller owns the list and can collect results from several calls.
        If (astrDataType.Equals(DataType.J11.ToString()) OrElse
            astrDataType.Equals(DataType.J21.ToString())) Then
            'J11, J21のコード値チェック: 集計欄分類番号
            psbValidateShukeiranBunruiBangoJ(serviceShuruiDictionary, validateErrorInfoList)
        ElseIf (astrDataType.Equals(DataType.K11.ToString()) OrElse
                astrDataType.Equals(DataType.K21.ToString())) Then
            'K11, K21のコード値チェック: 集計欄分類番号
            psbValidateShukeiranBunruiBangoK(serviceShuruiDictionary, validateErrorInfoList)
        End If

        ' The J61 and K61 checks read the form-type dictionary instead of the service-kind
        ' dictionary used above. Each one filters its groups again by its own exchange
        ' identification number before checking.
        If (astrDataType.Equals(DataType.J61.ToString())) Then
            'J61のコード値設定チェック
            psbValidateServiceJissekiJ(youshikiShubetsuDictionary, validateErrorInfoList)
        ElseIf (astrDataType.Equals(DataType.K61.ToString())) Then
            'K61のコード値設定チェック
            psbValidateServiceJissekiK(youshikiShubetsuDictionary, validateErrorInfoList)
        End If
    End Sub

    ''' <summary>
    ''' J11, J21のコード値チェック: 集計欄分類番号
    ''' </summary>
    ''' <param name="serviceShuruiDictionary">サービス種類_辞書</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    Private Sub psbValidateShukeiranBunruiBangoJ(ByVal serviceShuruiDictionary As Dictionary(Of String, RecordGroup),
                                                 ByVal validateErrorInfoList As List(Of ValidateErrorInfo))
        '集計欄分類とその値を比較するために、集計欄分類番号04を辞書にする
        For Each targetGroup As RecordGroup In serviceShuruiDictionary.Values
            'キーに集計欄分類の値をもつ辞書をつくり、同じものごとに纏める
            Dim shukeiranDictionary As New Dictionary(Of String, List(Of String()))
            ' A fresh dictionary is built for each service-kind group, so the pair checks never
            ' mix records from different groups. Only records whose field 3 is "04" take part.
            ' Field 9 (the tally classification number) is the key, and records that share it are
            ' kept in arrival order. Example: three "04" records with field 9 values "1", "2", "1"
            ' give {"1": [first, third], "2": [second]}.
            For Each dataRecord As String() In targetGroup.RecordList
                ' Field 3 is the record type that every check in this class tests first: "04"
                ' here, and "01" or "02" in the J61 and K61 checks.
                Const SHUKEIRAN_ONLY_JISSEKI As String = "04"
                If (SHUKEIRAN_ONLY_JISSEKI.Equals(dataRecord(3))) Then
                    Dim shukeiranBunruiBangoValue As String = dataRecord(9)
                    ' ContainsKey followed by Add keeps exactly one list per key, and a key is
                    ' added only together with its first record. A record with an empty field 9 is
                    ' grouped under the empty-string key, so it never matches any of the numbered
                    ' pair checks below.
                    If (shukeiranDictionary.ContainsKey(shukeiranBunruiBangoValue)) Then
                        Dim shukeiranBunruiBangoList As List(Of String()) = shukeiranDictionary(shukeiranBunruiBangoValue)
                        shukeiranBunruiBangoList.Add(dataRecord)
                    Else
                        ' A key seen for the first time gets a new list holding that record. Later
                        ' records with the same key are appended to it by the branch above.
                        Dim shukeiranBunruiBangoList As New List(Of String())
                        shukeiranBunruiBangoList.Add(dataRecord)
                        shukeiranDictionary.Add(shukeiranBunruiBangoValue, shukeiranBunruiBangoList)
                    End If
                End If
            Next

            '各相関をチェック
            '2には1、5には3、6には4が存在している
            '単位数、単価が1と2、3と5、4と6で異なる
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "2", "1", validateErrorInfoList, errorConfigs.EA04_04)
            ' With the unnumbered call just above, these calls report a classification that
            ' appears without its partner: 2 without 1 (EA04_04), 5 without 3 (EA04_05), and 6
            ' without 4 (EA04_06). The reverse is not checked, so a group that holds only 1
            ' passes. The calls only read shukeiranDictionary, so their order affects only the
            ' order of the appended errors.
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "5", "3", validateErrorInfoList, errorConfigs.EA04_05)
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "6", "4", validateErrorInfoList, errorConfigs.EA04_06)
            ' The value checks compare every record of the first classification with every record
            ' of the second, and all three report EA04_07. Keys are matched as plain strings, so a
            ' record whose field 9 is "01" is not found under "1" and takes no part in any of
            ' these checks.
            psbValidateTanisuTanka(shukeiranDictionary, "1", "2", validateErrorInfoList, errorConfigs.EA04_07)
            psbValidateTanisuTanka(shukeiranDictionary, "3", "5", validateErrorInfoList, errorConfigs.EA04_07)
            psbValidateTanisuTanka(shukeiranDictionary, "4", "6", validateErrorInfoList, errorConfigs.EA04_07)
        Next
    End Sub

    ''' <summary>
    ''' K11, K21のコード値チェック: 集計欄分類番号
    ''' </summary>
    ''' <param name="serviceShuruiDictionary">サービス種類_辞書</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    Private Sub psbValidateShukeiranBunruiBangoK(ByVal serviceShuruiDictionary As Dictionary(Of String, RecordGroup),
                                                 ByVal validateErrorInfoList As List(Of ValidateErrorInfo))

        '集計欄分類とその値を比較するために、集計欄分類番号04を辞書にする
        For Each targetGroup As RecordGroup In serviceShuruiDictionary.Values
            'キーに集計欄分類の値をもつ辞書をつくり、同じものごとに纏める
            Dim shukeiranDictionary As New Dictionary(Of String, List(Of String()))
            ' The K variant builds the same per-group dictionary of "04" records keyed by field 9.
            ' Only the pairs and error configs checked afterwards differ from the J variant.
            For Each dataRecord As String() In targetGroup.RecordList
                Const SHUKEIRAN_ONLY_JISSEKI As String = "04"
                If (SHUKEIRAN_ONLY_JISSEKI.Equals(dataRecord(3))) Then
                    Dim shukeiranBunruiBangoValue As String = dataRecord(9)
                    If (shukeiranDictionary.ContainsKey(shukeiranBunruiBangoValue)) Then
                        Dim shukeiranBunruiBangoList As List(Of String()) = shukeiranDictionary(shukeiranBunruiBangoValue)
                        shukeiranBunruiBangoList.Add(dataRecord)
                    Else
                        Dim shukeiranBunruiBangoList As New List(Of String())
                        shukeiranBunruiBangoList.Add(dataRecord)
                        shukeiranDictionary.Add(shukeiranBunruiBangoValue, shukeiranBunruiBangoList)
                    End If
                End If
            Next

            '各相関をチェック
            '2には1、6には4、7には1が存在している
            '単位数、単価が1と2、6と4、7と1で異なる
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "2", "1", validateErrorInfoList, errorConfigs.EA04_04)
            ' The K pairs are: 2 needs 1 (EA04_04), 6 needs 4 (EA04_06), and 7 needs 1 (EA04_08).
            ' Classification 1 satisfies both 2 and 7, so a group holding 1, 2 and 7 raises none
            ' of these three errors.
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "6", "4", validateErrorInfoList, errorConfigs.EA04_06)
            psbValidateShukeiranBunruiBangoPair(shukeiranDictionary, "7", "1", validateErrorInfoList, errorConfigs.EA04_08)
            ' All three value comparisons report EA04_09. Argument order decides which record an
            ' error is attached to, because psbValidateTanisuTanka reports against records of its
            ' second key. For ("6","4") and ("7","1") errors land on the 4 and 1 records, while
            ' the J variant puts them on the 2, 5 and 6 records.
            psbValidateTanisuTanka(shukeiranDictionary, "1", "2", validateErrorInfoList, errorConfigs.EA04_09)
            psbValidateTanisuTanka(shukeiranDictionary, "6", "4", validateErrorInfoList, errorConfigs.EA04_09)
            psbValidateTanisuTanka(shukeiranDictionary, "7", "1", validateErrorInfoList, errorConfigs.EA04_09)
        Next
    End Sub

    ''' <summary>
    ''' ペアのチェック
    ''' </summary>
    ''' <param name="shukeiranDictionary">集計欄辞書</param>
    ''' <param name="validateBaseNo">検証のベースとなる番号</param>
    ''' <param name="validateTargetNo">検証元の番号</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    ''' <param name="errorCode">エラーコード</param>
    Private Sub psbValidateShukeiranBunruiBangoPair(ByVal shukeiranDictionary As Dictionary(Of String, List(Of String())),
                                                    ByVal validateBaseNo As String,
                                                    ByVal validateTargetNo As String,
                                                    ByVal validateErrorInfoList As List(Of ValidateErrorInfo),
                                                    ByVal errorCode As ErrorConfig)
        ' This fires only when the base number exists and its partner is absent. A group lacking
        ' both, or holding both, passes. Only one error is added per call, however many base
        ' records there are, and it is pinned to the first base record in arrival order at field
        ' index 9. Example: two records keyed "2" and none keyed "1" give one EA04_04 entry, on
        ' the first "2" record.
        If shukeiranDictionary.ContainsKey(validateBaseNo) AndAlso
           Not shukeiranDictionary.ContainsKey(validateTargetNo) Then
            'ベースの番号が存在し、対となる番号が存在しない場合にエラー
            Dim dataRecordList As List(Of String()) = shukeiranDictionary(validateBaseNo)
            ' dataRecordList(0) is always present, because a key enters shukeiranDictionary only
            ' together with a record.
            validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                       errorCode,
                                                       dataRecordList(0),
                                                       9)
        End If
    End Sub

    ''' <summary>
    ''' 単位数、単価のチェック
    ''' </summary>
    ''' <param name="shukeiranDictionary">集計欄辞書</param>
    ''' <param name="validateValue1">検証するペア値1</param>
    ''' <param name="validateValue2">検証するペア値2</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    ''' <param name="errorCode">エラーコード</param>
    Private Sub psbValidateTanisuTanka(ByVal shukeiranDictionary As Dictionary(Of String, List(Of String())),
                                       ByVal validateValue1 As String,
                                       ByVal validateValue2 As String,
                                       ByVal validateErrorInfoList As List(Of ValidateErrorInfo),
                                       ByVal errorCode As ErrorConfig)
        ' Both classifications must be present. If either is missing the comparison is skipped,
        ' and its absence is left to psbValidateShukeiranBunruiBangoPair.
        If shukeiranDictionary.ContainsKey(validateValue1) AndAlso
           shukeiranDictionary.ContainsKey(validateValue2) Then
            '　単位数、単価を比較する
            Dim dataRecordList1 As List(Of String()) = shukeiranDictionary(validateValue1)
            ' These are the same list instances held in the dictionary, and the loops below only
            ' read them.
            Dim dataRecordList2 As List(Of String()) = shukeiranDictionary(validateValue2)
            ' Every combination is compared, so n records of the first key and m records of the
            ' second give n×m comparisons. One record of the second key can be reported several
            ' times, once for each record of the first key that matches it. Example: two "1"
            ' records that both compare equal to a single "2" record give two entries on that "2"
            ' record.
            For Each dataRecord1 As String() In dataRecordList1
                For Each dataRecord2 As String() In dataRecordList2
                    ' Field 12 of both records is passed to validateCommon.IsEqualValueForNumeric.
                    ' A True result counts as a clash. The error is attached to the second-key
                    ' record at index 9, not at field 12.
                    If (validateCommon.IsEqualValueForNumeric(dataRecord1(12),
                                                              dataRecord2(12))) Then
                        '単位数、単価が同一だった場合にエラーにする
                        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                                   errorCode,
                                                                   dataRecord2,
                                                                   9)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' J61のコード値設定チェック
    ''' </summary>
    ''' <param name="youshikiShubetsuDictionary">様式種別辞書</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    Private Sub psbValidateServiceJissekiJ(ByVal youshikiShubetsuDictionary As Dictionary(Of String, RecordGroup),
                                           ByVal validateErrorInfoList As List(Of ValidateErrorInfo))

        ' Groups are visited in dictionary enumeration order. Each group carries its own form-type
        ' number (Value), provision month and record list, so every check below uses that group's
        ' month rather than one month for the whole file.
        For Each targetGroup As RecordGroup In youshikiShubetsuDictionary.Values
            ' Only groups whose exchange identification key equals the J611 enum name are checked;
            ' other groups in the dictionary are skipped without error. KeyCollection.Item is read
            ' without a presence test, so each group reaching this point must carry the
            ' KokanJohoShikibetsuBango and TeikyoNengetsu keys.
            If (targetGroup.KeyCollection.Item(RecordGroupKey.KokanJohoShikibetsuBango.ToString()).Equals(ShikibetsuBango.J611.ToString())) Then
                ' The group's Value is the form-type number that selects a Case below. A number
                ' with no Case gets no checks at all.
                Dim youshikiShubetsuNo As String = targetGroup.Value
                ' teikyoNengetsu is compared as text with String.Compare against six-digit
                ' year-month literals. The order is correct only while both sides are six digits
                ' with the year first. Example: "201803" sorts before "201804", so that group
                ' skips every ">= 201804" block, while "201804" itself is included.
                Dim teikyoNengetsu As String = targetGroup.KeyCollection.Item(RecordGroupKey.TeikyoNengetsu.ToString())
                '空白及び0、1
                Dim kubunBlank0or1 As String() = {String.Empty, "0", "1"}
                '1、2
                Dim kubun1or2 As String() = {"1", "2"}
                '1、2、3
                Dim kubun1or2or3 As String() = {"1", "2", "3"}
                '1
                Dim kubun1 As String() = {"1"}
                '8
                Dim kubun8 As String() = {"8"}
                '2、3、4、5、6、7
                Dim kubun2or3or4or5or6or7 As String() = {"2", "3", "4", "5", "6", "7"}
                '1、2、3、4、5、6、7
                Dim kubun1or2or3or4or5or6or7 As String() = {"1", "2", "3", "4", "5", "6", "7"}

                ' Each Case holds the allowed-code tables for one form type. Most calls go through
                ' psbValidateCodeValueCommon, which ignores blank or zero fields and ignores
                ' records whose field 3 differs from the given type. A call naming "02" therefore
                ' has no effect on "01" records of the same group, and the reverse also holds.
                Select Case youshikiShubetsuNo
                    Case "0101"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Fields 21 and 14 accept blank, 0 or 1. Blank and zero already pass
                            ' in psbValidateCodeValueCommon, so among non-zero values only 1 is
                            ' allowed. Field 13, when set, must be 11, 12 or 13 (EA20_01).
                            psbValidateCodeValueCommon(dataRecord, "02", 21, kubunBlank0or1, errorConfigs.EA08, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 13, New String() {"11", "12", "13"}, errorConfigs.EA20_01, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 14, kubunBlank0or1, errorConfigs.EA21, validateErrorInfoList)
                            ' The service content check runs only for forms 0101 and 1901. It
                            ' reads field 12 of "02" records and does not depend on the provision
                            ' month.
                            psbValidateServiceNaiyo(dataRecord, youshikiShubetsuNo, errorConfigs.EA55_01, validateErrorInfoList)
                            ' From "201804", fields 70, 71 and 72 each accept only 1 when
                            ' non-zero, with separate error configs EA63, EA62 and EA64.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 70, kubun1, errorConfigs.EA63, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 72, kubun1, errorConfigs.EA64, validateErrorInfoList)
                            End If
                        Next
                    Case "0201"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 0201 has no checks that apply in every month. Field 13 (21 or
                            ' 22) is checked only up to and including "201503", and fields 70, 71
                            ' and 74 only from "201804". A group dated in between, for example
                            ' "201704", gets no errors from this Case.
                            If (String.Compare(teikyoNengetsu, "201503") <= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 13, New String() {"21", "22"}, errorConfigs.EA20_02, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 70, kubun1, errorConfigs.EA63, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 74, kubun1, errorConfigs.EA67, validateErrorInfoList)
                            End If
                        Next
                    Case "0301"
                        ' This Continue For sits outside the record loop, so it moves on to the
                        ' next group. The whole 0301 group is skipped when its month is before
                        ' "200904".
                        If (String.Compare(teikyoNengetsu, "200904") < 0) Then Continue For 'H21.4より古い情報は以降のチェックを行わない
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Field 19 accepts only the listed two-digit values. The match is an
                            ' exact string comparison, so "010" is reported even though CLng reads
                            ' it as 10.
                            psbValidateCodeValueCommon(dataRecord, "02", 19, New String() {"10", "15", "20", "25", "30", "40"}, errorConfigs.EA57, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun1or2, errorConfigs.EA14_22, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 70, kubun1, errorConfigs.EA63, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 73, kubun1, errorConfigs.EA66, validateErrorInfoList)
                                ' Field 81 has two rule sets split at "202404". Before it, only 1
                                ' is allowed: this block, which also needs at least "201804". From
                                ' "202404", 1 or 2 is allowed in the later block. Both use EA65_01
                                ' and the month ranges do not overlap, so field 81 is never
                                ' reported twice. Groups before "201804" do not check field 81.
                                If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 81, kubun1, errorConfigs.EA65_01, validateErrorInfoList)
                                End If
                            End If
                            ' Field 92 is checked from "202104", separately from the "201804"
                            ' block above. Any group that reaches this point has already passed
                            ' through that block.
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 92, kubun1, errorConfigs.EA84, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 81, kubun1or2, errorConfigs.EA65_01, validateErrorInfoList)
                            End If
                        Next
                    Case "0302"
                        ' This guard is the reverse of form 0301: the group is skipped entirely
                        ' when its month is after "200903". Only groups up to "200903" have fields
                        ' 58 to 69 checked.
                        If (String.Compare(teikyoNengetsu, "200903") > 0) Then Continue For 'H21.3より新しい場合は、エラーを発生しない
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Fields 58 through 69 each accept 1 to 4, and each field has its own
                            ' error config, EA32 through EA43 in step with the index.
                            Dim kaisuu As String() = {"1", "2", "3", "4"}
                            psbValidateCodeValueCommon(dataRecord, "02", 58, kaisuu, errorConfigs.EA32, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 59, kaisuu, errorConfigs.EA33, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 60, kaisuu, errorConfigs.EA34, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 61, kaisuu, errorConfigs.EA35, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 62, kaisuu, errorConfigs.EA36, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 63, kaisuu, errorConfigs.EA37, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 64, kaisuu, errorConfigs.EA38, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 65, kaisuu, errorConfigs.EA39, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 66, kaisuu, errorConfigs.EA40, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 67, kaisuu, errorConfigs.EA41, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 68, kaisuu, errorConfigs.EA42, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 69, kaisuu, errorConfigs.EA43, validateErrorInfoList)
                        Next
                    Case "0401"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' validate and targetArray are reassigned several times in this Case.
                            ' Each call uses whatever values they hold at that moment, so the
                            ' order of the assignments and calls matters.
                            Dim validate As ErrorConfig = errorConfigs.EA45
                            Dim targetArray As String()
                            ' The allowed codes for field 54 depend on the month. From "201204" up
                            ' to before "201804" the wider set 1, 3, 4, 5, 6, 7, 8 applies;
                            ' outside that range only 1, 3, 4 apply. Example: "201504" accepts 7,
                            ' while "201904" reports 7 with EA45.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                targetArray = {"1", "3", "4"}
                            ElseIf (String.Compare(teikyoNengetsu, "201204") >= 0) Then
                                targetArray = {"1", "3", "4", "5", "6", "7", "8"}
                            Else
                                targetArray = {"1", "3", "4"}
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 54, targetArray, validate, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                                ' From this point in the block, the field 75 checks report
                                ' EA71_01.
                                validate = errorConfigs.EA71_01
                                ' The first two characters of field 12 choose the code table for
                                ' field 75. Prefix "24" and prefix "33" each have their own set,
                                ' and both sets widen from "202104". A blank field 12 skips both
                                ' checks, and any other prefix leaves field 75 unchecked. A string
                                ' cannot start with both prefixes, so at most one of the two calls
                                ' runs.
                                Dim nitsujiKankeiNo As String = dataRecord(12)
                                If Not String.IsNullOrEmpty(nitsujiKankeiNo) Then
                                    If (nitsujiKankeiNo.StartsWith("24")) Then
                                        If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                            ' Example: with a field 12 starting "24", a group at
                                            ' "202204" accepts 3 and 8 in field 75, but at
                                            ' "201904" a 3 is reported with EA71_01.
                                            targetArray = {"1", "2", "3", "4", "5", "6", "8"}
                                        Else
                                            targetArray = {"1", "2", "4", "5", "6"}
                                        End If
                                        psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                    End If
                                    If (nitsujiKankeiNo.StartsWith("33")) Then
                                        If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                            ' For prefix "33", the wider set from "202104" adds 3
                                            ' and 6 to 1, 2, 4.
                                            targetArray = {"1", "2", "3", "4", "6"}
                                        Else
                                            targetArray = {"1", "2", "4"}
                                        End If
                                        psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                    End If
                                End If
                                ' Field 83 (EA76) is checked for every record from "201804",
                                ' whatever field 12 holds, just like field 71 above.
                                psbValidateCodeValueCommon(dataRecord, "02", 83, kubun1, errorConfigs.EA76, validateErrorInfoList)
                            End If
                            ' From "202104", field 12 also selects two more checks. Prefix "13" or
                            ' "12" requires field 70 to be 1 (EA63), and prefix "35" requires
                            ' field 89 to be 1 (EA81_01). validate is reassigned before each call
                            ' so that each uses its own config.
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                validate = errorConfigs.EA63
                                Dim tanniSuTanka1_No As String = dataRecord(12)
                                If (tanniSuTanka1_No.StartsWith("13") OrElse tanniSuTanka1_No.StartsWith("12")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 70, kubun1, validate, validateErrorInfoList)
                                End If
                                validate = errorConfigs.EA81_01
                                If (tanniSuTanka1_No.StartsWith("35")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 89, kubun1, validate, validateErrorInfoList)
                                End If
                            End If
                            ' Field 98 is checked only from "202404", with EA92.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 98, kubun1, errorConfigs.EA92, validateErrorInfoList)
                            End If
                        Next
                    Case "0501"
                        ' This is the same early skip as form 0301: groups before "200904" are
                        ' passed over. Later groups require field 37 to be 8 when it is set.
                        If (String.Compare(teikyoNengetsu, "200904") < 0) Then Continue For 'H21.4より古い情報は以降のチェックを行わない
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_01, validateErrorInfoList)
                        Next
                    Case "0601"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            ' Field 46 goes through psbValidateCodeValueSanteiNissu, which does
                            ' not let blank or 0 pass. Every "02" record of form 0601 must hold
                            ' exactly "1" there, in any month.
                            psbValidateCodeValueSanteiNissu(dataRecord, "02", 46, kubun1, errorConfigs.EA24_02, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_02
                                ' The field 75 table switches at "202104": 1, 2, 3, 4, 5, 6, 8
                                ' from then on, and 1, 2, 4, 6, 7 between "201804" and then. So 7
                                ' is accepted at "201904" but reported at "202204".
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "5", "6", "8"}, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "4", "6", "7"}, validate, validateErrorInfoList)
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 76, kubun1, errorConfigs.EA72, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 77, kubun1, errorConfigs.EA74, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 78, kubun1, errorConfigs.EA68, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 85, kubun1or2, errorConfigs.EA73, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                ' Field 37 (1 or 2) is checked only from "202104", and field 108
                                ' (1 to 3) only from "202404". Both apply on top of the "201804"
                                ' block.
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun1or2, errorConfigs.EA14_23, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1or2or3, errorConfigs.EB02_01, validateErrorInfoList)
                            End If
                        Next
                    Case "0701"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 0701 checks field 37 against 8 only from "200904", but checks
                            ' field 33 in every month.
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_02, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                ' Field 78 is checked only from "201804" up to before "202404".
                                ' Field 84 stays checked from "201804" onward, including after
                                ' "202404".
                                If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 78, kubun1, errorConfigs.EA68, validateErrorInfoList)
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_01, validateErrorInfoList)
                            End If
                            ' From "202404", four more fields each accept only 1.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 100, kubun1, errorConfigs.EA94, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 101, kubun1, errorConfigs.EA95, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 109, kubun1, errorConfigs.EB03, validateErrorInfoList)
                            End If
                        Next
                    Case "0801"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' For form 0801, field 37 accepts 2 to 7 in every month, so 1 or 8 is
                            ' reported with EA14_03.
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, errorConfigs.EA14_03, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            ' The comparison is written with 0 on the left but means month >=
                            ' "201204". From then field 38 accepts 1 or 2; before it, only 1.
                            ' Example: "201103" with field 38 = 2 is reported with EA25.
                            If (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1or2, errorConfigs.EA25, validateErrorInfoList)
                            Else
                                psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1, errorConfigs.EA25, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 41, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 42, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 43, kubunBlank0or1, errorConfigs.EA27_01, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 44, kubunBlank0or1, errorConfigs.EA28_01, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 45, kubunBlank0or1, errorConfigs.EA28_01, validateErrorInfoList)
                        Next
                    Case "0901"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Forms 0901 and 1001 also check "01" records: field 9 of an "01"
                            ' record must be 1 or 2. The "02" records of the group are not
                            ' affected by this call.
                            psbValidateCodeValueCommon(dataRecord, "01", 9, kubun1or2, errorConfigs.EA11, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 32, kubunBlank0or1, errorConfigs.EA12, validateErrorInfoList)
                            If (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 34, kubun1or2, errorConfigs.EA13_01, validateErrorInfoList)
                            Else
                                psbValidateCodeValueCommon(dataRecord, "02", 34, kubun1, errorConfigs.EA13_01, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, errorConfigs.EA14_04, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 48, kubunBlank0or1, errorConfigs.EA16, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 49, kubunBlank0or1, errorConfigs.EA17, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 50, kubunBlank0or1, errorConfigs.EA18, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 51, kubunBlank0or1, errorConfigs.EA19, validateErrorInfoList)
                            ' Field 46 is checked only from "200904" up to before "201204".
                            ' Outside that range, this form does not check the field.
                            If (0 <= String.Compare(teikyoNengetsu, "200904") AndAlso String.Compare(teikyoNengetsu, "201204") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 46, kubunBlank0or1, errorConfigs.EA24_01, validateErrorInfoList)
                            End If
                            ' Field 87 changes its rule at "202404". Before it, from "201804",
                            ' only 1 is allowed with EA69_01; from it, 1 or 2 with EA69_02. Field
                            ' 78 is no longer checked from "202404".
                            If (String.Compare(teikyoNengetsu, "201804") >= 0 AndAlso String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 78, kubun1, errorConfigs.EA68, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 87, kubun1, errorConfigs.EA69_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 87, kubun1or2, errorConfigs.EA69_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 99, kubun1, errorConfigs.EA93, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1or2or3, errorConfigs.EB02_01, validateErrorInfoList)
                            End If
                        Next
                    Case "1001"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 1001 runs the same "01" field 9 check as form 0901. Its field
                            ' 26 table {0, 1} has no blank entry. This changes nothing, because
                            ' psbValidateCodeValueCommon lets blank and zero through before it
                            ' looks at the table.
                            psbValidateCodeValueCommon(dataRecord, "01", 9, kubun1or2, errorConfigs.EA11, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 34, kubunBlank0or1, errorConfigs.EA13_02, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, errorConfigs.EA14_05, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 48, kubunBlank0or1, errorConfigs.EA16, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 49, kubunBlank0or1, errorConfigs.EA17, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 50, kubunBlank0or1, errorConfigs.EA18, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 51, kubunBlank0or1, errorConfigs.EA19, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 26, New String() {"0", "1"}, errorConfigs.EA46, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 31, kubunBlank0or1, errorConfigs.EA47, validateErrorInfoList)
                        Next
                    Case "1101"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 1101 has no month conditions, so every check applies to every
                            ' group of this form.
                            psbValidateCodeValueCommon(dataRecord, "02", 34, kubunBlank0or1, errorConfigs.EA13_03, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, errorConfigs.EA14_06, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 31, kubunBlank0or1, errorConfigs.EA47, validateErrorInfoList)
                        Next
                    Case "1201"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Field 37 is checked against 8 only from "200904". Fields 33, 30 and
                            ' 31 are checked in every month.
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_07, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 30, kubunBlank0or1, errorConfigs.EA29_01, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 31, kubunBlank0or1, errorConfigs.EA47, validateErrorInfoList)
                        Next
                    Case "1301"
                        For Each dataRecord As String() In targetGroup.RecordList
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_08, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            Dim targetArray As String()
                            ' Field 35 accepts 3 only from "200904"; before that, 3 is reported
                            ' with EA30_01. Form 1401 below has the same shape but switches at
                            ' "201804".
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                targetArray = {"1", "2", "3"}
                            Else
                                targetArray = {"1", "2"}
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 35, targetArray, errorConfigs.EA30_01, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 109, kubun1, errorConfigs.EB03, validateErrorInfoList)
                            End If
                        Next
                    Case "1401"
                        For Each dataRecord As String() In targetGroup.RecordList
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_09, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            Dim targetArray As String()
                            ' Here the wider field 35 set 1, 2, 3 starts at "201804". targetArray
                            ' is reassigned afterwards for field 75, so the field 35 set is no
                            ' longer used after that call.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                targetArray = {"1", "2", "3"}
                            Else
                                targetArray = {"1", "2"}
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 35, targetArray, errorConfigs.EA30_02, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 27, kubunBlank0or1, errorConfigs.EA48, validateErrorInfoList)
                            ' From "201804", field 75 uses EA71_03, and its table widens at
                            ' "202104" from 1, 2, 4 to 1, 2, 3, 4, 6. Field 84 accepts 1 or 2.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_03
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    targetArray = {"1", "2", "3", "4", "6"}
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                Else
                                    targetArray = {"1", "2", "4"}
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 109, kubun1, errorConfigs.EB03, validateErrorInfoList)
                            End If
                        Next
                    Case "1501"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Field 37 accepts 1 to 7 from "200904" but only 1 before that; both
                            ' cases report EA14_10.
                            If (0 <= String.Compare(teikyoNengetsu, "200904")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun1or2or3or4or5or6or7, errorConfigs.EA14_10, validateErrorInfoList)
                            Else
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun1, errorConfigs.EA14_10, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            ' Seven fields (32, 39, 40, 41, 42, 44 and 45) are checked only from
                            ' "200904".
                            If (0 <= String.Compare(teikyoNengetsu, "200904")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 32, kubunBlank0or1, errorConfigs.EA12, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 41, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 42, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 44, kubunBlank0or1, errorConfigs.EA28_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 45, kubunBlank0or1, errorConfigs.EA28_02, validateErrorInfoList)
                            End If
                            ' Field 38 accepts 1 to 3 from "201204" on. Only the error config
                            ' changes: EA56_02 up to before "201504", and EA61_02 from then.
                            ' Before "201204", field 38 is not checked.
                            If (0 <= String.Compare(teikyoNengetsu, "201504")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1or2or3, errorConfigs.EA61_02, validateErrorInfoList)
                            ElseIf (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1or2or3, errorConfigs.EA56_02, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_04
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "6"}, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "4"}, validate, validateErrorInfoList)
                                End If
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                            End If
                        Next
                    Case "1601"
                        For Each dataRecord As String() In targetGroup.RecordList
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_11, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            ' Field 30 for form 1601 has three bands, tested newest first: from
                            ' "202104" only 1 (EA59), from "201204" 1 or 2 (EA59), earlier only 1
                            ' (EA29_02). The ElseIf order keeps the bands exclusive; testing
                            ' "201204" first would let a "202204" group accept 2.
                            If (0 <= String.Compare(teikyoNengetsu, "202104")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 30, kubun1, errorConfigs.EA59, validateErrorInfoList)
                            ElseIf (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 30, kubun1or2, errorConfigs.EA59, validateErrorInfoList)
                            Else
                                psbValidateCodeValueCommon(dataRecord, "02", 30, kubun1, errorConfigs.EA29_02, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_05
                                Dim targetArray As String()
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    targetArray = {"1", "2", "3", "4", "6"}
                                Else
                                    targetArray = {"1", "2", "4"}
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_01, validateErrorInfoList)
                                ' Field 86 (EA78) joins fields 75 and 84 in the checks from
                                ' "201804".
                                psbValidateCodeValueCommon(dataRecord, "02", 86, kubun1, errorConfigs.EA78, validateErrorInfoList)
                            End If
                            ' Field 90 switches at "202404". Before it, from "202104", only 1 is
                            ' allowed with EA82_01; from it, 1 or 2 with EA82_02. Groups before
                            ' "202104" do not check field 90.
                            If (String.Compare(teikyoNengetsu, "202104") >= 0 AndAlso
                                String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 90, kubun1, errorConfigs.EA82_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 90, kubun1or2, errorConfigs.EA82_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 109, kubun1, errorConfigs.EB03, validateErrorInfoList)
                            End If
                        Next
                    Case "1701"
                        For Each dataRecord As String() In targetGroup.RecordList
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_12, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            ' For form 1701, fields 33 and 30 accept blank, 0 or 1 in every month;
                            ' field 37 is checked against 8 only from "200904".
                            psbValidateCodeValueCommon(dataRecord, "02", 30, kubunBlank0or1, errorConfigs.EA29_03, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_06
                                Dim targetArray As String()
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    targetArray = {"1", "2", "3", "4", "6"}
                                Else
                                    targetArray = {"1", "2", "4"}
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 75, targetArray, validate, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_01, validateErrorInfoList)
                            End If
                            ' Field 97 is checked only from "202104".
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 97, kubun1, errorConfigs.EA85, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 109, kubun1, errorConfigs.EB03, validateErrorInfoList)
                            End If
                        Next
                    Case "1801"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, errorConfigs.EA14_13, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 41, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 42, kubunBlank0or1, errorConfigs.EA26, validateErrorInfoList)
                            ' Field 43 changes rules at "202404". Before it, the table is blank, 0
                            ' or 1 with EA27_01; from it, only 1 with EA27_02, in the last block.
                            ' Blank and 0 pass either way, so both rules accept the same values
                            ' and only the error config differs.
                            If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 43, kubunBlank0or1, errorConfigs.EA27_01, validateErrorInfoList)
                            End If
                            ' Everything inside this block applies only from "200904". Fields 44
                            ' and 45 accept 1 or 2 from "201404", otherwise only 1. Field 38 has
                            ' four bands, tested newest first, that choose both the table and the
                            ' config. Example: "202204" accepts 1 to 6 (EA61_01), "201304" accepts
                            ' 1 to 3 (EA56_03), and "201004" accepts only 1 (EA56_01).
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                If (0 <= String.Compare(teikyoNengetsu, "201404")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 44, kubun1or2, errorConfigs.EA28_03, validateErrorInfoList)
                                    psbValidateCodeValueCommon(dataRecord, "02", 45, kubun1or2, errorConfigs.EA28_03, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 44, kubun1, errorConfigs.EA28_03, validateErrorInfoList)
                                    psbValidateCodeValueCommon(dataRecord, "02", 45, kubun1, errorConfigs.EA28_03, validateErrorInfoList)
                                End If
                                If (0 <= String.Compare(teikyoNengetsu, "202104")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 38, New String() {"1", "2", "3", "4", "5", "6"}, errorConfigs.EA61_01, validateErrorInfoList)
                                ElseIf (0 <= String.Compare(teikyoNengetsu, "201404")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1or2or3, errorConfigs.EA61_01, validateErrorInfoList)
                                ElseIf (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1or2or3, errorConfigs.EA56_03, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 38, kubun1, errorConfigs.EA56_01, validateErrorInfoList)
                                End If

                            End If
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_07
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "6"}, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "4"}, validate, validateErrorInfoList)
                                End If
                                psbValidateCodeValueCommon(dataRecord, "02", 88, kubun1, errorConfigs.EA77, validateErrorInfoList)
                            End If
                            ' Form 1801 gains four more checks from "202404", including field 43
                            ' against 1 only and field 111 against 1 or 2.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 43, kubun1, errorConfigs.EA27_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1or2or3, errorConfigs.EB02_01, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 110, kubun1, errorConfigs.EB04, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 111, kubun1or2, errorConfigs.EB05, validateErrorInfoList)
                            End If
                        Next
                    Case "1901"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 21, kubunBlank0or1, errorConfigs.EA08, validateErrorInfoList)
                            Dim validate As ErrorConfig = errorConfigs.EA20_03
                            ' Field 13 for form 1901 accepts 11, 12, 15, 16 or 17 from "201804",
                            ' and only 11 or 12 before that; both report EA20_03.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 13, New String() {"11", "12", "15", "16", "17"}, validate, validateErrorInfoList)
                            Else
                                psbValidateCodeValueCommon(dataRecord, "02", 13, New String() {"11", "12"}, validate, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 14, kubunBlank0or1, errorConfigs.EA21, validateErrorInfoList)
                            ' Form 1901 uses the service content check with prefix "15" and
                            ' reports EA55_02.
                            psbValidateServiceNaiyo(dataRecord, youshikiShubetsuNo, errorConfigs.EA55_02, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 70, kubun1, errorConfigs.EA63, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                            End If
                        Next
                    Case "2001"
                        For Each dataRecord As String() In targetGroup.RecordList
                            Dim validate As ErrorConfig = errorConfigs.EA14_16
                            Dim targetArray As String()
                            ' Field 37 accepts 4 only from "201804", and both cases report
                            ' EA14_16.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                targetArray = {"1", "2", "3", "4"}
                            Else
                                targetArray = {"1", "2", "3"}
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 37, targetArray, validate, validateErrorInfoList)
                            ' Field 46 goes through the common check here, so blank or 0 pass.
                            ' Form 0601 uses the stricter check for the same field.
                            psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, errorConfigs.EA24_03, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 95, kubun1, errorConfigs.EA89, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 96, kubun1, errorConfigs.EA90, validateErrorInfoList)
                            End If
                        Next
                    Case "2101"
                        For Each dataRecord As String() In targetGroup.RecordList
                            Dim validate As ErrorConfig = errorConfigs.EA14_17
                            Dim targetArray As String()
                            ' Field 37 of form 2101 accepts 2 only from "201804".
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                targetArray = {"1", "2"}
                            Else
                                targetArray = {"1"}
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 37, targetArray, validate, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 93, kubun1, errorConfigs.EA87, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 94, kubun1, errorConfigs.EA88, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 95, kubun1, errorConfigs.EA89, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 96, kubun1, errorConfigs.EA90, validateErrorInfoList)
                            End If
                        Next
                    Case "2201"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, errorConfigs.EA24_05, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 82, kubun1, errorConfigs.EA75, validateErrorInfoList)
                            ' Field 91 is split at "202404" in the same way as field 90 of form
                            ' 1601. From "202104" up to before "202404" only 1 is allowed
                            ' (EA83_01); from "202404", 1 or 2 (EA83_02).
                            If (String.Compare(teikyoNengetsu, "202104") >= 0 AndAlso
                                String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 91, kubun1, errorConfigs.EA83_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 91, kubun1or2, errorConfigs.EA83_02, validateErrorInfoList)
                            End If
                        Next
                    Case "2301"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Field 46 of form 2301 moves from EA24_06 (only 1, before "202404")
                            ' to EB11 (1 or 2, from "202404").
                            If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, errorConfigs.EA24_06, validateErrorInfoList)
                            End If
                            ' Fields 71 and 81 are checked in every month for this form.
                            psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 81, kubun1, errorConfigs.EA65_02, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 89, kubun1or2, errorConfigs.EA81_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 93, kubun1, errorConfigs.EA87, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 94, kubun1, errorConfigs.EA88, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 95, kubun1, errorConfigs.EA89, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 96, kubun1, errorConfigs.EA90, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1or2, errorConfigs.EB11, validateErrorInfoList)
                            End If
                        Next
                    Case "2401"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 2401 applies all three checks in every month. Field 75 uses the
                            ' fixed table 1, 2, 3, 4, 6 with EA71_10.
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_24, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "6"}, errorConfigs.EA71_10, validateErrorInfoList)
                        Next
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' K61のコード値設定チェック
    ''' </summary>
    ''' <param name="youshikiShubetsuDictionary">様式種別辞書</param>
    ''' <param name="validateErrorInfoList">検証エラーリスト</param>
    Private Sub psbValidateServiceJissekiK(ByVal youshikiShubetsuDictionary As Dictionary(Of String, RecordGroup),
                                                    ByVal validateErrorInfoList As List(Of ValidateErrorInfo))

        ' This has the same structure as the J61 check but filters on the K611 identification
        ' number and has its own Case set. Groups without that number are skipped.
        For Each targetGroup As RecordGroup In youshikiShubetsuDictionary.Values
            If (targetGroup.KeyCollection.Item(RecordGroupKey.KokanJohoShikibetsuBango.ToString()).Equals(ShikibetsuBango.K611.ToString())) Then
                Dim youshikiShubetsuNo As String = targetGroup.Value
                ' teikyoNengetsu is compared as text against six-digit literals, as in the J61
                ' check.
                Dim teikyoNengetsu As String = targetGroup.KeyCollection.Item(RecordGroupKey.TeikyoNengetsu.ToString())
                '空白及び0、1
                Dim kubunBlank0or1 As String() = {String.Empty, "0", "1"}
                '1、2
                Dim kubun1or2 As String() = {"1", "2"}
                '1
                Dim kubun1 As String() = {"1"}
                '8
                Dim kubun8 As String() = {"8"}
                '2、3、4、5、6、7
                Dim kubun2or3or4or5or6or7 As String() = {"2", "3", "4", "5", "6", "7"}
                '1、2、3
                Dim kubun1or2or3 As String() = {"1", "2", "3"}
                '1、2、3、4、5、6
                Dim kubun1or2or3or4or5or6 As String() = {"1", "2", "3", "4", "5", "6"}

                ' The form-type numbers reuse values seen in the J61 Cases, such as 0101 and 0201,
                ' but the checks here differ, because this method only sees K611 groups.
                Select Case youshikiShubetsuNo
                    Case "0101"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Form 0101 checks field 9 of "01" records (1 or 2) in addition to the
                            ' "02" fields below.
                            psbValidateCodeValueCommon(dataRecord, "01", 9, kubun1or2, errorConfigs.EA11, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 32, kubunBlank0or1, errorConfigs.EA12, validateErrorInfoList)
                            End If
                            Dim targetArray As String()
                            Dim validate As ErrorConfig
                            ' The month chooses both the allowed set and the error config for
                            ' field 34: from "201204", 1 or 2 with EA13_05; before it, only 1 with
                            ' EA13_04. The same split picks EA14_18 or EA14_14 for field 37, whose
                            ' allowed set (2 to 7) does not change.
                            If (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                targetArray = kubun1or2
                                validate = errorConfigs.EA13_05
                            Else
                                targetArray = kubun1
                                validate = errorConfigs.EA13_04
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 34, targetArray, validate, validateErrorInfoList)
                            If (0 <= String.Compare(teikyoNengetsu, "201204")) Then
                                validate = errorConfigs.EA14_18
                            Else
                                validate = errorConfigs.EA14_14
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun2or3or4or5or6or7, validate, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 39, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 40, kubunBlank0or1, errorConfigs.EA15, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 48, kubunBlank0or1, errorConfigs.EA16, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 49, kubunBlank0or1, errorConfigs.EA17, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 50, kubunBlank0or1, errorConfigs.EA18, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 51, kubunBlank0or1, errorConfigs.EA19, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 26, New String() {"0", "1"}, errorConfigs.EA46, validateErrorInfoList)
                            ' From "202404", fields 84, 79, 108 and 113 are added.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 84, kubun1or2, errorConfigs.EA70_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1or2or3, errorConfigs.EB02_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 113, kubun1, errorConfigs.EB07, validateErrorInfoList)
                            End If
                        Next
                    Case "0201"
                        For Each dataRecord As String() In targetGroup.RecordList
                            If (String.Compare(teikyoNengetsu, "200904") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_15, validateErrorInfoList)
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubunBlank0or1, errorConfigs.EA23, validateErrorInfoList)
                        Next
                    Case "0301"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_19, validateErrorInfoList)
                            ' Field 33 uses kubun1 here, while the J61 forms use blank, 0 or 1.
                            ' Through the common check both accept the same values.
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubun1, errorConfigs.EA23, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_09
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    ' The K tables for field 75 differ from the J ones: from
                                    ' "202104" they are 1, 2, 3, 4, 5, 7, and from "201804" 1, 2,
                                    ' 4, 5, 6. So 6 is accepted at "201904" but reported at
                                    ' "202204", and 7 the other way round.
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "5", "7"}, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "4", "5", "6"}, validate, validateErrorInfoList)
                                End If

                                ' Field 79 goes from only 1 (EA80_01, from "201804" up to before
                                ' "202404") to 1 to 6 (EA80_02, from "202404").
                                If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1, errorConfigs.EA80_01, validateErrorInfoList)
                                End If
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 100, kubun1, errorConfigs.EA94, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 102, kubun1, errorConfigs.EA96, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 104, kubun1, errorConfigs.EA97, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 112, kubun1or2or3, errorConfigs.EB06, validateErrorInfoList)
                            End If
                        Next
                    Case "0401"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_20, validateErrorInfoList)
                            psbValidateCodeValueCommon(dataRecord, "02", 33, kubun1, errorConfigs.EA23, validateErrorInfoList)
                            ' Field 79 follows the same two-band split for form 0401.
                            If (String.Compare(teikyoNengetsu, "201804") >= 0 AndAlso
                                String.Compare(teikyoNengetsu, "202404") < 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1, errorConfigs.EA80_01, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                            End If
                        Next
                    Case "0501"
                        For Each dataRecord As String() In targetGroup.RecordList
                            psbValidateCodeValueCommon(dataRecord, "02", 37, kubun8, errorConfigs.EA14_21, validateErrorInfoList)
                            ' Field 35 accepts 1 or 2 in every month.
                            psbValidateCodeValueCommon(dataRecord, "02", 35, kubun1or2, errorConfigs.EA30_03, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                Dim validate As ErrorConfig = errorConfigs.EA71_08
                                If (String.Compare(teikyoNengetsu, "202104") >= 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "3", "4", "5", "7"}, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueCommon(dataRecord, "02", 75, New String() {"1", "2", "4", "5", "6"}, validate, validateErrorInfoList)
                                End If

                                If (String.Compare(teikyoNengetsu, "202404") < 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1, errorConfigs.EA80_01, validateErrorInfoList)
                                End If
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 100, kubun1, errorConfigs.EA94, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 102, kubun1, errorConfigs.EA96, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 104, kubun1, errorConfigs.EA97, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 108, kubun1, errorConfigs.EB02_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 112, kubun1or2or3, errorConfigs.EB06, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 114, kubun1, errorConfigs.EB08, validateErrorInfoList)
                            End If
                        Next
                    Case "0601"
                        For Each dataRecord As String() In targetGroup.RecordList
                            ' Field 46 of form 0601 has three paths. From "202404", the common
                            ' check with EA91_02. Before that, with EA24_04: if the month is at
                            ' least "201804" and field 24 holds a non-zero number, the common
                            ' check lets blank or 0 pass; otherwise the stricter
                            ' psbValidateCodeValueSanteiNissu requires exactly "1". Example:
                            ' "201904" with field 24 = "3" and a blank field 46 passes; with field
                            ' 24 blank it is reported.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, errorConfigs.EA91_02, validateErrorInfoList)
                            Else
                                Dim validate As ErrorConfig = errorConfigs.EA24_04
                                ' Field 24 is tested for blank before CLng, and AndAlso stops at
                                ' the first False, so CLng only receives non-empty text.
                                If (String.Compare(teikyoNengetsu, "201804") >= 0 AndAlso
                                    Not String.IsNullOrEmpty(dataRecord(24)) AndAlso
                                    CLng(dataRecord(24)) <> 0) Then
                                    psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, validate, validateErrorInfoList)
                                Else
                                    psbValidateCodeValueSanteiNissu(dataRecord, "02", 46, kubun1, validate, validateErrorInfoList)
                                End If
                            End If
                            If (String.Compare(teikyoNengetsu, "201804") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 71, kubun1, errorConfigs.EA62, validateErrorInfoList)
                            End If
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 105, kubun1or2, errorConfigs.EA98, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 106, kubun1, errorConfigs.EA99, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 107, kubun1, errorConfigs.EB01, validateErrorInfoList)
                            End If
                        Next
                    Case "0701"
                        For Each dataRecord As String() In targetGroup.RecordList
                            Dim validate As ErrorConfig
                            ' Only the error config for field 46 changes at "202404". The allowed
                            ' value stays 1 and the common check applies in both cases.
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                validate = errorConfigs.EA91_03
                            Else
                                validate = errorConfigs.EA24_07
                            End If
                            psbValidateCodeValueCommon(dataRecord, "02", 46, kubun1, validate, validateErrorInfoList)
                            If (String.Compare(teikyoNengetsu, "202404") >= 0) Then
                                psbValidateCodeValueCommon(dataRecord, "02", 79, kubun1or2or3or4or5or6, errorConfigs.EA80_02, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 105, kubun1or2, errorConfigs.EA98, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 106, kubun1, errorConfigs.EA99, validateErrorInfoList)
                                psbValidateCodeValueCommon(dataRecord, "02", 107, kubun1, errorConfigs.EB01, validateErrorInfoList)
                            End If
                        Next
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' コード表のチェック基底処理
    ''' </summary>
    ''' <param name="dataRecord">検証するデータレコード</param>
    ''' <param name="targetRecordType">検証するデータレコードの参照番号</param>
    ''' <param name="targetIndex">検証するデータインデックス</param>
    ''' <param name="validateArray">検証するコード表の値配列</param>
    ''' <param name="targetErrorConfig">エラーコード</param>
    ''' <param name="validateErrorInfoList">エラーリスト</param>
    ''' <remarks>値が、コード表に存在しない場合にエラーとする</remarks>
    Private Sub psbValidateCodeValueCommon(ByVal dataRecord As String(),
                                           ByVal targetRecordType As String,
                                           ByVal targetIndex As Integer,
                                           ByVal validateArray As String(),
                                           ByVal targetErrorConfig As ErrorConfig,
                                           ByVal validateErrorInfoList As List(Of ValidateErrorInfo))
        '指定のレコード種別番号として、チェックを実行
        If (targetRecordType.Equals(dataRecord(3))) Then
            '指定されたインデックスの値を取得
            Dim targetValue As String = dataRecord(targetIndex)
            ' The flag starts as no error, so a blank or zero value, or a record of another type,
            ' is never reported.
            Dim isError As Boolean = False
            ' Blank and zero always pass before the table is consulted, and AndAlso keeps CLng
            ' away from an empty string. The zero test is numeric, so "0" and "00" both pass. The
            ' table match below is textual, however, so "01" is non-zero and also differs from
            ' "1", and it is reported.
            If Not String.IsNullOrEmpty(targetValue) AndAlso
               CLng(targetValue) <> 0 Then
                '値がある かつ 0以外の場合に指定された配列内に存在するかチェック
                isError = True
                ' The loop clears the flag on any exact match and keeps going, so duplicate
                ' entries in validateArray are harmless. An empty array would report every
                ' non-zero value.
                For Each validateValue As String In validateArray
                    If (validateValue.Equals(targetValue)) Then
                        isError = False
                    End If
                Next
            End If
            ' The error is attached to the checked field index, so one call gives at most one
            ' entry, for one field of one record.
            If (isError) Then
                'エラーの場合は追加
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                           targetErrorConfig,
                                                           dataRecord,
                                                           targetIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' サービス内容のチェック処理
    ''' </summary>
    ''' <param name="dataRecord">検証するデータレコード</param>
    ''' <param name="yoshikiShubetsuNo">様式種別番号</param>
    ''' <param name="targetErrorConfig">エラーコード</param>
    ''' <param name="validateErrorInfoList">エラーリスト</param>
    Private Sub psbValidateServiceNaiyo(ByVal dataRecord As String(),
                                        ByVal yoshikiShubetsuNo As String,
                                        ByVal targetErrorConfig As ErrorConfig,
                                        ByVal validateErrorInfoList As List(Of ValidateErrorInfo))
        ' The check applies only to "02" records, and field 12 is the service code it examines.
        If ("02".Equals(dataRecord(3))) Then
            Dim shikibetsuBango As String = dataRecord(12)
            ' A blank or numerically zero code ends the check without error. A code that CLng
            ' cannot convert raises InvalidCastException, which is caught, so the text comparison
            ' below still runs on that code.
            Try
                If (String.IsNullOrEmpty(shikibetsuBango) OrElse CLng(shikibetsuBango) = 0) Then
                    'データに存在しない場合は、なにもしない
                    Return
                End If
            Catch ex As InvalidCastException
                '数値変換できない場合はString値として比較を行う
            End Try
            ' Only forms 0101 and 1901 have rules here. Any other form number adds nothing, even
            ' when a code is present.
            Select Case yoshikiShubetsuNo
                ' The code must begin with "11" and must not equal "110908". Example: "111234"
                ' passes, while "110908" and "121234" are reported with the given config at index
                ' 12. Only the first two characters are tested, so a non-numeric code such as
                ' "11ABCD" also passes.
                Case "0101"
                    '11から始まるもの（110908を除く）
                    If ("11".Equals(shikibetsuBango.Substring(0, 2)) AndAlso
                        Not "110908".Equals(shikibetsuBango)) Then
                        Return
                    End If
                    'それ以外の場合は、エラーとする
                    validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                               targetErrorConfig,
                                                               dataRecord,
                                                               12)
                ' This is the same rule with prefix "15" and the excluded code "150908".
                Case "1901"
                    '15から始まるもの（150908を除く）
                    If ("15".Equals(shikibetsuBango.Substring(0, 2)) AndAlso
                        Not "150908".Equals(shikibetsuBango)) Then
                        Return
                    End If
                    'それ以外の場合は、エラーとする
                    validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                               targetErrorConfig,
                                                               dataRecord,
                                                               12)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' 算定日数コード表のチェック基底処理
    ''' </summary>
    ''' <param name="dataRecord">検証するデータレコード</param>
    ''' <param name="targetRecordType">検証するデータレコードの参照番号</param>
    ''' <param name="targetIndex">検証するデータインデックス</param>
    ''' <param name="validateArray">検証するコード表の値配列</param>
    ''' <param name="targetErrorConfig">エラーコード</param>
    ''' <param name="validateErrorInfoList">エラーリスト</param>
    Private Sub psbValidateCodeValueSanteiNissu(ByVal dataRecord As String(),
                                                ByVal targetRecordType As String,
                                                ByVal targetIndex As Integer,
                                                ByVal validateArray As String(),
                                                ByVal targetErrorConfig As ErrorConfig,
                                                ByVal validateErrorInfoList As List(Of ValidateErrorInfo))
        '指定のレコード種別番号として、チェックを実行
        If (targetRecordType.Equals(dataRecord(3))) Then
            '指定されたインデックスの値を取得
            Dim targetValue As String = dataRecord(targetIndex)
            ' Unlike psbValidateCodeValueCommon, there is no blank or zero exemption. The flag is
            ' set to error and cleared only by an exact match, so with {"1"} a blank, "0" or "01"
            ' field is reported. No CLng conversion happens here, so non-numeric text is just
            ' reported.
            Dim isError As Boolean = False
            '値が指定された配列内に存在するかチェック
            isError = True
            ' Every table entry is compared. A field value of Nothing never equals an entry, so it
            ' is reported too.
            For Each validateValue As String In validateArray
                If (validateValue.Equals(targetValue)) Then
                    isError = False
                End If
            Next
            ' Errors are reported at the checked index, the same way as in the common check.
            If (isError) Then
                'エラーの場合は追加
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList,
                                                           targetErrorConfig,
                                                           dataRecord,
                                                           targetIndex)
            End If
        End If
    End Sub
#End Region

End Class
