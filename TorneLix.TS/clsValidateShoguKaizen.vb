' Checks groups of claim records, each held as a String array of fixed columns, against the
' ShoguKaizen subsidy rules, and adds each problem to validateErrorInfoList through
' clsValidateCommon. gsbValidateAllGroup filters groups by provision month and work mode. It
' stores the mode in WorkMode for the later format check, then routes each group to a claim path
' or a statement path by its change info id. Cached predicate delegates split a group by columns
' 2, 3 and 7. Statement checks query the DefaultView of ShoguKaizenSetting and reset its RowFilter
' before each lookup. Errors, validateErrorInfoList and ShoguKaizenSetting must be assigned before
' validating.
Imports System.Text
Public Class clsValidateShoguKaizen
    Public Event ShoguKaizenValidating(ByVal sender As Object, ByVal e As System.EventArgs)

#Region " Memvers "
    ''' <summary>
    ''' Source of the TS0xx error definitions; each ErrorInfo is a message template that
    ''' String.Format or clsValidateCommon fills in before the error is stored.
    ''' </summary>
    Private errorConfigList As New ErrorConfigList
    ''' <summary>
    ''' Shared helper that formats messages, looks up column, record and service type names,
    ''' converts dates and adds entries to validateErrorInfoList.
    ''' </summary>
    Private validateCommon As New clsValidateCommon

    ''' <summary>
    ''' Delegates are built once per instance so List.FindAll can reuse them; both compare column 2
    ''' with the claim change info ids and column 3 with "01" or "02".
    ''' </summary>
    Private funcIsSeikyushoKihonRecord As System.Predicate(Of String()) = AddressOf pfnIsSeikyushoKihonRecord
    Private funcIsSeikyushoMeisaiRecord As System.Predicate(Of String()) = AddressOf pfnIsSeikyushoMeisaiRecord

    ''' <summary>
    ''' These two split the "02" claim records by whether column 7 equals "3", so every such record
    ''' lands in exactly one list and the two counts add up to the total.
    ''' </summary>
    Private funcIsShoguKaizenKyufuShubetsuRecord As System.Predicate(Of String()) = AddressOf pfnIsShoguKaizenKyufuShubetsuRecord
    Private funcIsNotShoguKaizenKyufuShubetsuRecord As System.Predicate(Of String()) = AddressOf pfnIsNotShoguKaizenKyufuShubetsuRecord

    ''' <summary>
    ''' These select statement records of type "04" and type "06"; the existence and amount checks
    ''' pair them by the code in column 8.
    ''' </summary>
    Private funcIsMeisaishoShukeiRecord As System.Predicate(Of String()) = AddressOf pfnIsMeisaishoShukeiRecord
    Private funcIsMeisaishoShoguKaizenRecord As System.Predicate(Of String()) = AddressOf pfnIsMeisaishoShoguKaizenRecord
#End Region

