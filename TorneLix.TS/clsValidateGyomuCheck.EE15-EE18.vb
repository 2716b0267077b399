' Holds three record checks, EE15, EE16 and EE18, which all follow one path. pfnIsExecuteValidate
' first decides from the identification numbers and filter codes whether the check applies; if it
' does not, the check returns True. Otherwise the information type derived from
' record.ChangeInfoId decides which rows of ReferenceRecordDataList to test, by the type code in
' field 3, and which column holds the value. Each chosen row is looked up in clsTanisuhyoMaster,
' with J or K work mode choosing the master variant. Every failing row gets its own error through
' psbAddErrorInfoSimple, and the loops never stop early.
Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' EE15 相談支援提供時間のエラーをチェック
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    Private Function pfnCheckEE15(ByVal record As ConnectRecordInfo) As Boolean
        Dim SKUBETSU_BANGO() As String = {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString,
                                          ShikibetsuBango.J221.ToString, ShikibetsuBango.J311.ToString, ShikibetsuBango.J312.ToString,
                                          ShikibetsuBango.J321.ToString, ShikibetsuBango.K121.ToString, ShikibetsuBango.K122.ToString,
                                          ShikibetsuBango.K221.ToString, ShikibetsuBango.K311.ToString, ShikibetsuBango.K321.ToString}
        ' A check that pfnIsExecuteValidate rules out returns True, so it adds no error and does
        ' not fail the record.
        If Not pfnIsExecuteValidate(record, "EE15", SKUBETSU_BANGO, Nothing, Nothing) Then
            Return True
        End If

        ''相談支援提供時間
        Dim SODAN_SAPPORT_TEIKYO_JIKAN_INDEX As Integer
        Dim SodanShienTeikyoJikanRecords As IEnumerable(Of String())

        ' Comes from field 4 of the first type-01 row. It feeds the master lookups and, outside
        ' format 43, is also compared with the year-month boundary. The row is indexed directly,
        ' so a type-01 row must exist.
        Dim serviceShuruiCd As String

        'J131、K121の場合
        Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            ' Format 43 always reads type-03 rows at column 8, with no date comparison.
            Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_43
                serviceShuruiCd = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).ElementAtOrDefault(0)(4)  '01：サ-ビス種類コード
                SodanShienTeikyoJikanRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

                SODAN_SAPPORT_TEIKYO_JIKAN_INDEX = 8
            Case Else
                serviceShuruiCd = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).ElementAtOrDefault(0)(4)  '01：サ-ビス種類コード
                ' String.Compare on equal-length digit strings orders them like numbers. For
                ' "201703" the result is negative, so type-02 rows are read at column 12. "201804"
                ' itself gives 0 and takes the type-03, column 8 path.
                If String.Compare(serviceShuruiCd, "201804") < 0 Then
                    '1) J131とK121の場合　サービス提供年月が'201804'より前の場合
                    SodanShienTeikyoJikanRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "02"))
                    SODAN_SAPPORT_TEIKYO_JIKAN_INDEX = 12
                Else
                    '2) J131とK121の場合　サービス提供年月が'201804'より後の場合
                    SodanShienTeikyoJikanRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))
                    SODAN_SAPPORT_TEIKYO_JIKAN_INDEX = 8
                End If
        End Select

        ' Starts True and can only turn False, so the result is True when no row is selected.
        Dim valid As Boolean = True
        For Each sodanShienTeikyoJikanRecord In SodanShienTeikyoJikanRecords
            Dim value As String = sodanShienTeikyoJikanRecord(SODAN_SAPPORT_TEIKYO_JIKAN_INDEX)
            Dim isCheckOk As Boolean = False
            ''相談支援提供時間と報酬請求に保持している単位数から算出できる相談支援提供時間とが一致するか
            Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)
                Case WorkMode.J
                    ' The identity Select changes nothing; the row passes when the lookup for this
                    ' time value and service type returns at least one entry.
                    isCheckOk = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(value, serviceShuruiCd).Select(Function([field]) [field]).Any
                Case WorkMode.K
                    isCheckOk = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(value, serviceShuruiCd).Select(Function([field]) [field]).Any
            End Select
            ' A work mode other than J or K leaves isCheckOk False, so the row is reported.
            If Not isCheckOk Then
                '不一致の場合、エラーを出力
                psbAddErrorInfoSimple(ErrorConfigList.EE15, sodanShienTeikyoJikanRecord, SODAN_SAPPORT_TEIKYO_JIKAN_INDEX)
                valid = False
            End If
        Next
        Return valid
    End Function

    ''' <summary>
    ''' EE16 自立生活援助・就労移行支援体制加算のエラーをチェック
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    Private Function pfnCheckEE16(ByVal record As ConnectRecordInfo) As Boolean
        Dim SKUBETSU_BANGO() As String = {ShikibetsuBango.J111.ToString, ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString,
                                          ShikibetsuBango.J141.ToString, ShikibetsuBango.J211.ToString, ShikibetsuBango.J221.ToString,
                                          ShikibetsuBango.K111.ToString, ShikibetsuBango.K112.ToString, ShikibetsuBango.K121.ToString,
                                          ShikibetsuBango.K122.ToString, ShikibetsuBango.K211.ToString, ShikibetsuBango.K221.ToString,
                                          ShikibetsuBango.K611.ToString()}
        ' A single filter code, passed in the last argument slot, which EE15 leaves as Nothing.
        Dim SHOYO_KUBUN() As String = {"0201"}
        If Not pfnIsExecuteValidate(record, "EE16", SKUBETSU_BANGO, Nothing, SHOYO_KUBUN) Then
            Return True
        End If

        ' Column 8 holds the service type code in every format except 112, which reads column 112.
        Dim SERVICE_SHURUI_CODE_INDEX As Integer = 8
        Dim tani_shurui As String() = Nothing

        ' The format chooses which field-3 type codes are checked; any other format returns True
        ' without looking at rows.
        Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_39_39_39 '39-39-39
                tani_shurui = {"02"}
            Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_43 '43
                tani_shurui = {"02", "04"}
            Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_112 '112
                tani_shurui = {"01"}
                SERVICE_SHURUI_CODE_INDEX = 112
            Case Else
                Return True
        End Select

        ' For format 43 both type-02 and type-04 rows are taken. tani_shurui is always set here
        ' because unlisted formats returned above.
        Dim records As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) tani_shurui.Contains(fields(3)))

        ' 2)種類が04で、サービス種類コードがXXの場合

        ' 3)短期入所（介護予防）　種類が02でサービス種類コードが21もしくは33の場合
        ' 4)短期入所（介護予防）　種類が02でサービス種類コードが42もしくは44の場合
        ' 7)障害者支援施設等（介護予防）　種類が02の場合

        Dim SHURUI_NO_SERVICE_SHURUI_CD As String() = {"21", "33", "42", "44"} 'サービス種類コードがXXの場合
        Dim valid As Boolean = True
        For Each data As String() In records
            Dim value_service_shurui_cd As String = data(SERVICE_SHURUI_CODE_INDEX)
            Dim value_shikibetsu = data(4)
            ' Starts True, unlike in EE15 and EE18, so a format-112 row whose code is in
            ' SHURUI_NO_SERVICE_SHURUI_CD passes without any lookup.
            Dim isCheckOk As Boolean = True

            ' Format 39-39-39 checks the kettei master and format 43 the seikyu master, each in
            ' the J or K variant chosen by work mode. Field 4 is passed along with the code.
            Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
                Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_39_39_39 '39-39-39
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then '事業所票:Jモード
                        isCheckOk = clsTanisuhyoMaster.CheckExistEffectiveKetteiJByServiceShuruiCode(value_service_shurui_cd, value_shikibetsu)
                    Else '事業所票:Kモード
                        isCheckOk = clsTanisuhyoMaster.CheckExistEffectiveKetteiKByServiceShuruiCode(value_service_shurui_cd, value_shikibetsu)
                    End If
                Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_43 '43
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then '事業所票:Jモード
                        isCheckOk = clsTanisuhyoMaster.CheckExistEffectiveSeikyuJByServiceShuruiCode(value_service_shurui_cd, value_shikibetsu)
                    Else '事業所票:Kモード
                        isCheckOk = clsTanisuhyoMaster.CheckExistEffectiveSeikyuKByServiceShuruiCode(value_service_shurui_cd, value_shikibetsu)
                    End If
                Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_112 '112
                    ' Format 112 uses the K kettei lookup whatever the work mode. For example,
                    ' "42" skips the lookup and stays valid, while "11" must exist in that master.
                    If Not SHURUI_NO_SERVICE_SHURUI_CD.Contains(value_service_shurui_cd) Then
                        isCheckOk = clsTanisuhyoMaster.CheckExistEffectiveKetteiKByServiceShuruiCode(value_service_shurui_cd, value_shikibetsu)
                    End If
            End Select

            If Not isCheckOk Then
                '不一致の場合、エラーを出力
                psbAddErrorInfoSimple(ErrorConfigList.EE16, data, SERVICE_SHURUI_CODE_INDEX)
                valid = False
            End If
        Next
        Return valid
    End Function

    ''' <summary>
    ''' EE18 地域移行支援加算2・3または地域定着支援体制加算2・3が施設入所者であるものは、
    '''      　入居取扱いをしているか　　のエラーをチェック
    ''' </summary>
    ''' <param name="record"></param>
    ''' <returns></returns>
    Private Function pfnCheckEE18(ByVal record As ConnectRecordInfo) As Boolean
        Dim SKUBETSU_BANGO() As String = {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString,
                                          ShikibetsuBango.J221.ToString, ShikibetsuBango.J611.ToString, ShikibetsuBango.K122.ToString,
                                          ShikibetsuBango.K221.ToString}
        ' Filter codes passed in the fourth argument; the same three values later choose the
        ' lookup condition in format 112.
        Dim SHUBETSU_FLAG() As String = {"0101", "0401", "1901"}
        If Not pfnIsExecuteValidate(record, "EE18", SKUBETSU_BANGO, SHUBETSU_FLAG, Nothing) Then
            Return True
        End If

        ' Defaults for formats other than 112 are type-05 rows with the code at column 8 and the
        ' key at column 4. Format 112 switches to type-02 rows with the code at column 12.
        Dim LIST_SHUBETSU As String = "05" '種類が05(地域移行支援加算3)
        Dim SERVICE_SHURUI_CODE_INDEX As Integer = 8
        Dim KEY_INDEX As Integer = 4
        Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_112 '112
                LIST_SHUBETSU = "02"
                SERVICE_SHURUI_CODE_INDEX = 12
        End Select

        Dim records As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = LIST_SHUBETSU)

        ' Computed once for the whole record from its first reference row; First throws on an
        ' empty list, so at least one row must exist.
        Dim ServiceTeikyoYm As String = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First)


        Dim valid As Boolean = True
        For Each data As String() In records
            Dim value As String = data(SERVICE_SHURUI_CODE_INDEX)
            Dim value_shikibetsu = data(KEY_INDEX)
            ' Starts False, so a format other than 43 or 112, or a format-112 value outside the
            ' three cases below, reports the row.
            Dim isCheckOk As Boolean = False

            ''入所（居）サービス、日中活動系サービス、訪問系サービスの自立支援給付費単位数表項目コードの実施（取扱）をしているか
            Select Case clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
                Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_43 '43
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then '事業所票:Jモード
                        isCheckOk = clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(value, value_shikibetsu).Select(Function(a) a).Any()
                    Else '事業所票:Kモード
                        isCheckOk = clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceCode(value, value_shikibetsu).Select(Function(a) a).Any()
                    End If
                ' Format 112 always uses the J kettei lookup and also needs a matching entry:
                ' srv_kindcd "11" for "0101", juhoshien_santeitani_shiyo_kbn "2" for "0401", and
                ' srv_kindcd "15" for "1901".
                Case JohoShubetsu.Teikyo_YoushikiSofu_Ver2_112 '112
                    Select Case ServiceTeikyoYm
                        Case "0101" '相談支援
                            isCheckOk = clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(value, value_shikibetsu).Where(Function(a) String.Equals(a.srv_kindcd, "11")).Any
                        Case "0401" '自立生活援助
                            isCheckOk = clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(value, value_shikibetsu).Where(Function(a) String.Equals(a.juhoshien_santeitani_shiyo_kbn, "2")).Any
                        Case "1901" '移動支援
                            isCheckOk = clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(value, value_shikibetsu).Where(Function(a) String.Equals(a.srv_kindcd, "15")).Any
                    End Select
            End Select

            If Not isCheckOk Then
                '不一致の場合、エラーを出力
                psbAddErrorInfoSimple(ErrorConfigList.EE18, data, SERVICE_SHURUI_CODE_INDEX)
                valid = False
            End If
        Next
        Return valid
    End Function

End Class
