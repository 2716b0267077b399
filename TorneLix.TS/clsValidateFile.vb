''' <summary>
''' Checks one claim CSV file record by record and across records, then checks a set of sent files
''' against each other. Every finding is collected in validateErrorInfoList and then turned into
''' rows of the Errors table. gfnValidateFile runs its checks in stages: required records, control
''' record, end record, data records, grouping, code values, connect checks, zero checks and
''' business checks. Each stage runs only while no error has been collected. The last stage fills
''' dstYoshikiCheckInfo, which gfnYoshikiCheck reads to cross-check files, so file validation must
''' run before it.
''' </summary>
Public Class clsValidateFile
  ''' <summary>
  ''' Filled by clsValidateRowColumn.gfnValidateRecord while records are checked, with one entry per
  ''' connected record group. It is read by the connect checks, the business check and the
  ''' style-check data setup. Cleared at the start of each gfnValidateFile call.
  ''' </summary>
  Private ConnectRecordInfoDictionary As New Dictionary(Of String, ConnectRecordInfo)
  ''' <summary>
  ''' Source of the Errors table. It must stay declared before _errors, because VB runs field
  ''' initializers in declaration order and that initializer reads this field.
  ''' </summary>
  Private dstError As New dstError
  Private errorConfigList As New ErrorConfigList
  ''' <summary>
  ''' Holds every finding of the current run. Its count gates each later stage of psbValidateFile.
  ''' pfnCreateErrors or pfnCreateErrorsYoshikiCheckMeisai turns it into Errors rows.
  ''' </summary>
  Private validateErrorInfoList As New List(Of ValidateErrorInfo)
  ''' <summary>
  ''' Holds the data for the cross-file style checks. It is filled at the end of a file run that had
  ''' no errors and is never cleared in this class, so rows set by earlier file validations are
  ''' still there when gfnYoshikiCheck reads them.
  ''' </summary>
  Private dstYoshikiCheckInfo As New dstYoshikiCheckInfo
  Private clsReadValidateSettingFile As New clsReadValidateSettingFile
  Private clsValidateRowComulm As New clsValidateRowColumn
  Private validateCodeValue As New clsValidateCodeValue
  Private validateCommon As New clsValidateCommon

#Region "メンバ変数"
  ''' <summary>
  ''' Grouping dictionaries built by psbCreateGroupData. Each key joins the group's key values in
  ''' insertion order (teikyoNengetsu, then shichosonBango, then kokanJohoShikibetsuBango, then
  ''' jyukyushaBango and so on), so each deeper dictionary splits the groups of the one before it.
  ''' All of them are cleared per file.
  ''' </summary>
  Dim teikyoNengetsuDictionary As New Dictionary(Of String, RecordGroup)
  Dim shichosonBangoDictionary As New Dictionary(Of String, RecordGroup)
  Dim kokanJohoShikibetsuBangoDictionary As New Dictionary(Of String, RecordGroup)
  Dim jyukyushaBangoDictionary As New Dictionary(Of String, RecordGroup)
  Dim youshikiShubetsuDictionary As New Dictionary(Of String, RecordGroup)
  Dim serviceShuruiDictionary As New Dictionary(Of String, RecordGroup)
  Dim riyoushaFutanJyukyushaBangoDictionary As New Dictionary(Of String, RecordGroup)
  ''' <summary>
  ''' Public switch for the business check stage. When it is False, psbValidateFile skips
  ''' clsValidateGyomuCheck but still fills dstYoshikiCheckInfo.
  ''' </summary>
  Public isValidateGyomuCheckRequired As Boolean = True
#End Region

#Region "Property"
  Public Property ValidateShoguKaizen As clsValidateShoguKaizen
#End Region

#Region "ファイル検証"
  ''' <summary>
  ''' ファイル検証I/F
  ''' </summary>
  ''' <param name="astrFilePath">ファイルパス</param>
  ''' <param name="astrDataType">データ種別</param>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrDate">請求年月日</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function gfnValidateFile(ByVal astrFilePath As String, ByVal astrDataType As String,
                                  ByVal astrJigyoshoNo As String, ByVal astrDate As String, ByVal astrTodofuken As String,
                                  ByVal csvList As List(Of String())) As Boolean
    ' Stays False if nothing below assigns it. On an exception the Return is never reached.
    Dim result As Boolean = False

    ' Try/Finally without Catch: the Errors table is still built from whatever was collected when
    ' a check throws. The exception then reaches the caller, so no value is returned in that case.
    Try

      ' Errors is reset here and in gfnYoshikiCheck. A caller must read the table before the next
      ' call to either entry point.
      Me.Errors.Clear()

      ' Per-file state must be emptied before psbValidateFile runs, because record validation adds
      ' entries to this dictionary for every record it checks.
      ConnectRecordInfoDictionary.Clear()

      '検証エラー情報クリア
      validateErrorInfoList.Clear()

      ' Clearing all seven grouping dictionaries stops records of a previous file from joining
      ' this file's groups, since psbCreatetDictionary appends to any key it already finds.
      teikyoNengetsuDictionary.Clear()
      shichosonBangoDictionary.Clear()
      kokanJohoShikibetsuBangoDictionary.Clear()
      jyukyushaBangoDictionary.Clear()
      youshikiShubetsuDictionary.Clear()
      serviceShuruiDictionary.Clear()
      riyoushaFutanJyukyushaBangoDictionary.Clear()

      '検証処理
      Call psbValidateFile(astrFilePath, astrDataType, astrJigyoshoNo, astrDate, astrTodofuken, csvList)
    Finally
      'エラー作成
      result = pfnCreateErrors(astrDataType, astrJigyoshoNo)

      '20210526 ポリシー対応 START
      For Each row In Me.Errors
        ' Every Errors row, including rows from a run that threw, is passed through the shared
        ' gsbChangeNameByYoshikiShubetsu and gsbReplaceSeparatorOfErrorMessage helpers before the
        ' result is returned.
        clsValidateCommon.gsbChangeNameByYoshikiShubetsu(row)
        clsValidateCommon.gsbReplaceSeparatorOfErrorMessage(row)
      Next
      '20210526 ポリシー対応 END

    End Try

    ' True when no collected error has SoshinKa False. That includes the case where nothing was
    ' collected.
    Return result
  End Function
#End Region