#Region " Properties "
    ''' <summary> 検証設定データ </summary>
    Public Property ValidateSettingData As dstValidate
    ''' <summary> エラー情報 </summary>
    Public Property Errors As dstError.ErrorsDataTable
    ''' <summary> 業務区分 </summary>
    Public Property WorkMode As WorkMode
    ''' <summary> 処遇改善交付金設定 </summary>
    Public Property ShoguKaizenSetting As dstShoguKaizen.ShoguKaizenSettingDataTable
    ''' <summary> 検証結果情報 </summary>
    Public Property validateErrorInfoList As List(Of ValidateErrorInfo)

#End Region

#Region " Validate "

    ''' <summary>
    ''' 全グループに対して整合性チェックを行います。　
    ''' </summary>
    ''' <param name="allGroupInfoDictionary"> 全グループ情報リスト </param>
    ''' <remarks> 
    ''' 01：請求情報（J111）　04：請求情報（J211）
    ''' 02：請求明細情報（J121）06：請求明細情報（J221）
    ''' 0X：サービス種類別費用等　
    ''' </remarks>
    Public Sub gsbValidateAllGroup(ByVal allGroupInfoDictionary As Dictionary(Of String, ConnectRecordInfo))

        ' Dictionary keys are not used, because each group carries its own change info id and
        ' provision month. Groups outside 200910–201203 are skipped by a string comparison, which
        ' orders six-digit yyyyMM text by date, so "201005" passes and "201204" does not.
        For Each targetGroupInfo As ConnectRecordInfo In allGroupInfoDictionary.Values
            ' 2009/10（200910）から2012/03（201203）までのデータに対して、チェック処理を行う
            If targetGroupInfo.TeikyoDate >= "200910" AndAlso "201203" >= targetGroupInfo.TeikyoDate Then
                ' WorkMode is instance state and is set here for each group before
                ' psbValidateGroup runs, because psbValidateFormat reads it to choose between the
                ' TS032 check and the required-column check; without this step the previous
                ' group's mode would be used.
                Me.WorkMode = pfnGetWorkMode(targetGroupInfo.ChangeInfoId)
                ' 業務区分判定処理
                If Me.WorkMode = WorkMode.J OrElse Me.WorkMode = WorkMode.K Then
                    ' Only J and K groups are checked; L groups and unknown ids are skipped.
                    ' psbValidateGroup sends J111, J211 and K111 groups to the claim checks and
                    ' J121, J131, J221 and K121 groups to the statement checks. In the claim path,
                    ' when no "02" record has "3" in column 7, only the required columns are
                    ' checked. When such records are mixed with others, the format check runs
                    ' first. In both of those latter cases the "3" records then go through the
                    ' numbering and duplicate checks.
                    psbValidateGroup(targetGroupInfo)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' １つのグループに対してチェックを行います
    ''' </summary>
    ''' <param name="groupInfo"> グループ情報 </param>
    ''' <remarks> </remarks>
    Private Sub psbValidateGroup(ByVal groupInfo As ConnectRecordInfo)
        ' -----------------------------------------------
        ' グループの単票情報リストを取得
        Dim groupRecordList As List(Of String()) = groupInfo.ReferenceRecordDataList
        ' -----------------------------------------------
        '請求グループの場合
        If Me.pfnIsSeikyusho(groupInfo.ChangeInfoId) Then
            '請求グループチェック
            psbValidateSeikyushoGroup(groupRecordList)

            '明細書グループの場合
        ElseIf Me.pfnIsMeisaisho(groupInfo.ChangeInfoId) Then
            '明細書グループチェック
            psbValidateMeisaishoGroup(groupRecordList)
        End If
    End Sub

    ''' <summary>
    ''' 請求グループのチェックを行う
    ''' </summary>
    ''' <param name="groupRecordList"> グループ単票情報 </param>
    Private Sub psbValidateSeikyushoGroup(ByVal groupRecordList As List(Of String()))
        ' 請求単位（J111/J211）のレコードリスト
        Dim seikyushoKihonRecords As List(Of String()) = groupRecordList.FindAll(funcIsSeikyushoKihonRecord)
        ' 請求（J111/J211）明細単位のレコードリスト
        Dim seikyushoMeisaiRecords As List(Of String()) = groupRecordList.FindAll(funcIsSeikyushoMeisaiRecord)
        ' 処遇改善（J111/J211）明細単位のレコードリスト
        Dim seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu As List(Of String()) = seikyushoMeisaiRecords.FindAll(funcIsShoguKaizenKyufuShubetsuRecord)
        ' 処遇改善以外（J111/J211）明細単位のレコードリスト
        Dim seikyushoMeisaiRecordsNotShoguKaizenKyufuShubetsu As List(Of String()) = seikyushoMeisaiRecords.FindAll(funcIsNotShoguKaizenKyufuShubetsuRecord)
        ' 明細レコードが全て処遇改善のレコードであるか
        Dim isAllMeisaiRecordsShoguKaizenKyufuShubetsu As Boolean = seikyushoMeisaiRecords.Count = seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu.Count
        ' 処遇改善のレコードが0件であるか
        Dim is0MeisaiRecordsShoguKaizenKyufuShubetsu As Boolean = seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu.Count = 0

        ' 処遇改善のレコードが無い場合
        If is0MeisaiRecordsShoguKaizenKyufuShubetsu Then
            ' 必須チェック（明細書（J121/J221）　必須チェック（条件付き）で該当情報ありの項目のレコードが存在しない場合）
            psbValidateRequiredColumns(seikyushoKihonRecords)

            '処遇改善のレコードとそれ以外のレコードが混在する場合
        ElseIf Not isAllMeisaiRecordsShoguKaizenKyufuShubetsu AndAlso Not is0MeisaiRecordsShoguKaizenKyufuShubetsu Then

            ' フォーマットチェック
            psbValidateFormat(seikyushoKihonRecords, seikyushoMeisaiRecordsNotShoguKaizenKyufuShubetsu)
            '行政区域番号チェック
            psbValidateTodofukenNumberOfSeikyusho(seikyushoKihonRecords, seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu)
            ' 重複レコードチェック　明細書（J121/J221）
            psbValidateDeplicate(seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu)

            '処遇改善のレコードが全てを占める場合
        ElseIf isAllMeisaiRecordsShoguKaizenKyufuShubetsu Then
            '行政区域番号チェック
            psbValidateTodofukenNumberOfSeikyusho(seikyushoKihonRecords, seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu)
            ' 重複レコードチェック　明細書（J121/J221）
            psbValidateDeplicate(seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu)
        End If
    End Sub

    ''' <summary>
    ''' 明細書グループのチェックを行う
    ''' </summary>
    ''' <param name="groupRecordList"> グループ単票情報 </param>
    Private Sub psbValidateMeisaishoGroup(ByVal groupRecordList As List(Of String()))
        ' 明細書（J121/J221）種類コード=「04:サービス種類別集計情報」のレコードリスト
        Dim meisaishoShukeiRecords As List(Of String()) = groupRecordList.FindAll(funcIsMeisaishoShukeiRecord)
        ' 明細書（J121/J221）種類コード=「06:処遇改善明細」のレコードリスト
        Dim meisaishoShoguKaizenRecords As List(Of String()) = groupRecordList.FindAll(funcIsMeisaishoShoguKaizenRecord)

        ' 行政区域番号チェック
        psbValidateTodofukenNumberOfMeisaisho(meisaishoShoguKaizenRecords)
        ' 重複レコードチェック　明細書（J121/J221）
        psbValidateDeplicate(meisaishoShoguKaizenRecords)

        ' Reads the row count of the Errors table rather than of validateErrorInfoList, so the
        ' existence and amount checks below run only while that table is empty.
        Dim validateErrorCount As Integer = Me.Errors.Count
        ' 絶対に存在しなければならないサービス種類コードについて、対応するレコードが存在することをチェックする
        If validateErrorCount <= 0 Then
            ' pfnValidateExistShoguKaizenRecord returns True when a required "06" record is
            ' missing or an extra one exists, and then the amount check is skipped, so amounts are
            ' compared only after the "04" and "06" codes line up.
            If pfnValidateExistShoguKaizenRecord(meisaishoShukeiRecords, meisaishoShoguKaizenRecords, groupRecordList) Then
            Else
                ' 金額の検証処理を行う
                psbValidateMoney(meisaishoShukeiRecords, meisaishoShoguKaizenRecords)
            End If
        End If
    End Sub

    ''' <summary>
    ''' フォーマットチェック
    ''' </summary>
    ''' <param name="seikyushoKihonRecords"></param>
    ''' <param name="seikyushoMeisaiRecordsNotShoguKaizenKyufuShubetsu"></param>
    Private Sub psbValidateFormat(ByVal seikyushoKihonRecords As List(Of String()), ByVal seikyushoMeisaiRecordsNotShoguKaizenKyufuShubetsu As List(Of String()))

        ' 処理モードが受付の場合
        If WorkMode = WorkMode.J Then
            ' 請求（J111/J211）明細のレコード数分繰り返す
            For Each seikyushoMeisai As String() In seikyushoMeisaiRecordsNotShoguKaizenKyufuShubetsu
                ' エラー内容の表示を生成する
                Dim errorInfo As String = validateCommon.gfnReplaceErrorInfoRowColumnValue(errorConfigList.TS032.ErrorInfo, seikyushoMeisai, 7)
                ' エラー対象項目の項目名、値設定項目の項目名を作成する
                Dim columnValue As New Dictionary(Of String, String)
                ' Each error is keyed by the column 7 name together with its value. In work mode J
                ' every "02" claim record whose column 7 is not "3" gets one TS032 entry; in any
                ' other mode the required-column check on the "01" records runs instead.
                columnValue.Add(validateCommon.gfnGetColumnName(seikyushoMeisai, 7), seikyushoMeisai(7))
                ' エラーリストに追加
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList _
                                                         , errorConfigList.TS032, errorInfo, columnValue, seikyushoMeisai)
            Next
        Else

            ' 必須チェック
            psbValidateRequiredColumns(seikyushoKihonRecords)
        End If
    End Sub

    ''' <summary>
    ''' 必須チェック（明細書（J121/J221）　必須チェック（条件付き）で該当情報ありの項目のレコードが存在しない場合）
    ''' </summary>
    ''' <param name="seikyushoKihonRecords"> 請求情報（J111/J211）レコード </param>
    Private Sub psbValidateRequiredColumns(ByVal seikyushoKihonRecords As List(Of String()))
        ' 必須チェックを実行するインデックス（請求情報（J111/J211）レコード）
        Dim checkColumnOrdinals() As Integer = {
            8,
            9,
            10,
            11,
            13,
            19,
            23
        }
        '　必須チェック（明細書（J121/J221）　必須チェック（条件付き）で該当情報ありの項目のレコードが存在しない場合）
        For Each seikyushoKihonRecord As String() In seikyushoKihonRecords
            ' Each listed column of each "01" record is checked, so one record can yield up to
            ' seven TS025 errors. Only the empty string counts as missing: String.Empty.Equals
            ' returns False for Nothing, so a Nothing cell is not reported. A record shorter than
            ' 24 columns throws IndexOutOfRangeException.
            For Each checkColumnOrdinal As Integer In checkColumnOrdinals
                '値が未設定の場合
                If String.Empty.Equals(seikyushoKihonRecord(checkColumnOrdinal)) Then
                    ' 単項目エラーをリストに追加
                    validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList _
                                                            , errorConfigList.TS025, seikyushoKihonRecord, checkColumnOrdinal)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' 行政区域番号チェック　請求情報（J111/J211）
    ''' </summary>
    ''' <param name="seikyushoKihonRecords"> 請求情報（J111/J211）レコード </param>
    Private Sub psbValidateTodofukenNumberOfSeikyusho(ByVal seikyushoKihonRecords As List(Of String()), ByVal seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu As List(Of String()))
        ' 事業者（施設）番号の行政区域番号が正しいかチェックする（請求情報（J111/J211））
        Dim require3Meisai_IndexList As List(Of String()) = pfnIsWrongTodofukenNumber(seikyushoKihonRecords, 5)
        ' 事業者（施設）番号の行政区域番号が正しいかチェックする（処遇改善明細）
        Dim require4Meisai_IndexList As List(Of String()) = pfnIsWrongTodofukenNumber(seikyushoMeisaiRecordsShoguKaizenKyufuShubetsu, 5)
    End Sub

    ''' <summary>
    ''' 行政区域番号チェック　明細書（J121/J221）
    ''' </summary>
    ''' <param name="meisaishoShoguKaizenRecords"> 明細書（J121/J221）種類コード=「06:処遇改善明細」のレコードリスト </param>
    Private Sub psbValidateTodofukenNumberOfMeisaisho(ByVal meisaishoShoguKaizenRecords As List(Of String()))
        ' 事業者（施設）番号の行政区域番号が正しいか
        Dim require4Meisai_IndexList As List(Of String()) = pfnIsWrongTodofukenNumber(meisaishoShoguKaizenRecords, 9)
    End Sub

    ''' <summary>
    ''' 事業者（施設）番号の行政区域番号が正しいかチェックし、不正の場合、合算キーのインデックスリストを返却します
    ''' </summary>
    ''' <param name="values"> 単票レコード情報リスト </param>
    ''' <param name="todofukenColumnOrdinal"> 行政区域インデックス </param>
    ''' <returns> 不正の場合、合算キーのインデックスリスト </returns>
    Private Function pfnIsWrongTodofukenNumber(ByVal values As List(Of String()), ByVal todofukenColumnOrdinal As Integer) As List(Of String())
        ' 事業者（施設）番号の行政区域番号が正しくない単票のリスト
        Dim isWrongTodofukenIndexList As New List(Of String())
        For Each value As String() In values
            ' value(6) needs at least three characters; a shorter value makes Substring throw
            ' ArgumentOutOfRangeException.
            Dim moriTodofuken As String = value(6).Substring(2, 1)
        Next
        Return isWrongTodofukenIndexList

    End Function

    ''' <summary>
    ''' 重複レコードチェック
    ''' </summary>
    ''' <param name="value">  </param>
    Private Sub psbValidateDeplicate(ByVal value As List(Of String()))
        ' 重複レコードの関連インデックスのリスト
        Dim duplicateIndexList As List(Of String()) = pfnGetIndexListOfDuplicateServiceShuruiCode(value)
        If duplicateIndexList.Count > 0 Then

            ' Every record returned is a second or later occurrence of a code, so three records
            ' with code "11" give two TS034 errors, and the first occurrence is never reported
            ' itself.
            For Each duplicateIndex As String() In duplicateIndexList
                ' Column 1 fills the first slot of the TS034 template, followed by the record
                ' name, the code from column 8 and its display name, which is looked up from that
                ' code and the change info id in column 2.
                Dim changeInfoNo As String = duplicateIndex(1)
                Dim recordName As String = validateCommon.gfnGetRecordName(duplicateIndex)

                Dim serviceShuruiCodeForDisplay As String = duplicateIndex(8)
                Dim serviceShuruiCodeMeiForDisplay As String = validateCommon.gfnGetServiceShuruiMei(serviceShuruiCodeForDisplay, duplicateIndex(2))
                '単項目エラーをリストに追加
                '  重複レコード（サービス種類コードが重複している場合）が存在しています。
                Dim errorInfo As String = String.Format(errorConfigList.TS034.ErrorInfo, changeInfoNo, recordName, serviceShuruiCodeForDisplay, serviceShuruiCodeMeiForDisplay)

                ' エラー対象項目の項目名、値設定項目の項目名を作成する
                Dim errorColumnValues As New Dictionary(Of String, String)
                ' The error is keyed by the name of column 8 so the entry points at the service
                ' type code field of the repeated record.
                errorColumnValues.Add(validateCommon.gfnGetColumnName(duplicateIndex, 8), serviceShuruiCodeForDisplay)
                validateCommon.gsbAddValidateErrorInfo(
                    validateErrorInfoList _
                  , errorConfigList.TS034, errorInfo, errorColumnValues, duplicateIndex)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 合算キーが重複しているレコードのインデックスのリストを返却します
    ''' </summary>
    ''' <param name="values"> 検証対象レコードリスト </param>
    ''' <returns> 重複しているレコードのインデックスのリスト </returns>
    Private Function pfnGetIndexListOfDuplicateServiceShuruiCode(ByVal values As List(Of String())) As List(Of String())
        ' 重複している単票情報
        Dim duplicateList As New List(Of String())
        ' サービス種類コードのリスト
        Dim serviceShuruiCodeList As New List(Of String)
        ' Scans in list order and keeps the codes already seen in a List, so each Contains is
        ' linear and the whole scan is quadratic in the record count. For codes 11, 21, 11, 11 the
        ' result holds the third and fourth records; an empty input returns an empty list.
        For Each value As String() In values
            ' サービス種類コードが既存の場合、重複とみなす
            If serviceShuruiCodeList.Contains(value(8)) Then
                duplicateList.Add(value)
            Else
                serviceShuruiCodeList.Add(value(8))
            End If
        Next
        Return duplicateList
    End Function

    ''' <summary>
    ''' 処遇改善交付金の対象となるサービス種類について、処遇改善明細のレコードが存在するかの検証処理を行います。
    ''' </summary>
    ''' <param name="meisaishoShukeiRecords"> 明細書（J121/J221）「サービス種類別集計情報」:04レコードリスト </param>
    ''' <param name="meisaishoShoguKaizenRecords"> 明細書（J121/J221）「処遇改善明細」:06レコードリスト </param>
    ''' <param name="groupRecordList"> グループ単票情報 </param>
    ''' <returns></returns>
    ''' <remarks> </remarks>
    Private Function pfnValidateExistShoguKaizenRecord(ByVal meisaishoShukeiRecords As List(Of String()), ByVal meisaishoShoguKaizenRecords As List(Of String()), ByVal groupRecordList As List(Of String())) As Boolean
        ' 見つかるべきデータリスト辞書
        Dim seachedMustDataDictionary As SortedDictionary(Of String, String()) = pfnGetServiceShuruiCodeDictionary(meisaishoShukeiRecords)
        ' 見つかったデータの辞書
        Dim seachedDictionary As SortedDictionary(Of String, String()) = pfnGetServiceShuruiCodeDictionary(meisaishoShoguKaizenRecords)
        '  見つからなかったデータの情報
        Dim mustNotExistInfoList As New StringBuilder
        '  見つからなかったデータの項目名と値の辞書
        Dim mustNotExistRecordColumnValuesOfDictionary As New Dictionary(Of String, String)
        'データが見つかっていない時のエラー対象レコード
        Dim foundRecordNotExist As String() = Nothing
        ' 同一項目に複数のサービス種類コードが設定されたか
        Dim isDuplicate As Boolean = False
        ' Required codes come from the "04" records and are visited in ascending order of the
        ' default string comparer. That order sets the order of names in the TS035 message and
        ' decides which record ends up in foundRecordNotExist.
        For Each mustExistServiceShuruiCode As String In seachedMustDataDictionary.Keys
            ' The rate lookup uses the "04" record's provision month (column 4) and code. A code
            ' without a rate is skipped entirely: it is neither reported as missing nor removed
            ' from seachedDictionary, so a "06" record for it is later reported as extra by TS036.
            Dim koufuRitsu = pfnGetKoufuRitsu(seachedMustDataDictionary(mustExistServiceShuruiCode))
            '  交付率が取得できた場合
            If koufuRitsu.HasValue = True Then
                ' 処遇改善明細にキーが存在した場合
                If seachedDictionary.ContainsKey(mustExistServiceShuruiCode) Then
                    ' 適用開始年月チェック
                    Dim mustExistRecord As String() = seachedDictionary(mustExistServiceShuruiCode)
                    ' The provision month comes from the matched "06" record. From 201010 on, that
                    ' record is also checked against the latest setting row that applies, and
                    ' earlier months skip this check. Months compare as text, which orders
                    ' six-digit yyyyMM values by date.
                    Dim teikyoDate As String = mustExistRecord(4)
                    If teikyoDate.CompareTo("201010") >= 0 Then
                        Dim tekiyouKaishiNengetsuColumn As String = Me.ShoguKaizenSetting.TekiyouKaishiNengetsuColumn.ColumnName
                        Dim serviceShuruiCodeColumn As String = Me.ShoguKaizenSetting.ServiceShuruiCodeColumn.ColumnName
                        Dim koufuJyoutaiColumn As String = Me.ShoguKaizenSetting.KoufuJyoutaiColumn.ColumnName
                        ' Selects setting rows for this code whose start month is on or before the
                        ' provision month and whose state column holds 有り; the values are joined
                        ' into the filter text as quoted literals.
                        Dim filterString As String = serviceShuruiCodeColumn & " = '" & mustExistServiceShuruiCode & "' AND " & tekiyouKaishiNengetsuColumn & " <= '" & teikyoDate & "' AND " & koufuJyoutaiColumn & " = '有り'"
                        With Me.ShoguKaizenSetting.DefaultView
                            ' The RowFilter stays on the shared DefaultView after this block;
                            ' pfnGetKoufuRitsu sets its own filter before reading, so neither
                            ' lookup depends on the other's filter.
                            .RowFilter = filterString
                            ' ToTable copies the filtered rows, and Select keeps those carrying
                            ' the maximum start month; indexing (0) throws
                            ' IndexOutOfRangeException when no row passes the filter.
                            Dim maxTekiyouKaishiNengetsu As String = .ToTable.Select(tekiyouKaishiNengetsuColumn & " = MAX( " & tekiyouKaishiNengetsuColumn & ")")(0)(tekiyouKaishiNengetsuColumn).ToString()
                            ' Example: provision month 201011 with 有り rows starting 200910 and
                            ' 201004 gives a maximum of 201004, which is before 201010, so TS050
                            ' is raised; a row starting 201010 would clear it.
                            If maxTekiyouKaishiNengetsu.CompareTo("201010") < 0 Then
                                ' The start month is shown in the WarekiDateFormat.ggym form, both
                                ' in the message and in the error column map.
                                Dim wareki As String = validateCommon.gfnConvertToWareki(maxTekiyouKaishiNengetsu, "yyyyMM", WarekiDateFormat.ggym)

                                ' エラー対象項目の項目名、値設定項目の項目名を作成する
                                Dim errorColumnValues As New Dictionary(Of String, String)
                                errorColumnValues.Add("適用開始年月", wareki)
                                ' TS050 takes column 1 of the "06" record and the converted month.
                                Dim formattedError As String = String.Format(errorConfigList.TS050.ErrorInfo, mustExistRecord(1), wareki)
                                validateCommon.gsbAddValidateErrorInfo(
                                    validateErrorInfoList,
                                    errorConfigList.TS050, formattedError, errorColumnValues, mustExistRecord
                                    )
                            End If
                        End With
                    End If

                    '  キーが存在した場合、処遇改善明細に他のキーが無いことをチェックするため除外します
                    seachedDictionary.Remove(mustExistServiceShuruiCode)
                Else

                    ' 「NOT EXISTS」メッセージのための情報収集
                    Dim notexistserviceshuruicode As String() = seachedMustDataDictionary(mustExistServiceShuruiCode)
                    If Not String.IsNullOrEmpty(mustNotExistInfoList.ToString) Then
                        mustNotExistInfoList.Append(vbCrLf)
                    End If
                    Dim serviceShuruiCodeForDisplay As String = mustExistServiceShuruiCode
                    Dim serviceShuruiCodeMeiForDisplay As String = validateCommon.gfnGetServiceShuruiMei(serviceShuruiCodeForDisplay, notexistserviceshuruicode(2))
                    mustNotExistInfoList.Append("　").Append(serviceShuruiCodeForDisplay).Append("：").Append(serviceShuruiCodeMeiForDisplay)


                    ' This is overwritten for each missing code, so after the loop it holds the
                    ' "04" record of the last missing code in key order; that record becomes the
                    ' error's target unless it is replaced below.
                    foundRecordNotExist = notexistserviceshuruicode
                    ' All missing codes are grouped under the column 8 name. A second missing code
                    ' under the same name is appended with ", " and sets isDuplicate, so codes 11
                    ' and 21 end up as "11, 21".
                    Dim columnName As String = validateCommon.gfnGetColumnName(notexistserviceshuruicode, 8)
                    If mustNotExistRecordColumnValuesOfDictionary.ContainsKey(columnName) Then
                        mustNotExistRecordColumnValuesOfDictionary(columnName) = mustNotExistRecordColumnValuesOfDictionary(columnName) & ", " & serviceShuruiCodeForDisplay
                        isDuplicate = True
                    Else
                        ' エラー対象項目の項目名、値設定項目の項目名を作成する
                        mustNotExistRecordColumnValuesOfDictionary.Add(columnName, serviceShuruiCodeForDisplay)
                    End If
                End If
            End If


        Next


        'データが見つからない時、
        If Not String.IsNullOrEmpty(mustNotExistInfoList.ToString) Then
            ' All missing codes go into a single TS035 error rather than one error per code.
            Dim formattedNotExistError = String.Format(errorConfigList.TS035.ErrorInfo, mustNotExistInfoList.ToString)
            Try
                ' When several codes were missing and the group's first record has type "01", that
                ' record becomes the target instead. Any exception here, such as from an empty
                ' group or a first record with fewer than four columns, is swallowed and the
                ' previous target stays.
                If isDuplicate = True AndAlso groupRecordList(0)(3) = "01" Then
                    foundRecordNotExist = groupRecordList(0)
                End If
            Catch ex As Exception
            End Try
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList _
                                                      , errorConfigList.TS035, formattedNotExistError, mustNotExistRecordColumnValuesOfDictionary, foundRecordNotExist)
        End If

        ' The entries still left are "06" codes that were not removed above, meaning codes without
        ' a matching "04" record that has a rate; each one gets its own TS036 error on column 8.
        If seachedDictionary.Count > 0 Then
            For Each otherExtractedKey As String In seachedDictionary.Keys
                Dim otherExtractedRecord As String() = seachedDictionary(otherExtractedKey)

                '  単項目エラーをリストに追加
                Dim errorInfo As String = validateCommon.gfnReplaceErrorInfoRowColumnValue(errorConfigList.TS036.ErrorInfo, otherExtractedRecord, 8)
                ' エラー対象項目の項目名、値設定項目の項目名を作成する
                Dim columnValue As New Dictionary(Of String, String)
                columnValue.Add(validateCommon.gfnGetColumnName(otherExtractedRecord, 8), otherExtractedRecord(8))
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList _
                                                       , errorConfigList.TS036, errorInfo, columnValue, otherExtractedRecord)

            Next
        End If
        ' Returns True when anything was missing or extra, and the caller then skips the amount
        ' check. With no "04" and no "06" records both sides are empty and the result is False.
        Return Not String.IsNullOrEmpty(mustNotExistInfoList.ToString) OrElse seachedDictionary.Count > 0
    End Function

    ''' <summary>
    ''' サービス種類コードをKey、単票レコード情報をValueとするディクショナリを返却します
    ''' </summary>
    ''' <param name="values"></param>
    ''' <returns> サービス種類コードをKey、単票レコード情報をValueとするディクショナリ </returns>
    Private Function pfnGetServiceShuruiCodeDictionary(ByVal values As List(Of String())) As SortedDictionary(Of String, String())
        ' Keyed by column 8; only the first record for each code is kept, and later records with
        ' the same code are ignored. An empty list yields an empty dictionary.
        Dim result As New SortedDictionary(Of String, String())
        For Each value As String() In values
            If Not result.ContainsKey(value(8)) Then
                result.Add(value(8), value)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' 交付率を取得します
    ''' </summary>
    ''' <param name="teikyoDate"> 提供年月 </param>
    ''' <param name="serviceShuruiCode"> サービス種類コード </param>
    ''' <returns> 交付率 </returns>
    ''' <remarks>   </remarks>
    Private Function pfnGetKoufuRitsu(ByVal teikyoDate As String, ByVal serviceShuruiCode As String) As Decimal?
        Dim Result As Nullable(Of Decimal)

        ' 検索条件
        Dim tekiyouKaishiNengetsuColumn As String = Me.ShoguKaizenSetting.TekiyouKaishiNengetsuColumn.ColumnName
        Dim serviceShuruiCodeColumn As String = Me.ShoguKaizenSetting.ServiceShuruiCodeColumn.ColumnName
        Dim shutaruJigyoushoServiceShuruiCodeColumn As String = Me.ShoguKaizenSetting.ShutaruJigyoushoServiceShuruiCodeColumn.ColumnName
        Dim koufuJyoutaiColumn As String = Me.ShoguKaizenSetting.KoufuJyoutaiColumn.ColumnName
        Dim careerPathColumn As String = Me.ShoguKaizenSetting.CareerPathColumn.ColumnName
        ' Filters setting rows for the code whose start month is on or before the provision month;
        ' months are compared as text inside the filter.
        Dim filterString As String = String.Format(tekiyouKaishiNengetsuColumn & " <= '{0}' AND " & serviceShuruiCodeColumn & " = '{1}'", teikyoDate, serviceShuruiCode)
        With Me.ShoguKaizenSetting.DefaultView
            ' Replaces whatever filter the shared DefaultView held, including the one left there
            ' by the start-month check.
            .RowFilter = filterString
            ' 結果を取り出し(該当する行が存在しても、Select()で０が返ることは無い)
            Dim selectRows As DataRow() = .ToTable.Select(tekiyouKaishiNengetsuColumn & " = MAX( " & tekiyouKaishiNengetsuColumn & ")")
            ' The 有り label is taken from the enum's label attribute, so it must match the text
            ' stored in the state column.
            Dim koufuJoutaiAri As String = clsLabeledEnumAttribute.GetLabel(KoufuJoutai.Ari)

            ' The latest row is used only when it is the single row with that month and its state
            ' label equals 有り; two rows sharing the latest month are treated the same as no match.
            If selectRows.Length = 1 AndAlso selectRows(0)(koufuJyoutaiColumn).ToString() = koufuJoutaiAri Then
                Dim tekyoDateMax As String = selectRows(0)(tekiyouKaishiNengetsuColumn).ToString()
                Dim careerPathTmp As String = selectRows(0)(careerPathColumn).ToString()
                Dim shutaruJigyoushoServiceShuruiCodeMax As String = selectRows(0)(shutaruJigyoushoServiceShuruiCodeColumn).ToString()
                ' キャリアパス区分を判定する
                If careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubun.Higaitou) Then
                ElseIf careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubun.Gaitou) Then
                ElseIf careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubunNew.GenzanNashi) Then
                ElseIf careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubunNew.GenzanAri_20) Then
                ElseIf careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubunNew.GenzanAri_10_CareerPathYouken) Then
                ElseIf careerPathTmp = clsLabeledEnumAttribute.GetLabel(CareerPathKubunNew.GenzanAri_10_TeiryotekiYouken) Then
                End If

            End If

        End With
        Return Result
    End Function

    ''' <summary>
    ''' 交付率を取得します
    ''' </summary>
    ''' <param name="value"> 単票レコード情報 </param>
    ''' <returns> 交付率 </returns>
    ''' <remarks>   </remarks>
    Private Function pfnGetKoufuRitsu(ByVal value As String()) As Decimal?
        ' Reads the provision month from column 4 and the service type code from column 8, the
        ' same columns used for the "04" and "06" records throughout.
        Dim teikyoDate As String = value(4)
        Dim serviceShuruiCode As String = value(8)
        Return pfnGetKoufuRitsu(teikyoDate, serviceShuruiCode)
    End Function

    ''' <summary>
    ''' 金額の検証処理を行います。
    ''' </summary>
    ''' <param name="meisaishoShukeiRecords">明細書（J121/J221）「サービス種類別集計」:04レコードリスト </param>
    ''' <param name="meisaishoShoguKaizenRecords">明細書（J121/J221）「処遇改善明細」:06レコードリスト </param>
    Private Sub psbValidateMoney(ByVal meisaishoShukeiRecords As List(Of String()), ByVal meisaishoShoguKaizenRecords As List(Of String()))
        '処遇改善明細:06レコードが存在する場合
        If meisaishoShoguKaizenRecords.Count > 0 Then
            ' Both maps are keyed by the column 8 code: one holds the summed column 14 amounts,
            ' the other the rate of the first "04" record seen for that code.
            Dim saabisuHiyouGakuOfDictionary As New Dictionary(Of String, Decimal)
            Dim koufuRitsuOfDictionary As New Dictionary(Of String, Decimal)
            ' サービス種類コードごとに総費用額を集計する
            For Each meisaishoShukeiRecord As String() In meisaishoShukeiRecords
                ' Records whose code has no rate are left out of both maps, so the matching "06"
                ' records are skipped below.
                Dim koufuRitsu As Decimal? = pfnGetKoufuRitsu(meisaishoShukeiRecord)
                ' 対象とする項目には値が設定されている場合
                If koufuRitsu.HasValue Then
                    Dim serviceShuruiCode As String = meisaishoShukeiRecord(8).ToString
                    ' Convert.ToDecimal returns 0 for Nothing but throws FormatException for an
                    ' empty or non-numeric cell. Example: two "04" records with code 11 and
                    ' amounts 60000 and 40000 sum to 100000.
                    Dim saabisuHiyou As Decimal = Convert.ToDecimal(meisaishoShukeiRecord(14))
                    ' キーが既に登録されている場合
                    If saabisuHiyouGakuOfDictionary.ContainsKey(serviceShuruiCode) Then
                        saabisuHiyouGakuOfDictionary(serviceShuruiCode) += saabisuHiyou
                    Else
                        ' キーと情報を新規追加
                        saabisuHiyouGakuOfDictionary(serviceShuruiCode) = saabisuHiyou
                        ' The rate is stored only for the first record of a code; later records of
                        ' that code add their amount but keep that first rate.
                        koufuRitsuOfDictionary(serviceShuruiCode) = koufuRitsu.Value
                    End If
                End If
            Next
            For Each meisaishoShoguKaizenRecord As String() In meisaishoShoguKaizenRecords
                'サービス種類コード
                Dim serviceShuruiCode = meisaishoShoguKaizenRecord(8).ToString
                ' A "06" code with no summed total is not compared.
                If saabisuHiyouGakuOfDictionary.ContainsKey(serviceShuruiCode) Then
                    'サービス区分合計額
                    Dim meisaishoResultGaku As Decimal = saabisuHiyouGakuOfDictionary(serviceShuruiCode)
                    'サービス種類コードごとの交付率
                    Dim koufuRitsuValue As Decimal = koufuRitsuOfDictionary(serviceShuruiCode)

                    '提供年月
                    Dim teikyoDate As String = meisaishoShoguKaizenRecord(4)
                    Dim koufuRitsuDisplay As String = ""
                    ' Sets the display format of the rate in the message: from 201010 it has two
                    ' decimals, so 4.2 shows as "4.20"; before that it has one decimal, "4.2".
                    If teikyoDate.CompareTo("201010") >= 0 Then
                        '交付率
                        koufuRitsuDisplay = koufuRitsuValue.ToString("0.00")
                    Else
                        '交付率
                        koufuRitsuDisplay = koufuRitsuValue.ToString("0.0")
                    End If
                    ' Example: a total of 123456 at rate 4.2 gives Floor(123456 × 0.042) =
                    ' Floor(5185.152) = 5185.
                    Dim seikyuGakuResult As String = pfnGetSeikyuGaku(meisaishoResultGaku, koufuRitsuValue).ToString()
                    Dim seikyuGakuValue As String = meisaishoShoguKaizenRecord(10).ToString
                    ' Both sides are compared as Long. CLng throws InvalidCastException when
                    ' column 10 is empty or not numeric, and a fractional column 10 is rounded
                    ' before the comparison.
                    If CLng(seikyuGakuResult) <> CLng(seikyuGakuValue) Then
                        Dim changeInfoNo As String = meisaishoShoguKaizenRecord(1)
                        ' TS037 fills its slots in order with column 1, this fixed "11", the
                        ' record name, the column 10 name, the claimed value, the total, the rate
                        ' divided by 100, the expected amount and the display rate.
                        Dim recordTypeCode As String = CStr(11)
                        Dim recordName As String = validateCommon.gfnGetRecordName(meisaishoShoguKaizenRecord)
                        Dim columnName As String = validateCommon.gfnGetColumnName(meisaishoShoguKaizenRecord, 10)
                        Dim errorInfo As String = String.Format(errorConfigList.TS037.ErrorInfo _
                                                                , changeInfoNo, recordTypeCode, recordName, columnName, seikyuGakuValue, meisaishoResultGaku, koufuRitsuValue / 100, seikyuGakuResult, koufuRitsuDisplay)
                        ' エラー対象項目の項目名、値設定項目の項目名を作成する
                        Dim errorColumnValues As New Dictionary(Of String, String)
                        errorColumnValues.Add(validateCommon.gfnGetColumnName(meisaishoShoguKaizenRecord, 10), seikyuGakuValue)
                        validateCommon.gsbAddValidateErrorInfo(
                                        validateErrorInfoList,
                                        errorConfigList.TS037, errorInfo, errorColumnValues, meisaishoShoguKaizenRecord)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' 請求額計算
    ''' </summary>
    ''' <param name="souHiyouGaku">  総費用額 </param>
    ''' <param name="koufuRitsu">  割合 </param>
    ''' <returns> 請求額 </returns>
    ''' <remarks> </remarks>
    Private Function pfnGetSeikyuGaku(ByVal souHiyouGaku As Decimal, ByVal koufuRitsu As Decimal) As Decimal
        ' The rate is a percentage and is divided by 100 before multiplying. Math.Floor rounds
        ' toward negative infinity, so a total of -1000 at 4.2 gives exactly -42, while -1001
        ' gives Floor(-42.042) = -43.
        Return Math.Floor(souHiyouGaku * (koufuRitsu / 100))
    End Function

#End Region

#Region " Private "

#Region " Is～ "
    ''' <summary>
    ''' 業務区分を取得します。
    ''' </summary>
    ''' <param name="changeInfoId"> 変更情報ID </param>
    ''' <returns> 業務区分 </returns>
    Private Function pfnGetWorkMode(ByVal changeInfoId As String) As WorkMode
        ' Result starts at the enum's default value, so an id outside the three lists returns that
        ' default, which the caller then compares with J and K.
        Dim Result As WorkMode
        Select Case changeInfoId
            ' Case values are enum member names, so the match compares changeInfoId with text such
            ' as "J111", and the names are rebuilt on every call.
            Case pfnGetEnumName(ShikibetsuBango.J111),
                pfnGetEnumName(ShikibetsuBango.J121),
                pfnGetEnumName(ShikibetsuBango.J131),
                pfnGetEnumName(ShikibetsuBango.J141),
                pfnGetEnumName(ShikibetsuBango.J211),
                pfnGetEnumName(ShikibetsuBango.J221),
                pfnGetEnumName(ShikibetsuBango.J311),
                pfnGetEnumName(ShikibetsuBango.J312),
                pfnGetEnumName(ShikibetsuBango.J321),
                pfnGetEnumName(ShikibetsuBango.J411),
                pfnGetEnumName(ShikibetsuBango.J611)
                Result = WorkMode.J
            Case pfnGetEnumName(ShikibetsuBango.K111),
                pfnGetEnumName(ShikibetsuBango.K112),
                pfnGetEnumName(ShikibetsuBango.K121),
                pfnGetEnumName(ShikibetsuBango.K122),
                pfnGetEnumName(ShikibetsuBango.K211),
                pfnGetEnumName(ShikibetsuBango.K221),
                pfnGetEnumName(ShikibetsuBango.K311),
                pfnGetEnumName(ShikibetsuBango.K321),
                pfnGetEnumName(ShikibetsuBango.K411),
                pfnGetEnumName(ShikibetsuBango.K611)
                Result = WorkMode.K
            Case pfnGetEnumName(ShikibetsuBango.L111),
                pfnGetEnumName(ShikibetsuBango.L121)
                Result = WorkMode.L
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' 指定した変更情報識別番号が請求情報にあたる変更情報であるか否かを取得します。
    ''' </summary>
    ''' <param name="changeInfoId"> 変更情報識別番号 </param>
    ''' <returns> 請求情報である場合True </returns>
    Private Function pfnIsSeikyusho(ByVal changeInfoId As String) As Boolean
        Dim Result As Boolean
        Select Case changeInfoId
            ' Claim ids are J111, J211 and K111. The predicates also apply this function to column
            ' 2 of each record, so a record matches only if its own id is one of these.
            Case pfnGetEnumName(ShikibetsuBango.J111),
                pfnGetEnumName(ShikibetsuBango.J211),
                pfnGetEnumName(ShikibetsuBango.K111)
                Result = True
            Case Else
                Result = False
        End Select
        Return Result

    End Function

    ''' <summary>
    ''' 指定した変更情報識別番号が明細書にあたる変更情報であるか否かを取得します。
    ''' </summary>
    ''' <param name="changeInfoId"> 変更情報識別番号 </param>
    ''' <returns> 明細書である場合True </returns>
    Private Function pfnIsMeisaisho(ByVal changeInfoId As String) As Boolean
        Dim Result As Boolean
        Select Case changeInfoId
            ' Statement ids are J121, J131, J221 and K121; this is used both to route a group and
            ' to classify each record by its column 2.
            Case pfnGetEnumName(ShikibetsuBango.J121),
                pfnGetEnumName(ShikibetsuBango.J131),
                pfnGetEnumName(ShikibetsuBango.J221),
                pfnGetEnumName(ShikibetsuBango.K121)
                Result = True
            Case Else
                Result = False
        End Select
        Return Result
    End Function

    Private Function pfnIsSeikyushoKihonRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        ' "01" in column 3 marks the claim base record within a claim group.
        If Me.pfnIsSeikyusho(value(2)) AndAlso value(3) = "01" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Private Function pfnIsSeikyushoMeisaiRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        If Me.pfnIsSeikyusho(value(2)) AndAlso value(3) = "02" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Private Function pfnIsShoguKaizenKyufuShubetsuRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        ' Builds on pfnIsSeikyushoMeisaiRecord, so only "02" claim records can match, and among
        ' them those with column 7 equal to "3".
        If Me.pfnIsSeikyushoMeisaiRecord(value) AndAlso value(7) = "3" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Private Function pfnIsNotShoguKaizenKyufuShubetsuRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        ' Uses the same base test with the opposite column 7 test, so the two predicates never
        ' both match one record.
        If Me.pfnIsSeikyushoMeisaiRecord(value) AndAlso value(7) <> "3" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Private Function pfnIsMeisaishoShukeiRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        ' "04" statement records provide the codes that need a "06" partner and the amounts to
        ' sum.
        If Me.pfnIsMeisaisho(value(2)) AndAlso value(3) = "04" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

    Private Function pfnIsMeisaishoShoguKaizenRecord(ByVal value As String()) As Boolean
        Dim Result As Boolean
        ' "06" statement records carry the claimed amount in column 10, which is checked against
        ' the sum.
        If Me.pfnIsMeisaisho(value(2)) AndAlso value(3) = "06" Then
            Result = True
        Else
            Result = False
        End If
        Return Result
    End Function

