''' <summary>
''' Checks one record, already split into string fields, against the column rules held in typed
''' dstValidate rows, and records every failure as a ValidateErrorInfo entry in a list the caller
''' owns. gfnValidateRecord walks the record's ColumnInfo rows in order, parses each row's settings
''' and hands the field to gfnValidateValue. gfnValidateValue trims and may blank the value, then
''' runs the required, quote, code, type and length checks, calling validateCodeNumber when
''' isCodeValue allows. Afterwards gfnValidateRecord checks the columns that a matched EnumInfo
''' value makes required. It then merges type-2 records into the caller's dictionary of
''' ConnectRecordInfo groups keyed by their GroupKey columns and, if nothing failed, compares field
''' 1 with the record's position. Every error entry goes through the validateCommon helper with a
''' config taken from errorConfigList, and both fields are created once per instance and shared by
''' all calls.
''' </summary>
Public Class clsValidateRowColumn

    ''' <summary>
    ''' データ保存チェック処理に使用するエラーの設定値
    ''' </summary>
    Private errorConfigList As New ErrorConfigList
    ''' <summary>
    ''' Every error entry made by this class passes through this helper's gsbAddValidateErrorInfo,
    ''' together with an ErrorConfig from errorConfigList, the formatted error text, a map of column
    ''' name to value, and the record array or Nothing.
    ''' </summary>
    Private validateCommon As New clsValidateCommon

    ''' <summary>
    ''' レコードに対してチェックを実施し、及び実施に必要なカラムの値を取得します。<br/>
    ''' Validateの為、取込データ保持クラス以外からコール不可 
    ''' </summary>
    ''' <param name="recordValue">レコード値</param>
    ''' <param name="recordIndex">レコードIndex</param>
    ''' <param name="recordInfo">レコード情報DataTable</param>
    ''' <param name="Errors">エラー情報DataTable </param>
    ''' <param name="ConnectRecordInfoDictionary">連結レコード情報</param>
    ''' <param name="validateErrorInfoList"></param>
    ''' <param name="optRecordInfoName">任意: レコード情報名(エラー情報メッセージに格納する値をRecordInfoから取得した値以外の値に差し替えたい時使用)</param>
    ''' <returns></returns>
    Public Function gfnValidateRecord(recordValue As String(), recordIndex As Integer, _
                                      recordInfo As dstValidate.RecordInfoRow, Errors As dstError.ErrorsDataTable, _
                                      ConnectRecordInfoDictionary As Dictionary(Of String, ConnectRecordInfo), validateErrorInfoList As List(Of ValidateErrorInfo), _
                                      Optional optRecordInfoName As String = Nothing) As Boolean

        ' Starts True and is only ever set to False, so a single failing column, required-column
        ' entry or record-number mismatch decides the result for the whole record.
        Dim returnFlg As Boolean = True

        '汎用エラー出力クラス呼び出し時に使用できるよう、対象レコードを変数に格納
        Dim dataRecord As String() = recordValue
        ' Type-1 and type-3 records pass Nothing instead of the record array to every error entry.
        If (recordValue(0).Equals(ApplicationConst.RECORD_TYPE_1)) Then
            dataRecord = Nothing
        ElseIf (recordValue(0).Equals(ApplicationConst.RECORD_TYPE_3)) Then
            dataRecord = Nothing
        End If

        ' 連結レコード きーワード
        Dim connectRecordKey As String = String.Empty
        'レコードわかりやすい識別子
        Dim RecordTypeCode As String = String.Empty

        ' レコード情報名
        Dim recordInfoName As String = String.Empty
        ' An empty optRecordInfoName counts as absent, so RecordInfo.Name is used instead. The
        ' chosen name appears in every error text for this record and becomes the RecordName of a
        ' new linked-record group.
        If String.IsNullOrEmpty(optRecordInfoName) Then
            recordInfoName = recordInfo.Name
        Else
            ' 引数で設定がある場合は、そちらを採用
            recordInfoName = optRecordInfoName
        End If

        '何番目のカラムかを管理
        Dim columnCnt As Integer = 0

        'レコードに対して行うべきユースケース一覧を取得
        For Each columnInfo As dstValidate.ColumnInfoRow In recordInfo.GetColumnInfoRows

            'カラムの項目名を表示するために、カラム数をカウントする
            columnCnt = columnCnt + 1

            ' Sequence must be a valid index into recordValue, or an IndexOutOfRangeException is
            ' thrown.
            Dim targetValue As String = recordValue(columnInfo.Sequence)
            ' The Name labels every message and error entry for this column, and it is also the
            ' key of each name-to-value map passed with those entries.
            Dim targetName As String = columnInfo.Name
            ' With Required set, an empty value, or a value that gfnValidateValue blanks as zero,
            ' fails with a TS025 entry.
            Dim required As Boolean = columnInfo.Required

            ' Enum.Parse needs the enum's type, and GetType on this still-default value supplies
            ' it.
            Dim attribute As Attribute
            ' Enum.Parse throws if the Attribute text names no member. Integer.Parse throws if
            ' MaxLength is empty or non-numeric.
            attribute = System.Enum.Parse(attribute.GetType(), columnInfo.Attribute)
            Dim maxLength As Integer = Integer.Parse(columnInfo.MaxLength)
            ' minLength and ignoreZero stay Nothing when the ColumnInfo fields are null.
            ' gfnValidateValue reads Nothing as no minimum length and as no zero blanking.
            Dim minLength As Integer? = Nothing
            ' The bounds are passed on as text because gfnValidateValue parses them itself and
            ' also copies the original text into the TS026 error lines.
            Dim maxValue As String = columnInfo.MaxValue
            Dim minValue As String = columnInfo.MinValue
            Dim ignoreZero As Boolean? = Nothing
            ' An empty CodeNumber switches the code check off in gfnValidateValue. ErrorCode
            ' chooses which ErrorConfig validateCodeNumber reports with when the value matches no
            ' CodeInfo row.
            Dim codeNumber As String = columnInfo.CodeNumber
            Dim errorCode As String = columnInfo.ErrorCode
            If (Not columnInfo.IsMinLengthNull()) Then
                ' Integer.Parse throws here if MinLength is present but not numeric, which stops
                ' the whole record before any of its checks run.
                minLength = Integer.Parse(columnInfo.MinLength)
            End If
            ' With IgnoreZero set, gfnValidateValue blanks a zero value of a numeric-group,
            ' service kind code or service code column before the required check. A required
            ' column of that kind therefore rejects a zero.
            If (Not columnInfo.IsIgnoreZeroNull()) Then
                ignoreZero = columnInfo.IgnoreZero
            End If

            ' columnCnt, counted from 1 in ColumnInfo order, is passed as the column number shown
            ' in error texts, while the value itself was read by Sequence. The messages returned
            ' here only decide returnFlg, because the detailed entries are already added to
            ' validateErrorInfoList.
            Dim errorMessageList As List(Of String) = gfnValidateValue( _
                targetValue, targetName, required, attribute, maxLength, minLength _
                , maxValue, minValue, ignoreZero, codeNumber, errorCode, columnInfo, validateErrorInfoList, recordIndex, _
                 columnCnt, recordInfoName, dataRecord)
            ' Only entries that also add a message fail the record here. The TS025 entries from the
            ' RequiredColumns loop below set returnFlg directly.
            If errorMessageList.Count <> 0 Then
                '該当レコードに対するユースケース実施結果、エラーであれば「エラー情報テーブル」への行編集
                returnFlg = False
            End If


            ' ------------------
            ' 必須カラムチェック
            ' ------------------
            If Not String.Empty.Equals(targetValue) AndAlso columnInfo.GetEnumInfoRows().Length <> 0 Then
                ' チェック-2
                ' ・カラム[カラム要否]欄の指定があった場合、カラム[レコード種別コード]欄で指定された値が正しく入力されていることをチェック
                Dim isEnumMatched As Boolean = False
                ' isEnumMatched and requiredColumns are reset for each column, but RecordTypeCode
                ' is declared outside the loop and keeps its value across columns. An empty field
                ' never reaches this block, because of the String.Empty test above.
                Dim requiredColumns As String = String.Empty
                ' チェック-2-1
                ' ・EnumInfo[列挙値]欄の値とチェック対象カラムの値が一致するEnumInfoが存在する
                For Each enumInfoRow As dstValidate.EnumInfoRow In columnInfo.GetEnumInfoRows()
                    ' The raw field is compared with exact String.Equals, unlike the trimmed value
                    ' used inside gfnValidateValue. For example, "1 " does not match an EnumValue
                    ' of "1".
                    If (targetValue.Equals(enumInfoRow.EnumValue)) Then
                        isEnumMatched = True
                        ' A matched EnumInfo whose RequiredColumns is null leaves requiredColumns
                        ' empty, so the presence check below is skipped for this column.
                        If Not enumInfoRow.IsRequiredColumnsNull() Then
                            requiredColumns = enumInfoRow.RequiredColumns
                        End If
                        ' チェック-2-2
                        ' ・該当のEnumInfoTableの[レコード種別コード]にチェック対象のカラムと連結して意味を抽出する対象のレコード種別コードが設定されている
                        If Not enumInfoRow.IsRequiredRecordTypeCodeNull() Then
                            ' When several columns match EnumInfo rows that set
                            ' RequiredRecordTypeCode, the last such column in ColumnInfo order
                            ' decides the value stored on the linked-record group.
                            RecordTypeCode = enumInfoRow.RequiredRecordTypeCode
                        End If
                        ' Only the first matching EnumInfo is used.
                        Exit For
                    End If
                Next

                ' A value that matches no EnumInfo leaves requiredColumns empty and adds no error
                ' here. Only the presence check depends on the match.
                If isEnumMatched AndAlso Not String.IsNullOrEmpty(requiredColumns) Then

                    ' チェック-2-3
                    ' ・該当のカラム[カラム要否]欄にFromCSV.csv項目定義.Id欄.値で指定された対象のカラムの値が設定されていることをチェック
                    Dim idxStrList As String() = requiredColumns.Split(","c)
                    ' RequiredColumns holds zero-based field indexes separated by commas. For
                    ' example, "5,7" checks recordValue(5) and recordValue(7) and reports them as
                    ' columns 6 and 8.
                    For Each idxStr As String In idxStrList
                        ' チェック-2-3-1.
                        ' ・FromCSV.項目定義.id欄に対応するカラム[カラム要否]欄指定対象のカラムの値がレコード中に存在する
                        Dim idx As Integer = -1
                        ' Int32.TryParse sets idx to 0 on failure, so a non-numeric entry checks
                        ' field 0. Surrounding spaces are accepted.
                        Int32.TryParse(idxStr, idx)
                        ' Only an exactly empty field counts as missing. The message reports the
                        ' column as idx + 1.
                        If idx >= 0 AndAlso idx < recordValue.Length AndAlso String.Empty.Equals(recordValue(idx)) Then
                            ' The same idx also picks the ColumnInfo row whose Name labels the
                            ' error, so the nth field is taken to match the nth ColumnInfo row.
                            Dim value1 As String = String.Format(Me.errorConfigList.TS025.ErrorInfo, recordIndex, idx + 1, recordInfoName, recordInfo.GetColumnInfoRows()(idx).Name, recordValue(idx))
                            Dim rowValueList As New Dictionary(Of String, String)
                            rowValueList.Add(recordInfo.GetColumnInfoRows()(idx).Name, recordValue(idx))
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS025, value1, rowValueList, dataRecord)
                            returnFlg = False
                        End If
                    Next
                End If
            End If

            ' Group-key values are concatenated with no separator. For example, "12"+"3" and
            ' "1"+"23" both give the key "123".
            If columnInfo.GroupKey Then
                ' The raw, untrimmed field is appended, so trailing spaces give a different key. A
                ' record with no GroupKey columns gets an empty key, and all such type-2 records
                ' share one group.
                connectRecordKey += targetValue
            End If
        Next
        'レコード種別が2(関連情報)だった場合の処理
        If (ApplicationConst.RECORD_TYPE_2.Equals(recordValue(0))) Then
            ' The caller's dictionary persists between calls, so the first type-2 record with a
            ' given key creates the group and each later one extends it.
            If (ConnectRecordInfoDictionary.ContainsKey(connectRecordKey)) Then
                '２件目以降の連結レコードの場合
                Dim connectRecordInfo As ConnectRecordInfo = ConnectRecordInfoDictionary(connectRecordKey)
                ' ConnectRecordInfo is a class, so this is the same object held in the dictionary,
                ' and changes made here are stored.
                Dim tmpRecordInfo As ConnectRecordInfo = connectRecordInfo
                ' SortedDictionary.Add throws on a duplicate key, so each recordIndex may be added
                ' only once per group.
                tmpRecordInfo.RecordTypeCodeDictinary.Add(recordIndex, recordValue(3))
                ' Each linked record overwrites this value. A record whose matched EnumInfo sets
                ' no RequiredRecordTypeCode leaves it empty, because RecordTypeCode starts empty
                ' for every record.
                tmpRecordInfo.RequiredRecordTypeCode = RecordTypeCode
                tmpRecordInfo.ReferenceRecordDataList.Add(recordValue)
            Else
                '1件目の連結レコードの場合
                Dim connectRecordInfo As New ConnectRecordInfo
                ' Only the first record of a group sets the index, name, field 2 and field 4.
                ' Later records keep these values. Type-2 records need at least five fields.
                connectRecordInfo.RecordIndex = recordIndex
                connectRecordInfo.RecordName = recordInfoName
                connectRecordInfo.ChangeInfoId = recordValue(2)
                connectRecordInfo.TeikyoDate = recordValue(4)
                ' tmpRecordInfo refers to the same object as connectRecordInfo, so the steps below
                ' fill the very entry that is then added to the dictionary.
                Dim tmpRecordInfo As ConnectRecordInfo = connectRecordInfo
                tmpRecordInfo.RecordTypeCodeDictinary.Add(recordIndex, recordValue(3))
                ' A new group starts with this record's RecordTypeCode, and each later record of
                ' the group replaces it.
                tmpRecordInfo.RequiredRecordTypeCode = RecordTypeCode
                tmpRecordInfo.ReferenceRecordDataList.Add(recordValue)
                ' The group is added only after it is filled. The ContainsKey test above keeps
                ' this Add from meeting a duplicate key.
                ConnectRecordInfoDictionary.Add(connectRecordKey, connectRecordInfo)
            End If
        End If

        ' The record-number check runs only when every column check produced a message-free
        ' result.
        If (returnFlg) Then ' レコード型固有チェック
            ' For Integer, Nothing is 0, the same value that TryParse leaves behind on failure.
            Dim recordIndexTmp As Integer = Nothing
            ' TryParse leaves 0 on failure. For example, "0005" gives 5, while "ABC" gives 0 and
            ' mismatches unless recordIndex is 0.
            Integer.TryParse(recordValue(1), recordIndexTmp)
            ' recordIndex is the position the caller gives this record, so field 1 must hold the
            ' same number. For example, at recordIndex 3 a field of "3" or "003" passes, while "4"
            ' fails.
            If (recordIndex <> recordIndexTmp) Then
                ' The format arguments for the TS012 text are, in order: recordIndex, the record
                ' name, the parsed number (0 for text that does not parse) and recordIndex again.
                Dim rowIsnum As String = String.Format(Me.errorConfigList.TS012.ErrorInfo, recordIndex, recordInfoName, recordIndexTmp, recordIndex)
                Dim rowValueList As New Dictionary(Of String, String)
                ' The raw field text, not the parsed number, is stored, so the entry shows what
                ' the file held.
                rowValueList.Add("レコード番号", recordValue(1))
                rowValueList.Add("先頭からの連番値", CStr(recordIndex))
                Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS012, rowIsnum, rowValueList, dataRecord)
                returnFlg = False
            End If
        End If

        ' False when any column returned a message, any required-column TS025 entry was added, or
        ' the record number did not match.
        Return returnFlg

    End Function

    ''' <summary>
    ''' 個々の値に対してバリデーションチェックを行い、エラーの場合、エラーメッセージをエラーメッセージリストに追加します。
    ''' </summary>
    ''' <returns>エラーメッセージリスト</returns>
    Public Function gfnValidateValue(ByVal targetValue As String, ByVal targetName As String _
                    , ByVal required As Boolean, ByVal attribute As Attribute _
                    , ByVal maxLength As Integer, ByVal minLength As Integer? _
                    , ByVal strMaxValue As String, ByVal strMinValue As String _
                    , ByVal ignoreZero As Boolean?, ByVal codeNumber As String, ByVal errorCode As String _
                    , ByVal columnInfoRow As dstValidate.ColumnInfoRow, ByVal validateErrorInfoList As List(Of ValidateErrorInfo), _
                    ByVal recordIndex As Integer, ByVal colIndex As Integer, ByVal recordInfoName As String, Optional ByVal recordValue As String() = Nothing) As List(Of String)

        ' Integer.Parse throws on non-numeric MinValue or MaxValue text. Empty text means no
        ' bound.
        Dim maxValue As Integer? = Nothing
        Dim minValue As Integer? = Nothing
        ' The bounds are parsed before any check runs, so a non-numeric bound in ColumnInfo throws
        ' even for an empty value.
        If Not String.IsNullOrEmpty(strMaxValue) Then
            maxValue = Integer.Parse(strMaxValue)
        End If
        If Not String.IsNullOrEmpty(strMinValue) Then
            minValue = Integer.Parse(strMinValue)
        End If


        ' Checks run in a fixed order: required, quote, code, type, then length, and none of them
        ' stops the later ones. For example, an empty required column with MinLength set gets only
        ' TS025, because the type and minimum-length checks skip empty values.
        Dim errorMessageList As New List(Of String)
        'コードチェックエラー発生の場合 True
        Dim isCodeCheckError As Boolean = False

        '対象の値がNULLの場合上書き
        If targetValue Is Nothing Then
            ' Treating Nothing as empty lets the Left, Right and Length calls below work, and
            ' makes a missing value fail the required check.
            targetValue = String.Empty
        End If

        '取込チェック用に値を保持（値が空の場合は元の値も空）
        Dim tmpOriginalValue As String = targetValue

        ' ------------------------------
        '   右側半角スペース切り捨て
        ' ------------------------------
        If clsValidate.gfnIsNumericGroupAttribute(attribute) Then
            ' 保険者番号
            ' 保険給付率
            ' 一部負担金
            ' 年月日
            ' レコード番号
            ' 金額
            ' 負担金・食事単価
            targetValue = clsTSUtil.TrimRightHalf(targetValue)
        ElseIf attribute = Attribute.Seikyuukingaku Then
            '請求タイプ10の場合は事業所番号の桁数が多いため、type=6の前処理を行う
            ' 金額
            targetValue = clsTSUtil.TrimRightHalf(targetValue)
        ElseIf attribute = Attribute.AlphabetNumber Then
            ' アルファベット・数字
            targetValue = clsTSUtil.TrimHalf(targetValue)
        ElseIf attribute = Attribute.JigyoushoBangou Then
            ' 事業所番号
            targetValue = clsTSUtil.TrimHalf(targetValue)
        ElseIf attribute = Attribute.ServiceShuruiCode Then
            ' サービス種類コード
            targetValue = clsTSUtil.TrimHalf(targetValue)
        ElseIf attribute = Attribute.ServiceCode Then
            ' サービスコード
            targetValue = clsTSUtil.TrimHalf(targetValue)
        End If

        '----------------------------------------------------------------------------------------------
        ' 値が0の場合でもseikyuukingaku以外で空やNULLが扱われることがあるのでコード値の場合、処理を行う
        '----------------------------------------------------------------------------------------------
        If isCodeValue(codeNumber, targetValue) Then
            ' A code column whose trimmed value gfnChkZero accepts is blanked. The required, code
            ' and type checks below then treat it as empty.
            If (clsValidate.gfnChkZero(targetValue)) Then
                targetValue = String.Empty
            End If
        ElseIf ignoreZero IsNot Nothing AndAlso ignoreZero Then
            ' Zero blanking for a column without a code runs only when IgnoreZero is set and the
            ' attribute is numeric-group, service kind code or service code. It uses the check
            ' that also allows a minus sign.
            If clsValidate.gfnIsNumericGroupAttribute(attribute) _
            OrElse attribute = Attribute.ServiceShuruiCode _
            OrElse attribute = Attribute.ServiceCode Then
                If (clsValidate.gfnChkZeroAllowMinus(targetValue)) Then
                    targetValue = String.Empty
                End If
            End If
        End If

        ' ------------------------------
        '   必須チェック
        ' ------------------------------
        If required AndAlso String.Empty.Equals(targetValue) Then
            ' メッセージ編集
            Dim errorCharacter() As String = {targetName}
            ' エラーメッセージリストへ追加
            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5408, errorCharacter))

            '取込チェック用 エラーメッセージ生成
            Dim errorInfo As String = String.Format(Me.errorConfigList.TS025.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
            ' The error text and the map use tmpOriginalValue, the value before trimming and zero
            ' blanking, so a blanked "000" is still shown as "000".
            Dim replacementList As New Dictionary(Of String, String)
            replacementList.Add(targetName, tmpOriginalValue)
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS025, _
                                        errorInfo, replacementList, recordValue)
        End If

        ' ------------------------------
        '   ダブル引用符(")チェック
        ' ------------------------------
        '目視指摘対応：先頭の１バイト及び末尾の１バイトにダブルクオート（"）が0x22で入っている場合に「値が不正」もしくは「取り込み対象外」として処理をする。
        '先頭末尾にダブルクオーテーションがあるだけでエラー扱いとする
        If ("""".Equals(Right(targetValue, 1)) _
         OrElse """".Equals(Left(targetValue, 1))) Then
            ' The check runs on the trimmed value, and Left and Right return empty text for an
            ' empty value, so a blank field never trips it. A value with quotes at both ends still
            ' gets only one E5406 and one TS027 entry.
            Dim errorCharacter() As String = {targetName}
            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5406, errorCharacter))

            '取込チェック用 エラーメッセージ生成
            Dim errorInfo As String = String.Format(Me.errorConfigList.TS027.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
            Dim replacementList As New Dictionary(Of String, String)
            replacementList.Add(targetName, tmpOriginalValue)
            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS027, _
                                        errorInfo, replacementList, recordValue)
        End If

        ' ------------------------------
        '   コード値チェック
        ' ------------------------------
        If (isCodeValue(codeNumber, targetValue)) Then
            'コード値チェック
            isCodeCheckError = Me.validateCodeNumber(targetValue, targetName, codeNumber, errorCode, _
                    errorMessageList, columnInfoRow, validateErrorInfoList, recordIndex, colIndex, recordInfoName, recordValue)
        End If

        ' All type checks below are skipped for empty values.
        If Not String.Empty.Equals(targetValue) Then
            ' ------------------------------
            '   Attribute = Numeric or NumericWithComma or NumericWithMinus or YearMonth である場合の処理
            ' ------------------------------
            If clsValidate.gfnIsNumericGroupAttribute(attribute) Then
                'マルチコード値があった場合（0001と0000を入力して取込時に0を送ってくることがあり、その"0"がここに流れてくる）
                If Not "0".Equals(targetValue) Then

                    ' A value that fails gfnChkInteger gets only this TS018 entry, and the range
                    ' and date checks in the Else branch are skipped.
                    If Not clsValidate.gfnChkInteger(targetValue) Then
                        Dim errorCharacter() As String = {targetName}
                        errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5402, errorCharacter))

                        '取込チェック用 エラーメッセージ生成
                        Dim errorInfo As String = String.Format(Me.errorConfigList.TS018.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                        Dim replacementList As New Dictionary(Of String, String)
                        replacementList.Add(targetName, tmpOriginalValue)
                        Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS018, _
                                                    errorInfo, replacementList, recordValue)
                    Else

                        ' Numeric-group attributes other than Numeric, YearMonth and YearMonthDay
                        ' get only the integer check above.
                        Select Case attribute
                            ' Range checks are skipped when the code check failed, so a bad code
                            ' value gets the code error without a range error as well.
                            Case Attribute.Numeric
                                ' ------------------------------
                                '   数値用符号なしのタイプチェック
                                ' ------------------------------
                                If (Not isCodeCheckError) Then
                                    ' Both bounds are inclusive. For example, min 1 and max 99
                                    ' accept 1 and 99 but reject 0 and 100.
                                    If minValue IsNot Nothing AndAlso CLng(targetValue) < minValue Then
                                        ' CLng of digit text beyond the Long range throws
                                        ' OverflowException, which this method does not catch.
                                        Dim errorCharacter() As String = {targetName}
                                        ' E5409 covers both a value below the minimum and a value
                                        ' above the maximum. Only the TS026 text, with its added
                                        ' bound lines, shows the limits.
                                        errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5409, errorCharacter))

                                        '取込チェック用 エラーメッセージ生成
                                        Dim errorInfo As String = String.Format(Me.errorConfigList.TS026.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                        ' This branch runs only when minValue is set, so the
                                        ' minimum line is always present here, while the maximum
                                        ' line is added only if a maximum exists.
                                        errorInfo += vbCrLf + String.Format("【設定可能な最小値】{0}", strMinValue)
                                        If maxValue IsNot Nothing Then
                                            errorInfo += vbCrLf + String.Format("【設定可能な最大値】{0}", strMaxValue)
                                        End If
                                        Dim replacementList As New Dictionary(Of String, String)
                                        replacementList.Add(targetName, tmpOriginalValue)
                                        Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS026, _
                                                   errorInfo, replacementList, recordValue)
                                    End If
                                    If maxValue IsNot Nothing AndAlso maxValue < CLng(targetValue) Then
                                        Dim errorCharacter() As String = {targetName}
                                        errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5409, errorCharacter))

                                        '取込チェック用 エラーメッセージ生成
                                        Dim errorInfo As String = String.Format(Me.errorConfigList.TS026.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                        ' Unlike the minimum branch, both bound lines are always
                                        ' added, so when there is no MinValue the minimum line
                                        ' shows empty text.
                                        errorInfo += vbCrLf + String.Format("【設定可能な最小値】{0}", strMinValue)
                                        errorInfo += vbCrLf + String.Format("【設定可能な最大値】{0}", strMaxValue)
                                        Dim replacementList As New Dictionary(Of String, String)
                                        replacementList.Add(targetName, tmpOriginalValue)
                                        Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS026, _
                                                 errorInfo, replacementList, recordValue)
                                    End If
                                End If
                            Case Attribute.YearMonth
                                ' ------------------------------
                                '   年月用タイプ書式チェック(yyyyMM)
                                ' ------------------------------
                                Dim checkDate As Date
                                ' Passing Nothing as the provider uses the current culture. For
                                ' example, month 13 fails the parse.
                                If (Not Date.TryParseExact(targetValue, "yyyyMM", Nothing, Globalization.DateTimeStyles.None, checkDate)) Then
                                    ' YearMonth and YearMonthDay share E5410 and the TS023 config,
                                    ' so the entry does not say which format was expected.
                                    Dim errorCharacter() As String = {targetName}
                                    errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5410, errorCharacter))

                                    '取込チェック用 エラーメッセージ生成
                                    Dim errorInfo As String = String.Format(Me.errorConfigList.TS023.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                    Dim replacementList As New Dictionary(Of String, String)
                                    replacementList.Add(targetName, tmpOriginalValue)
                                    Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS023, _
                                                        errorInfo, replacementList, recordValue)
                                End If
                            Case Attribute.YearMonthDay
                                ' ------------------------------
                                '   年月日用タイプ書式チェック(yyyyMMdd)
                                ' ------------------------------
                                Dim checkDate As Date
                                ' A full date is checked against its month as well. For example, a
                                ' 30th of February fails, and a 29th of February passes only in a
                                ' leap year.
                                If (Not Date.TryParseExact(targetValue, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, checkDate)) Then
                                    Dim errorCharacter() As String = {targetName}
                                    errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5410, errorCharacter))

                                    '取込チェック用 エラーメッセージ生成
                                    Dim errorInfo As String = String.Format(Me.errorConfigList.TS023.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                    Dim replacementList As New Dictionary(Of String, String)
                                    replacementList.Add(targetName, tmpOriginalValue)
                                    Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS023, _
                                                        errorInfo, replacementList, recordValue)
                                End If
                            Case Else
                        End Select
                    End If
                End If

            Else

                ' An attribute outside these cases gets no type check here, only the length check
                ' that follows.
                Select Case attribute
                    Case Attribute.AlphabetNumber, Attribute.HarfKana
                        ' ------------------------------
                        '   半角英数カナ サービスコードチェック
                        '   半角アルファベット数字カナコード文字（空白，-，#，$，&，(，)，*，+，,，/，=，@，\を含む）
                        ' ------------------------------
                        Dim pattern = "^[ \-#\$&\(\)\*\+,/=@\\0-9A-Zｦ-ﾟ]+$"
                        ' The pattern allows only a space, the listed symbols, digits, upper-case
                        ' A to Z and half-width katakana from ｦ to ﾟ. Lower-case letters fail, and
                        ' AlphabetNumber and HarfKana share this same rule.
                        If Not System.Text.RegularExpressions.Regex.IsMatch(targetValue, pattern) Then
                            Dim errorCharacter() As String = {targetName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5404, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS021.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS021, _
                                                    errorInfo, replacementList, recordValue)
                        End If
                    Case Attribute.FullWidth
                        ' ------------------------------
                        '   全角 チェック
                        ' ------------------------------
                        Dim unuseChars As String() = clsValidate.gfnGetUnusableChars(targetValue)
                        ' gfnGetUnusableChars returns the characters it rejects, and any result
                        ' adds TS020. The byte-count test below still runs, so one value can get
                        ' both TS020 and TS019.
                        If unuseChars.Length <> 0 Then
                            Dim errorCharacter() As String = {targetName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5413, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS020.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS020, _
                                                    errorInfo, replacementList, recordValue)
                        End If

                        ' 全角の文字数を取得
                        Dim targetZenkakuLength As Integer = targetValue.Length * 2
                        ' Shift-JIS encodes full-width characters in two bytes and half-width ones
                        ' in one, so any half-width character makes the byte count fall short. For
                        ' example, "ＡB" expects 4 bytes but encodes to 3.
                        Dim cnvName As String = targetName
                        ' 全角の文字数がByte数に変換した時と等しくない場合、エラー
                        If (targetZenkakuLength <> System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(targetValue)) Then
                            Dim errorCharacter() As String = {cnvName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5403, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS019.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS019, _
                                                    errorInfo, replacementList, recordValue)
                        End If
                    ' An office-number value of one or two characters passes this case with no
                    ' format check. Only values of three or more characters go to
                    ' gfnChkJigyoshoNoTorikomiSoushin.
                    Case Attribute.JigyoushoBangou
                        ' ------------------------------
                        '   取込用半角数字タイプ書式チェック
                        ' ------------------------------
                        If targetValue.Length >= 3 Then

                            If Not clsValidate.gfnChkJigyoshoNoTorikomiSoushin(targetValue) Then
                                Dim errorCharacter() As String = {targetName}
                                errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5422, errorCharacter))

                                '取込チェック用 エラーメッセージ生成
                                Dim errorInfo As String = String.Format(Me.errorConfigList.TS060.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                Dim replacementList As New Dictionary(Of String, String)
                                replacementList.Add(targetName, tmpOriginalValue)
                                Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS060, _
                                                      errorInfo, replacementList, recordValue)
                            End If
                        End If
                    ' A service kind code must pass gfnChkLargeAlphaNumber first. Only then is it
                    ' converted to a number and range-checked, and a code that fails the first
                    ' check gets E5423 and TS061 with no range check.
                    Case Attribute.ServiceShuruiCode
                        ' ------------------------------
                        '   サービス種類コード
                        ' ------------------------------
                        If Not clsValidate.gfnChkLargeAlphaNumber(targetValue) Then
                            Dim errorCharacter() As String = {targetName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5423, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS061.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS061, _
                                                      errorInfo, replacementList, recordValue)
                        Else
                            ' ------------------------------
                            '   数値用符号なしのタイプチェック
                            ' ------------------------------
                            Try
                                ' Unlike the Numeric case, this range check does not look at
                                ' isCodeCheckError. When neither bound is set, CLng is never
                                ' called, so letters that passed the alphanumeric check are
                                ' accepted with no error.
                                If minValue IsNot Nothing AndAlso CLng(targetValue) < minValue Then
                                    Dim errorCharacter() As String = {targetName}
                                    errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5409, errorCharacter))

                                    '取込チェック用 エラーメッセージ生成
                                    Dim errorInfo As String = String.Format(Me.errorConfigList.TS026.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                    errorInfo += vbCrLf + String.Format("【設定可能な最小値】{0}", strMinValue)
                                    If maxValue IsNot Nothing Then
                                        errorInfo += vbCrLf + String.Format("【設定可能な最大値】{0}", strMaxValue)
                                    End If
                                    Dim replacementList As New Dictionary(Of String, String)
                                    replacementList.Add(targetName, tmpOriginalValue)
                                    Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS026, _
                                             errorInfo, replacementList, recordValue)
                                End If
                                If maxValue IsNot Nothing AndAlso maxValue < CLng(targetValue) Then
                                    Dim errorCharacter() As String = {targetName}
                                    errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5409, errorCharacter))

                                    '取込チェック用 エラーメッセージ生成
                                    Dim errorInfo As String = String.Format(Me.errorConfigList.TS026.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                    errorInfo += vbCrLf + String.Format("【設定可能な最小値】{0}", strMinValue)
                                    errorInfo += vbCrLf + String.Format("【設定可能な最大値】{0}", strMaxValue)
                                    Dim replacementList As New Dictionary(Of String, String)
                                    replacementList.Add(targetName, tmpOriginalValue)
                                    Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS026, _
                                             errorInfo, replacementList, recordValue)
                                End If
                            Catch ex As InvalidCastException
                                ' This branch adds a message and an error entry, so it makes
                                ' gfnValidateRecord return False.
                                Dim errorCharacter() As String = {targetName}
                                errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5409, errorCharacter))
                                Dim errorInfo As String = String.Format(Me.errorConfigList.TS026.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                                errorInfo += vbCrLf + String.Format("【設定可能な最小値】{0}", strMinValue)
                                errorInfo += vbCrLf + String.Format("【設定可能な最大値】{0}", strMaxValue)
                                Dim replacementList As New Dictionary(Of String, String)
                                replacementList.Add(targetName, tmpOriginalValue)
                                Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS026, _
                                         errorInfo, replacementList, recordValue)
                            End Try
                        End If
                    ' Service codes get only the alphanumeric check, with no numeric range check.
                    Case Attribute.ServiceCode
                        ' ------------------------------
                        '   サービスコード
                        ' ------------------------------
                        If Not clsValidate.gfnChkLargeAlphaNumber(targetValue) Then
                            Dim errorCharacter() As String = {targetName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5424, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS062.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS062, _
                                                      errorInfo, replacementList, recordValue)
                        End If
                    ' Reaching this case means gfnIsNumericGroupAttribute rejected the attribute,
                    ' so amounts get no integer or range check, only gfnChkHalfDigit.
                    Case Attribute.Seikyuukingaku
                        ' ------------------------------
                        '   請求情報：金額
                        ' ------------------------------
                        If Not clsValidate.gfnChkHalfDigit(targetValue) Then
                            Dim errorCharacter() As String = {targetName}
                            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5425, errorCharacter))

                            '取込チェック用 エラーメッセージ生成
                            Dim errorInfo As String = String.Format(Me.errorConfigList.TS063.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
                            Dim replacementList As New Dictionary(Of String, String)
                            replacementList.Add(targetName, tmpOriginalValue)
                            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS063, _
                                                  errorInfo, replacementList, recordValue)
                        End If
                End Select
            End If
        End If

        ' ------------------------------
        '   文字数チェック
        ' ------------------------------
        If (maxLength < tmpOriginalValue.Length) Then
            ' The maximum is compared with tmpOriginalValue, the untrimmed value, so padding
            ' counts. With MaxLength 5, "123  " passes, but "1234  " fails even though its trimmed
            ' value has 4 characters.
            Dim errorCharacter() As String = {targetName}
            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5407, errorCharacter))

            '取込チェック用 エラーメッセージ生成
            Dim errorInfo As String = String.Format(Me.errorConfigList.TS024.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
            If minLength IsNot Nothing Then
                errorInfo += vbCrLf + String.Format("【設定可能な最小桁数】{0}", minLength.Value)
            End If
            errorInfo += vbCrLf + String.Format("【設定可能な最大桁数】{0}", maxLength)
            Dim replacementList As New Dictionary(Of String, String)
            replacementList.Add(targetName, tmpOriginalValue)
            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS024, _
                                                      errorInfo, replacementList, recordValue)
        ElseIf Not String.Empty.Equals(targetValue) AndAlso minLength IsNot Nothing AndAlso (targetValue.Length < minLength.Value) Then
            ' The minimum is tested only when the maximum test passed and the trimmed,
            ' zero-blanked value is not empty. For example, MinLength 3 rejects "12" but accepts
            ' an empty optional field.
            Dim errorCharacter() As String = {targetName}
            errorMessageList.Add(clsMessage.gfnGetErrorMessage(ErrorMessage.E5407, errorCharacter))

            '取込チェック用 エラーメッセージ生成
            Dim errorInfo As String = String.Format(Me.errorConfigList.TS024.ErrorInfo, recordIndex, colIndex, recordInfoName, targetName, tmpOriginalValue)
            ' This branch runs only when minLength is set, so both bound lines are always added.
            errorInfo += vbCrLf + String.Format("【設定可能な最小桁数】{0}", minLength.Value)
            errorInfo += vbCrLf + String.Format("【設定可能な最大桁数】{0}", maxLength)
            Dim replacementList As New Dictionary(Of String, String)
            replacementList.Add(targetName, tmpOriginalValue)
            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, Me.errorConfigList.TS024, _
                                                      errorInfo, replacementList, recordValue)
        End If

        ' The caller only counts these messages, because the detailed entries were already added
        ' to validateErrorInfoList as each check failed.
        Return errorMessageList
    End Function

    ''' <summary>
    ''' コード値チェックを行うか判定します。
    ''' </summary>
    ''' <param name="codeNumber">コード値番号</param>
    ''' <param name="value">バリデーション対象の値</param>
    Private Function isCodeValue(ByVal codeNumber As String, ByVal value As String) As Boolean
        ' Both a code number and a non-empty value are needed. Blanked zeros therefore skip the
        ' code check.
        Return Not String.IsNullOrEmpty(codeNumber) AndAlso Not String.IsNullOrEmpty(value)
    End Function

    ''' <summary>
    '''  コード値のバリデーションチェックを行います。
    ''' </summary>
    ''' <returns>コード値のチェックエラーが起きた場合 True を返却します。</returns>
    Private Function validateCodeNumber(ByVal targetValue As String, ByVal targetName As String, ByVal codeNumber As String, ByVal errorCode As String _
                                        , ByVal errorMessageList As List(Of String) _
                                        , ByVal columnInfoRow As dstValidate.ColumnInfoRow, ByVal validateErrorInfoList As List(Of ValidateErrorInfo), _
                                        ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal recordName As String, ByVal recordValue As String()) As Boolean
        Dim isCodeCheckError As Boolean = False

        ' ------------------------------
        '   連結コード値チェック
        ' ------------------------------
        Dim codeInfoRows As dstValidate.CodeInfoRow() = columnInfoRow.GetCodeInfoRows()
        ' targetValue has already been trimmed by gfnValidateValue for attributes that trim, so
        ' "01 " can match a CodeInfo value of "01".
        For Each codeInfoRow As dstValidate.CodeInfoRow In codeInfoRows
            ' A match on any CodeInfo value accepts the value. Inside this loop, isCodeCheckError
            ' actually means "matched".
            If targetValue = codeInfoRow.Value Then
                isCodeCheckError = True
                Exit For
            End If
        Next

        ' A column with no CodeInfo rows rejects every non-empty value.
        If Not isCodeCheckError Then
            ' メッセージ編集
            errorMessageList.Add(
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5412,
                                        {"コード値不正です。"}))

            '取込チェック用 エラーメッセージ作成
            Dim errorConfig As ErrorConfig
            ' The column's ErrorCode chooses the config, so each column can report a bad code
            ' under its own code rather than a fixed TS number.
            errorConfig = Me.errorConfigList.GetErrorConfig(errorCode)
            ' Unlike the other checks, this text and map show the trimmed targetValue rather than
            ' the original, and the E5412 message uses fixed text instead of the column name.
            Dim errorInfo As String = String.Format(errorConfig.ErrorInfo, rowIndex, colIndex, recordName, targetName, targetValue)
            Dim valueList As New Dictionary(Of String, String)
            valueList.Add(targetName, targetValue)
            Me.validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfig, errorInfo, valueList, recordValue)

        End If

        ' The result is True only when no CodeInfo value matched, which is the failure case.
        Return Not isCodeCheckError
    End Function

End Class