#Region "様式検証"

  ''' <summary>
  ''' 様式検証のインターフェース
  ''' </summary>
  ''' <param name="aSendFileInfo">送信ファイル情報配列</param>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function gfnYoshikiCheck(ByVal aSendFileInfo As clsSendData.FileInfo(), ByVal astrJigyoshoNo As String) As Boolean
    Dim result As Boolean = False

    ' The flags record which kinds of file are in the send list. The row counts of
    ' dstYoshikiCheckInfo record which data were validated earlier. The branches below combine
    ' both.
    Dim isIdoJisseki As Boolean = False
    Dim isKihon As Boolean = False
    Dim isIdoMeisai As Boolean = False
    Dim strDataTypeJisseki As String = String.Empty

    Dim strDataTypeKihon As String = String.Empty

    ' Clearing Errors drops the rows of the last gfnValidateFile call, so the table afterwards
    ' holds only the style-check findings.
    Me.Errors.Clear()

    '前回の結果を初期化
    validateErrorInfoList.Clear()

    ' FileType is compared by its ToString name against DataType members. J61/K61 set
    ' isIdoJisseki, J11/J21/K11/K21 set isKihon, and J41/K41 set isIdoMeisai. When several files
    ' fall in one group, the type of the last one is kept for the messages.
    For Each fileInfo As clsSendData.FileInfo In aSendFileInfo   '請求ファイル情報
      If fileInfo.FileType.ToString.Equals(DataType.J61.ToString()) _
        OrElse fileInfo.FileType.ToString.Equals(DataType.K61.ToString()) Then
        isIdoJisseki = True
        strDataTypeJisseki = fileInfo.FileType.ToString
      ElseIf fileInfo.FileType.ToString.Equals(DataType.J11.ToString()) _
        OrElse fileInfo.FileType.ToString.Equals(DataType.J21.ToString()) _
        OrElse fileInfo.FileType.ToString.Equals(DataType.K11.ToString()) _
        OrElse fileInfo.FileType.ToString.Equals(DataType.K21.ToString()) Then
        isKihon = True
        strDataTypeKihon = fileInfo.FileType.ToString
      ElseIf fileInfo.FileType.ToString.Equals(DataType.J41.ToString()) _
        OrElse fileInfo.FileType.ToString.Equals(DataType.K41.ToString()) Then
        isIdoMeisai = True
      End If
    Next
    'データ種別J61,K61が存在かつJ11,J21,K11,K21が不存在
    If dstYoshikiCheckInfo.JissekiKihonInfo.Count > 0 AndAlso Not isKihon Then
      psbYoshikiCheckPP19_02(strDataTypeJisseki, astrJigyoshoNo)
    ElseIf dstYoshikiCheckInfo.JissekiKihonInfo.Count > 0 AndAlso dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo.Count > 0 Then
      'データ種別J61,K61が存在かつJ11,J21,K11,K21が存在かつJ51,K51が存在
      psbYoshikiCheckPP19_01(strDataTypeJisseki, astrJigyoshoNo)
    End If
    ' Same pattern for seikyu meisai basic rows. With no J41/K41 file there is one PP20_02;
    ' otherwise the rows are matched against RiyousyaFutanInfo. The basic file's type name is used
    ' for the messages of both this check and the summary check.
    If dstYoshikiCheckInfo.SeikyuMeisaiKihonInfo.Count > 0 AndAlso Not isIdoMeisai Then
      psbYoshikiCheckPP20_02(strDataTypeKihon, astrJigyoshoNo)
    ElseIf dstYoshikiCheckInfo.SeikyuMeisaiKihonInfo.Count > 0 AndAlso dstYoshikiCheckInfo.RiyousyaFutanInfo.Count > 0 Then
      psbYoshikiCheckPP20_01(strDataTypeKihon, astrJigyoshoNo)
    End If
    ' Summary rows with no J61/K61 file give at most one error per form code. When jisseki rows
    ' exist, each flagged summary row is matched in PP84_PP86_PP88_01.
    If dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo.Count > 0 AndAlso Not isIdoJisseki Then
      psbYoshikiCheckPP84_PP86_PP88_02(strDataTypeKihon, astrJigyoshoNo)
    ElseIf dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo.Count > 0 AndAlso dstYoshikiCheckInfo.JissekiKihonInfo.Count > 0 Then
      psbYoshikiCheckPP84_PP86_PP88_01(strDataTypeKihon, astrJigyoshoNo)
    End If

    ' Uses the style-check converter, which reads YoshikiCheckErrorInfo instead of a data record.
    result = pfnCreateErrorsYoshikiCheckMeisai()

    Return result
  End Function

  ''' <summary>
  ''' 様式検証処理
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateFile(ByVal astrFilePath As String, ByVal astrDataType As String,
                              ByVal astrJigyoshoNo As String, ByVal astrDate As String, ByVal astrTodofuken As String,
                              ByVal csvList As List(Of String()))
    '----------------------------------------------------------------------
    '基本チェック
    '----------------------------------------------------------------------
    'レコード数が2件以下のときは必須レコードチェックのみ行い終了
    If csvList.Count <= 2 Then
      ' A file of two lines or fewer cannot hold control, data and end records together, so only
      ' presence is checked. For example, a control line and an end line alone give just TS002.
      psbValidateRequiredRecord(astrFilePath, csvList)
      Exit Sub
    End If

    '全レコード取得
    Dim allRecord()() As String = csvList.ToArray

    '先頭レコード(コントロールレコード)の取得
    Dim controlRecord() As String = csvList.Item(0)
    '先頭レコードを除去
    csvList.Remove(controlRecord)

    '最終レコード(エンドレコード)の取得
    Dim endRecord() As String = csvList.Item(csvList.Count - 1)
    '最終レコードを除去
    csvList.Remove(endRecord)

    'データレコードリスト取得
    Dim dataRecordList()() As String = csvList.ToArray

    ' csvList has been shortened in place above, so the caller's list loses its first and last
    ' entries. allRecord still holds every line; its length is the progress divisor and the end
    ' record's row number. dataTypeName is the display name of the selected type, used in the
    ' control and data record messages.
    Dim dataTypeName As String = clsTSUtil.GetDataTypeName(astrDataType, astrJigyoshoNo)

    'コントロールレコード必須チェック・他項目チェック
    psbValidateControlRecord(dataTypeName, controlRecord, dataRecordList, allRecord, astrDataType, astrJigyoshoNo, astrDate, astrFilePath)

    ' Each stage runs only while the list is still empty. One bad control record therefore stops
    ' the end and data record checks and the follow-on errors they would add.
    If validateErrorInfoList.Count() = 0 Then
      psbValidateEndRecord(dataTypeName, endRecord, allRecord, astrDataType, astrFilePath)
    Else
      Exit Sub
    End If

    If validateErrorInfoList.Count() = 0 Then
      psbValidateDataRecord(dataTypeName, controlRecord, dataRecordList, allRecord, astrDataType,
                            astrJigyoshoNo, astrDate, astrTodofuken
                            )
    Else
      Exit Sub
    End If

    ' Grouping, code value checks and connect checks run together. Code value errors do not stop
    ' the connect checks, but an error from either one stops the zero, business and style-data
    ' stages below.
    If validateErrorInfoList.Count() = 0 Then
      ' 利用者単位のグループデータを作成
      psbCreateGroupData(dataRecordList, astrDataType)

      ' コードフラグ0(コード値検証対応)の項目コード値をチェック
      validateCodeValue.gsbValidateCodeValue(astrDataType, validateErrorInfoList, youshikiShubetsuDictionary, serviceShuruiDictionary)

      '関連検証モード
      '　連結検証
      psbValidateConnectRecord(astrDataType, astrFilePath, dataRecordList)
      ' The zero checks and everything after them run only on a file that passed every earlier
      ' check.
      If validateErrorInfoList.Count() = 0 Then
        '0引上検証チェック
        psbValidateZeroInji(astrDataType)
        '20220616 GYOMU START
        ' 業務検証
        If isValidateGyomuCheckRequired Then
          Dim check As New clsValidateGyomuCheck()
          ' The business check gets the collected list, the connect groups and the yyyyMM part of
          ' astrDate. It reports a failure through innerException instead of throwing.
          check.gsbValidateGyomuCheck(validateErrorInfoList, ConnectRecordInfoDictionary, astrDate.Substring(0, 6))
          ' The failure is rethrown wrapped, which leaves the method before dstYoshikiCheckInfo is
          ' filled from the connect groups. gfnYoshikiCheck then has no data from this file.
          If check.innerException IsNot Nothing Then
            Throw New Exception("業務検査実行中のエラー", check.innerException)
          End If
        End If
        '20220616 GYOMU END
        Me.dstYoshikiCheckInfo.gsbSetYoshikiCheckInfo(ConnectRecordInfoDictionary)
      End If
    End If
  End Sub

  ''' <summary>
  ''' 必須レコードチェック処理
  ''' </summary>
  ''' <param name="astrFilePath"></param>
  ''' <param name="dataList"></param>
  ''' <remarks></remarks>
  Private Sub psbValidateRequiredRecord(ByVal astrFilePath As String, ByVal dataList As List(Of String()))
    ' Scans the first item of every line for the control, data and end record codes. Each missing
    ' kind adds its own error, so one file can get up to three.
    Dim hasControlRecord As Boolean = False
    Dim hasDataRecord As Boolean = False
    Dim hasEndRecord As Boolean = False

    ' An empty list gets only TS001, formatted with the file name and the full path, and returns
    ' before the scan.
    If dataList.Count() = 0 Then
      Dim messageText As String = String.Format(errorConfigList.TS001.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      ' データ件数が0の場合のエラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS001, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

      Exit Sub
    End If

    ' Only presence is checked here, not position. Position is checked by the control and end
    ' record checks on larger files.
    For Each record() As String In dataList
      If record(0) = CStr(DataRecordStr.ControlRecord) Then
        hasControlRecord = True
      ElseIf record(0) = CStr(DataRecordStr.DataRecord) Then
        hasDataRecord = True
      ElseIf record(0) = CStr(DataRecordStr.EndRecord) Then
        hasEndRecord = True
      End If
    Next

    If Not hasControlRecord Then
      Dim messageText As String = String.Format(errorConfigList.TS001.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      'コントロールレコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS001, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End If

    If Not hasDataRecord Then
      Dim messageText As String = String.Format(errorConfigList.TS002.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      'データレコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS002, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End If

    If Not hasEndRecord Then
      Dim messageText As String = String.Format(errorConfigList.TS003.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      'エンドレコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS003, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    End If

  End Sub

  ''' <summary>
  ''' コントロールレコードチェック
  ''' </summary>
  ''' <param name="dataTypeName"></param>
  ''' <param name="controlRecord"></param>
  ''' <param name="dataRecordList"></param>
  ''' <param name="allRecord"></param>
  ''' <param name="astrDataType"></param>
  ''' <param name="astrJigyoshoNo"></param>
  ''' <param name="astrDate"></param>
  ''' <param name="astrFilePath"></param>
  ''' <remarks></remarks>
  Private Sub psbValidateControlRecord(ByVal dataTypeName As String, ByVal controlRecord() As String, ByVal dataRecordList()() As String,
                                       ByVal allRecord()() As String, ByVal astrDataType As String, ByVal astrJigyoshoNo As String, ByVal astrDate As String, ByVal astrFilePath As String)
    'コントロールレコードリスト
    Dim controlRecordInfoRow As dstValidate.RecordInfoRow = clsReadValidateSettingFile.pfnGetControlRecordInfo()

    'レコード種別チェック
    If controlRecord(0) <> CStr(DataRecordStr.ControlRecord) Then
      ' A wrong record code, a wrong item count and the item-level checks are mutually exclusive.
      ' The detailed checks below run only on a record with the right code and the column count
      ' from the settings.
      Dim messageText As String = String.Format(errorConfigList.TS001.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      'コントロールレコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS001, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    ElseIf controlRecordInfoRow.ColumnCount <> controlRecord.Length Then
      '項目数チェック（コントロールレコード）
      Dim messageText As String = String.Format(errorConfigList.TS010.ErrorInfo, 1, controlRecord.Length, controlRecordInfoRow.ColumnCount)
      ' errorValue pairs a label with each compared value and is passed along with the formatted
      ' message.
      Dim errorValue As New Dictionary(Of String, String)
      errorValue.Add("項目数", controlRecord.Length)
      errorValue.Add("規定の項目数", controlRecordInfoRow.ColumnCount)
      'コントロールレコードの項目数が規定の項目数と異なる場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS010, messageText,
                                errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)

    Else
      'コントロールレコードの項目検証
      clsValidateRowComulm.gfnValidateRecord(controlRecord, 1, controlRecordInfoRow, Me.Errors, Me.ConnectRecordInfoDictionary, Me.validateErrorInfoList, controlRecordInfoRow.Name)

      ' The cross-item checks are skipped when item validation of row 1 failed, since they read
      ' items that may be malformed.
      If validateErrorInfoList.Count() <> 0 Then
        Exit Sub
      End If

      'レコード件数チェック
      Dim recordCount As Integer = 0
      ' A non-numeric count parses to 0, so it matches only a file with no data records. The count
      ' excludes the control and end lines; for example, 5 lines in total need a count of 3.
      Integer.TryParse(controlRecord(3), recordCount)

      If dataRecordList.Length <> recordCount Then
        Dim messageText As String = String.Format(errorConfigList.TS011.ErrorInfo,
                                                  controlRecord(3),
                                                  dataRecordList.Length)

        Dim errorValue As New Dictionary(Of String, String)
        ' The label is the name the settings give to column 3, so the message uses the configured
        ' column name.
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(3).Name, controlRecord(3))
        errorValue.Add("データレコードの件数", dataRecordList.Length)

        'コントロールレコードのレコード件数がデータレコードのレコード件数と異なる場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS011, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      ' Item 4 must equal the data type chosen by the caller. Both are shown with display names
      ' from GetDataTypeName, which also takes the office number.
      If Not astrDataType.Equals(controlRecord(4)) Then
        Dim controlRecordDateType As String = controlRecord(4)
        Dim controlRecordName As String = clsTSUtil.GetDataTypeName(controlRecordDateType, astrJigyoshoNo)
        Dim messageText As String = String.Format(errorConfigList.TS004.ErrorInfo, controlRecordDateType,
                                                             controlRecordName, astrDataType, dataTypeName)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(4).Name, controlRecord(4))
        errorValue.Add("請求情報", astrDataType)
        'コントロールレコードのデータ種別が選択されたデータ種別と異なる場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS004, messageText,
                                errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      '事業所番号チェック
      If Not astrJigyoshoNo.Equals(controlRecord(6)) Then
        ' Item 6 must equal astrJigyoshoNo exactly, compared as strings.
        Dim messageText As String = String.Format(errorConfigList.TS006.ErrorInfo, controlRecord(6), astrJigyoshoNo)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(6).Name, controlRecord(6))
        errorValue.Add("請求事業所", astrJigyoshoNo)
        'コントロールレコードの事業所番号が請求事業所と異なる場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS006, messageText,
                                errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      ' Item 9 is compared with the first six characters of astrDate. astrDate must have at least
      ' eight characters, because the day is also cut out to build the Wareki text, which is shown
      ' followed by the raw astrDate in parentheses.
      If Not astrDate.Substring(0, 6).Equals(controlRecord(9)) Then
        Dim yyyy As String = astrDate.Substring(0, 4)
        Dim mm As String = astrDate.Substring(4, 2)
        Dim dd As String = astrDate.Substring(6, 2)
        Dim ymd As String = String.Concat(validateCommon.gfnConvertToWareki(yyyy, mm, dd, WarekiDateFormat.ggyymmdd), "(", astrDate, ")")
        Dim messageText As String = String.Format(errorConfigList.TS015.ErrorInfo, controlRecord(9), ymd)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(9).Name, controlRecord(9))
        errorValue.Add("請求年月日", astrDate)
        '請求年月日の年月が請求情報の請求年月と異なっている場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS015, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      ' Items 2 and 5 must compare equal to 0 and item 8 equal to 1 through
      ' CompareValueForNumeric; item 7 uses IsEqualValueForNumeric instead. Each failing item adds
      ' its own error, labelled with the column name from the settings.
      If validateCommon.CompareValueForNumeric(controlRecord(2), "0") <> ComparisonResult.Equal Then
        Dim messageText As String = String.Format(errorConfigList.TS013.ErrorInfo, controlRecord(2))
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(2).Name, controlRecord(2))
        'コントロールレコードのデータ区分が0以外の場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS013, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      If validateCommon.CompareValueForNumeric(controlRecord(8), "1") <> ComparisonResult.Equal Then
        Dim messageText As String = String.Format(errorConfigList.TS014.ErrorInfo, controlRecord(8))
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(8).Name, controlRecord(8))
        'コントロールレコードのファイル番号が1以外の場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS014, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      If validateCommon.CompareValueForNumeric(controlRecord(5), "0") <> ComparisonResult.Equal Then
        Dim messageText As String = String.Format(errorConfigList.TS016.ErrorInfo, controlRecord(5))
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(5).Name, controlRecord(5))
        'コントロールレコードの項目が0以外の場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS016, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If

      If validateCommon.IsEqualValueForNumeric(controlRecord(7), "0") = False Then
        Dim messageText As String = String.Format(errorConfigList.TS059.ErrorInfo, controlRecord(7))
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(controlRecordInfoRow.GetColumnInfoRows(7).Name, controlRecord(7))
        'コントロールレコードの項目が0以外の場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS059, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
      End If
    End If

    ' Progress advances by this record's share of the ValidateRecord weight: the weight divided by
    ' the total line count, control and end lines included. For example, a weight of 10 over 50
    ' lines adds 0.2.
    clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.ValidateRecord(False) / allRecord.Length)

  End Sub

  ''' <summary>
  ''' エンドレコードチェック
  ''' </summary>
  ''' <param name="dataTypeName"></param>
  ''' <param name="endRecord"></param>
  ''' <param name="astrFilePath"></param>
  ''' <remarks></remarks>
  Private Sub psbValidateEndRecord(ByVal dataTypeName As String, ByVal endRecord() As String, ByVal allRecord()() As String, ByVal astrDataType As String, ByVal astrFilePath As String)
    'エンドレコードリスト
    Dim endRecordInfoRow As dstValidate.RecordInfoRow = clsReadValidateSettingFile.pfnGetEndRecordInfo()

    'レコード種別チェック
    If endRecord(0) <> CStr(DataRecordStr.EndRecord) Then
      ' Mirrors the control record check but has no cross-item checks. A wrong code gives TS003, a
      ' wrong item count gives TS010, and anything else gets item validation with
      ' allRecord.Length, the last line, as its row number.
      Dim messageText As String = String.Format(errorConfigList.TS003.ErrorInfo,
                                                System.IO.Path.GetFileName(astrFilePath),
                                                astrFilePath)
      'エンドレコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS003, messageText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

    ElseIf endRecordInfoRow.ColumnCount <> endRecord.Length Then
      '項目数チェック（エンドレコード）
      Dim messageText As String = String.Format(errorConfigList.TS010.ErrorInfo, allRecord.Length, endRecord.Length, endRecordInfoRow.ColumnCount)
      Dim errorValue As New Dictionary(Of String, String)
      errorValue.Add("項目数", endRecord.Length)
      errorValue.Add("規定の項目数", endRecordInfoRow.ColumnCount)
      'エンドレコードの項目数が規定の項目数と異なる場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS010, messageText,
                                errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)

    Else
      'エンドレコードの項目検証
      clsValidateRowComulm.gfnValidateRecord(endRecord, allRecord.Length, endRecordInfoRow, Me.Errors, Me.ConnectRecordInfoDictionary, Me.validateErrorInfoList, endRecordInfoRow.Name)
    End If
    ' Same per-line progress share as the control record.
    clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.ValidateRecord(False) / allRecord.Length)
  End Sub

  ''' <summary>
  ''' データレコードチェック
  ''' </summary>
  ''' <param name="dataTypeName"></param>
  ''' <param name="controlRecord"></param>
  ''' <param name="dataRecordList"></param>
  ''' <param name="allRecord"></param>
  ''' <param name="astrDataType"></param>
  ''' <param name="astrJigyoshoNo"></param>
  ''' <param name="astrDate"></param>
  ''' <remarks></remarks>
  Private Sub psbValidateDataRecord(ByVal dataTypeName As String, ByVal controlRecord() As String, ByVal dataRecordList()() As String,
                                    ByVal allRecord()() As String, ByVal astrDataType As String, ByVal astrJigyoshoNo As String,
                                    ByVal astrDate As String, ByVal astrTodofuken As String)

    ' rowNum counts data records from 1. recordNum adds one because the control record is row 1,
    ' so the first data record is reported as row 2.
    Dim rowNum As Integer = 0
    Dim recordNum As Integer = 0

    For Each dataRecord() As String In dataRecordList
      rowNum += 1
      recordNum = rowNum + 1

      ' A record of three items or fewer has no item 3 (zero-based), which together with item 2
      ' selects the record definition. Such a record gets TS010 with a fixed explanation in place
      ' of the expected count.
      If dataRecord.Length <= 3 Then
        Dim messageText As String = String.Format(errorConfigList.TS010.ErrorInfo, recordNum, dataRecord.Length, "項目数を特定するための情報が足りません。")
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add("項目数", dataRecord.Length)
        'データレコードの項目数が規定の項目数と異なる場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS010, messageText,
                                  errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
        clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.ValidateRecord(False) / allRecord.Length)

      Else
        Dim controlDataType As String = String.Empty
        ' The data type comes from the control record, not from astrDataType. The Try leaves it
        ' empty if the control record is too short.
        Try
          'コントロールレコードの情報の方が信頼できる
          controlDataType = controlRecord(4)
        Catch e As Exception
          controlDataType = String.Empty
        End Try

        'データレコードのレコード種別コードを特定する
        Dim dataRecordType As String = dataRecord(0)
        Dim dataShikibetsuNo As String = dataRecord(2)
        Dim dataYoshikiShubetsuNo As String = dataRecord(3)

        Dim serviceTeikyoNengetsu As String = String.Empty
        Try
          ' A four-item record has no item 4. serviceTeikyoNengetsu then stays empty and is passed
          ' as such to the month check below.
          serviceTeikyoNengetsu = dataRecord(4)
        Catch e As System.Exception

        End Try

        'レコード種別・サービス提供年月の検証
        If clsValidateRowComulm.gfnValidateValue(dataRecordType, "レコード種別", True, Attribute.Numeric, 1, Nothing, "2", "2", True, Nothing, Nothing, Nothing, validateErrorInfoList, recordNum, 1, "データレコード", Nothing).Count = 0 AndAlso _
           clsValidateRowComulm.gfnValidateValue(serviceTeikyoNengetsu, "サービス提供年月", True, Attribute.YearMonth, 6, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, validateErrorInfoList, recordNum, 5, "データレコード", Nothing).Count = 0 Then

          ' The lookups run only when item 0 and item 4 both pass gfnValidateValue with no entries
          ' returned; each check adds its own errors. Both lookups take serviceTeikyoNengetsu, so
          ' a definition can differ by month.
          Dim changeInfo As dstValidate.ChangeInfoRow = Me.clsReadValidateSettingFile.pfnGetChangeInfo(dataShikibetsuNo, serviceTeikyoNengetsu)

          Try
            If Not changeInfo Is Nothing Then
              ' A found change info is discarded unless dataShikibetsuNo has only uppercase
              ' letters and digits. Such values are then reported below as not found.
              If Not System.Text.RegularExpressions.Regex.IsMatch(dataShikibetsuNo, "^[A-Z0-9]+$") Then
                changeInfo = Nothing
              End If
            End If
          Catch ex As Exception
            changeInfo = Nothing
          End Try

          Dim dataRecordInfoRow As dstValidate.RecordInfoRow = Me.clsReadValidateSettingFile.pfnGetDataRecordInfo(dataShikibetsuNo, dataYoshikiShubetsuNo, serviceTeikyoNengetsu)

          Try
            If Not dataRecordInfoRow Is Nothing Then
              ' Likewise, a found definition is dropped unless dataYoshikiShubetsuNo is all
              ' digits.
              If Not System.Text.RegularExpressions.Regex.IsMatch(dataYoshikiShubetsuNo, "^[0-9]+$") Then
                dataRecordInfoRow = Nothing
              End If
            End If
          Catch ex As Exception
            dataRecordInfoRow = Nothing
          End Try

          ' The ElseIf chain reports at most one structural error per record, in this order:
          ' unknown dataShikibetsuNo, unknown record type code, a data type that differs from the
          ' control record, wrong item count. Only a record passing all four reaches item
          ' validation.
          If changeInfo Is Nothing Then
            '交換情報識別番号が交換情報管理に存在しない場合エラー
            Dim targetErrorConfig As ErrorConfig = Nothing
            ' The error config depends on the office's WorkMode. For J and K the service month is
            ' string-compared with the first six characters of a fixed date literal, which orders
            ' six-digit year-months correctly: the _01/_02 variant is used before it and _04/_05
            ' from it on. L has a single variant.
            Dim serviceMode As WorkMode = clsTSUtil.GetServiceByJigyoshoNo(astrJigyoshoNo)
            Select Case serviceMode
              Case WorkMode.J
                If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                  targetErrorConfig = errorConfigList.TS055_01
                Else
                  targetErrorConfig = errorConfigList.TS055_04
                End If
              Case WorkMode.K
                If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                  targetErrorConfig = errorConfigList.TS055_02
                Else
                  targetErrorConfig = errorConfigList.TS055_05
                End If
              Case WorkMode.L
                targetErrorConfig = errorConfigList.TS055_03
            End Select
            ' Names are looked up by the raw values, because this branch has no definition row to
            ' read them from.
            Dim dataRecordItemName As String = validateCommon.gfnGetRecordName(dataShikibetsuNo, dataYoshikiShubetsuNo, serviceTeikyoNengetsu)
            Dim messageText As String = String.Format(targetErrorConfig.ErrorInfo, recordNum, dataRecordItemName, dataShikibetsuNo)

            Dim errorValue As New Dictionary(Of String, String)
            errorValue.Add("交換情報識別番号", dataShikibetsuNo)
            errorValue.Add("データ種別", astrDataType)
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, targetErrorConfig, messageText,
                                      errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
          ElseIf dataRecordInfoRow Is Nothing Then
            Dim dataRecordItemName As String = validateCommon.gfnGetRecordName(dataShikibetsuNo, dataYoshikiShubetsuNo, serviceTeikyoNengetsu)
            Dim messageText As String = String.Format(errorConfigList.TS009.ErrorInfo, recordNum, dataRecordItemName, dataYoshikiShubetsuNo, dataShikibetsuNo)
            Dim errorValue As New Dictionary(Of String, String)
            errorValue.Add("レコード種別コード", dataYoshikiShubetsuNo)
            errorValue.Add("交換情報識別番号", dataShikibetsuNo)
            'レコード種別コードが交換情報管理に設定されていない場合エラー
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS009, messageText,
                                        errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
          ElseIf Not changeInfo.DataType.Equals(controlDataType) Then
            ' The change info's DataType must equal the control record's item 4. A record of
            ' another data type is rejected even when its definition exists.
            Dim targetErrorConfig As ErrorConfig = Nothing
            Dim serviceMode As WorkMode = clsTSUtil.GetServiceByJigyoshoNo(astrJigyoshoNo)
            Select Case serviceMode
              Case WorkMode.J
                If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                  targetErrorConfig = errorConfigList.TS005_01
                Else
                  targetErrorConfig = errorConfigList.TS005_04
                End If
              Case WorkMode.K
                If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                  targetErrorConfig = errorConfigList.TS005_02
                Else
                  targetErrorConfig = errorConfigList.TS005_05
                End If
              Case WorkMode.L
                targetErrorConfig = errorConfigList.TS005_03
            End Select
            'コントロールレコードに設定された情報とレコード情報のデータ種別が異なる場合エラー
            Dim dataRecordItemName As String = validateCommon.gfnGetRecordName(dataRecordInfoRow)
            ' The message shows the change info name next to the control record's data type and
            ' the selected type's display name.
            Dim messageText As String = String.Format(targetErrorConfig.ErrorInfo, recordNum, dataRecordItemName, dataShikibetsuNo, changeInfo.Name, controlDataType, dataTypeName)

            Dim errorValue As New Dictionary(Of String, String)
            errorValue.Add("交換情報識別番号", dataShikibetsuNo)
            errorValue.Add("データ種別", controlDataType)
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, targetErrorConfig, messageText,
                                          errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)
          ElseIf dataRecordInfoRow.ColumnCount <> dataRecord.Length Then
            'データレコードの項目数チェック
            Dim messageText As String = String.Format(errorConfigList.TS010.ErrorInfo, recordNum, dataRecord.Length, dataRecordInfoRow.ColumnCount)
            Dim errorValue As New Dictionary(Of String, String)
            errorValue.Add("項目数", dataRecord.Length)
            errorValue.Add("規定の項目数", dataRecordInfoRow.ColumnCount)
            'データレコードの項目数が規定の項目数と異なる場合エラー
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS010, messageText,
                                      errorValue, Nothing, Nothing, Nothing, Nothing, Nothing)

          ElseIf clsValidateRowComulm.gfnValidateRecord(dataRecord, (rowNum + 1), dataRecordInfoRow, Me.Errors, Me.ConnectRecordInfoDictionary, Me.validateErrorInfoList, Nothing) Then

            ' This block is entered when gfnValidateRecord returns True for the record at row
            ' recordNum. The office number column is the first definition column whose name
            ' contains 事業所番号, and its Sequence is used directly as the item index.
            Dim shikibetsuBangoColumnSequence As Integer? = Nothing
            For Each columnInfo As dstValidate.ColumnInfoRow In dataRecordInfoRow.GetColumnInfoRows
              If columnInfo.Name.Contains("事業所番号") Then
                shikibetsuBangoColumnSequence = columnInfo.Sequence
                Exit For
              End If
            Next

            'データレコード・コントロールレコードの事業所番号を比較
            If astrJigyoshoNo.Equals(controlRecord(6)) Then
              ' The comparison runs only when the control record's office number equals the
              ' caller's. If no column matched, jigyoshoNo stays empty and is compared as it is.
              Dim jigyoshoNo As String = String.Empty
              If shikibetsuBangoColumnSequence.HasValue Then
                jigyoshoNo = dataRecord(shikibetsuBangoColumnSequence.Value)
              End If
              If Not controlRecord(6).Equals(jigyoshoNo) Then
                Dim changeInfoName As String = validateCommon.gfnGetRecordName(dataRecordInfoRow)
                Dim messageText As String = String.Format(errorConfigList.TS007.ErrorInfo,
                                                          recordNum,
                                                          "データレコード",
                                                          jigyoshoNo,
                                                          controlRecord(6)
                                                         )
                Dim errorValue As New Dictionary(Of String, String)
                errorValue.Add("ﾃﾞｰﾀﾚｺｰﾄﾞの事業所番号", jigyoshoNo)
                errorValue.Add("ｺﾝﾄﾛｰﾙﾚｺｰﾄﾞの事業所番号", controlRecord(6))
                '事業所番号がデータレコードとコントロールレコードで異なる場合エラー
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS007, messageText,
                                      errorValue, dataRecord, Nothing, Nothing, Nothing, Nothing)
              End If
            End If

            ' eigyoshoType is the third character of the control record's office number, taken
            ' only when that number is longer than three characters. For example, 1234567890 gives
            ' 3.
            Dim eigyoshoType As String = String.Empty
            'データレコードの事業所区分をコントロールレコードの事業所番号から取得する
            If 3 < controlRecord(6).Length Then
              eigyoshoType = controlRecord(6).Substring(2, 1)
            End If

            ' Reached only with a found changeInfo. The settings must hold a business
            ' establishment entry for its ChangeInfoId, eigyoshoType and service month; otherwise
            ' a WorkMode-dependent TS008 variant is added. After that, the
            ' clsValidateSeikyuKanouNengetsu and clsValidatePattern checks run on the record.
            If Not changeInfo Is Nothing Then
              'データレコードの事業所区分で事業所情報設定をチェック
              Dim businessEstablishmentInfo As dstValidate.BusinessEstablishmentCodeRow = Me.clsReadValidateSettingFile.pfnGetBusinessEstablishmentInfo(changeInfo.ChangeInfoId, eigyoshoType, serviceTeikyoNengetsu)
              If businessEstablishmentInfo Is Nothing Then
                Dim targetErrorConfig As ErrorConfig = Nothing
                Dim serviceMode As WorkMode = clsTSUtil.GetServiceByJigyoshoNo(astrJigyoshoNo)
                Select Case serviceMode
                  Case WorkMode.J
                    If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                      targetErrorConfig = errorConfigList.TS008_01  '事業所区分に該当する交換情報がありません（地域）
                    Else
                      targetErrorConfig = errorConfigList.TS008_04  '事業所区分に該当する交換情報がありません（地域）
                    End If
                  Case WorkMode.K
                    If String.Compare(serviceTeikyoNengetsu, "20250401".Substring(0, 6)) < 0 Then
                      targetErrorConfig = errorConfigList.TS008_02  '事業所区分に該当する交換情報がありません（介護）
                    Else
                      targetErrorConfig = errorConfigList.TS008_05  '事業所区分に該当する交換情報がありません（介護）
                    End If
                  Case WorkMode.L
                    targetErrorConfig = errorConfigList.TS008_03  '事業所区分に該当する交換情報がありません（障害）
                End Select
                Dim dataRecordItemName As String = validateCommon.gfnGetRecordName(dataRecordInfoRow)
                Dim messageText As String = String.Format(targetErrorConfig.ErrorInfo, recordNum, dataRecordItemName, dataShikibetsuNo)
                Dim errorValue As New Dictionary(Of String, String)
                errorValue.Add("交換情報識別番号", changeInfo.ChangeInfoId)
                errorValue.Add("事業所区分", eigyoshoType)
                '事業所区分に該当する交換情報がない場合エラー
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, targetErrorConfig, messageText,
                                      errorValue, dataRecord, Nothing, Nothing, Nothing, Nothing)
              End If

              '基準該当事業所の場合、請求先の都道府県をチェック
              If clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(astrJigyoshoNo) Then
                ' For offices flagged by IsKijyunGaitoJigyoshoByJigyoshoNo, the first two
                ' characters of a code column must equal astrTodofuken. Kubun 4 uses the first
                ' column whose name contains 市町村番号; any other kubun uses 都道府県等番号. For example,
                ' code 131234 gives 13.
                Dim kubun As String = clsTSUtil.GetJigyoshoKubunByJigyoshoNo(astrJigyoshoNo)
                Dim columnName As String = String.Empty
                If kubun = "4" Then
                  columnName = "市町村番号"
                Else
                  columnName = "都道府県等番号"
                End If
                Dim columnSequence As Integer? = Nothing
                For Each columnInfo As dstValidate.ColumnInfoRow In dataRecordInfoRow.GetColumnInfoRows
                  If columnInfo.Name.Contains(columnName) Then
                    columnSequence = columnInfo.Sequence
                    Exit For
                  End If
                Next
                Dim typicalCode As String = String.Empty
                If columnSequence.HasValue Then
                  typicalCode = dataRecord(columnSequence.Value)
                  Dim typicalCodeTodofuken As String = String.Empty
                  ' Only codes longer than two characters are cut, so a shorter code is compared
                  ' with astrTodofuken as an unfilled value.
                  If 2 < typicalCode.Length Then
                    typicalCodeTodofuken = typicalCode.Substring(0, 2)
                  End If
                  If Not astrTodofuken.Equals(typicalCodeTodofuken) Then
                    Dim targetErrorConfig As ErrorConfig = Nothing
                    Select Case clsTSUtil.GetServiceByJigyoshoNo(astrJigyoshoNo)
                      Case WorkMode.J
                        targetErrorConfig = errorConfigList.TS017_01   '請求情報対象事業所以外のデータ（地域）
                      Case WorkMode.K
                        targetErrorConfig = errorConfigList.TS017_02   '請求情報対象事業所以外のデータ（介護）
                    End Select
                    Dim dataRecordItemName As String = validateCommon.gfnGetRecordName(dataRecordInfoRow)
                    ' The message adds the name returned by gfnGetSeikyuSakiKokuhoRengokaiMei for
                    ' astrTodofuken, next to the code found in the record.
                    Dim stKokuhoRengokaiMei As String = validateCommon.gfnGetSeikyuSakiKokuhoRengokaiMei(astrTodofuken)
                    Dim messageText As String = String.Format(targetErrorConfig.ErrorInfo, recordNum, dataRecordItemName, typicalCode, astrTodofuken, stKokuhoRengokaiMei)
                    Dim errorValue As New Dictionary(Of String, String)
                    errorValue.Add(columnName, typicalCode)
                    errorValue.Add("請求先国保連合会", astrTodofuken)
                    validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, targetErrorConfig, messageText,
                                            errorValue, dataRecord, Nothing, Nothing, Nothing, Nothing)
                  End If
                End If
              End If

              '請求可能年月チェック
              clsValidateSeikyuKanouNengetsu.gsbValidateSeikyuKanouNengetsu(astrDate, dataRecord, validateErrorInfoList)
              'パターンチェック
              clsValidatePattern.gsbValidatePattern(dataRecord, validateErrorInfoList)
            End If
          End If
          ' Progress advances once for each record that passed the record type and month checks,
          ' whichever branch of the chain it took.
          clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.ValidateRecord(False) / allRecord.Length)
        End If
      End If
    Next

  End Sub

