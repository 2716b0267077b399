''' <summary>
''' Builds validation error entries and reads fields out of data records held as string arrays,
''' where index 2 holds the identifying code, index 3 the record sequence number, index 4 the
''' provision year-month, and higher indexes depend on the code. The identifying code is compared
''' with ShikibetsuBango member names to decide whether a record carries a recipient number,
''' recipient name, service type or form type number, and at which index it sits. Record, column and
''' form type names come from the settings returned by pfnGetValidateSetting for the record's
''' provision year-month, with fixed Japanese fallback text when no row matches. Error entries are
''' made by formatting a copy of an ErrorConfig and appending a ValidateErrorInfo to the caller's
''' list. Shared helpers later rewrite brace-delimited name tokens and separator markers inside
''' stored error rows.
''' </summary>
Public Class clsValidateCommon

    ''' <summary>
    ''' One reader instance serves every settings lookup on this object; each lookup passes the
    ''' provision year-month to pfnGetValidateSetting.
    ''' </summary>
    Private clsReadValidateSettingFile As New clsReadValidateSettingFile

    ''' <summary >
    ''' エラー情報作成
    ''' </summary >
    Public Sub gsbAddValidateErrorInfo(
        validateErrorInfoList As List(Of ValidateErrorInfo),
        errorConfig As ErrorConfig,
        errorInfoString As String,
        Optional errorInfoIchiranDictionary As Dictionary(Of String, String) = Nothing,
        Optional errorRecord() As String = Nothing,
        Optional repStrArrayForErrorMessage() As String = Nothing,
        Optional repStrArrayForSupportInfo() As String = Nothing,
        Optional repStrArrayForErrorListInfo() As String = Nothing,
        Optional YoshikiCheckErrorInfo As clsValidateFile.clsYoshikiCheckErrorInfo = Nothing)

        ' Formatted text is assigned only to the copy, and every format string below is read from
        ' errorConfig itself, so the templates are always formatted from their original
        ' placeholder text.
        Dim errorConfigCopy As ErrorConfig = errorConfig.ShallowCopy()
        errorConfigCopy.ErrorInfo = errorInfoString
        If repStrArrayForErrorListInfo IsNot Nothing Then
            ' The array fills {0}, {1} and so on in order, so a template "{0}行目" with {"12"} gives
            ' "12行目"; a placeholder beyond the array's length throws FormatException, which is not
            ' caught here.
            errorConfigCopy.ErrorInfoIchiran = String.Format(
                errorConfig.ErrorListInfo, repStrArrayForErrorListInfo)
        End If
        ' When both the list-info array and the dictionary are given, the dictionary result wins
        ' because it is assigned after the formatted one.
        If errorInfoIchiranDictionary IsNot Nothing Then
            errorConfigCopy.ErrorInfoIchiran = pfnCreateErrorInfoIchiran(errorInfoIchiranDictionary)
        End If
        If repStrArrayForErrorMessage IsNot Nothing Then
            errorConfigCopy.ErrorMessage = String.Format(
                errorConfig.ErrorMessage, repStrArrayForErrorMessage)
        End If
        If repStrArrayForSupportInfo IsNot Nothing Then
            errorConfigCopy.SupportInfo = String.Format(
                errorConfig.SupportInfo, repStrArrayForSupportInfo)
        End If

        Dim newErrorInfo As New ValidateErrorInfo()
        newErrorInfo.errorInfo = errorConfigCopy
        newErrorInfo.errorRecord = errorRecord
        newErrorInfo.YoshikiCheckErrorInfo = YoshikiCheckErrorInfo
        ' The caller's list is the only output; nothing is returned.
        validateErrorInfoList.Add(newErrorInfo)

    End Sub

    ''' <summary>
    ''' Joins entries as "key：value" lines separated by CRLF in the dictionary's enumeration order,
    ''' so {"A":"1","B":"2"} gives "A：1", CRLF, "B：2"; an empty dictionary gives an empty string.
    ''' </summary>
    Private Function pfnCreateErrorInfoIchiran(dic As Dictionary(Of String, String)) As String

        Dim strResult As String = String.Empty
        For Each key As String In dic.Keys
            If Not String.IsNullOrEmpty(strResult) Then
                strResult = strResult & vbCrLf
            End If
            strResult = strResult & key & "：" & dic(key)
        Next

        Return strResult
    End Function

    ''' <summary >
    ''' 数字用比較関数
    ''' </summary >
    ''' <remarks ></remarks >
    Public Function CompareValueForNumeric(str1 As String, str2 As String) As ComparisonResult

        ' IsNumeric accepts more than plain digits, such as signs and decimal points, so both
        ' inputs are checked before any conversion is tried.
        If Not IsNumeric(str1) Then
            Return ComparisonResult.NotNumeric
        End If

        If Not IsNumeric(str2) Then
            Return ComparisonResult.NotNumeric
        End If

        ' CLng rounds fractions to the nearest even integer, so "2.5" becomes 2 and compares Equal
        ' with "2".
        Dim num1 As Long = CLng(str1)
        Dim num2 As Long = CLng(str2)

        ' Only the sign of the difference matters: "10" against "7" gives 3, which returns
        ' GreaterThan.
        Dim i As Long = num1 - num2

        If 0 < i Then
            Return ComparisonResult.GreaterThan
        ElseIf 0 = i Then
            Return ComparisonResult.Equal
        ElseIf i < 0 Then
            Return ComparisonResult.LessThan
        End If

    End Function

    ''' <summary >
    ''' 数字用 一致判定関数
    ''' </summary >
    ''' <remarks ></remarks >
    Public Function IsEqualValueForNumeric(str1 As String, str2 As String) As Boolean

        ' Non-numeric input returns NotNumeric from the comparison, so this yields False instead
        ' of throwing.
        Return CompareValueForNumeric(str1, str2) = ComparisonResult.Equal

    End Function

    ''' <summary >
    ''' 受給者番号の取得
    ''' </summary >
    Public Function gfnGetJyukyushaBango(dataRecord() As String) As String

        ' The record must have at least four elements; a shorter array throws
        ' IndexOutOfRangeException here.
        Dim shikibetsuNo As String = dataRecord(2)
        Dim dataRecordSeqBango As String = dataRecord(3)

        ' Codes rejected by gfnExistJyukyusha return an empty string, so the index choices below
        ' apply only to accepted codes.
        If Me.gfnExistJyukyusha(dataRecord) Then
            ' For these five codes sequence "02" reads index 8; sequence "03" also passes the
            ' existence check but is not matched by any branch, so it falls through to index 7.
            If shikibetsuNo.Equals(ShikibetsuBango.J311.ToString()) _
            OrElse shikibetsuNo.Equals(ShikibetsuBango.J312.ToString()) _
            OrElse shikibetsuNo.Equals(ShikibetsuBango.J321.ToString()) _
            OrElse shikibetsuNo.Equals(ShikibetsuBango.K311.ToString()) _
            OrElse shikibetsuNo.Equals(ShikibetsuBango.K321.ToString()) Then

                If dataRecordSeqBango.Equals("02") Then
                    Return dataRecord(8)        'サービス使用報酬等情報入力項目.受給者番号
                End If
            End If

            ' For J411 and K411 only sequence "01" reads index 8; any other sequence of these
            ' codes falls through to index 7.
            If shikibetsuNo.Equals(ShikibetsuBango.J411.ToString()) AndAlso dataRecordSeqBango.Equals("01") Then
                Return dataRecord(8)            '費用情報 生活保護負担額情報入力項目.受給者番号
            ElseIf shikibetsuNo.Equals(ShikibetsuBango.K411.ToString()) AndAlso dataRecordSeqBango.Equals("01") Then
                Return dataRecord(8)            '費用情報 生活保護負担額情報入力項目.受給者番号
            End If

            If shikibetsuNo.Equals(ShikibetsuBango.J421.ToString()) _
            OrElse shikibetsuNo.Equals(ShikibetsuBango.K421.ToString()) Then

                If dataRecordSeqBango.Equals("01") Then
                    Return dataRecord(8)            ' 生活保護負担額情報入力項目.受給者番号
                End If
            End If

            ' Every accepted code not diverted above takes index 7, for example J121 in any
            ' sequence.
            Return dataRecord(7)                    'データレコード共通項目.受給者番号

        Else
            Return String.Empty
        End If

    End Function

    ''' <summary >
    ''' 受給者番号が存在する場合の取得
    ''' </summary >
    Public Function gfnExistJyukyusha(dataRecord() As String) As Boolean

        ' Comparisons are exact string equality against the enum member names, so a lower-case or
        ' padded code falls to Case Else and returns False.
        Dim shikibetsuNo As String = dataRecord(2)
        Dim dataRecordSeqBango As String = dataRecord(3)

        ' The individually listed codes return True for every sequence number, while the grouped
        ' codes further down depend on the sequence.
        Select Case shikibetsuNo
            Case ShikibetsuBango.J121.ToString
                Return True
            Case ShikibetsuBango.J131.ToString
                Return True
            Case ShikibetsuBango.J141.ToString
                Return True
            Case ShikibetsuBango.J221.ToString
                Return True
            Case ShikibetsuBango.J411.ToString
                Return True
            Case ShikibetsuBango.J421.ToString
                Return True
            Case ShikibetsuBango.J611.ToString
                Return True
            Case ShikibetsuBango.K121.ToString
                Return True
            Case ShikibetsuBango.K122.ToString
                Return True
            Case ShikibetsuBango.K221.ToString
                Return True
            Case ShikibetsuBango.K411.ToString
                Return True
            Case ShikibetsuBango.K421.ToString
                Return True
            Case ShikibetsuBango.K611.ToString
                Return True
            Case ShikibetsuBango.L121.ToString
                Return True
            Case ShikibetsuBango.J311.ToString,
                 ShikibetsuBango.J312.ToString,
                 ShikibetsuBango.J321.ToString,
                 ShikibetsuBango.K311.ToString,
                 ShikibetsuBango.K321.ToString
                ' Only sequences "02" and "03" carry a recipient number for these codes; "01"
                ' returns False.
                If dataRecordSeqBango.Equals("02") OrElse dataRecordSeqBango.Equals("03") Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select

    End Function

    ''' <summary >
    ''' 受給者氏名の取得
    ''' </summary >
    Public Function gfnGetJyukyushaShimei(dataRecord() As String) As String

        ' The name is always read from index 9, whichever code accepted it.
        If Me.gfnExistJyukyushaShimei(dataRecord) Then
            Return dataRecord(9)    'データレコード共通項目.受給者氏名
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary >
    ''' 受給者氏名が存在する場合の取得
    ''' </summary >
    Public Function gfnExistJyukyushaShimei(dataRecord() As String) As Boolean

        Dim shikibetsuNo As String = dataRecord(2)
        Dim dataRecordSeqBango As String = dataRecord(3)

        ' Unlike gfnExistJyukyusha, J611 and K611 are absent here, so such a record can yield a
        ' recipient number but an empty name.
        Select Case shikibetsuNo
            Case ShikibetsuBango.J121.ToString, 'データレコード共通項目を明示的に設定するレコード
                 ShikibetsuBango.J131.ToString,
                 ShikibetsuBango.J141.ToString,
                 ShikibetsuBango.J221.ToString,
                 ShikibetsuBango.J411.ToString,
                 ShikibetsuBango.J421.ToString,
                 ShikibetsuBango.K121.ToString,
                 ShikibetsuBango.K122.ToString,
                 ShikibetsuBango.K221.ToString,
                 ShikibetsuBango.K411.ToString,
                 ShikibetsuBango.K421.ToString,
                 ShikibetsuBango.L121.ToString
                ' Codes in this group have the name only in sequence "01".
                If dataRecordSeqBango.Equals("01") Then
                    Return True
                Else
                    Return False
                End If
            Case ShikibetsuBango.J311.ToString,     'データレコード共通項目を省略するレコード
                 ShikibetsuBango.J312.ToString,
                 ShikibetsuBango.J321.ToString,
                 ShikibetsuBango.K311.ToString,
                 ShikibetsuBango.K321.ToString
                ' Codes in this group have the name only in sequence "02", which matches the
                ' sequence that gfnGetJyukyushaBango reads from index 8 for them.
                If dataRecordSeqBango.Equals("02") Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select

    End Function

    ''' <summary >
    ''' サービス種類コードの取得(該当コードが存在しない場合空白)
    ''' </summary >
    Public Function gfnGetServiceShurui(datarecord() As String,
                                        hasServiceCode As Boolean,
                                        incSeikyusho As Boolean) As String

        '対象コード有：サービス種類コードの上2桁を出力
        'JUSTICE-133対応 サービス種類コードが設定されていた場合、先頭2桁だけを取り出して出力するように変更
        If Me.gfnExistServiceShurui(datarecord, incSeikyusho) Then
            ' Both values are read only after the existence check passes, so records without these
            ' indexes are never read through this branch.
            Dim dataRecordSeqBango As String = datarecord(3)
            Dim serviceShuruiCodeValue As String = datarecord(8)
            ' Sequences "03" and "05" give only the first two characters, and only when the caller
            ' sets hasServiceCode; for example "123456" gives "12", and a single character gives
            ' an empty string.
            If dataRecordSeqBango = "03" OrElse dataRecordSeqBango = "05" Then
                If hasServiceCode Then
                    If 1 < serviceShuruiCodeValue.Length Then
                        Return serviceShuruiCodeValue.Substring(0, 2)          '上2桁
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            Else
                ' Other accepted sequences, such as "02", "04" and "06", return the whole value at
                ' index 8 unchanged.
                Return serviceShuruiCodeValue
            End If

        ElseIf Me.IsMatchToJohoShubetsu(datarecord(2), JohoShubetsu.JissekiKirokuhyou) Then
            ' Records whose code belongs to JissekiKirokuhyou are not covered by the existence
            ' check, yet they still yield the first two characters of index 8.
            If 1 < datarecord(8).Length Then
                Return datarecord(8).Substring(0, 2)            '上2桁
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary >
    ''' 識別番号と情報種別の整合
    ''' </summary >
    Public Function IsMatchToJohoShubetsu(shikibetsuNo As String,
                                          johoShubetsu As JohoShubetsu) As Boolean

        ' The first member whose name equals the code decides the result by comparing its
        ' GetLabel2 label with that of the requested JohoShubetsu; a code that matches no member
        ' returns False.
        For Each shubetsu As ShikibetsuBango In [Enum].GetValues(GetType(ShikibetsuBango))

            If shubetsu.ToString().Equals(shikibetsuNo) Then
                Return clsLabeledEnumAttribute.GetLabel2(shubetsu).Equals(
                    clsLabeledEnumAttribute.GetLabel2(johoShubetsu))
            End If
        Next

        Return False

    End Function

    ''' <summary >
    ''' サービス種類コードの存在チェック
    ''' </summary >
    ''' <remarks >
    ''' データレコード共通項目のサービス種類コードを持つレコードであればTrueを返す
    ''' </remarks >
    Public Function gfnExistServiceShurui(dataRecord() As String,
                                          incSeikyusho As Boolean) As Boolean

        Dim shikibetsuNo As String = dataRecord(2)
        Dim dataRecordSeqBango As String = dataRecord(3)

        ' The first group accepts sequences "02" to "06" regardless of incSeikyusho.
        Select Case shikibetsuNo
            Case ShikibetsuBango.J121.ToString, 'データレコード共通項目を明示的に設定するレコード
                 ShikibetsuBango.J131.ToString,
                 ShikibetsuBango.J141.ToString,
                 ShikibetsuBango.J221.ToString,
                 ShikibetsuBango.K121.ToString,
                 ShikibetsuBango.K122.ToString,
                 ShikibetsuBango.K221.ToString,
                 ShikibetsuBango.L121.ToString
                If dataRecordSeqBango = "02" OrElse dataRecordSeqBango = "03" _
                OrElse dataRecordSeqBango = "04" OrElse dataRecordSeqBango = "05" _
                OrElse dataRecordSeqBango = "06" Then
                    Return True
                Else
                    Return False
                End If
            Case ShikibetsuBango.J111.ToString,     'データレコード共通項目を省略するレコード
                ShikibetsuBango.J211.ToString,
                ShikibetsuBango.K111.ToString,
                ShikibetsuBango.K112.ToString,
                ShikibetsuBango.K211.ToString,
                ShikibetsuBango.L111.ToString

                'サービス項目は、データレコード番号2のみ
                If incSeikyusho AndAlso dataRecordSeqBango.Equals("02") Then
                    ' The second group only counts when the caller asks to include these records
                    ' through incSeikyusho and the sequence is "02".
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return False
        End Select

    End Function

    ''' <summary >
    ''' サービス種類名称の取得
    ''' </summary >
    Public Function gfnGetServiceShuruiMei(serviceShurui As String, shikibetsuNo As String) As String

        ' Every failure inside, such as a non-integer code in CInt or an empty shikibetsuNo in
        ' Substring, is caught and returns an empty string.
        Try
            'サービス種類コードがセットされていなければNULL
            'データレコード共通項目以外のサービス種類コードがセットされている場合もNULL
            If String.IsNullOrEmpty(serviceShurui) _
            OrElse IsMatchToJohoShubetsu(shikibetsuNo, JohoShubetsu.JissekiKirokuhyou) Then
                Return String.Empty
            End If

            Dim serviceShuruiMeiStr As String

            ' The first character of the identifying code selects the enum; codes starting with
            ' anything other than J or K give an empty string.
            Dim shubetsuStr As String = shikibetsuNo.Substring(0, 1)
            If shubetsuStr.Equals("J") Then
                ' CType to an enum accepts any integer, so IsDefined guards the label lookup; for
                ' example "12" becomes 12 and is labelled only if 12 is a defined member.
                Dim shuruiJValue As ServiceShuruiJ = CType(CInt(serviceShurui), ServiceShuruiJ)
                If [Enum].IsDefined(GetType(ServiceShuruiJ), shuruiJValue) Then
                    serviceShuruiMeiStr = clsLabeledEnumAttribute.GetLabel2(shuruiJValue)
                Else
                    serviceShuruiMeiStr = String.Empty
                End If
            ElseIf shubetsuStr.Equals("K") Then
                ' Same path as the J branch but with ServiceShuruiK, so one numeric code can map
                ' to different names depending on the first letter.
                Dim shuruiKValue As ServiceShuruiK = CType(CInt(serviceShurui), ServiceShuruiK)
                If [Enum].IsDefined(GetType(ServiceShuruiK), shuruiKValue) Then
                    serviceShuruiMeiStr = clsLabeledEnumAttribute.GetLabel2(shuruiKValue)
                Else
                    serviceShuruiMeiStr = String.Empty
                End If
            Else
                serviceShuruiMeiStr = String.Empty
            End If

            Return serviceShuruiMeiStr

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary >
    ''' 様式種別番号の取得
    ''' </summary >
    Public Function gfnGetYoshikiShubetsuBango(dataRecord() As String) As String

        ' The form type number is read from index 8 for both accepted codes.
        If Me.gfnExistYoshikiShubetsuBango(dataRecord) Then
            Return dataRecord(8)    'データレコード共通項目は、データレコード番号が01、02
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary >
    ''' 様式種別番号が存在する場合の取得
    ''' </summary >
    Public Function gfnExistYoshikiShubetsuBango(dataRecord() As String) As Boolean

        Dim shikibetsuNo As String = dataRecord(2)

        ' Only J611 and K611 carry a form type number, whatever the sequence.
        If shikibetsuNo = ShikibetsuBango.J611.ToString _
        OrElse shikibetsuNo = ShikibetsuBango.K611.ToString Then

            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary >
    ''' 市町村番号の取得
    ''' </summary >
    Public Function gfnGetShichosonBango(dataRecord() As String) As String

        ' No existence check is made here, so every record returns one of the two indexes.
        Dim shikibetsuNo As String = dataRecord(2)
        Dim dataRecordSeqBango As String = dataRecord(3)

        If shikibetsuNo.Equals(ShikibetsuBango.J411.ToString) _
        OrElse shikibetsuNo.Equals(ShikibetsuBango.K411.ToString) _
        OrElse shikibetsuNo.Equals(ShikibetsuBango.J421.ToString) _
        OrElse shikibetsuNo.Equals(ShikibetsuBango.K421.ToString) Then

            ' For these four codes only sequence "01" reads index 6; other sequences of the same
            ' codes fall back to index 5.
            If dataRecordSeqBango.Equals("01") Then
                Return dataRecord(6)    ' 生活保護負担額情報入力項目.市町村番号
            End If
        End If

        Return dataRecord(5)        'データレコード共通項目.市町村番号

    End Function

    ''' <summary >
    ''' 提供年月(和暦)の取得
    ''' </summary >
    Public Function gfnGetTeikyoDateWareki(errRecord() As String) As String

        ' Index 4 is expected in yyyymm form, for example "201904".
        Dim teikyoDateString As String = errRecord(4)
        Dim teikyoDateYear As String
        Dim teikyoDateMonth As String

        Try
            ' Values shorter than six characters make Substring throw, which the Catch turns into
            ' the raw input string.
            teikyoDateYear = teikyoDateString.Substring(0, 4)
            teikyoDateMonth = teikyoDateString.Substring(4, 2)
            Dim eraNo As String = String.Empty
            ' The third argument is used as the day of month, so "198901" becomes 8 January 1989
            ' and, for example, "201904" becomes 1 April 2019.
            If teikyoDateString = "198901" Then     ' 1989年1月
                eraNo = "8"
            Else
                eraNo = "1"
            End If
            Return Me.gfnConvertToWareki(teikyoDateYear, teikyoDateMonth, eraNo, WarekiDateFormat.ggyymm)
        Catch ex As Exception
            ' Any failure, including an out-of-range month, returns the input unchanged instead of
            ' throwing.
            Return teikyoDateString
        End Try


    End Function
    ''' <summary >
    ''' 和暦変換
    ''' </summary >
    Public Function gfnConvertToWareki(year As String, month As String, day As String, format As WarekiDateFormat) As String

        ' Parts are converted with CInt; an impossible date throws ArgumentOutOfRangeException to
        ' the caller, as nothing is caught here.
        Dim hizuke As New DateTime(CInt(year), CInt(month), CInt(day))

        Dim wareki As String = clsDate.ConvertToWarekiString(hizuke, format)

        Return wareki

    End Function

    ''' <summary >
    ''' 和暦変換
    ''' </summary >
    Public Function gfnConvertToWareki(value As String, format As String, warekiFormat As WarekiDateFormat) As String

        ' A Nothing provider makes ParseExact use the current culture; text that does not match
        ' the format throws FormatException to the caller.
        Return clsDate.ConvertToWarekiString(DateTime.ParseExact(value, format, Nothing), warekiFormat)

    End Function

    ''' <summary >
    ''' 請求書類名の取得
    ''' </summary >
    Public Function gfnGetSeikyuShoruiMei(dataRecord() As String) As String

        ' Index 8 is read for every code, so the record needs at least nine elements even when it
        ' is neither J611 nor K611.
        Dim shikibetsuNo As String = dataRecord(2) '識別番号
        Dim yoshikiShubetuNo As String = dataRecord(8) '様式種別番号
        Dim teikyoDate As String = dataRecord(4) '提供年月

        Dim seikyuShoruiMei As String = String.Empty

        '様式種類ID - 請求書類名称
        'J611,K611:変動対象

        'J611,K611の様式種類別名称取得
        If shikibetsuNo = ShikibetsuBango.J611.ToString OrElse shikibetsuNo = ShikibetsuBango.K611.ToString Then
            ' An empty result from the settings lookup is handled just below with the generic name
            ' for the code.
            seikyuShoruiMei = gfnGetYoshikiShubetsuName(shikibetsuNo, yoshikiShubetuNo, teikyoDate)

            '名称が設定されていない場合、ハードコードされていた名称を設定する(応急処置的な記載です）
            If String.IsNullOrEmpty(seikyuShoruiMei) Then
                seikyuShoruiMei = clsTSUtil.GetKokanJohoShikibetsuBangoName(shikibetsuNo)
            End If

        ElseIf shikibetsuNo = ShikibetsuBango.J131.ToString AndAlso teikyoDate < "201404" Then
            ' This is a string comparison, which for equal-length yyyymm values follows date
            ' order, so "201403" takes this name and "201404" does not.
            seikyuShoruiMei = "介護給付費等明細書情報"
        Else
            seikyuShoruiMei = clsTSUtil.GetKokanJohoShikibetsuBangoName(shikibetsuNo)
        End If

        Return seikyuShoruiMei

    End Function

    ''' <summary >
    ''' 様式種別名との取得
    ''' </summary >
    Public Function gfnGetYoshikiShubetsuName(changeInfoNo As String, yoshikiShubetuNo As String, teikyoDate As String) As String

        '変更情報ID&サービス項目.様式種別番号(8)
        Dim enumInfoRow As dstValidate.EnumInfoRow = Me.clsReadValidateSettingFile.pfnGetValidateSetting(teikyoDate).EnumInfo.FindByChangeInfoIdEnumValueSequenceRecordType(changeInfoNo, yoshikiShubetuNo, 8, "01")

        Dim yoshikiShubetuMei As String = String.Empty
        ' The lookup key is the code, the form type value, column sequence 8 and record type "01";
        ' no matching row leaves an empty string, which gfnGetSeikyuShoruiMei replaces with its
        ' fallback.
        If enumInfoRow IsNot Nothing Then
            yoshikiShubetuMei = enumInfoRow.Name
        End If

        Return yoshikiShubetuMei

    End Function

    ''' <summary >
    ''' レコード名称の取得
    ''' </summary >
    Public Function gfnGetRecordName(changeInfoNo As String, recordTypeCode As String, teikyoDate As String) As String

        ' Rows are looked up by code and record type in the settings for that period; no match
        ' gives the generic "データレコード".
        Dim dataRecordInfoRow As dstValidate.RecordInfoRow = Me.clsReadValidateSettingFile.pfnGetValidateSetting(teikyoDate).RecordInfo.FindByChangeInfoIdRecordType(changeInfoNo, recordTypeCode)

        Dim recordName As String = String.Empty
        If dataRecordInfoRow IsNot Nothing Then
            recordName = dataRecordInfoRow.Name
        Else
            recordName = "データレコード"
        End If

        Return recordName

    End Function

    ''' <summary >
    ''' レコード名称の取得
    ''' </summary >
    Public Function gfnGetRecordName(dataRecordInfo As dstValidate.RecordInfoRow) As String

        Dim recordName As String = String.Empty

        ' Uses the same generic fallback as the lookup overload when no row is passed.
        If dataRecordInfo IsNot Nothing Then
            recordName = dataRecordInfo.Name
        Else
            recordName = "データレコード"
        End If

        Return recordName

    End Function

    ''' <summary >
    ''' レコード名称の取得
    ''' </summary >
    Public Function gfnGetRecordName(dataRecord() As String) As String

        Dim changeInfoNo As String = String.Empty '変更情報ID
        Dim recordTypeCode As String = String.Empty 'レコード種類コード
        Dim teikyoDate As String = String.Empty '提供年月
        ' Arrays shorter than five elements give the generic name instead of throwing; the
        ' settings lookup is called outside this Try, so its failures reach the caller.
        Try
            changeInfoNo = dataRecord(2)
            recordTypeCode = dataRecord(3)
            teikyoDate = dataRecord(4)
        Catch ex As Exception
            Return "データレコード"
        End Try

        Return gfnGetRecordName(changeInfoNo, recordTypeCode, teikyoDate)

    End Function

    ''' <summary >
    ''' 項目名の取得
    ''' </summary >
    Public Function gfnGetColumnName(changeInfoNo As String, recordTypeCode As String, colIndex As Integer, teikyoDate As String) As String

        ' The column index is used as the sequence key, so the name depends on the position in the
        ' record; no match gives "対象項目".
        Dim columnInfoRow As dstValidate.ColumnInfoRow = Me.clsReadValidateSettingFile.pfnGetValidateSetting(teikyoDate).ColumnInfo.FindByChangeInfoIdSequenceRecordType(changeInfoNo, colIndex, recordTypeCode)

        Dim targetColumnName As String = String.Empty
        If columnInfoRow IsNot Nothing Then
            targetColumnName = columnInfoRow.Name
        Else
            targetColumnName = "対象項目"
        End If

        Return targetColumnName

    End Function

    ''' <summary >
    ''' 項目名の取得
    ''' </summary >
    Public Function gfnGetColumnName(dataRecord() As String, colIndex As Integer) As String

        ' Unlike the record-name overload this has no Try, so a record shorter than five elements
        ' throws here.
        Dim changeInfoNo As String = dataRecord(2) '変更情報ID
        Dim recordTypeCode As String = dataRecord(3) 'レコード種類コード
        Dim teikyoDate As String = dataRecord(4) '提供年月

        Return gfnGetColumnName(changeInfoNo, recordTypeCode, colIndex, teikyoDate)

    End Function

    ''' <summary >
    ''' エラー情報一覧に値を埋め込む
    ''' </summary >
    Public Function gfnReplaceErrorInfoRowColumnValue(errorInfo As String,
                                                      dataRecord() As String,
                                                      valueIndex As Integer) As String

        'エラー情報一覧（行）
        Dim errorInfoRow As String = String.Empty
        ' Index 1 must convert with CInt; that conversion and the lookups below run outside the
        ' Try, so their failures reach the caller.
        Dim shinInjiLine As String = dataRecord(1)
        Dim shinInjiLineInt As Integer = CInt(shinInjiLine)
        ' The column position is shown one-based, so index 7 appears as 8.
        Dim valueIndexInt As Integer = valueIndex + 1
        Dim targetRecordName As String = Me.gfnGetRecordName(dataRecord)
        Dim targetColumnName As String = Me.gfnGetColumnName(dataRecord, valueIndex)
        Dim targetValue As String = dataRecord(valueIndex)

        ' Placeholders are {0} the converted index 1 value, {1} the one-based position, {2} record
        ' name, {3} column name and {4} the value; a malformed template gives an empty string.
        Try
            errorInfoRow = String.Format(
                errorInfo, shinInjiLineInt, valueIndexInt,
                targetRecordName, targetColumnName, targetValue)
        Catch ex As Exception
            Return String.Empty
        End Try

        Return errorInfoRow

    End Function

    ''' <summary>
    ''' チェック種類が単純存在・単純無しの場合のエラー情報ファイル情報を作成する
    ''' </summary>
    ''' <param name="validateErrorInfoList">エラー情報リスト</param>
    ''' <param name="errorConfig">エラー情報</param>
    ''' <param name="dataRecord">対象レコード</param>
    ''' <param name="valueIndex">対象項目インデックス</param>
    Public Sub gsbCreateErrorInfoForSimple(
        validateErrorInfoList As List(Of ValidateErrorInfo),
        errorConfig As ErrorConfig,
        dataRecord() As String,
        valueIndex As Integer)

        'エラー情報
        Dim errorInfo As String = Me.gfnReplaceErrorInfoRowColumnValue(errorConfig.ErrorInfo, dataRecord, valueIndex)

        'エラー情報一覧
        Dim errorInfoIchiranDictionary As New Dictionary(Of String, String)
        ' A single entry keyed by the column name, which gsbAddValidateErrorInfo turns into one
        ' "name：value" line.
        errorInfoIchiranDictionary.Add(gfnGetColumnName(dataRecord, valueIndex), dataRecord(valueIndex))

        ' No format arrays are passed, so the message and support info stay as in the template,
        ' and the formatted text above becomes the error info.
        Me.gsbAddValidateErrorInfo(
            validateErrorInfoList, errorConfig, errorInfo, errorInfoIchiranDictionary, dataRecord, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary >
    ''' 事業所区分 名称取得
    ''' </summary >
    Public Function gfnGetJigyoshoKubunCodeName(jigyoshoKubun As String) As String

        ' Delegates directly to clsTSUtil with the class code as given.
        Return clsTSUtil.GetJigyoshoShuruiMeiByJigyoshoKubun(jigyoshoKubun)

    End Function

    ''' <summary >
    ''' 事業所区分 変更可能コード一覧 設定
    ''' </summary >
    Public Function gfnSetKanoCodeIchiranForJigyoshoKubun(jigyoshoKubun As String,
                                                          teikyoDate As String) As String

        ' Settings are chosen by the provision year-month, so the same class code can list
        ' different codes in different periods.
        Dim validateSetting = Me.clsReadValidateSettingFile.pfnGetValidateSetting(teikyoDate)

        '事業所種類別コードマスタの事業所種類別コード列名(BusinessEstablishmentCode)
        Dim beclName As String = validateSetting.BusinessEstablishmentCode.BusinessEstablishmentCodeColumn.ColumnName
        ' Column names are read from the table's own schema, so the filter follows whatever
        ' columns the settings table defines.
        Dim shubetsuetc As String = validateSetting.BusinessEstablishmentCode.ChangeInfoIdColumn.ColumnName
        '事業所種類別コードマスタ検索条件
        Dim beclFilter As String = beclName & " = " & "'" & If(jigyoshoKubun, String.Empty).Replace("'", "''") & "'"

        '事業所種類別コードマスタを検索条件で絞込み
        Dim beView As DataView = validateSetting.BusinessEstablishmentCode.DefaultView
        ' Single quotes in the value are doubled and Nothing is treated as empty, so "A'B" filters
        ' on 'A''B'; RowFilter is set on the table's DefaultView, and ToTable copies only the
        ' matching rows.
        beView.RowFilter = beclFilter
        Dim beDataTable As DataTable
        beDataTable = beView.ToTable

        Dim kanoCodeIchiran As String = String.Empty

        '変更可能コード一覧の作成
        For Each row As DataRow In beDataTable.Rows
            Dim strID As String = row(shubetsuetc).ToString
            Dim strJohoShikibetsuBango As String = clsTSUtil.GetKokanJohoShikibetsuBangoName(strID)

            If Not String.IsNullOrEmpty(kanoCodeIchiran) Then
                kanoCodeIchiran = kanoCodeIchiran & vbNewLine
            End If
            kanoCodeIchiran = kanoCodeIchiran & "　" & strID & "：" & strJohoShikibetsuBango
        Next

        Return kanoCodeIchiran

    End Function

    ''' <summary >
    ''' 請求先国保連名の取得 
    ''' </summary >
    Public Function gfnGetSeikyuSakiKokuhoRengokaiMei(todofukenNo As String) As String

        Return clsLabeledEnumAttribute.GetLabel(CType(CInt(todofukenNo), Todofuken)) & "国民健康保険団体連合会"

    End Function

    ''' <summary>
    ''' 様式種類番号から対象項目名へ変換
    ''' </summary>
    ''' <param name="errorInfo">エラー情報行オブジェクト</param>
    Public Shared Sub gsbChangeNameByYoshikiShubetsu(errorInfo As dstError.ErrorsRow)

        ' Each pass takes the first brace token found across the four fields and replaces every
        ' occurrence of it in all four; the loop ends only when none of the fields holds a '{'
        ' followed later by '}'.
        Do
            '対象項目名変換文字列の取得
            Dim targetValueToChange As String = pfnGetTargetValueToChangeName(
                errorInfo.ErrorNaiyo,
                errorInfo.ErrorJouhoIchiran,
                errorInfo.ErrorJouhoShosai,
                errorInfo.TaishoHoho)

            '対象項目名変換文字列が空なら処理を終了
            If String.IsNullOrEmpty(targetValueToChange) Then
                Exit Do
            End If

            '変換後の対象項目名の取得
            Dim changedTargetName As String = pfnGetColumnNameByYoshikiShubetsuBango(targetValueToChange, errorInfo.YoshikiShubetsuBango)

            '各メッセージ中の対象項目名を変換する
            errorInfo.ErrorNaiyo = errorInfo.ErrorNaiyo.Replace(targetValueToChange, changedTargetName)
            ' The same replacement is applied to every field so the four texts stay consistent
            ' with one another.
            errorInfo.ErrorJouhoIchiran = errorInfo.ErrorJouhoIchiran.Replace(targetValueToChange, changedTargetName)
            errorInfo.ErrorJouhoShosai = errorInfo.ErrorJouhoShosai.Replace(targetValueToChange, changedTargetName)
            errorInfo.TaishoHoho = errorInfo.TaishoHoho.Replace(targetValueToChange, changedTargetName)
        Loop

    End Sub

    ''' <summary>
    ''' メッセージ群から対象項目名変換対象パラメータ文字列を取得する
    ''' </summary>
    ''' <param name="msgArray">メッセージ配列</param>
    ''' <returns>対象項目名変換文字列</returns>
    Private Shared Function pfnGetTargetValueToChangeName(ParamArray msgArray As String()) As String

        ' Messages are checked in argument order; within a message the first '{' and the first '}'
        ' after it are used, so "abc{J611=X}def" returns "{J611=X}".
        For Each msg In msgArray

            Dim targetStartIx As Integer = msg.IndexOf("{")

            If targetStartIx >= 0 Then

                Dim afterTarget As String = msg.Substring(targetStartIx)

                Dim targetEndIx As Integer = afterTarget.IndexOf("}")

                ' A '{' without a later '}' skips to the next message rather than ending the
                ' search.
                If targetEndIx >= 0 Then

                    Return afterTarget.Substring(0, targetEndIx + 1)

                End If

            End If
        Next

        ' Nothing here tells the caller's loop that no token remains.
        Return Nothing

    End Function

    ''' <summary>
    ''' 様式種類番号に該当する項目名の取得
    ''' </summary>
    ''' <param name="targetValue">対象項目名変換文字列</param>
    ''' <param name="yoshikiNo">様式種類番号</param>
    ''' <returns>項目名</returns>
    Private Shared Function pfnGetColumnNameByYoshikiShubetsuBango(targetValue As String, yoshikiNo As String) As String

        Dim shikibetsu As String
        Dim defaultShikibetsu As String = Nothing

        ' The outer braces are stripped; a token of two characters or fewer, such as "{}", has no
        ' content and gives the generic name.
        If targetValue.Length > 2 Then

            shikibetsu = targetValue.Substring(1, targetValue.Length - 2)

        Else

            Return "対象項目"

        End If

        ' The content is a list of entries split by ';', each in the form codes=name with codes
        ' split by ','; for example "01,02=項目A;03=項目B" with yoshikiNo "03" gives "項目B", and with
        ' "09" gives "項目A".
        Dim and_shikibetsuNoAndNameSplite As String() = shikibetsu.Split(";"c)

        For Each shikibetsuNoAndName In and_shikibetsuNoAndNameSplite

            Dim myshikibetsuNoAndNameSplite As String() = shikibetsuNoAndName.Split("="c)

            ' Entries without exactly one '=' are skipped and take no part in matching or the
            ' default.
            If myshikibetsuNoAndNameSplite.Length <> 2 Then
                Continue For
            End If

            If String.IsNullOrEmpty(myshikibetsuNoAndNameSplite(1)) Then
                Continue For
            End If

            ' The first valid entry's name becomes the default used when no code matches.
            If defaultShikibetsu Is Nothing Then
                defaultShikibetsu = myshikibetsuNoAndNameSplite(1)
            End If

            Dim or_shikibetsuNoSplite = myshikibetsuNoAndNameSplite(0).Split(","c)

            For Each orShikibetsu In or_shikibetsuNoSplite

                ' Codes are compared exactly with no trimming, so " 03" does not match "03".
                If String.Compare(yoshikiNo, orShikibetsu) = 0 Then

                    Return myshikibetsuNoAndNameSplite(1)

                End If
            Next

        Next

        If defaultShikibetsu IsNot Nothing Then

            Return defaultShikibetsu

        End If

        ' Reached only when no entry was valid, returning the same generic name as the lookups
        ' above.
        Return "対象項目"

    End Function

    ''' <summary>
    ''' エラーメッセージ中のセパレータを置換する
    ''' </summary>
    ''' <param name="errorInfo">エラーメッセージオブジェクト</param>
    Public Shared Sub gsbReplaceSeparatorOfErrorMessage(errorInfo As dstError.ErrorsRow)

        ' Only the detail and remedy texts are rewritten; ErrorNaiyo and ErrorJouhoIchiran keep
        ' the marker as written.
        Dim sep1 As String = "--(区切り線)--"
        Dim sep1Replace As String = "----------------------------------------------------------------------------------------"
        errorInfo.ErrorJouhoShosai = errorInfo.ErrorJouhoShosai.Replace(sep1, sep1Replace)
        errorInfo.TaishoHoho = errorInfo.TaishoHoho.Replace(sep1, sep1Replace)

    End Sub

End Class
