' Applies three validation rules, EE24, EE35 and EE26, to a ConnectRecordInfo by reading its
' ReferenceRecordDataList, a list of string arrays whose field 3 holds a record kind code such as
' "01" to "04". Each rule first asks pfnIsExecuteValidate whether it applies, and returns True
' when it does not. EE24 and EE35 compare field values with unit-price or aggregation rows from
' clsTanisuhyoMaster. They pick the J or K master tables either by the work mode that clsTSUtil
' derives from ChangeInfoId or directly by the identification number. EE26 only compares records
' within the list, and every mismatch is recorded through psbAddErrorInfo or psbAddErrorInfoSimple
' and makes the rule return False without stopping the scan.
Imports TorneLix.TS.ClsEnum

Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' Checks that each detail row's unit-price value is one the master holds for its service kind;
    ''' every mismatching row is reported, so one call can add several EE24 errors.
    ''' </summary>
    Private Function pfnCheckEE24(ByVal record As ConnectRecordInfo) As Boolean
        ' 検証条件があれば指定
        Dim lstTargetConditionShikibetsuBango As String()
        lstTargetConditionShikibetsuBango = New String() {
            ShikibetsuBango.J121.ToString,
            ShikibetsuBango.J131.ToString,
            ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString,
            ShikibetsuBango.J311.ToString,
            ShikibetsuBango.J312.ToString,
            ShikibetsuBango.J321.ToString,
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString,
            ShikibetsuBango.K311.ToString,
            ShikibetsuBango.K321.ToString
        }
        ' 検証条件判定処理(渡された識別コードが検証対象条件でない場合は、Trueを返す)
        If pfnIsExecuteValidate(record, "EE24", lstTargetConditionShikibetsuBango, Nothing, Nothing) = False Then
            ' A record that pfnIsExecuteValidate rejects, for example one outside the listed
            ' identification numbers, counts as passing.
            Return True
        End If

        Dim blnReturn As Boolean = True

        Dim JohoShubetsu As JohoShubetsu? = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
        Dim GWTanisuHyo As Integer? = CType(JohoShubetsu, Integer?)
        ' A null JohoShubetsu makes this comparison null, which the If below treats as false, so
        ' such a record takes the second branch.
        Dim IsJyogaiTaisho As Boolean? = GWTanisuHyo = 1

        If IsJyogaiTaisho Then
            ' Sakuseito(0) serves as the header for every row below; without a "01" record, the
            ' field access on it fails.
            Dim Sakuseito = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
            Dim SeikyushoSaishinShoriNengetsuOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "03")
            Dim SeikyushoNengetsuMeisaiOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "04")

            ' Cache keyed by the first two characters of a "03" record's field 8. A True key is
            ' not looked up again, while a missing or False key triggers another master lookup. A
            ' key therefore becomes True once any "03" record with that prefix finds a matching
            ' taisho_nengetsu.
            Dim SeikyushoSaishinShoriNengetsu = New Dictionary(Of String, Boolean)
            For Each SeikyushoSaishinShoriNengetsuRecord In SeikyushoSaishinShoriNengetsuOver
                Dim ServiceTeikyoYoteiYM = SeikyushoSaishinShoriNengetsuRecord(8)
                Dim ServiceTeikyoYYYYMM = ServiceTeikyoYoteiYM.Substring(0, 2)
                Dim ShoriNengetsu = SeikyushoSaishinShoriNengetsuRecord(4)
                If Not SeikyushoSaishinShoriNengetsu.ContainsKey(ServiceTeikyoYYYYMM) OrElse Not SeikyushoSaishinShoriNengetsu(ServiceTeikyoYYYYMM) Then
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                        SeikyushoSaishinShoriNengetsu(ServiceTeikyoYYYYMM) = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ServiceTeikyoYoteiYM, ShoriNengetsu).Any(Function(seikyu) seikyu.taisho_nengetsu = ServiceTeikyoYYYYMM)
                    Else
                        SeikyushoSaishinShoriNengetsu(ServiceTeikyoYYYYMM) = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceTeikyoYoteiYM, ShoriNengetsu).Any(Function(seikyu) seikyu.taisho_nengetsu = ServiceTeikyoYYYYMM)
                    End If
                End If
            Next

            For Each SeikyushoNengetsuMeisaiRecord In SeikyushoNengetsuMeisaiOver
                Dim ServiceShuruiCode = SeikyushoNengetsuMeisaiRecord(8)
                Dim ShuruiCodeList = New List(Of Integer)
                Dim MeisaiJohoSakuseitoExists = False
                Dim MeisaiJohoSakuseiJokyo = SeikyushoNengetsuMeisaiRecord(9)
                ' Only a creation status of "2" can mark the row as excluded, and the accepted
                ' code lists differ between work mode J and the other mode.
                If String.Equals(MeisaiJohoSakuseiJokyo, "2") Then
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                        MeisaiJohoSakuseitoExists = New String() {"22", "32", "83"}.Contains(ServiceShuruiCode)
                    Else
                        MeisaiJohoSakuseitoExists = New String() {"11", "12", "13", "31", "32", "33", "41", "43", "45", "61", "71", "72"}.Contains(ServiceShuruiCode)
                    End If
                End If

                ' For an excluded code the list holds only 10000, so only a row value of 10000
                ' passes, and the master lookup below is skipped.
                If MeisaiJohoSakuseitoExists Then
                    '請求書が作成対象外の場合、請求書に作成対象とするサービス情報が無いことを保証する
                    ShuruiCodeList.Add(10000)

                Else
                    ' The cache is searched with this row's field 8 as is; a True entry adds 10000
                    ' as an accepted value alongside the master prices.
                    If String.Equals(MeisaiJohoSakuseiJokyo, "1") _
                        AndAlso SeikyushoSaishinShoriNengetsu.ContainsKey(ServiceShuruiCode) _
                        AndAlso SeikyushoSaishinShoriNengetsu(ServiceShuruiCode) Then
                        '請求書が最新処理年月の場合
                        ShuruiCodeList.Add(10000)
                    End If

                    Dim officeNumber = Sakuseito(0)(6)
                    Dim SeikyushoSaishinShoriNengetsu_TaniTanka As Decimal
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J _
                        AndAlso clsTSUtil.IsKijyunGaitoJigyoshoByJigyoshoNo(officeNumber) _
                        AndAlso New String() {"11", "12", "13", "15"}.Contains(ServiceShuruiCode) Then
                        SeikyushoSaishinShoriNengetsu_TaniTanka = 8.5D
                    Else
                        SeikyushoSaishinShoriNengetsu_TaniTanka = 10D
                    End If
                    Dim SeikyushoSaishinShoriNengetsu_TaniTankaFrom As String = Sakuseito(0)(11)
                    Dim SakuseitoShoriNengetsu = Sakuseito(0)(4)
                    ' Prices come from the master valid at the header's processing month,
                    ' Sakuseito(0)(4). Only positive prices are kept, each scaled ×10 and
                    ' de-duplicated; for example, master values 11, 11 and 0 yield the single
                    ' entry 110.
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                        '請求書作成時点で有効な単位単価を取得
                        ShuruiCodeList.AddRange(clsTanisuhyoMaster.GetEffectiveTankaRecordsJByServiceShuruiCode(ServiceShuruiCode, SakuseitoShoriNengetsu).Where(AddressOf tankaFilter).Select(AddressOf tankaTaniTanka).Distinct.ToList)
                    Else
                        '請求書作成時点で有効な単位単価を取得
                        ShuruiCodeList.AddRange(clsTanisuhyoMaster.GetEffectiveTankaRecordsKByServiceShuruiCode(ServiceShuruiCode, SakuseitoShoriNengetsu).Where(AddressOf tanka_hpshisetsuFilter).Select(AddressOf tanka_hpshisetsuTaniTanka).Distinct.ToList)
                    End If
                End If

                ' Field 12 must equal one of the collected entries, either the 10000 marker or a
                ' scaled master price.
                Dim rowShuruiCode = pfnCtoInt(SeikyushoNengetsuMeisaiRecord(12))

                '対象単位数のデータ区分が作成済の場合、単位数単価内容のサービス種類コードに1レコードも存在しない
                If ShuruiCodeList.Count() = 0 OrElse Not ShuruiCodeList.Contains(rowShuruiCode) Then
                    '項目名+項目指定無し
                    Dim colName = pfnGetColumnName(SeikyushoNengetsuMeisaiRecord, 12)
                    ' The message arguments are the row's field 1, the one-based column 13 for
                    ' field index 12, the record name, the column name, the row value and the
                    ' header's field 11.
                    Dim ErrorMessage = String.Format(ErrorConfigList.EE24.ErrorInfo, SeikyushoNengetsuMeisaiRecord(1), 13, pfnGetRecordName(SeikyushoNengetsuMeisaiRecord), _
                                                     colName, rowShuruiCode, Sakuseito(0)(11))
                    psbAddErrorInfo(ErrorConfigList.EE24, SeikyushoNengetsuMeisaiRecord, ErrorMessage, New String() {colName, rowShuruiCode.ToString()}, Nothing)
                    blnReturn = False
                End If
            Next
        Else

            ' In this branch "01" is the header and "02" holds the detail rows, unlike the first
            ' branch.
            Dim SeikyushoSaishinShoriNengetsuOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
            Dim SeikyushoNengetsuMeisaiOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "02")

            ' The header must exist; its field 8 is only used in the error message.
            Dim SeikyushoSaishinShoriNengetsuTaniTanka As String = SeikyushoSaishinShoriNengetsuOver(0)(8)

            Dim targetServiceShuruiCode As String
            ' The service kind code for the master lookup is fixed by identification number: J311
            ' uses "51", J312 and J321 use "52", and any other number that passed the gate,
            ' including the K ones, uses "55".
            Select Case record.ChangeInfoId
                Case ShikibetsuBango.J311.ToString : targetServiceShuruiCode = "51"
                Case ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString : targetServiceShuruiCode = "52"
                Case Else : targetServiceShuruiCode = "55"
            End Select

            For Each seirecord In SeikyushoNengetsuMeisaiOver
                ' Each detail row is checked against the master valid in its own month (field 4),
                ' not a single header month.
                Dim teikyoYm As String = seirecord(4)
                Dim SeiTaniTanka As Integer = pfnCtoInt(seirecord(15))

                Dim shuruiCodes As List(Of Integer)
                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    '請求書作成時点で有効な単位単価を取得
                    shuruiCodes =
                    clsTanisuhyoMaster.GetEffectiveTankaRecordsJByServiceShuruiCode(targetServiceShuruiCode, teikyoYm).
                        Where(AddressOf tankaFilter).
                        Select(
                            Function(tanka)
                                ' Same positive-only, ×10 scaling as tankaTaniTanka; duplicates
                                ' are kept here, which does not change the Contains test below.
                                Return pfnCtoInt(tanka.tani_tanka) * 10
                            End Function).ToList()
                Else
                    '請求書作成時点で有効な単位単価を取得
                    shuruiCodes =
                    clsTanisuhyoMaster.GetEffectiveTankaRecordsKByServiceShuruiCode(targetServiceShuruiCode, teikyoYm).
                        Where(AddressOf tanka_hpshisetsuFilter).
                        Select(
                            Function(tanka)
                                Return pfnCtoInt(tanka.tani_tanka) * 10
                            End Function).ToList()
                End If

                '対象単位数のデータ区分が作成済の場合、単位数単価内容のサービス種類コードに1レコードも存在しない
                If shuruiCodes.Count() = 0 OrElse Not shuruiCodes.Contains(SeiTaniTanka) Then
                    '項目名+項目指定無し
                    Dim colName = pfnGetColumnName(seirecord, 15)
                    ' Column 16 is the one-based position of field index 15; the header's field 8
                    ' is added to the message.
                    Dim ErrorMessage = String.Format(ErrorConfigList.EE24.ErrorInfo, seirecord(1), 16, pfnGetRecordName(seirecord), colName, SeiTaniTanka, SeikyushoSaishinShoriNengetsuOver(0)(8))
                    psbAddErrorInfo(ErrorConfigList.EE24, seirecord, ErrorMessage, New String() {colName, SeiTaniTanka.ToString()}, Nothing)
                    blnReturn = False
                End If
            Next
        End If

        ' True only when no detail row produced an error.
        Return blnReturn
    End Function

    ''' <summary>
    ''' Flags a detail row whose unit price (field 11) is empty or zero while the master still holds
    ''' a qualifying aggregation record for one of the row's service kind codes.
    ''' </summary>
    Private Function pfnCheckEE35(ByVal record As ConnectRecordInfo) As Boolean

        Dim lstTargetConditionShikibetsuBango As String()
        lstTargetConditionShikibetsuBango = New String() {
            ShikibetsuBango.J311.ToString,
            ShikibetsuBango.J312.ToString,
            ShikibetsuBango.J321.ToString,
            ShikibetsuBango.K311.ToString,
            ShikibetsuBango.K321.ToString
        }
        If pfnIsExecuteValidate(record, "EE35", lstTargetConditionShikibetsuBango, Nothing, Nothing) = False Then
            Return True
        End If

        Dim SeikyushoSaishinShoriNengetsuOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
        Dim SeikyushoNengetsuMeisaiOver = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "02")
        Dim SeikyushoSaishinShoriNengetsu = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "03")

        ' This month from the first "01" record decides both the rule version and the message
        ' variant; without a header, this access fails.
        Dim teikyoYm As String = SeikyushoSaishinShoriNengetsuOver(0)(4)

        ' Six-digit year-month strings compare in calendar order, so "201803" gives False and
        ' "201804" gives True.
        Dim IsTaniTandaHaibun04Higime = String.Compare(teikyoYm, "201804") >= 0

        Dim blnReturn = True
        Dim ServiceShuruiCodes As New List(Of String)
        For Each MeisaiRecord As String() In SeikyushoNengetsuMeisaiOver
            ' One list is reused across rows, so it must be cleared before each row's codes are
            ' collected.
            ServiceShuruiCodes.Clear()
            If IsTaniTandaHaibun04Higime Then
                ' From 201804 the codes come from field 8 of the "03" service records associated
                ' with this row; before that, the row's own field 12 is the only code. The "03"
                ' query is materialized again for every row.
                For Each ServiceJohoRecord As String() In pfnGetServiceJohoListAssociatedWithMeisai(MeisaiRecord, SeikyushoSaishinShoriNengetsu.ToList)
                    ServiceShuruiCodes.Add(ServiceJohoRecord(8))
                Next
            Else
                ServiceShuruiCodes.Add(MeisaiRecord(12))
            End If

            Dim rowTaniTanka As String = MeisaiRecord(11)
            ' Rows with a nonzero price pass without any master lookup.
            If pfnIsNullOrZero(rowTaniTanka) Then
                Dim IsAnyValidShukeiSaishuu = False
                For Each ServiceShuruiCode In ServiceShuruiCodes
                    '単位数集計データに該当レコードが存在する
                    Select Case record.ChangeInfoId
                        Case ShikibetsuBango.J311.ToString
                            ' For J311, any master record whose jigyosha_gensan is not "2" counts.
                            IsAnyValidShukeiSaishuu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceShuruiCode, teikyoYm).
                            Where(Function(field) Not String.Equals(field.jigyosha_gensan, "2")).Any()
                        Case ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString
                            ' For J312/J321, and likewise K311/K321, a record counts from 201804
                            ' when kasan_taisho is "1", and earlier when srv_kbn is anything but
                            ' "04".
                            If IsTaniTandaHaibun04Higime Then
                                IsAnyValidShukeiSaishuu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceShuruiCode, teikyoYm).
                                                            Where(Function(field) String.Equals(field.kasan_taisho, "1")).Any()
                            Else
                                IsAnyValidShukeiSaishuu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceShuruiCode, teikyoYm).
                                                            Where(Function(field) Not String.Equals(field.srv_kbn, "04")).Any()
                            End If
                        Case ShikibetsuBango.K311.ToString, ShikibetsuBango.K321.ToString
                            If IsTaniTandaHaibun04Higime Then
                                IsAnyValidShukeiSaishuu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(ServiceShuruiCode, teikyoYm).
                                                            Where(Function(field) String.Equals(field.kasan_taisho, "1")).Any()
                            Else
                                IsAnyValidShukeiSaishuu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(ServiceShuruiCode, teikyoYm).
                                                            Where(Function(field) Not String.Equals(field.srv_kbn, "04")).Any()
                            End If
                    End Select

                    ' The flag is overwritten for each code, so leaving at the first hit is what
                    ' preserves a True result; an empty code list leaves it False, and the row
                    ' passes.
                    If IsAnyValidShukeiSaishuu Then Exit For
                Next

                If IsAnyValidShukeiSaishuu Then
                    ' For example, teikyoYm "201809" reports EE35_01 and "201810" reports EE35_02,
                    ' both pointing at field 11.
                    If String.Compare(teikyoYm, "201810") < 0 Then
                        psbAddErrorInfoSimple(ErrorConfigList.EE35_01, MeisaiRecord, 11)
                    Else
                        psbAddErrorInfoSimple(ErrorConfigList.EE35_02, MeisaiRecord, 11)
                    End If
                    blnReturn = False
                End If
            End If
        Next

        Return blnReturn
    End Function
    ''' <summary>
    ''' 単位単価マスタ（J）のうち単価が設定されている行
    ''' </summary>
    Private Function tankaFilter(ByVal tanka As dstTanisuhyoMaster.tankaRow) As Boolean
        ' Master rows whose price converts to zero or less are dropped, so an unset price never
        ' becomes an accepted value.
        Return pfnCtoInt(tanka.tani_tanka) > 0
    End Function

    ''' <summary>
    ''' 単位単価マスタ（K）のうち単価が設定されている行
    ''' </summary>
    Private Function tanka_hpshisetsuFilter(ByVal tanka As dstTanisuhyoMaster.tanka_hpshisetsuRow) As Boolean
        Return pfnCtoInt(tanka.tani_tanka) > 0
    End Function

    ''' <summary>
    ''' 単位単価マスタ（J）の単価をレコードの単位数単価の桁に合わせた値（マスタ値×10）
    ''' </summary>
    Private Function tankaTaniTanka(ByVal tanka As dstTanisuhyoMaster.tankaRow) As Integer
        ' For example, a master price of 11 becomes 110, the form compared with the integer read
        ' from a record's unit-price field in pfnCheckEE24.
        Return pfnCtoInt(tanka.tani_tanka) * 10
    End Function

    ''' <summary>
    ''' 単位単価マスタ（K）の単価をレコードの単位数単価の桁に合わせた値（マスタ値×10）
    ''' </summary>
    Private Function tanka_hpshisetsuTaniTanka(ByVal tanka As dstTanisuhyoMaster.tanka_hpshisetsuRow) As Integer
        Return pfnCtoInt(tanka.tani_tanka) * 10
    End Function

    ''' <summary>
    ''' EE26 集計（04）のサービス種類コードに対応する明細（03）が存在しない場合エラー
    ''' </summary>
    Private Function pfnCheckEE26(ByVal record As ConnectRecordInfo) As Boolean
        ' Only the four listed identification numbers are checked; otherwise the record passes.
        If pfnIsExecuteValidate(record, "EE26", {ShikibetsuBango.J121.ToString, ShikibetsuBango.J221.ToString,
                                                 ShikibetsuBango.K121.ToString, ShikibetsuBango.K221.ToString}, Nothing, Nothing) = False Then
            Return True
        End If

        ' 明細（03）のサービスコード上2桁＝サービス種類コード
        Dim meisaiShuruiCodes = (From fields In record.ReferenceRecordDataList
                                 Where String.Equals(fields(3), "03") AndAlso fields(8).Length >= 2
                                 Select fields(8).Substring(0, 2)).ToList()

        Dim blnReturn As Boolean = True
        ' For example, a "03" record with field 8 "111234" contributes "11", so a "04" record
        ' whose field 8 is "11" passes while "12" is reported. "03" values shorter than two
        ' characters contribute nothing, and every unmatched "04" record is reported.
        For Each syukei As String() In record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "04"))
            If Not meisaiShuruiCodes.Contains(syukei(8)) Then
                psbAddErrorInfoSimple(ErrorConfigList.EE26, syukei, 8)
                blnReturn = False
            End If
        Next
        Return blnReturn
    End Function
End Class