#End Region

#Region "２．	グループデータの作成"
  ''' <summary>
  ''' 関連チェック用に種類ごとにグルーピング
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbCreateGroupData(ByVal dataRecordList As String()(), ByVal astrDataType As String)

    ' Every data record joins a teikyoNengetsu, shichosonBango and kokanJohoShikibetsuBango group.
    ' The other groups are added only when their condition holds. Keys are added in a fixed order
    ' because psbCreatetDictionary joins them in that order, and later code reads KeyCollection by
    ' position: 0 month, 1 shichosonBango, 2 identifier.
    For Each dataRecord() As String In dataRecordList
      Dim teikyoNengetsu As String = dataRecord(4)
      Dim teikyoNengetsuKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
      teikyoNengetsuKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
      psbCreatetDictionary(teikyoNengetsuDictionary, dataRecord, teikyoNengetsuKeys, teikyoNengetsu)

      Dim shichosonBango As String = validateCommon.gfnGetShichosonBango(dataRecord)
      Dim shichosonBangoKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
      shichosonBangoKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
      shichosonBangoKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
      psbCreatetDictionary(shichosonBangoDictionary, dataRecord, shichosonBangoKeys, shichosonBango, teikyoNengetsuDictionary)

      Dim kokanJohoShikibetsuBango As String = dataRecord(2)
      Dim kokanJohoShikibetsuBangoKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
      kokanJohoShikibetsuBangoKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
      kokanJohoShikibetsuBangoKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
      kokanJohoShikibetsuBangoKeys.Add(RecordGroupKey.KokanJohoShikibetsuBango.ToString, kokanJohoShikibetsuBango)
      psbCreatetDictionary(kokanJohoShikibetsuBangoDictionary, dataRecord, kokanJohoShikibetsuBangoKeys, kokanJohoShikibetsuBango, shichosonBangoDictionary)

      ' jyukyushaBangoDictionary keys are month, shichosonBango, identifier and jyukyushaBango
      ' joined together. pfnGetJyukyushaShimei rebuilds this key and must keep the same order.
      If validateCommon.gfnExistJyukyusha(dataRecord) Then
        Dim jyukyushaBango As String = validateCommon.gfnGetJyukyushaBango(dataRecord)
        Dim jyukyushaBangoKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
        jyukyushaBangoKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
        jyukyushaBangoKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
        jyukyushaBangoKeys.Add(RecordGroupKey.KokanJohoShikibetsuBango.ToString, kokanJohoShikibetsuBango)
        jyukyushaBangoKeys.Add(RecordGroupKey.JyukyushaBango.ToString, jyukyushaBango)
        psbCreatetDictionary(jyukyushaBangoDictionary, dataRecord, jyukyushaBangoKeys, jyukyushaBango, kokanJohoShikibetsuBangoDictionary)
      End If

      ' Only J611 and K611 records are grouped by item 8. Here item 7 fills the JyukyushaBango key
      ' instead of the value from gfnGetJyukyushaBango.
      If kokanJohoShikibetsuBango.Equals(ShikibetsuBango.J611.ToString) OrElse kokanJohoShikibetsuBango.Equals(ShikibetsuBango.K611.ToString) Then
        Dim youshikiShubetsu As String = dataRecord(8)
        Dim youshikiShubetsuKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
        youshikiShubetsuKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
        youshikiShubetsuKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
        youshikiShubetsuKeys.Add(RecordGroupKey.KokanJohoShikibetsuBango.ToString, kokanJohoShikibetsuBango)
        youshikiShubetsuKeys.Add(RecordGroupKey.JyukyushaBango.ToString, dataRecord(7))
        youshikiShubetsuKeys.Add(RecordGroupKey.YoushikiShubetsu.ToString, youshikiShubetsu)
        psbCreatetDictionary(youshikiShubetsuDictionary, dataRecord, youshikiShubetsuKeys, youshikiShubetsu, jyukyushaBangoDictionary)
      End If

      ' Service type groups also use item 7 for JyukyushaBango. validateCodeValue reads this
      ' dictionary and youshikiShubetsuDictionary after grouping.
      If validateCommon.gfnExistServiceShurui(dataRecord, False) Then
        Dim serviceShurui As String = validateCommon.gfnGetServiceShurui(dataRecord, True, False)
        Dim serviceShuruiKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
        serviceShuruiKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
        serviceShuruiKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
        serviceShuruiKeys.Add(RecordGroupKey.KokanJohoShikibetsuBango.ToString, kokanJohoShikibetsuBango)
        serviceShuruiKeys.Add(RecordGroupKey.JyukyushaBango.ToString, dataRecord(7))
        serviceShuruiKeys.Add(RecordGroupKey.ServiceShurui.ToString, serviceShurui)
        psbCreatetDictionary(serviceShuruiDictionary, dataRecord, serviceShuruiKeys, serviceShurui, jyukyushaBangoDictionary)
      End If

      ' J411/K411 records of type 01 and all J421/K421 records go into riyousha futan groups. This
      ' key leaves the identifier out, so records with different identifiers but the same month,
      ' shichosonBango and recipient value share one group, which the TS070 check reads.
      If ((dataRecord(2).Equals(ShikibetsuBango.J411.ToString) OrElse dataRecord(2).Equals(ShikibetsuBango.K411.ToString)) AndAlso
        dataRecord(3).Equals("01")) OrElse
        dataRecord(2).Equals(ShikibetsuBango.J421.ToString) OrElse dataRecord(2).Equals(ShikibetsuBango.K421.ToString) Then
        Dim jyukyushaBango As String = String.Empty
        If (dataRecord(2).Equals(ShikibetsuBango.J421.ToString) OrElse dataRecord(2).Equals(ShikibetsuBango.K421.ToString)) AndAlso
          dataRecord(3).Equals("02") Then
          ' J421/K421 records of type 02 take the recipient value from item 13. All other records
          ' in this branch use gfnGetJyukyushaBango.
          jyukyushaBango = dataRecord(13)
        Else
          jyukyushaBango = validateCommon.gfnGetJyukyushaBango(dataRecord)
        End If
        Dim jyukyushaBangoKeys As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection
        jyukyushaBangoKeys.Add(RecordGroupKey.TeikyoNengetsu.ToString, teikyoNengetsu)
        jyukyushaBangoKeys.Add(RecordGroupKey.ShichosonBango.ToString, shichosonBango)
        jyukyushaBangoKeys.Add(RecordGroupKey.JyukyushaBango.ToString, jyukyushaBango)
        psbCreatetDictionary(riyoushaFutanJyukyushaBangoDictionary, dataRecord, jyukyushaBangoKeys, jyukyushaBango, jyukyushaBangoDictionary)
      End If
      ' Progress adds the MakeGroupData weight divided by the data record count, once per record.
      clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.MakeGroupData(False) / dataRecordList.Length)
    Next

  End Sub

  ''' <summary>
  ''' Adds a record to the group whose key joins keyCollection's values in insertion order, with no
  ''' separator. For example, values 1234, 56 and J611 give the key 123456J611. The first record
  ''' creates the group and fixes its Value and KeyCollection; later records with the same key are
  ''' only appended.
  ''' </summary>
  Private Sub psbCreatetDictionary(ByVal dictionary As Dictionary(Of String, RecordGroup), ByVal dataRecord() As String, ByVal keyCollection As System.Collections.Specialized.NameValueCollection,
                                   ByVal value As String,
                                   Optional ByVal parentDictionary As Dictionary(Of String, RecordGroup) = Nothing)
    Dim fullKey As String = String.Empty
    For Each key As String In keyCollection.AllKeys
      fullKey = fullKey & keyCollection(key)
    Next

    If dictionary.ContainsKey(fullKey) Then
      dictionary.Item(fullKey).RecordList.Add(dataRecord)
    Else
      Dim recordList As New List(Of String())
      recordList.Add(dataRecord)
      Dim recordGroupInstanse As RecordGroup = New RecordGroup() With {
        .FullKey = fullKey,
        .Value = value,
        .KeyCollection = keyCollection,
        .RecordList = recordList
      }
      dictionary.Add(fullKey, recordGroupInstanse)
    End If
  End Sub
