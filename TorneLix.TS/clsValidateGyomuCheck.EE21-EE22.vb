' Runs two business checks on a ConnectRecordInfo's reference rows. Each check first asks
' pfnIsExecuteValidate whether the record's ChangeInfoId is in scope, and returns True at once
' when it is not. Both checks read the target year-month from the first reference row whose
' fields(3) is "01". They then choose which rows to examine by that month, look up each row's
' service code in clsTanisuhyoMaster for that month, and add an error through
' psbAddErrorInfoSimple when a charge-flag condition holds. Each check returns False if any row
' added an error, otherwise True.
Partial Public Class clsValidateGyomuCheck

#Region "メンバー変数"

#End Region

#Region "ローカルメソッド"

    ''' <summary>
    ''' 特定診療行為重複チェック
    ''' </summary>
    Private Function pfnCheckEE21(record As ConnectRecordInfo) As Boolean

        Const ERR_CODE_IPPAN As String = "51"

        Const ERR_CODE_KANGO_RIHA As String = "52"

        Const ERR_CODE_HANBAI As String = "55"

        Const TARGET_FIELD_KANGO_RIHA As String = "01"
        Const TARGET_FIELD_HANBAI As String = "02"
        Const TARGET_FIELD_IPPAN As String = "03"

        Const INDEX_KANGO_RIHA_SERVICE_CODE As Integer = 12        'サービスコード

        Const INDEX_IPPAN_KANGO_CODE As Integer = 8   '看護職員処遇サービスコード

        ' Only the five listed IDs are checked; any other ChangeInfoId skips the check and counts
        ' as passing.
        If (pfnIsExecuteValidate(record, "EE21", {ShikibetsuBango.J311.ToString,
                                                   ShikibetsuBango.J312.ToString,
                                                   ShikibetsuBango.J321.ToString,
                                                   ShikibetsuBango.K311.ToString,
                                                   ShikibetsuBango.K321.ToString}, Nothing, Nothing) = False) Then Return True

        Dim errCodeClass As String
        Select Case record.ChangeInfoId
            Case ShikibetsuBango.J311.ToString
                errCodeClass = ERR_CODE_IPPAN
            Case ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString
                errCodeClass = ERR_CODE_KANGO_RIHA
            Case Else
                errCodeClass = ERR_CODE_HANBAI
        End Select

        '基本情報の更新対象年月を取得
        Dim maxTargetYm As String = record.ReferenceRecordDataList.Where(
            Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_KANGO_RIHA)
            )(0)(4)

        ' The month read above needs at least one reference row with fields(3) = "01"; its
        ' fields(4) drives every branch below.
        Dim records As IEnumerable(Of String())
        Dim indexKangoCode As Integer
        ' The six-digit year-month strings are compared as text, which keeps date order while both
        ' have the same width: "201803" selects the "02" rows with the code at index 12, and
        ' "201804" selects the "03" rows with the code at index 8.
        If String.Compare(maxTargetYm, "201804") < 0 Then
            records = record.ReferenceRecordDataList.Where(
                    Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_HANBAI)
                    )
            indexKangoCode = INDEX_KANGO_RIHA_SERVICE_CODE
        Else
            records = record.ReferenceRecordDataList.Where(
                    Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_IPPAN)
                    )
            indexKangoCode = INDEX_IPPAN_KANGO_CODE
        End If

        '2018年3月以前の場合、エラーを返さない
        ' Every month before 201804 also meets this condition, so the "02" branch always
        ' returns True before the loop, and no errors are added for it.
        If String.Compare(maxTargetYm, "201803") <= 0 Then Return True

        Dim rtnVal As Boolean = True
        ' The Where filters run lazily here, so rows are read only when the loop walks them.
        For Each fields As String() In records
            Dim kangoCode As String = fields(indexKangoCode)

            ' The work mode picks both the master lookup and the error entry (EE21_01 for J,
            ' EE21_02 for K); any other mode adds nothing for the row.
            Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)
                Case WorkMode.J
                    Dim seikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(kangoCode, maxTargetYm)
                    '料金発生ありの場合、エラーを返す
                    If seikyuRecords.Where(
                        Function(r) r.ryokinhasseiKbn = "1"
                        ).Any Then

                        ' The error is placed on the service-code column, so its position follows
                        ' the layout chosen above.
                        Me.psbAddErrorInfoSimple(Me.ErrorConfigList.EE21_01, fields, indexKangoCode)
                        ' The loop is not cut short, so every offending row gets its own error.
                        rtnVal = False
                    End If

                Case WorkMode.K
                    Dim seikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(kangoCode, maxTargetYm)
                    '料金発生ありの場合、エラーを返す
                    If seikyuRecords.Where(
                        Function(r) r.ryokinhasseiKbn = "1"
                        ).Any Then

                        Me.psbAddErrorInfoSimple(Me.ErrorConfigList.EE21_02, fields, indexKangoCode)
                        rtnVal = False
                    End If

            End Select
        Next

        Return rtnVal

    End Function

    ''' <summary>
    ''' 特定診療行為日付・回数関連
    ''' </summary>
    Private Function pfnCheckEE22(record As ConnectRecordInfo) As Boolean

        Const TARGET_FIELD_KANGO_RIHA As String = "01"
        Const TARGET_FIELD_IPPAN As String = "03"


        ' Twelve IDs are in scope here, a wider set than the EE21 check, including the 1xx and 2xx
        ' series.
        If (pfnIsExecuteValidate(record, "EE22",
                                          {ShikibetsuBango.J121.ToString,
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
                                           ShikibetsuBango.K321.ToString}, Nothing, Nothing) = False) Then Return True

        '基本情報の更新対象年月を取得
        Dim maxTargetYm As String
        Dim indexKangoCode As Integer
        Dim indexErrorCode As Integer
        Dim records As IEnumerable(Of String())
        ' For basic-info IDs, the "03" rows (code 8, error 9) are always used, whatever the month;
        ' other IDs switch layout at 201804 just as EE21 does.
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.基本情報 Then
            records = record.ReferenceRecordDataList.Where(
                     Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_KANGO_RIHA)
                     )
            ' The month is taken from the "01" rows before records is reassigned to the rows
            ' actually checked.
            maxTargetYm = records(0)(4)

            '特定診療・日付関連:入力告示別表2行番号=03（特定診療行為（一般））
            records = record.ReferenceRecordDataList.Where(
                    Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_IPPAN)
                    )
            indexKangoCode = 8
            indexErrorCode = 9
        Else

            Dim kangoRihaRecords = record.ReferenceRecordDataList.Where(
                     Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_KANGO_RIHA)
                     )
            maxTargetYm = kangoRihaRecords(0)(4)
            ' Example: a non-basic record with month "201803" checks the "02" rows, reading the
            ' code at 12 and reporting at 13.
            If String.Compare(maxTargetYm, "201804") < 0 Then

                '入力告示別表2行番号=02（特定診療行為（看護・リハビリ（基準該当））)
                records = record.ReferenceRecordDataList.Where(
                     Function(fields As String()) String.Equals(fields(3), "02")
                     )
                indexKangoCode = 12
                indexErrorCode = 13
            Else
                '特定診療・日付関連:入力告示別表2行番号=03（特定診療行為（一般））
                records = record.ReferenceRecordDataList.Where(
                        Function(fields As String()) String.Equals(fields(3), TARGET_FIELD_IPPAN)
                        )
                indexKangoCode = 8
                indexErrorCode = 9
            End If
        End If

        Dim rtnVal As Boolean = True
        For Each fields As String() In records
            Dim serviceCode As String = fields(indexKangoCode)
            Dim hasError As Boolean = False

            ' The category depends only on ChangeInfoId, so it is the same on every pass of the
            ' loop.
            Dim shubetsu = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            If shubetsu = JohoShubetsu.基本情報 Then

                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    Dim seikyuJRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceCode, maxTargetYm)

                    ' Unlike EE21, every returned row must carry "1", not just one; the Count
                    ' guard matters because All is True on an empty result, so an unknown code
                    ' raises no error.
                    hasError = (seikyuJRecords.Count > 0 AndAlso seikyuJRecords.All(Function(r) r.ryokinhasseiKbn = "1"))
                Else
                    Dim seikyuKRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceCode, maxTargetYm)

                    ' For K basic info the flag column depends on the month: "201909" tests
                    ' RyokinhasseiKbn1, while "201910" and later test RyokinhasseiKbn0.
                    If String.Compare(maxTargetYm, "201910") < 0 Then
                        hasError = (seikyuKRecords.Count > 0 AndAlso seikyuKRecords.All(Function(r) r.RyokinhasseiKbn1 = "1"))
                    Else
                        hasError = (seikyuKRecords.Count > 0 AndAlso seikyuKRecords.All(Function(r) r.RyokinhasseiKbn0 = "1"))
                    End If

                End If
            ElseIf shubetsu = JohoShubetsu.食事 Then

                ' Meal records use the same all-rows rule, but K always tests RyokinhasseiKbn0
                ' whatever the month; categories other than basic info and meals leave hasError
                ' False.
                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    Dim seikyuJRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceCode, maxTargetYm)

                    hasError = (seikyuJRecords.Count > 0 AndAlso seikyuJRecords.All(Function(r) r.ryokinhasseiKbn = "1"))
                Else
                    Dim seikyuKRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceCode, maxTargetYm)

                    hasError = (seikyuKRecords.Count > 0 AndAlso seikyuKRecords.All(Function(r) r.RyokinhasseiKbn0 = "1"))
                End If

            End If

            If hasError Then
                ' The error points at the column after the service code (9 or 13), not at the code
                ' itself.
                Me.psbAddErrorInfoSimple(Me.ErrorConfigList.EE22, fields, indexErrorCode)
                rtnVal = False

            End If
        Next

        ' False means at least one row failed; all matching rows have been checked by this point.
        Return rtnVal

    End Function


#End Region
End Class
