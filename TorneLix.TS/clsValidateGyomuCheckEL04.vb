' Runs business check EL04 on one connect record. gfnCheck returns True early when
' gfnIsExecuteValidate rules the check out or TeikyoDate is before 201810; otherwise it hands off
' to CheckMain. CheckMain walks the reference rows whose fields(3) is "02" and picks a rule from
' the record's ChangeInfoId and the row's code in fields(8). It compares the year-month in
' fields(10) with TeikyoDate, reports every failing row through gsbAddErrorInfoSimple, and returns
' False if any row failed.
Option Strict On

Public Class clsValidateGyomuCheckEL04
    Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim listTarget As String()
        ' These six IDs are the ones this rule covers, and CheckMain splits them again into a J
        ' group and a K group.
        listTarget = New String(5) {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}
        ' A True result means the record passes, and nothing is reported when the check is not run
        ' for it.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EL04", listTarget, Nothing, Nothing) = False Then
            Return True
        End If

        '届出情報履歴の提供年月<"201810"の場合、このチェックは行わない
        If String.Compare(record.TeikyoDate, "201810") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Where is deferred, so the filter runs when a branch loop enumerates it; every row must
        ' have at least four fields.
        Dim listRefData = record.ReferenceRecordDataList.Where(Function(fields As String()) String.Equals(fields(3), "02"))
        Dim blnRetValue As Boolean = True
        Dim strChangeInfoId As String = record.ChangeInfoId
        Dim strTeikyoDate As String = record.TeikyoDate

        '識別番号別にチェック
        If strChangeInfoId.Equals("J121") OrElse strChangeInfoId.Equals("J131") OrElse strChangeInfoId.Equals("J141") OrElse strChangeInfoId.Equals("J221") Then

            For Each fields As String() In listRefData
                Select Case fields(8)
                    ' For these codes TeikyoDate must lie between the month of fields(10) and the
                    ' month of the date gfnAddDays returns for it and 29. For example, fields(10)
                    ' "20181020" with TeikyoDate "201811" passes if the derived date falls in
                    ' 201811 or later, and fails when TeikyoDate is "201809".
                    Case "32", "21", "34", "33", "22"
                        Dim dtmTemp1 As String = fields(10)
                        'nullチェック
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = True Then
                            ' This skips only this row; later rows are still checked.
                            Continue For
                        End If
                        Dim dtmThreeMonth As String = dtmTemp1
                        dtmThreeMonth = aclsValidateGyomuCheck.gfnAddDays(dtmThreeMonth, 29)

                        '提供年月をまたいでいる場合はエラー
                        If String.Compare(dtmTemp1.Substring(0, 6), strTeikyoDate) > 0 OrElse String.Compare(dtmThreeMonth.Substring(0, 6), strTeikyoDate) < 0 Then
                            Dim config As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                            ' The config is fetched per error, and 10 is the column index reported
                            ' with the row; the loop keeps going so that every failing row is
                            ' recorded.
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL04_01, fields, 10)
                            blnRetValue = False
                        End If
                    ' For these codes the month of fields(10) must equal TeikyoDate exactly, with
                    ' no window.
                    Case "11", "12", "13", "14", "15", "35", "41", "42", "43",
                        "44", "45", "46", "47", "53", "54", "24", "48"
                        Dim dtmTemp2 As String = fields(10)
                        'nullまたは理由コード==3の場合、範囲チェックは行わない
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp2) = False Then
                            If String.Compare(dtmTemp2.Substring(0, 6), strTeikyoDate) <> 0 Then
                                Dim config As ErrorConfigList = Nothing
                                aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL04_01, fields, 10)
                                blnRetValue = False
                            End If
                        End If
                    Case Else
                        '何もしない
                End Select
            Next

        ElseIf strChangeInfoId.Equals("K122") OrElse strChangeInfoId.Equals("K221") Then

            For Each fields As String() In listRefData
                Select Case fields(8)
                    ' This is the same window test as the J group, but for the K codes and
                    ' reporting EL04_02.
                    Case "71", "72", "61", "62", "63"
                        Dim dtmTemp1 As String = fields(10)
                        'nullチェック
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = True Then
                            Continue For
                        End If
                        Dim dtmThreeMonth As String = dtmTemp1
                        dtmThreeMonth = aclsValidateGyomuCheck.gfnAddDays(dtmThreeMonth, 29)

                        '提供年月をまたいでいる場合はエラー
                        If String.Compare(dtmTemp1.Substring(0, 6), strTeikyoDate) > 0 OrElse String.Compare(dtmThreeMonth.Substring(0, 6), strTeikyoDate) < 0 Then
                            Dim config As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL04_02, fields, 10)
                            blnRetValue = False
                        End If
                    ' Code 64 needs an exact month match; other K codes have no Case Else and are
                    ' ignored.
                    Case "64"
                        Dim dtmTemp2 As String = fields(10)
                        'nullまたは理由コード==3の場合、範囲チェックは行わない
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp2) = False Then
                            If String.Compare(dtmTemp2.Substring(0, 6), strTeikyoDate) <> 0 Then
                                Dim config As ErrorConfigList = Nothing
                                aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL04_02, fields, 10)
                                blnRetValue = False
                            End If
                        End If
                End Select
            Next

        End If

        Return blnRetValue
    End Function
End Class