#End Region

#Region "３．	連結検証モード"
  ''' <summary>
  ''' Cross-record checks in four passes: identifier presence for basic files, per-connect-group
  ''' checks, duplicate claims within riyousha futan groups, and required types per recipient group.
  ''' Progress adds the full ValidateRelation weight once at the end.
  ''' </summary>
  Private Sub psbValidateConnectRecord(ByVal astrDataType As String, ByVal astrFilePath As String, ByVal dataRecordList As String()())
    '１．	交換情報（識別番号毎）
    Select Case astrDataType
      Case DataType.J11.ToString,
           DataType.J21.ToString,
           DataType.K11.ToString,
           DataType.K21.ToString,
           DataType.L11.ToString
        ' For J11/J21/K11/K21/L11 files, at least one record must carry an identifier from the
        ' first set and one from the second. When the first set is missing, only TS030 is added;
        ' TS031 is checked only when the first set is present.
        Dim hasHonninInfo As Boolean = False
        Dim hasShiharaiInfo As Boolean = False
        For Each record As String() In dataRecordList
          Select Case record(2)
            Case ShikibetsuBango.J111.ToString,
                 ShikibetsuBango.J211.ToString,
                 ShikibetsuBango.K111.ToString,
                 ShikibetsuBango.K112.ToString,
                 ShikibetsuBango.K211.ToString,
                 ShikibetsuBango.L111.ToString
              hasHonninInfo = True
            Case ShikibetsuBango.J121.ToString,
                 ShikibetsuBango.J131.ToString,
                 ShikibetsuBango.J141.ToString,
                 ShikibetsuBango.J221.ToString,
                 ShikibetsuBango.K121.ToString,
                 ShikibetsuBango.K122.ToString,
                 ShikibetsuBango.K221.ToString,
                 ShikibetsuBango.L121.ToString
              hasShiharaiInfo = True
          End Select
        Next
        If Not hasHonninInfo Then
          Dim errorMsg As String = String.Format(errorConfigList.TS030.ErrorInfo, System.IO.Path.GetFileName(astrFilePath), astrFilePath)
          validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS030, errorMsg, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
          If Not hasShiharaiInfo Then
            Dim errorMsg As String = String.Format(errorConfigList.TS031.ErrorInfo, System.IO.Path.GetFileName(astrFilePath), astrFilePath)
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS031, errorMsg, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
          End If
        End If
    End Select
    '２．	交換情報管理グループ単位
    For Each connectRecordInfo As ConnectRecordInfo In ConnectRecordInfoDictionary.Values
      ' The group's row range is item 1 of its first and last reference records, which the
      ' messages show as rows. Items 2 and 4 of the first record give the identifier and month for
      ' the record name lookup.
      Dim refRecordDataList()() As String = connectRecordInfo.ReferenceRecordDataList.ToArray
      Dim beginRecordData() As String = refRecordDataList(0)
      Dim beginRecordNo As String = beginRecordData(1)
      Dim endRecordNo As String = refRecordDataList(refRecordDataList.Length - 1)(1)
      Dim requiredShikibetsuBango As String = beginRecordData(2)
      Dim dataShubetsu As String = beginRecordData(4)

      '連結必須レコードの存在チェック
      If Not String.IsNullOrEmpty(connectRecordInfo.RequiredRecordTypeCode) AndAlso
        Not connectRecordInfo.RecordTypeCodeDictinary.ContainsValue(connectRecordInfo.RequiredRecordTypeCode) Then
        ' TS028 is added when the group's RequiredRecordTypeCode is set and no record in the group
        ' carries it. ContainsValue accepts the code at any position.
        Dim requiredRecordInfo As String = validateCommon.gfnGetRecordName(requiredShikibetsuBango, connectRecordInfo.RequiredRecordTypeCode, dataShubetsu)
        Dim requiredRecordTypeName As String = "　" & connectRecordInfo.RequiredRecordTypeCode & "：" & requiredRecordInfo
        Dim errorText As String = String.Format(errorConfigList.TS028.ErrorInfo, beginRecordNo, endRecordNo, beginRecordNo, endRecordNo, requiredRecordTypeName)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add("行番号", String.Concat(beginRecordNo, " ～ ", endRecordNo))
        '対象のグループデータの中に連結必須のレコード種別のデータレコードが1つも無い場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS028, errorText,
                          errorValue, beginRecordData, Nothing, Nothing, Nothing, Nothing)
      End If

      '必須レコード種別の存在チェック
      Dim requiredRecordTypeName2 As String = Nothing

      ' Every record type marked Required in the change info for this group's ChangeInfoId and
      ' TeikyoDate must also occur. All missing types are joined with CRLF into one TS028, so a
      ' group can get a second TS028.
      Dim infoList = clsReadValidateSettingFile.pfnGetChangeInfo(connectRecordInfo.ChangeInfoId, connectRecordInfo.TeikyoDate).GetRecordInfoRows
      For Each recordInfo In infoList
        If recordInfo.Required Then
          If Not connectRecordInfo.RecordTypeCodeDictinary.ContainsValue(recordInfo.RecordType) Then
            If requiredRecordTypeName2 IsNot Nothing Then
              requiredRecordTypeName2 &= vbCrLf
            End If
            requiredRecordTypeName2 &= "　" & recordInfo.RecordType & "：" & recordInfo.Name
          End If
        End If
      Next

      If requiredRecordTypeName2 IsNot Nothing Then
        Dim errorText2 As String = String.Format(errorConfigList.TS028.ErrorInfo, beginRecordNo, endRecordNo, beginRecordNo, endRecordNo, requiredRecordTypeName2)
        Dim errorValue2 As New Dictionary(Of String, String)
        errorValue2.Add("行番号", String.Concat(beginRecordNo, " ～ ", endRecordNo))
        '対象のグループデータの中に必須のレコード種別のデータレコードが無い場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS028, errorText2,
                          errorValue2, beginRecordData, Nothing, Nothing, Nothing, Nothing)
      End If


      ' A group may hold only one type 01 record. With more, one TS049 lists every such row (for
      ' example, rows 4 and 9 give "4, 9 行目") and carries the last of them as the error record.
      Dim reqCount As Integer = 0
      Dim dataReq As String() = Nothing
      Dim dataRecordNos As String = String.Empty
      Dim dataRecordRows As String = String.Empty

      For Each dataRecord As String() In refRecordDataList
        If dataRecord(3) = "01" Then
          reqCount += 1
          dataReq = dataRecord
          If Not String.IsNullOrEmpty(dataRecordNos) Then
            dataRecordNos += Chr(13) + Chr(10)
            dataRecordRows += ", "
          End If
          dataRecordNos += "　" + dataRecord(1) + " 行目"
          dataRecordRows += dataRecord(1)
        End If
      Next

      If reqCount > 1 Then
        Dim errorText As String = String.Format(errorConfigList.TS049.ErrorInfo, dataRecordNos)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add("同一の基本情報", String.Concat(dataRecordRows, " 行目"))
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS049, errorText, errorValue, dataReq, Nothing, Nothing, Nothing, Nothing)
      End If

      ' For J31/K31 files, type 02 records are keyed by items 2, 4, 5, 6 and 8 joined together. A
      ' key seen more than once gives one TS064 listing all of its rows, added only after the
      ' whole group has been scanned.
      If astrDataType.Equals(DataType.J31.ToString) _
        OrElse astrDataType.Equals(DataType.K31.ToString) Then
        Dim recordCountDict As New Dictionary(Of String, Integer)
        Dim dataRecordNosDict As New Dictionary(Of String, String)
        Dim dataRecordRowsDict As New Dictionary(Of String, String)
        Dim dataReqDict As New Dictionary(Of String, String())

        For Each dataRecord As String() In refRecordDataList
          If dataRecord(3) = "02" Then
            Dim keyString As String = String.Empty
            Dim dataRecordNosText As String = String.Empty
            Dim dataRecordRowsText As String = String.Empty

            '同一性キーの設定
            keyString = dataRecord(2).ToString & _
                     dataRecord(4).ToString & _
                     dataRecord(5).ToString & _
                     dataRecord(6).ToString & _
                     dataRecord(8).ToString
            dataRecordNosText &= "　" + dataRecord(1) + " 行目"
            dataRecordRowsText &= dataRecord(1)

            If Not recordCountDict.ContainsKey(keyString) Then
              recordCountDict.Add(keyString, 1)
              dataRecordNosDict.Add(keyString, dataRecordNosText)
              dataRecordRowsDict.Add(keyString, dataRecordRowsText)
            Else
              recordCountDict(keyString) += 1
              dataRecordNosDict(keyString) &= Chr(13) + Chr(10)
              dataRecordNosDict(keyString) &= "　" + dataRecord(1) + " 行目"
              dataRecordRowsDict(keyString) &= ", "
              dataRecordRowsDict(keyString) &= dataRecord(1)

              ' dataReqDict gets the record at the first repeat and is overwritten on each later
              ' one, so the error points at the last duplicate. Keys seen only once never enter
              ' it, matching the Value > 1 filter below.
              If recordCountDict(keyString) = 2 Then
                '初めて一致が検出された時、そのレコードを登録する
                dataReqDict.Add(keyString, dataRecord)
              Else
                '複数の場合は最後のレコードを登録する
                dataReqDict(keyString) = dataRecord
              End If
            End If
          End If
        Next
        'グループ内の全データレコードのチェックが完了してから重複があればエラー
        For Each countItem As KeyValuePair(Of String, Integer) In recordCountDict
          If countItem.Value > 1 Then
            Dim errorMsg As String = String.Format(errorConfigList.TS064.ErrorInfo, dataRecordNosDict(countItem.Key))
            Dim errorValue As New Dictionary(Of String, String)
            errorValue.Add("同一の明細情報", String.Concat(dataRecordRowsDict(countItem.Key), " 行目"))
            '同一キーのデータレコードが複数ある場合エラー
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS064, errorMsg, errorValue, dataReqDict(countItem.Key), Nothing, Nothing, Nothing, Nothing)
          End If
        Next
      End If

      'データレコードのレコード種別コードの出現順序の検証
      psbValidateRecordTypeCodeOrder(connectRecordInfo)
    Next
    '利用者負担の受給者単位の重複チェック
    For Each riyoushaFutanJyukyushaBango As RecordGroup In riyoushaFutanJyukyushaBangoDictionary.Values
      ' Within each riyousha futan group, records are keyed by identifier, month, shichosonBango
      ' and recipient. More than one distinct key gives one TS070 per key. Each error carries that
      ' key's first record, the group's Value and the rows of every record in the group.
      Dim kohiFutanRecordList As New Dictionary(Of String, String())()

      Dim dataRecordNos As String = String.Empty
      Dim dataRecordRows As String = String.Empty
      For Each data As String() In riyoushaFutanJyukyushaBango.RecordList
        Dim key As String = String.Concat(data(2).ToString, data(4).ToString, validateCommon.gfnGetShichosonBango(data), validateCommon.gfnGetJyukyushaBango(data))
        If Not kohiFutanRecordList.ContainsKey(key) Then
          kohiFutanRecordList.Add(key, data)
        End If

        If Not String.IsNullOrEmpty(dataRecordNos) Then
          dataRecordNos += Chr(13) + Chr(10)
          dataRecordRows += ", "
        End If
        dataRecordNos += "　" + data(1) + " 行目"
        dataRecordRows += data(1)
      Next

      If kohiFutanRecordList.Count > 1 Then
        For Each data As String() In kohiFutanRecordList.Values
          Dim errorText As String = String.Format(errorConfigList.TS070.ErrorInfo, riyoushaFutanJyukyushaBango.Value, dataRecordNos)
          Dim errorValue As New Dictionary(Of String, String)
          errorValue.Add("受給者証番号", riyoushaFutanJyukyushaBango.Value)
          errorValue.Add("同一の請求情報", String.Concat(dataRecordRows, " 行目"))
          validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS070, errorText, errorValue, data, Nothing, Nothing, Nothing, Nothing)
        Next
      End If
    Next


    '必須レコード種別検証（受給者単位）
    psbValidateRequiredRecordTypeForJyukyushaGroup()


    clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.ValidateRelation(False))
  End Sub

  ''' <summary>
  ''' 必須レコードチェック
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateRequiredRecordTypeForJyukyushaGroup()

    ' Applies only to recipient groups whose month is at or after a fixed year-month and whose
    ' identifier matches JohoShubetsu.RiyoKeikakuTou. KeyCollection is read by position (0 month,
    ' 2 identifier), as psbCreateGroupData added them.
    For Each data As RecordGroup In jyukyushaBangoDictionary.Values
      Dim existData As New HashSet(Of String)
      Dim requiredRecordTypeName As String = Nothing

      Dim keys As System.Collections.Specialized.NameValueCollection = data.KeyCollection
      Dim kokanShikibetsuBango As String = keys.Item(2)
      Dim teikyoNengetsu As String = keys.Item(0)

      If String.Compare(teikyoNengetsu, "201804") >= 0 _
        AndAlso validateCommon.IsMatchToJohoShubetsu(kokanShikibetsuBango, JohoShubetsu.RiyoKeikakuTou) Then
        '存在するレコード種別を格納する
        For Each record() As String In data.RecordList
          ' Holds the record type codes present in the group; duplicates collapse in the HashSet.
          existData.Add(record(3))
        Next

        '必須のレコード種別とグループ内に存在するレコード種別を比較する
        Dim dataRecordBasic As dstValidate.ChangeInfoRow = Me.clsReadValidateSettingFile.pfnGetChangeInfo(kokanShikibetsuBango, teikyoNengetsu)
        ' Required types other than 01 must occur in the group. The missing ones are joined with
        ' CRLF into a single TS028.
        For Each infoList In dataRecordBasic.GetRecordInfoRows
          If infoList.Required AndAlso
            Not String.Equals(infoList.RecordType, "01") AndAlso
            Not existData.Contains(infoList.RecordType) Then
            If requiredRecordTypeName IsNot Nothing Then
              requiredRecordTypeName += Chr(13) + Chr(10)
            End If
            requiredRecordTypeName = requiredRecordTypeName + "　" + infoList.RecordType + "：" + infoList.Name
          End If
        Next

        If requiredRecordTypeName IsNot Nothing Then
          ' The row range and the attached record come from the group's first and last records in
          ' insertion order, which follows file order.
          Dim beginRecordNo As String = data.RecordList(0)(1)
          Dim endRecordNo As String = data.RecordList(data.RecordList.Count - 1)(1)
          Dim dataReq As String() = data.RecordList(0)
          Dim messageText As String = String.Format(errorConfigList.TS028.ErrorInfo, beginRecordNo, endRecordNo, beginRecordNo, endRecordNo, requiredRecordTypeName)
          Dim errorValue As New Dictionary(Of String, String)
          errorValue.Add("行番号", beginRecordNo + " ～ " + endRecordNo)
          '必須のレコード種別のレコードが受給者のグループ内に存在しない場合エラー
          validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS028, messageText, errorValue, dataReq, Nothing, Nothing, Nothing, Nothing)
        End If

      End If
    Next

  End Sub

  ''' <summary>
  ''' データレコードのレコード種別コードの出現順序の検証
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateRecordTypeCodeOrder(ByVal reqInfo As ConnectRecordInfo)
    ' Checks one connect group. Other groups need consecutive rows and non-descending type codes
    ' across the whole group. RiyoKeikakuTou groups from the fixed month on need only consecutive
    ' rows at group level; their type order is checked inside each recipient group instead.
    Dim isOrderNG As Boolean = False
    'レコード種別コードの出現順序の検証を行うか判定する
    Dim isCheck As Boolean = String.Compare(reqInfo.TeikyoDate, "201804") >= 0 _
                          AndAlso validateCommon.IsMatchToJohoShubetsu(reqInfo.ChangeInfoId, JohoShubetsu.RiyoKeikakuTou)
    'レコード種別コードの順序をチェックする
    If Not pfnValidateRecordTypeCodeOrderForGroup(reqInfo.RecordTypeCodeDictinary, Not isCheck) Then
      isOrderNG = True
    End If

    Dim refRecordDataList()() As String = reqInfo.ReferenceRecordDataList.ToArray
    ' The first reference record anchors the group. Its item 1 is its row and its item 5 is
    ' compared with the shichosonBango of each recipient group key.
    Dim reqRecord() As String = refRecordDataList(0)

    If isCheck Then
      Dim dic As New SortedDictionary(Of Integer, String)
      Dim lastNotJyuRecTypeCode As Integer = -1
      Dim recTypeCodeTmp As Integer = 0
      ' Recipient groups are matched to this connect group by identifier, month and
      ' shichosonBango. Each matching group's rows must be consecutive with ascending type codes;
      ' otherwise TS029 is added for that group's row range.
      For Each data As RecordGroup In jyukyushaBangoDictionary.Values
        '受給者証番号グループ内のレコード種別コードの順序をチェックする
        dic.Clear()

        Dim keys As System.Collections.Specialized.NameValueCollection = data.KeyCollection
        If String.Equals(reqInfo.ChangeInfoId, keys(2)) AndAlso String.Equals(reqInfo.TeikyoDate, keys(0)) _
          AndAlso String.Equals(reqRecord(5), keys(1)) Then

          ' Rows whose item 1 does not parse as an integer are left out of the order check.
          ' lastNotJyuRecTypeCode ends as the smallest recTypeCodeTmp seen across all matching
          ' groups.
          For Each record() As String In data.RecordList
            If Int32.TryParse(record(1), recTypeCodeTmp) Then
              dic.Add(recTypeCodeTmp, record(3))
            End If
            If lastNotJyuRecTypeCode < 0 OrElse recTypeCodeTmp < lastNotJyuRecTypeCode Then
              lastNotJyuRecTypeCode = recTypeCodeTmp
            End If
          Next
          'グループ内が連番で昇順になっているかチェックする
          If Not pfnValidateRecordTypeCodeOrderForGroup(dic, True) Then
            Dim groupBeginRecordNo As String = data.RecordList(0)(1)
            Dim groupEndRecordNo As String = data.RecordList(data.RecordList.Count - 1)(1)
            Dim groupMessageText As String = String.Format(errorConfigList.TS029.ErrorInfo, groupBeginRecordNo, groupEndRecordNo, groupBeginRecordNo, groupEndRecordNo)
            Dim groupErrorValue As New Dictionary(Of String, String)
            groupErrorValue.Add("行番号", groupBeginRecordNo + " ～ " + groupEndRecordNo)
            validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS029, groupMessageText, groupErrorValue, reqRecord, Nothing, Nothing, Nothing, Nothing)
          End If
        End If
      Next
      'レコード種別01が存在する場合、受給者グループの直前にあるかチェック
      If lastNotJyuRecTypeCode >= 0 AndAlso reqInfo.RecordTypeCodeDictinary.ContainsValue("01") Then
        ' When the connect group has a type 01 record, the earliest recipient row must directly
        ' follow the first record's row. For example, a first record at row 10 needs the recipient
        ' rows to start at 11; otherwise the whole group is flagged.
        If Not Int32.TryParse(reqRecord(1), recTypeCodeTmp) OrElse
          lastNotJyuRecTypeCode <> recTypeCodeTmp + 1 Then
          isOrderNG = True
        End If
      End If
    End If

    'レコード種別コードの順序が不正の場合、エラーとする
    Dim beginRecordNo As String = reqRecord(1)
    Dim endRecordNo As String = refRecordDataList(refRecordDataList.Length - 1)(1)

    ' A flagged group gets one TS029 over its full range, in addition to any per-recipient TS029
    ' added above.
    If isOrderNG Then
      Dim messageText As String = String.Format(errorConfigList.TS029.ErrorInfo, beginRecordNo, endRecordNo, beginRecordNo, endRecordNo)
      Dim errorValue As New Dictionary(Of String, String)
      errorValue.Add("行番号", beginRecordNo + " ～ " + endRecordNo)
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS029, messageText, errorValue, reqRecord, Nothing, Nothing, Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Walks the sorted dictionary in key order and fails at the first gap; for example, keys 5, 6, 8
  ''' fail at 8. With the flag set, it also fails when a type code is less by String.Compare than
  ''' the one before, so 01, 02, 02, 03 passes and 02, 01 fails. An empty or one-entry dictionary
  ''' passes.
  ''' </summary>
  Private Function pfnValidateRecordTypeCodeOrderForGroup(ByVal recordTypeCodeDictionary As SortedDictionary(Of Integer, String), ByVal doRecordTypeCodeAscendingOrderCheck As Boolean) As Boolean
    Dim lastRecordTypeCode As Integer? = Nothing
    Dim lastPreviousRecordType As String = Nothing
    For Each kvp As KeyValuePair(Of Integer, String) In recordTypeCodeDictionary
      '行番号が連番になっていなかったらエラー
      If lastRecordTypeCode.HasValue AndAlso lastRecordTypeCode.Value + 1 <> kvp.Key Then
        Return False
      End If

      'レコード種別コードが昇順になっていない場合はエラー
      If doRecordTypeCodeAscendingOrderCheck AndAlso lastPreviousRecordType IsNot Nothing AndAlso String.Compare(lastPreviousRecordType, kvp.Value) > 0 Then
        Return False
      End If

      lastRecordTypeCode = kvp.Key
      lastPreviousRecordType = kvp.Value
    Next

    Return True
  End Function

#End Region

#Region "４．	０引上検証"
  ''' <summary>
  ''' ０引上検証チェック
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateZeroInji(ByVal astrDataType As String)
    ' Chooses the checks by data type: J41/K41, J31/K31 and J61 each have their own zero checks.
    ' Every type, including any other, adds the PrintZero progress weight.
    If astrDataType.Equals(DataType.J41.ToString()) OrElse astrDataType.Equals(DataType.K41.ToString()) Then
      '利用者負担上限額管理結果
      psbValidateRiyoushaFutanJyogenGetsugaku()
    End If

    If astrDataType.Equals(DataType.J31.ToString()) OrElse astrDataType.Equals(DataType.K31.ToString()) Then
      'サービス利用計画の0チェック
      psbValidateServiceRiyoKeikaku()
    End If

    If astrDataType.Equals(DataType.J61.ToString()) Then
      '実績記録の0チェック
      psbValidateJissekiKiroku()
    End If

    clsProgress.gsbIncrementProgress(clsProgress.FileWeights(astrDataType).SingleWeight.PrintZero(False))
  End Sub

  ''' <summary>
  ''' 利用者負担上限額管理結果
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateRiyoushaFutanJyogenGetsugaku()
    ' Within each shichosonBango group, the last type 01 record is the basic record and the type
    ' 02 records are the details. When details exist and item 13 of the basic record equals 0,
    ' TS038 is added for that item.
    For Each shichosonBango As RecordGroup In shichosonBangoDictionary.Values
      Dim kihonInfoData() As String = {""}
      Dim meisaiInfoDataList As New List(Of String())
      For Each data() As String In shichosonBango.RecordList
        If "01".Equals(data(3)) Then
          kihonInfoData = data
        ElseIf "02".Equals(data(3)) Then
          meisaiInfoDataList.Add(data)
        End If
      Next
      If meisaiInfoDataList.Count > 0 AndAlso validateCommon.CompareValueForNumeric(kihonInfoData(13), "0") = ComparisonResult.Equal Then
        '明細が存在し、レコード種別01の項目が0の場合エラー
        validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS038, kihonInfoData, 13)
      End If
    Next
  End Sub

  ''' <summary>
  ''' レコード種別01・02の利用日数・計画単位数・単位数が0の場合のチェック
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateServiceRiyoKeikaku()
    ' Each record in each shichosonBango group is checked on its own: items 9 and 10 for type 01,
    ' item 14 for type 02. A value equal to 0 adds TS039, TS040 or TS041 through
    ' gsbCreateErrorInfoForSimple, which receives the item index.
    For Each shichosonBango As RecordGroup In shichosonBangoDictionary.Values
      For Each dataItems() As String In shichosonBango.RecordList
        If "01".Equals(dataItems(3)) Then
          Dim day As String = dataItems(9)
          Dim keikaku As String = dataItems(10)
          If validateCommon.CompareValueForNumeric(day, "0") = ComparisonResult.Equal Then
            '利用日数が0の場合エラー
            validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS039, dataItems, 9)
          End If
          If validateCommon.CompareValueForNumeric(keikaku, "0") = ComparisonResult.Equal Then
            '計画単位数が0の場合エラー
            validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS040, dataItems, 10)
          End If
        ElseIf "02".Equals(dataItems(3)) Then
          Dim tangiSu As String = dataItems(14)
          If validateCommon.CompareValueForNumeric(tangiSu, "0") = ComparisonResult.Equal Then
            '単位数が0の場合エラー
            validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS041, dataItems, 14)
          End If
        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' 実績記録の0チェック
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub psbValidateJissekiKiroku()
    'レコードグループごとに検証する
    For Each youshikiShubetsu As RecordGroup In youshikiShubetsuDictionary.Values
      ' Only groups whose youshikiShubetsu Value is 0401 are checked. teikyoNengetsu is read from
      ' the group's KeyCollection by name, not by position.
      If youshikiShubetsu.Value.Equals("0401") Then
        Dim tangiSuKyotakuRecordDataList As New Dictionary(Of String, List(Of String()))
        Dim existJyogenGaku As New Dictionary(Of String, Boolean)

        Dim teikyoNengetsu As String = youshikiShubetsu.KeyCollection(RecordGroupKey.TeikyoNengetsu.ToString)
        For Each data() As String In youshikiShubetsu.RecordList
          If "01".Equals(data(3)) AndAlso
             String.Compare(teikyoNengetsu, "201804") < 0 Then
            'レコード種別01
            Dim senkyushu As String = data(78)
            ' Type 01 records before a fixed year-month: when item 78 is 0, the ratio of item 77
            ' to item 79 must also come out as 0. Non-numeric items count as 0.
            If validateCommon.CompareValueForNumeric(senkyushu, "0") = ComparisonResult.Equal Then
              Dim jukyushaShicho As String = data(1)
              Dim exceptZeroColumnName As String = "79"
              Dim recordName As String = validateCommon.gfnGetRecordName(data)
              Dim exceptZeroColumnName2 As String = validateCommon.gfnGetColumnName(data, 78)
              Dim value1 As Decimal
              If IsNumeric(data(77)) Then
                value1 = CDec(data(77))
              Else
                value1 = 0
              End If
              Dim value2 As Decimal
              If IsNumeric(data(79)) Then
                value2 = CDec(data(79))
              Else
                value2 = 0
              End If
              ' A zero divisor gives no ratio, so TS043 gets a fixed explanatory text in place of
              ' the ratio.
              If value2 = 0 Then
                Dim errorText As String = String.Format(errorConfigList.TS043.ErrorInfo, jukyushaShicho, exceptZeroColumnName, recordName, exceptZeroColumnName2, senkyushu, value1, value2, "支給決定量に値が設定されていないため、計算できません。")
                Dim errorValue As New Dictionary(Of String, String)
                errorValue.Add(exceptZeroColumnName2, senkyushu)
                validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS043, errorText,
                                      errorValue, data, Nothing, Nothing, Nothing, Nothing)
              Else
                ' The percentage is rounded half up to one decimal: floor(x*1000+0.5)/10 with x =
                ' value1/value2. For example, 15/40 gives 375.5, floored to 375, which is 37.5;
                ' 1/3 gives 33.3; 0/40 gives 0 and no error.
                Dim shikyuKyoutakuJyudoWari As Double = Math.Floor(CType(value1 / value2 * 100 * 10, Double) + 0.5) / 10
                If shikyuKyoutakuJyudoWari <> 0 Then
                  Dim errorText As String = String.Format(errorConfigList.TS043.ErrorInfo, jukyushaShicho, exceptZeroColumnName, recordName, exceptZeroColumnName2, senkyushu, value1, value2, shikyuKyoutakuJyudoWari)
                  Dim errorValue As New Dictionary(Of String, String)
                  errorValue.Add(exceptZeroColumnName2, senkyushu)
                  validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS043, errorText,
                                        errorValue, data, Nothing, Nothing, Nothing, Nothing)
                End If
              End If
            End If

            ' Item 80 equal to 0 adds TS044, whatever the ratio check found.
            Dim jyogengakuKanri As String = data(80)
            If validateCommon.CompareValueForNumeric(jyogengakuKanri, "0") = ComparisonResult.Equal Then
              validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS044, data, 80)
            End If
          ElseIf "02".Equals(data(3)) Then
            'レコード種別02
            Dim tangi As String = data(12)
            ' From the fixed year-month on, type 02 records whose item 12 starts with 24 or 33
            ' skip the item 52 check. All other type 02 records add TS042 when item 52 is 0.
            If String.Compare(teikyoNengetsu, "201804") >= 0 AndAlso Not String.IsNullOrEmpty(tangi) AndAlso
               (tangi.StartsWith("24") OrElse
                tangi.StartsWith("33")) Then
              '2018年4月以降の対象サービスはチェック対象外とする
            Else
              Dim suryo As String = data(52)
              If validateCommon.CompareValueForNumeric(suryo, "0") = ComparisonResult.Equal Then
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS042, data, 52)
              End If
            End If

            ' Items 53, 55 and 56 form a chain. Item 53 equal to 0 adds TS045; item 55 equal to 0
            ' while 53 is nonzero adds TS046; item 56 equal to 0 while 55 is nonzero adds TS047.
            ' "Nonzero" is tested as greater or less than 0.
            Dim tanisu As String = data(53)
            If validateCommon.CompareValueForNumeric(tanisu, "0") = ComparisonResult.Equal Then
              validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS045, data, 53)
            End If

            Dim jyudowari As String = data(55)
            If validateCommon.CompareValueForNumeric(jyudowari, "0") = ComparisonResult.Equal Then
              If validateCommon.CompareValueForNumeric(tanisu, "0") = ComparisonResult.GreaterThan OrElse
                 validateCommon.CompareValueForNumeric(tanisu, "0") = ComparisonResult.LessThan Then
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS046, data, 55)
              End If
            End If

            Dim soZei As String = data(56)
            If validateCommon.CompareValueForNumeric(soZei, "0") = ComparisonResult.Equal Then
              If validateCommon.CompareValueForNumeric(jyudowari, "0") = ComparisonResult.GreaterThan OrElse
                 validateCommon.CompareValueForNumeric(jyudowari, "0") = ComparisonResult.LessThan Then
                validateCommon.gsbCreateErrorInfoForSimple(validateErrorInfoList, errorConfigList.TS047, data, 56)
              End If
            End If

            ' Type 02 records are also grouped by item 10. A key's flag starts as whether its
            ' first record has a nonzero item 57 and turns True once any later record does; it
            ' never turns back. Remove followed by Add overwrites the entry.
            Dim soFutangaku As String = data(10)
            If tangiSuKyotakuRecordDataList.ContainsKey(soFutangaku) Then
              tangiSuKyotakuRecordDataList(soFutangaku).Add(data)

              If validateCommon.CompareValueForNumeric(data(57), "0") <> ComparisonResult.Equal Then
                existJyogenGaku.Remove(soFutangaku)
                existJyogenGaku.Add(soFutangaku, True)
              End If
            Else
              Dim temp As New List(Of String())
              temp.Add(data)
              tangiSuKyotakuRecordDataList.Add(soFutangaku, temp)
              If validateCommon.CompareValueForNumeric(data(57), "0") = ComparisonResult.Equal Then
                existJyogenGaku.Add(soFutangaku, False)
              Else
                existJyogenGaku.Add(soFutangaku, True)
              End If
            End If

          End If
        Next

        ' For keys never marked True, any record with a nonzero item 56 gives one TS048 for the
        ' key. It names item 1 of the first and last records, column 58 and the last record's item
        ' 57, and attaches the last record. For example, item 57 all 0 with item 56 values 0 and
        ' 120 gives one error.
        For Each k As String In existJyogenGaku.Keys
          If existJyogenGaku(k) = False Then
            Dim errorExists As Boolean = False
            Dim targetRecordInfo() As String = Nothing
            For Each data() As String In tangiSuKyotakuRecordDataList(k)
              targetRecordInfo = data
              Dim tanisu As String = data(56)

              If validateCommon.CompareValueForNumeric(tanisu, "0") = ComparisonResult.GreaterThan OrElse
                 validateCommon.CompareValueForNumeric(tanisu, "0") = ComparisonResult.LessThan Then
                errorExists = True
              End If
            Next

            If errorExists Then

              Dim dataRows()() As String = tangiSuKyotakuRecordDataList(k).ToArray
              Dim jukyushaShicho As String = dataRows(0)(1)
              Dim zenkaSanjo As String = dataRows(dataRows.Length - 1)(1)

              Dim exceptZeroColumnName As String = "58"

              Dim recordName As String = validateCommon.gfnGetRecordName(targetRecordInfo)
              Dim exceptZeroColumnName2 As String = validateCommon.gfnGetColumnName(targetRecordInfo, 57)
              Dim jyogengakuKanri As String = targetRecordInfo(57)
              Dim shoguYoshiki As String = k
              Dim errorText As String = String.Format(errorConfigList.TS048.ErrorInfo, jukyushaShicho, zenkaSanjo, exceptZeroColumnName, recordName, exceptZeroColumnName2, jyogengakuKanri, shoguYoshiki)
              Dim errorValue As New Dictionary(Of String, String)
              errorValue.Add(exceptZeroColumnName2, jyogengakuKanri)
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.TS048, errorText,
                                    errorValue, targetRecordInfo, Nothing, Nothing, Nothing, Nothing)
            End If
          End If
        Next
      End If
    Next

  End Sub
#End Region

#Region "様式チェック"
  ''' <summary>
  ''' 実績記録の基本情報に対応する集計情報が存在しない場合、該当レコードをエラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeJisseki"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP19_01(ByVal astrDataTypeJisseki As String, ByVal astrJigyoshoNo As String)
    Dim JissekiKihonInfoTable As dstYoshikiCheckInfo.JissekiKihonInfoDataTable = Me.dstYoshikiCheckInfo.JissekiKihonInfo
    Dim SeikyuMeisaiSyukeiInfoTable As dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfoDataTable = Me.dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo

    ' Left anti-join: Group Join with DefaultIfEmpty and Where Nothing keeps each JissekiKihon row
    ' that has no SeikyuMeisaiSyukei row equal on all five fields: ShichosonBango, JigyoushoBango,
    ' JukyushashoBango, ServiceTeikyoNengetsu and YoushikiShubetsuBango.
    Dim qSeikyuMeisaiSyukei = From JissekiKihon In JissekiKihonInfoTable _
                              Group Join SeikyuMeisaiSyukei In SeikyuMeisaiSyukeiInfoTable _
                                On JissekiKihon.ShichosonBango Equals SeikyuMeisaiSyukei.ShichosonBango _
                                And JissekiKihon.JigyoushoBango Equals SeikyuMeisaiSyukei.JigyoushoBango _
                                And JissekiKihon.JukyushashoBango Equals SeikyuMeisaiSyukei.JukyushashoBango _
                                And JissekiKihon.ServiceTeikyoNengetsu Equals SeikyuMeisaiSyukei.ServiceTeikyoNengetsu _
                                And JissekiKihon.YoushikiShubetsuBango Equals SeikyuMeisaiSyukei.YoushikiShubetsuBango _
                              Into SeikyuMeisaiList = Group _
                              From SeikyuMeisaiItem In SeikyuMeisaiList.DefaultIfEmpty() _
                              Where SeikyuMeisaiItem Is Nothing _
                              Select JissekiKihon.ChangeInfoId, _
                                     JissekiKihon.ShichosonBango, _
                                     JissekiKihon.JigyoushoBango, _
                                     JissekiKihon.JukyushashoBango, _
                                     JissekiKihon.ServiceTeikyoNengetsu, _
                                     JissekiKihon.YoushikiShubetsuBango, _
                                     JissekiKihon.RowNum, _
                                     JissekiKihon.ColumnNum

    If qSeikyuMeisaiSyukei.ToList().Count > 0 Then
      For Each item In qSeikyuMeisaiSyukei.ToList()
        Dim rowNo As Integer = item.RowNum
        Dim columnNo As Integer = item.ColumnNum

        ' Record and column names come from the type 01 settings for the row's ChangeInfoId and
        ' month. RowNum and ColumnNum place the value in the message.
        Dim recordItemName As String = validateCommon.gfnGetRecordName(item.ChangeInfoId, "01", item.ServiceTeikyoNengetsu)

        Dim columnItemName As String = validateCommon.gfnGetColumnName(item.ChangeInfoId, "01", columnNo, item.ServiceTeikyoNengetsu)

        Dim errorValueString As String = item.YoushikiShubetsuBango

        Dim errorText As String = String.Format(errorConfigList.PP19_01.ErrorInfo, rowNo, columnNo, recordItemName, columnItemName, errorValueString)
        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(columnItemName, errorValueString)

        Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = New clsYoshikiCheckErrorInfo
        clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeJisseki, astrJigyoshoNo)
        clsYoshikiCheckErrorInfoInstance.shichosonBango = item.ShichosonBango
        clsYoshikiCheckErrorInfoInstance.jyukyushaBango = item.JukyushashoBango
        clsYoshikiCheckErrorInfoInstance.ServiceTeikyoNengetsu = item.ServiceTeikyoNengetsu
        clsYoshikiCheckErrorInfoInstance.tekiyoKaishiNengetsuWareki = validateCommon.gfnConvertToWareki(item.ServiceTeikyoNengetsu, "yyyyMM", WarekiDateFormat.ggym)
        ' serviceShurui is the first two characters of YoushikiShubetsuBango, so that value needs
        ' at least two characters.
        clsYoshikiCheckErrorInfoInstance.serviceShurui = item.YoushikiShubetsuBango.Substring(0, 2)
        clsYoshikiCheckErrorInfoInstance.ChangeInfoId = item.ChangeInfoId
        clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "01"
        clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(item.ChangeInfoId)
        clsYoshikiCheckErrorInfoInstance.yoshikiShubetsuBango = item.YoushikiShubetsuBango

        'レコードが存在しない場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP19_01, errorText,
                                                              errorValue, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
      Next
    End If

  End Sub

  ''' <summary>
  ''' 実績記録に対応する請求情報が存在しない場合エラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeJisseki"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP19_02(ByVal astrDataTypeJisseki As String, ByVal astrJigyoshoNo As String)

    ' Adds one file-level error when jisseki rows exist but no basic claim file was sent. The
    ' identifier and shubetsu come from the first JissekiKihonInfo row, which the caller's Count
    ' check guarantees exists. No message text is passed.
    Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = New clsYoshikiCheckErrorInfo
    clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeJisseki, astrJigyoshoNo)
    clsYoshikiCheckErrorInfoInstance.ChangeInfoId = Me.dstYoshikiCheckInfo.JissekiKihonInfo(0).ChangeInfoId
    clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "01"
    clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(Me.dstYoshikiCheckInfo.JissekiKihonInfo(0).ChangeInfoId)

    validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP19_02, String.Empty,
                                                          Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)

  End Sub

  ''' <summary>
  ''' 請求明細の基本情報に対応する利用者負担上限額管理結果が存在しない場合、該当レコードをエラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeMeisai"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP20_01(ByVal astrDataTypeMeisai As String, ByVal astrJigyoshoNo As String)
    Dim resultDataRows() As System.Data.DataRow
    ' The DataTable.Select filter keeps riyousha futan rows with SouHiyougaku above 0 and
    ' MeisaiUmuFlg True. ImportRow copies them into a new typed table so the join below can use
    ' typed columns.
    resultDataRows = Me.dstYoshikiCheckInfo.RiyousyaFutanInfo.Select("SouHiyougaku > 0 And MeisaiUmuFlg = True")

    Dim resultDataTable As New dstYoshikiCheckInfo.RiyousyaFutanInfoDataTable

    For Each row As System.Data.DataRow In resultDataRows
      resultDataTable.ImportRow(row)
    Next

    ' Basic rows are kept when JigyoushoBango equals ShiteJigyoshoBango and KanriKekka is at least
    ' 1 through pfnCtoInt. They are then anti-joined on month, ShichosonBango, JukyushashoBango
    ' and JyougenGakuKnriJigyoushoBango, so the survivors have no matching filtered futan row.
    Dim qSeikyuMeisai = From SeikyuMeisaiKihon In Me.dstYoshikiCheckInfo.SeikyuMeisaiKihonInfo _
                        Where SeikyuMeisaiKihon.JigyoushoBango.Equals(SeikyuMeisaiKihon.ShiteJigyoshoBango) _
                          AndAlso pfnCtoInt(SeikyuMeisaiKihon.KanriKekka) >= 1 _
                        Group Join RiyousyaFutan In resultDataTable _
                          On SeikyuMeisaiKihon.ServiceTeikyoNengetsu Equals RiyousyaFutan.ServiceTeikyoNengetsu _
                          And SeikyuMeisaiKihon.ShichosonBango Equals RiyousyaFutan.ShichosonBango _
                          And SeikyuMeisaiKihon.JukyushashoBango Equals RiyousyaFutan.JukyushashoBango _
                          And SeikyuMeisaiKihon.JigyoushoBango Equals RiyousyaFutan.JyougenGakuKnriJigyoushoBango _
                        Into SeikyuMeisaiList = Group _
                        From SeikyuMeisaiItem In SeikyuMeisaiList.DefaultIfEmpty() _
                        Where SeikyuMeisaiItem Is Nothing _
                        Select SeikyuMeisaiKihon.ChangeInfoId, _
                               SeikyuMeisaiKihon.ShichosonBango, _
                               SeikyuMeisaiKihon.JigyoushoBango, _
                               SeikyuMeisaiKihon.JukyushashoBango, _
                               SeikyuMeisaiKihon.ServiceTeikyoNengetsu, _
                               SeikyuMeisaiKihon.ChiikiKubunCode, _
                               SeikyuMeisaiKihon.RiyosyaFutanJyogenGetsuGaku, _
                               SeikyuMeisaiKihon.ShiteJigyoshoBango, _
                               SeikyuMeisaiKihon.KanriKekka, _
                               SeikyuMeisaiKihon.JyukyushaShimeiKana

    If qSeikyuMeisai.ToList().Count > 0 Then
      For Each itemWork In qSeikyuMeisai.ToList()
        ' J141 rows are never reported. From a fixed year-month on, a row with an empty or zero
        ' RiyosyaFutanJyogenGetsuGaku is also skipped; earlier rows are reported regardless of
        ' that value.
        If itemWork.ChangeInfoId.Equals("J141") Then
          Continue For
        End If

        If String.Compare(itemWork.ServiceTeikyoNengetsu, "201004") >= 0 Then
          If String.IsNullOrEmpty(itemWork.RiyosyaFutanJyogenGetsuGaku) OrElse CInt(itemWork.RiyosyaFutanJyogenGetsuGaku) = 0 Then
            Continue For
          End If
        End If

        Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = New clsYoshikiCheckErrorInfo
        clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeMeisai, astrJigyoshoNo)  '請求情報
        clsYoshikiCheckErrorInfoInstance.shichosonBango = itemWork.ShichosonBango
        clsYoshikiCheckErrorInfoInstance.jyukyushaBango = itemWork.JukyushashoBango
        clsYoshikiCheckErrorInfoInstance.jyukyushaShimei = itemWork.JyukyushaShimeiKana
        clsYoshikiCheckErrorInfoInstance.ServiceTeikyoNengetsu = itemWork.ServiceTeikyoNengetsu
        clsYoshikiCheckErrorInfoInstance.tekiyoKaishiNengetsuWareki = validateCommon.gfnConvertToWareki(itemWork.ServiceTeikyoNengetsu, "yyyyMM", WarekiDateFormat.ggym)
        clsYoshikiCheckErrorInfoInstance.ChangeInfoId = itemWork.ChangeInfoId
        clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "01"
        clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(itemWork.ChangeInfoId)
        'レコードが存在しない場合エラー
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP20_01, String.Empty,
                                                              Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)

      Next
    End If

  End Sub

  ''' <summary>
  ''' 請求明細に対応する利用者負担上限額管理結果のデータが存在しない場合エラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeMeisai"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP20_02(ByVal astrDataTypeMeisai As String, ByVal astrJigyoshoNo As String)

    Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = Nothing

    ' Reports at most once: the first row that is not J141 and whose JigyoushoBango equals
    ' ShiteJigyoshoBango produces PP20_02, and then the loop exits.
    For Each item As dstYoshikiCheckInfo.SeikyuMeisaiKihonInfoRow In Me.dstYoshikiCheckInfo.SeikyuMeisaiKihonInfo
      If item.ChangeInfoId.Equals("J141") Then
        Continue For
      End If

      If Not item.JigyoushoBango.Equals(item.ShiteJigyoshoBango) Then
        Continue For
      End If

      clsYoshikiCheckErrorInfoInstance = New clsYoshikiCheckErrorInfo
      clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeMeisai, astrJigyoshoNo)  '請求情報
      clsYoshikiCheckErrorInfoInstance.ChangeInfoId = item.ChangeInfoId
      clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "01"
      clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(item.ChangeInfoId)

      'レコードが存在しない場合エラー
      validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP20_02, String.Empty,
                                                            Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
      Exit For
    Next

  End Sub

  ''' <summary>
  ''' チェック対象の集計情報に対応する実績記録が存在しない場合、該当レコードをエラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeMeisai"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP84_PP86_PP88_01(ByVal astrDataTypeMeisai As String, ByVal astrJigyoshoNo As String)

    Dim SeikyuMeisaiSyukeiInfoTable As dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfoDataTable = Me.dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo
    Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = Nothing

    ' The reverse anti-join of PP19_01: summary rows with CheckTaishouFlg set survive when no
    ' JissekiKihonInfo row matches them on the same five fields.
    Dim qSeikyuMeisaiSyukei = From SeikyuMeisaiSyukei In SeikyuMeisaiSyukeiInfoTable _
                              Where SeikyuMeisaiSyukei.CheckTaishouFlg _
                              Group Join JissekiKihon In Me.dstYoshikiCheckInfo.JissekiKihonInfo _
                                On SeikyuMeisaiSyukei.ShichosonBango Equals JissekiKihon.ShichosonBango _
                                And SeikyuMeisaiSyukei.JigyoushoBango Equals JissekiKihon.JigyoushoBango _
                                And SeikyuMeisaiSyukei.JukyushashoBango Equals JissekiKihon.JukyushashoBango _
                                And SeikyuMeisaiSyukei.ServiceTeikyoNengetsu Equals JissekiKihon.ServiceTeikyoNengetsu _
                                And SeikyuMeisaiSyukei.YoushikiShubetsuBango Equals JissekiKihon.YoushikiShubetsuBango _
                              Into JissekiKirokuList = Group _
                              From JissekiKirokuItem In JissekiKirokuList.DefaultIfEmpty() _
                              Where JissekiKirokuItem Is Nothing _
                              Select SeikyuMeisaiSyukei.ChangeInfoId, _
                                     SeikyuMeisaiSyukei.ShichosonBango, _
                                     SeikyuMeisaiSyukei.JigyoushoBango, _
                                     SeikyuMeisaiSyukei.JukyushashoBango, _
                                     SeikyuMeisaiSyukei.ServiceTeikyoNengetsu, _
                                     SeikyuMeisaiSyukei.ServiceShuruiCode, _
                                     SeikyuMeisaiSyukei.YoushikiShubetsuBango, _
                                     SeikyuMeisaiSyukei.CheckTaishouFlg, _
                                     SeikyuMeisaiSyukei.RowNum, _
                                     SeikyuMeisaiSyukei.ColumnNum

    If qSeikyuMeisaiSyukei.ToList().Count > 0 Then
      For Each item In qSeikyuMeisaiSyukei.ToList()
        Dim rowNo As Integer = item.RowNum
        Dim columnNo As Integer = item.ColumnNum

        ' Names come from the record type 04 settings, matching recodeShubetsu below.
        Dim recordItemName As String = validateCommon.gfnGetRecordName(item.ChangeInfoId, "04", item.ServiceTeikyoNengetsu)

        Dim columnItemName As String = validateCommon.gfnGetColumnName(item.ChangeInfoId, "04", columnNo, item.ServiceTeikyoNengetsu)

        Dim errorValueString As String = item.ServiceShuruiCode
        Dim errorText As String = String.Empty

        Dim errorValue As New Dictionary(Of String, String)
        errorValue.Add(columnItemName, errorValueString)

        clsYoshikiCheckErrorInfoInstance = New clsYoshikiCheckErrorInfo
        clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeMeisai, astrJigyoshoNo)
        clsYoshikiCheckErrorInfoInstance.shichosonBango = item.ShichosonBango
        clsYoshikiCheckErrorInfoInstance.jyukyushaBango = item.JukyushashoBango
        clsYoshikiCheckErrorInfoInstance.ServiceTeikyoNengetsu = item.ServiceTeikyoNengetsu
        clsYoshikiCheckErrorInfoInstance.tekiyoKaishiNengetsuWareki = validateCommon.gfnConvertToWareki(item.ServiceTeikyoNengetsu, "yyyyMM", WarekiDateFormat.ggym)
        clsYoshikiCheckErrorInfoInstance.serviceShurui = item.ServiceShuruiCode
        clsYoshikiCheckErrorInfoInstance.serviceShuruiMei = validateCommon.gfnGetServiceShuruiMei(item.ServiceShuruiCode, item.ChangeInfoId)
        clsYoshikiCheckErrorInfoInstance.ChangeInfoId = item.ChangeInfoId
        clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "04"
        clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(item.ChangeInfoId)

        ' From a fixed year-month on, YoushikiShubetsuBango 1801 maps to PP84_01, 1802 to PP86_01
        ' and any other value to PP88_01. Earlier months always use PP88_01.
        If String.Compare(item.ServiceTeikyoNengetsu, "201404") >= 0 Then
          Select Case item.YoushikiShubetsuBango
            Case "1801"
              errorText = String.Format(errorConfigList.PP84_01.ErrorInfo, rowNo, columnNo, recordItemName, columnItemName, errorValueString)
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP84_01, errorText, errorValue, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
            Case "1802"
              errorText = String.Format(errorConfigList.PP86_01.ErrorInfo, rowNo, columnNo, recordItemName, columnItemName, errorValueString)
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP86_01, errorText, errorValue, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
            Case Else
              errorText = String.Format(errorConfigList.PP88_01.ErrorInfo, rowNo, columnNo, recordItemName, columnItemName, errorValueString)
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP88_01, errorText, errorValue, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
          End Select
        Else
          errorText = String.Format(errorConfigList.PP88_01.ErrorInfo, rowNo, columnNo, recordItemName, columnItemName, errorValueString)
          validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP88_01, errorText, errorValue, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
        End If
      Next
    End If

  End Sub

  ''' <summary>
  ''' 実績記録が存在しない場合、チェック対象の集計情報があれば様式ごとに1件エラーとする。
  ''' </summary>
  ''' <param name="astrDataTypeMeisai"></param>
  ''' <remarks></remarks>
  Private Sub psbYoshikiCheckPP84_PP86_PP88_02(ByVal astrDataTypeMeisai As String, ByVal astrJigyoshoNo As String)

    ' One info object, built from the first summary row, is attached to every error added here.
    Dim clsYoshikiCheckErrorInfoInstance As clsYoshikiCheckErrorInfo = New clsYoshikiCheckErrorInfo
    clsYoshikiCheckErrorInfoInstance.dataTypeName = clsTSUtil.GetDataTypeName(astrDataTypeMeisai, astrJigyoshoNo)  '請求情報
    clsYoshikiCheckErrorInfoInstance.ChangeInfoId = Me.dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo(0).ChangeInfoId
    clsYoshikiCheckErrorInfoInstance.recodeShubetsu = "04"
    clsYoshikiCheckErrorInfoInstance.shubetsu = pfnGetShubetsuByShikibetuNo(Me.dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo(0).ChangeInfoId)

    ' Three flags cap the output at one error per code. PP84_02, PP86_02 and PP88_02 are each
    ' added at most once, for the first flagged summary row that maps to it under the same month
    ' and 1801/1802 rule as PP84_PP86_PP88_01.
    Dim eErrorYobouKyotaku As Boolean = False
    Dim eErrorYobouJigyo As Boolean = False
    Dim eErrorKyotaku As Boolean = False

    For Each itemSeikyuMeisaiSyukeiInfo As dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfoRow In Me.dstYoshikiCheckInfo.SeikyuMeisaiSyukeiInfo

      If String.Compare(itemSeikyuMeisaiSyukeiInfo.ServiceTeikyoNengetsu, "201404") >= 0 Then
        Select Case itemSeikyuMeisaiSyukeiInfo.YoushikiShubetsuBango
          Case "1801"
            If itemSeikyuMeisaiSyukeiInfo.CheckTaishouFlg = True AndAlso eErrorYobouKyotaku = False Then
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP84_02, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
              eErrorYobouKyotaku = True
            End If
          Case "1802"
            If itemSeikyuMeisaiSyukeiInfo.CheckTaishouFlg = True AndAlso eErrorYobouJigyo = False Then
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP86_02, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
              eErrorYobouJigyo = True
            End If
          Case Else
            If itemSeikyuMeisaiSyukeiInfo.CheckTaishouFlg = True AndAlso eErrorKyotaku = False Then
              validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP88_02, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
              eErrorKyotaku = True
            End If
        End Select
      Else
        If itemSeikyuMeisaiSyukeiInfo.CheckTaishouFlg = True AndAlso eErrorKyotaku = False Then
          validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errorConfigList.PP88_02, String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing, clsYoshikiCheckErrorInfoInstance)
          eErrorKyotaku = True
        End If
      End If

    Next
  End Sub

