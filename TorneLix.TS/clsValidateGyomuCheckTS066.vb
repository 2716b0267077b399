''' <summary>
''' Checks, for each contract row ("02" in field 3) of a record, that the record's detail rows
''' ("03") contain at least one service code found in the unit-count master for that contract's
''' service type. gfnCheck first asks gfnIsExecuteValidate whether the record kind is one of the
''' listed identifiers. CheckMain then picks the service type and builds the list of valid codes
''' from master rows flagged covid19 = "2" for the provision date. It compares that list with the
''' detail rows. Each mismatch adds a TS066 error through the shared clsValidateGyomuCheck, and the
''' result is False if any contract failed.
''' </summary>
Public Class clsValidateGyomuCheckTS066
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック対象レコードかを返す
        Dim pChkRecStr = New String() {ShikibetsuBango.J121.ToString(),
                                       ShikibetsuBango.J131.ToString(),
                                       ShikibetsuBango.J141.ToString(),
                                       ShikibetsuBango.J221.ToString(),
                                       ShikibetsuBango.J312.ToString(),
                                       ShikibetsuBango.J321.ToString(),
                                       ShikibetsuBango.K122.ToString(),
                                       ShikibetsuBango.K221.ToString(),
                                       ShikibetsuBango.K311.ToString(),
                                       ShikibetsuBango.K321.ToString()}

        ' Only CheckMain can return False; records outside the check always pass.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS066", pChkRecStr, Nothing, Nothing) = False Then
            'チェック対象レコードでない場合、処理終了（戻り値True:以降のチェック処理続行)
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' Loops over every contract instead of stopping at the first failure, so one record can
    ''' collect several TS066 errors.
    ''' </summary>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim Contracts As IEnumerable(Of String())
        Dim meisaiRecords As IEnumerable(Of String())
        If (clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.Tanisu) Then
            Contracts = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "02"))
            meisaiRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))
        Else
            Contracts = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "02"))
            meisaiRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))
        End If

        Dim IsNormal = True

        For Each Contract In Contracts

            '該当種類台帳に値がある場合は、取得したサービス種類を使用して該当サービス種類一覧に値を抽出する
            Dim ServiceShurui As String = String.Empty
            Dim ListServiceShuruiCreateTeishutsuCode As List(Of String)

            '第三セクター主判断によって参照するサービス種類コードを変更
            If (clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.Tanisu) Then
                ' In the Tanisu kind the contract's field 8 is used whole; otherwise only the
                ' first two characters of field 12 are taken, e.g. "151234" gives "15", and Left
                ' returns the whole value if it is shorter.
                ServiceShurui = Contract(8)
            Else
                ServiceShurui = Left(Contract(12), 2)
            End If

            ' Reset to an empty list for each contract, so a contract with no matching master rows
            ' keeps it empty and is skipped by the Count check below without an error.
            ListServiceShuruiCreateTeishutsuCode = New List(Of String)

            '作成日をチェックし有効な単位数照会マスタリストを取得
            'チェック対象レコードから作成日を取得
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then

                ' The lookup is made by service type and provision date. The filter keeps only
                ' rows of exactly this type with covid19 = "2", sorted by kind code, then item
                ' code, then newest history number first.
                Dim jListServiceShuruiCreateTeishutsuName As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) =
                clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(ServiceShurui, record.TeikyoDate, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_J,
                    Function(allResults) allResults.Where(Function(seikyu) seikyu.srv_kindcd.Equals(ServiceShurui) AndAlso seikyu.covid19.Equals("2")).OrderBy(Function(seikyu) seikyu.srv_kindcd).ThenBy(Function(seikyu) seikyu.srv_komoku_cd).ThenByDescending(Function(seikyu) seikyu.rireki_no).ToList())

                ' For types 22 and 32 the master rows are narrowed further by field 11 of the
                ' first "01" row. A value from 21 to 28 keeps rows whose keikasochi_gaito_srv is
                ' "2", and any other value keeps the remaining rows. First() throws if the record
                ' has no "01" row.
                If {"22", "32"}.Contains(ServiceShurui) Then
                    ' サービス種類が22,32の場合、通所リハ・訪問看護から単位数照会マスタを取得
                    ' 主と判断した場合、Covid19フラグ判定に使用する「履歴番号1の居宅系」のservic_typeを取得する
                    Dim Contract_Kyotaikei = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).First()
                    Dim ServicType = Contract_Kyotaikei(11)

                    ' Contract_Kyotaikei(11) サービス種類
                    If {"21", "22", "23", "24", "25", "26", "27", "28"}.Contains(ServicType) Then
                        ' サービス種類コードが通所リハ・訪問看護の場合 keikasochi_gaito_srvフラグが検索条件
                        jListServiceShuruiCreateTeishutsuName = jListServiceShuruiCreateTeishutsuName.Where(Function(seikyu) seikyu.keikasochi_gaito_srv.Equals("2")).ToList()
                    Else
                        ' サービス種類コードが通所リハ・訪問看護以外の場合 keikasochi_gaito_srvフラグが検索条件
                        jListServiceShuruiCreateTeishutsuName = jListServiceShuruiCreateTeishutsuName.Where(Function(seikyu) Not seikyu.keikasochi_gaito_srv.Equals("2")).ToList()
                    End If
                End If
                If jListServiceShuruiCreateTeishutsuName.Count > 0 Then
                    ' Each code is the kind code followed by the item code, e.g. "15" and "1111"
                    ' give "151111", which is the form compared with field 8 of the detail rows.
                    ' Distinct drops repeats across history numbers.
                    ListServiceShuruiCreateTeishutsuCode = jListServiceShuruiCreateTeishutsuName.Select(Function(seikyu) seikyu.srv_kindcd & seikyu.srv_komoku_cd).Distinct().ToList()
                End If
            Else
                ' The K path uses the hpshisetsu master with its own query key and applies no
                ' 22/32 narrowing.
                Dim kListServiceShuruiCreateTeishutsuName As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) =
                clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceShuruiCode(ServiceShurui, record.TeikyoDate, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TS066_K,
                    Function(allResults) allResults.Where(Function(seikyu) seikyu.srv_kindcd.Equals(ServiceShurui) AndAlso seikyu.covid19.Equals("2")).OrderBy(Function(seikyu) seikyu.srv_kindcd).ThenBy(Function(seikyu) seikyu.srv_komoku_cd).ThenByDescending(Function(seikyu) seikyu.rireki_no).ToList())

                If kListServiceShuruiCreateTeishutsuName.Count > 0 Then
                    ListServiceShuruiCreateTeishutsuCode = kListServiceShuruiCreateTeishutsuName.Select(Function(seikyu) seikyu.srv_kindcd & seikyu.srv_komoku_cd).Distinct().ToList()
                End If
            End If

            Dim IsEqual As Boolean

            'サービス種類一致
            If ListServiceShuruiCreateTeishutsuCode.Count > 0 Then

                Dim errorTargetRecord As String() = Nothing
                ' In the Tanisu kind any detail row of the record can satisfy the contract. In the
                ' other kind a detail row must also have field 7 equal to the contract's field 8,
                ' which ties the details to this contract.
                If (clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.Tanisu) Then
                    'サービス種類とサービス項目コードが該当するデータを検索
                    '一致していなかった場合はエラー
                    IsEqual = meisaiRecords.Where(Function(field) ListServiceShuruiCreateTeishutsuCode.Contains(field(8))).Any()

                    '一致しない場合はサービス種類が前方一致するデータをエラー対象とする
                    If Not IsEqual Then
                        ' The error is attached to the first detail row whose code starts with the
                        ' service type, e.g. "151111" for type "15", or to the contract row when
                        ' no detail row does.
                        errorTargetRecord = meisaiRecords.Where(Function(field) field(8).StartsWith(ServiceShurui)).FirstOrDefault()
                        If errorTargetRecord Is Nothing Then
                            errorTargetRecord = Contract
                        End If
                    End If
                Else
                    'サービス種類とサービス項目コードが該当するデータを検索
                    '一致していなかった場合はエラー
                    IsEqual = meisaiRecords.Where(Function(field) field(7) = Contract(8) AndAlso ListServiceShuruiCreateTeishutsuCode.Contains(field(8))).Any()

                    '一致しない場合はサービス種類が前方一致するデータをエラー対象とする
                    If Not IsEqual Then
                        errorTargetRecord = meisaiRecords.Where(Function(field) field(7) = Contract(8) AndAlso field(8).StartsWith(ServiceShurui)).FirstOrDefault()
                        If errorTargetRecord Is Nothing Then
                            errorTargetRecord = Contract
                        End If
                    End If
                End If


                '一致していなかった場合はエラー
                If Not IsEqual Then
                    Dim errConf As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errConf)
                    ' The configured message gets the service type placed into its format slot,
                    ' and the same value is also passed as the parameter array.
                    Dim replaceValue As String = String.Format(errConf.TS066.ErrorInfo, ServiceShurui)

                    aclsValidateGyomuCheck.gsbAddErrorInfo(errConf.TS066, errorTargetRecord, replaceValue, New String() {ServiceShurui}, Nothing)

                    ' The loop carries on after a failure so every failing contract gets its own
                    ' error.
                    IsNormal = False
                End If
                'サービス種類がない場合は何もしない
            End If
        Next

        ' True when no contract failed, including when the record has no contract rows at all.
        Return IsNormal
    End Function
End Class