#End Region

#Region " Util "

    ''' <summary>
    ''' 列挙された値の名称を取得します。
    ''' </summary>
    ''' <param name="value"> 任意の列挙された値 </param>
    ''' <returns> 列挙された値の名称 </returns>
    Private Function pfnGetEnumName(ByVal value As [Enum]) As String
        ' Returns the member name as text, for example ShikibetsuBango.J111 gives "J111"; a value
        ' with no named member gives Nothing.
        Return [Enum].GetName(value.GetType, value)
    End Function

    ''' <summary>
    ''' レコード名を取得します
    ''' </summary>
    ''' <param name="value"> 単票レコード情報 </param>
    ''' <returns> レコード名 </returns>
    ''' <remarks>   </remarks>
    Private Function pfnGetRecordName(ByVal value As String()) As String
        ' Throws NullReferenceException when no record info row matches the record's id and type.
        Return pfnGetRecordInfo(value).Name
    End Function

    ''' <summary>
    ''' レコード情報を取得します
    ''' </summary>
    ''' <param name="value"> 単票レコード情報 </param>
    ''' <returns> レコード情報 </returns>
    ''' <remarks>   </remarks>
    Private Function pfnGetRecordInfo(ByVal value As String()) As dstValidate.RecordInfoRow
        Return pfnGetRecordInfo(value(2), value(3))
    End Function

    ''' <summary>
    ''' レコード情報を取得します
    ''' </summary>
    ''' <param name="changeInfoNo"> 変更情報識別番号 </param>
    ''' <param name="recordTypeCode"> レコード種別コード </param>
    ''' <returns> レコード情報 </returns>
    ''' <remarks>   </remarks>
    Private Function pfnGetRecordInfo(ByVal changeInfoNo As String, ByVal recordTypeCode As String) As dstValidate.RecordInfoRow
        ' Looks up the row by the change info id and record type, which pfnGetRecordInfo(String())
        ' reads from columns 2 and 3; the typed FindBy method returns Nothing when no row has that
        ' key pair.
        Return Me.ValidateSettingData.RecordInfo.FindByChangeInfoIdRecordType(changeInfoNo, recordTypeCode)
    End Function

#End Region

#End Region

End Class