#End Region

#Region "クラス定義"

  ''' <summary>
  ''' Property bag carrying the display columns of a style-check error to
  ''' pfnCreateErrorsYoshikiCheckMeisai. Every field starts as an empty string, so a property that
  ''' is never set gives an empty column.
  ''' </summary>
  Public Class clsYoshikiCheckErrorInfo
    Dim strdataTypeName As String = String.Empty
    Dim strshichosonBango As String = String.Empty
    Dim strjyukyushaBango As String = String.Empty
    Dim strjyukyushaShimei As String = String.Empty
    Dim strServiceTeikyoNengetsu As String = String.Empty
    Dim strtekiyoKaishiNengetsuWareki As String = String.Empty
    Dim strserviceShurui As String = String.Empty
    Dim strserviceShuruiMei As String = String.Empty
    Dim strChangeInfoId As String = String.Empty
    Dim strrecodeShubetsu As String = String.Empty
    Dim strshubetsu As String = String.Empty
    Dim stryoshikiShubetsuBango As String = String.Empty

    Public Property dataTypeName As String
      Get
        Return strdataTypeName
      End Get
      Set(ByVal value As String)

        strdataTypeName = value
      End Set
    End Property
    Public Property shichosonBango As String
      Get
        Return strshichosonBango
      End Get
      Set(ByVal value As String)
        strshichosonBango = value
      End Set
    End Property
    Public Property jyukyushaBango As String
      Get
        Return strjyukyushaBango
      End Get
      Set(ByVal value As String)
        strjyukyushaBango = value
      End Set
    End Property
    Public Property jyukyushaShimei As String
      Get
        Return strjyukyushaShimei
      End Get
      Set(ByVal value As String)
        strjyukyushaShimei = value
      End Set
    End Property
    Public Property ServiceTeikyoNengetsu As String
      Get
        Return strServiceTeikyoNengetsu
      End Get
      Set(ByVal value As String)
        strServiceTeikyoNengetsu = value
      End Set
    End Property
    Public Property tekiyoKaishiNengetsuWareki As String
      Get
        Return strtekiyoKaishiNengetsuWareki
      End Get
      Set(ByVal value As String)
        strtekiyoKaishiNengetsuWareki = value
      End Set
    End Property
    Public Property serviceShurui As String
      Get
        Return strserviceShurui
      End Get
      Set(ByVal value As String)
        strserviceShurui = value
      End Set
    End Property
    Public Property serviceShuruiMei As String
      Get
        Return strserviceShuruiMei
      End Get
      Set(ByVal value As String)
        strserviceShuruiMei = value
      End Set
    End Property
    Public Property ChangeInfoId As String
      Get
        Return strChangeInfoId
      End Get
      Set(ByVal value As String)
        strChangeInfoId = value
      End Set
    End Property
    Public Property recodeShubetsu As String
      Get
        Return strrecodeShubetsu
      End Get
      Set(ByVal value As String)
        strrecodeShubetsu = value
      End Set
    End Property
    Public Property shubetsu As String
      Get
        Return strshubetsu
      End Get
      Set(ByVal value As String)
        strshubetsu = value
      End Set
    End Property

    Public Property yoshikiShubetsuBango As String
      Get
        Return stryoshikiShubetsuBango
      End Get
      Set(ByVal value As String)
        stryoshikiShubetsuBango = value
      End Set
    End Property

  End Class

#End Region

#Region "private"
  ''' <summary>
  ''' エラーレコード作成
  ''' </summary>
  ''' <param name="astrDataType"></param>
  ''' <param name="astrJigyoshoNo"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function pfnCreateErrors(ByVal astrDataType As String, ByVal astrJigyoshoNo As String) As Boolean
    ' Builds one Errors row per collected error, in collection order. The result starts True and
    ' turns False at the first error whose SoshinKa is False.
    Dim result As Boolean = True
    Dim dataTypeName As String = clsTSUtil.GetDataTypeName(astrDataType, astrJigyoshoNo)
    For Each PvalidateErrorInfo As ValidateErrorInfo In validateErrorInfoList
      If result AndAlso Not PvalidateErrorInfo.errorInfo.SoshinKa Then
        result = False
      End If
      ' An error without a record is file-level. Only the data type name, the data type's shubetsu
      ' and its sort key are filled; the record columns stay empty.
      If PvalidateErrorInfo.errorRecord Is Nothing Then
        Dim shubetsu = pfnGetShubetsuByDateType(astrDataType)
        Me.Errors.AddErrorsRow(dataTypeName, "", "", "", "", "", "", "",
                               PvalidateErrorInfo.errorInfo.ErrorCode, PvalidateErrorInfo.errorInfo.ErrorMessage,
                               PvalidateErrorInfo.errorInfo.ErrorInfoIchiran, PvalidateErrorInfo.errorInfo.ErrorInfo,
                               PvalidateErrorInfo.errorInfo.SupportInfo, "", "", pfnGetSoushinKahi(PvalidateErrorInfo.errorInfo.SoshinKa), shubetsu, "", pfnGetShubetsuSortKey(shubetsu))
      Else

        ' A record-level error takes items 2, 3 and 4 of the record directly and derives the other
        ' columns through validateCommon and pfnGetJyukyushaShimei. Its shubetsu comes from item
        ' 2.
        Dim record() As String = PvalidateErrorInfo.errorRecord
        Dim seikyuShoruiMei As String = validateCommon.gfnGetSeikyuShoruiMei(record)
        Dim shichosonBango As String = validateCommon.gfnGetShichosonBango(record)
        Dim jyukyushaBango As String = validateCommon.gfnGetJyukyushaBango(record)
        Dim jyukyushaShimei As String = pfnGetJyukyushaShimei(record)
        Dim tekiyoKaishiNengetsuWareki As String = validateCommon.gfnGetTeikyoDateWareki(record)
        Dim serviceShurui As String = validateCommon.gfnGetServiceShurui(record, False, True)
        Dim serviceShuruiMei As String = validateCommon.gfnGetServiceShuruiMei(serviceShurui, record(2))
        Dim yoshikibetsuBango As String = validateCommon.gfnGetYoshikiShubetsuBango(record)
        Dim shubetsu = pfnGetShubetsuByShikibetuNo(record(2))

        Me.Errors.AddErrorsRow(seikyuShoruiMei, shichosonBango, jyukyushaBango, jyukyushaShimei, record(4),
                               tekiyoKaishiNengetsuWareki, serviceShurui, serviceShuruiMei,
                               PvalidateErrorInfo.errorInfo.ErrorCode, PvalidateErrorInfo.errorInfo.ErrorMessage,
                               PvalidateErrorInfo.errorInfo.ErrorInfoIchiran, PvalidateErrorInfo.errorInfo.ErrorInfo,
                               PvalidateErrorInfo.errorInfo.SupportInfo, record(2), record(3), pfnGetSoushinKahi(PvalidateErrorInfo.errorInfo.SoshinKa), shubetsu, yoshikibetsuBango, pfnGetShubetsuSortKey(shubetsu))
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Same SoshinKa rule as pfnCreateErrors. Errors without YoshikiCheckErrorInfo get empty display
  ''' columns; the others copy its properties, with the sort key derived from its shubetsu.
  ''' </summary>
  Private Function pfnCreateErrorsYoshikiCheckMeisai() As Boolean
    Dim result As Boolean = True
    For Each view In validateErrorInfoList
      If result AndAlso Not view.errorInfo.SoshinKa Then
        result = False
      End If

      If view.YoshikiCheckErrorInfo Is Nothing Then
        Me.Errors.AddErrorsRow("", "", "", "", "", "", "", "",
                               view.errorInfo.ErrorCode, view.errorInfo.ErrorMessage,
                               view.errorInfo.ErrorInfoIchiran, view.errorInfo.ErrorInfo,
                               view.errorInfo.SupportInfo, "", "", pfnGetSoushinKahi(view.errorInfo.SoshinKa), "", "", "")
      Else

        Me.Errors.AddErrorsRow(view.YoshikiCheckErrorInfo.dataTypeName, view.YoshikiCheckErrorInfo.shichosonBango, view.YoshikiCheckErrorInfo.jyukyushaBango, view.YoshikiCheckErrorInfo.jyukyushaShimei, view.YoshikiCheckErrorInfo.ServiceTeikyoNengetsu, view.YoshikiCheckErrorInfo.tekiyoKaishiNengetsuWareki, view.YoshikiCheckErrorInfo.serviceShurui, view.YoshikiCheckErrorInfo.serviceShuruiMei,
                               view.errorInfo.ErrorCode, view.errorInfo.ErrorMessage,
                               view.errorInfo.ErrorInfoIchiran, view.errorInfo.ErrorInfo,
                               view.errorInfo.SupportInfo, view.YoshikiCheckErrorInfo.ChangeInfoId, view.YoshikiCheckErrorInfo.recodeShubetsu, pfnGetSoushinKahi(view.errorInfo.SoshinKa), view.YoshikiCheckErrorInfo.shubetsu, view.YoshikiCheckErrorInfo.yoshikiShubetsuBango, pfnGetShubetsuSortKey(view.YoshikiCheckErrorInfo.shubetsu))
      End If
    Next
    Return result
  End Function

  ''' <summary>
  ''' Returns × for an error with SoshinKa False and an empty column otherwise.
  ''' </summary>
  Private Function pfnGetSoushinKahi(ByVal soushinKa As Boolean) As String
    Dim result As String
    If Not soushinKa Then
      result = "×"
    Else
      result = ""
    End If

    Return result
  End Function

  ''' <summary>
  ''' Checks the name against DataType's member names first, so Enum.Parse is only given a known
  ''' name. An unknown type gives Nothing. ArrayList.Contains makes the match case-sensitive.
  ''' </summary>
  Private Function pfnGetShubetsuByDateType(ByVal strDataType As String) As String
    Dim arrDataTypeNames As ArrayList = New ArrayList(System.Enum.GetNames(GetType(DataType)))
    If arrDataTypeNames.Contains(strDataType) Then
      Return clsLabeledEnumAttribute.GetLabel2(CType(System.Enum.Parse(GetType(DataType), strDataType), DataType))
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Same lookup over ShikibetsuBango, called with item 2 of a record or with a ChangeInfoId.
  ''' </summary>
  Private Function pfnGetShubetsuByShikibetuNo(ByVal strShikibetsuNo As String) As String
    Dim arrDataTypeNames As ArrayList = New ArrayList(System.Enum.GetNames(GetType(ShikibetsuBango)))
    If arrDataTypeNames.Contains(strShikibetsuNo) Then
      Return clsLabeledEnumAttribute.GetLabel2(CType(System.Enum.Parse(GetType(ShikibetsuBango), strShikibetsuNo), ShikibetsuBango))
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Sort key for the shubetsu column: the labels of six JohoShubetsu members map to 1 through 6 in
  ''' the order listed, and any other value maps to 0.
  ''' </summary>
  Private Function pfnGetShubetsuSortKey(ByVal shubetsu As String) As String
    Dim result As String
    Select Case shubetsu
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.Meisaisho)
        result = "1"
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.RiyoKeikakuTou)
        result = "2"
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.JissekiKirokuhyou)
        result = "3"
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.JougengakuKanrihyou)
        result = "4"
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.JougengakuKanrihyouFukusu)
        result = "5"
      Case clsLabeledEnumAttribute.GetLabel2(JohoShubetsu.Seikyusho)
        result = "6"
      Case Else
        result = "0"
    End Select

    Return result
  End Function

  ''' <summary>
  ''' 受給者氏名を取得する関数
  ''' </summary>
  ''' <remarks></remarks>
  Private Function pfnGetJyukyushaShimei(ByVal dataRecord As String()) As String

    ' For RiyoKeikakuTou records of type 03, the name comes from the first type 02 record in the
    ' same recipient group. The key is rebuilt in psbCreateGroupData's order. When grouping did
    ' not run, or no group or type 02 record is found, the record's own name is used.
    Dim kokanShikibetsuBango As String = dataRecord(2)
    Dim recordYoshikiShubetsu As String = dataRecord(3)
    Dim teikyoNengetsu As String = dataRecord(4)
    Dim shichosonBango As String = validateCommon.gfnGetShichosonBango(dataRecord)
    Dim jyukyushaBango As String = validateCommon.gfnGetJyukyushaBango(dataRecord)

    If validateCommon.IsMatchToJohoShubetsu(kokanShikibetsuBango, JohoShubetsu.RiyoKeikakuTou) AndAlso String.Equals(recordYoshikiShubetsu, "03") Then
      Dim key As String = teikyoNengetsu & shichosonBango & kokanShikibetsuBango & jyukyushaBango
      If jyukyushaBangoDictionary.ContainsKey(key) Then
        Dim group As RecordGroup = jyukyushaBangoDictionary(key)
        For Each recordWork() As String In group.RecordList
          If String.Equals(recordWork(3), "02") Then
            Return validateCommon.gfnGetJyukyushaShimei(recordWork)
          End If
        Next
      End If
    End If
    Return validateCommon.gfnGetJyukyushaShimei(dataRecord)
  End Function

#End Region

#Region "プロパティ"
  'エラーレコード
  Private _errors As dstError.ErrorsDataTable = Me.dstError.Errors

  ''' <summary>
  ''' The setter can swap in another table; both entry points clear and fill whichever table is
  ''' current.
  ''' </summary>
  Public Property Errors() As dstError.ErrorsDataTable
    Get
      Return _errors
    End Get
    Set(value As dstError.ErrorsDataTable)
      _errors = value
    End Set
  End Property

  ''' <summary>
  ''' Text that does not parse as an Integer gives 0; for example, 3 gives 3 and abc gives 0.
  ''' PP20_01 relies on this to exclude such KanriKekka values from its filter.
  ''' </summary>
  Private Function pfnCtoInt(ByVal strNum As String) As Integer
    Dim intTemp As Integer
    If Integer.TryParse(strNum, intTemp) Then
      Return intTemp
    Else
      Return 0
    End If
  End Function
#End Region

End Class
