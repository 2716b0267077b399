' Runs business check EL06 on one connect record, returning True when gfnIsExecuteValidate rules
' it out or TeikyoDate is before 201910. CheckMain looks at reference rows whose fields(3) is "05"
' and checks the date in fields(11) against TeikyoDate. The J group reports EL06_01 when that
' month is earlier. The K group reports EL06_02 under rules chosen by the first two characters of
' fields(8). All failing rows are reported, and the result is False if any failed.
Option Strict On

Public Class clsValidateGyomuCheckEL06
    Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        Dim listTarget As String()
        listTarget = New String(5) {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EL06", listTarget, Nothing, Nothing) = False Then
            Return True
        End If

        '届出情報履歴の提供年月<"201910"の場合、このチェックは行わない
        If String.Compare(record.TeikyoDate, "201910") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function


    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim listRefData = record.ReferenceRecordDataList.Where(Function(fields As String()) String.Equals(fields(3), "05"))
        Dim blnRetValue As Boolean = True
        Dim strChangeInfoId As String = record.ChangeInfoId
        Dim strTeikyoDate As String = record.TeikyoDate

        '識別番号別にチェック
        If strChangeInfoId.Equals("J121") OrElse strChangeInfoId.Equals("J131") OrElse strChangeInfoId.Equals("J141") OrElse strChangeInfoId.Equals("J221") Then

            For Each fields As String() In listRefData
                Dim dtmumagiryuDate As String = fields(11)
                'null、エラー理由コードが3の場合、範囲チェックは行わない)
                If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmumagiryuDate) = False Then
                    ' Only months earlier than TeikyoDate fail; a later month passes here.
                    If String.Compare(dtmumagiryuDate.Substring(0, 6), strTeikyoDate) < 0 Then
                        Dim config As ErrorConfigList = Nothing
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                        aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL06_01, fields, 11)
                        blnRetValue = False
                    End If
                End If
            Next

        ElseIf strChangeInfoId.Equals("K122") OrElse strChangeInfoId.Equals("K221") Then

            For Each fields As String() In listRefData
                ' Only the first two characters choose the case, so fields(8) needs at least two,
                ' and a longer value starting with "61" is handled as 61.
                Dim strKubun As String = fields(8).Substring(0, 2)
                ' This is read before the null check, and each case tests it itself.
                Dim dtmTemp1 As String = fields(11)
                Select Case strKubun
                    Case "61", "62", "63"
                        'nullチェック
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = True Then
                            Continue For
                        End If
                        Dim dtmThreeMonth As String = aclsValidateGyomuCheck.gfnAddDays(dtmTemp1, 29)

                        '提供年月をまたいでいる場合はエラー
                        If String.Compare(dtmThreeMonth.Substring(0, 6), strTeikyoDate) < 0 Then
                            Dim config As ErrorConfigList = Nothing
                            aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                            aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL06_02, fields, 11)
                            blnRetValue = False
                        End If
                    Case "64"
                        'null、エラー理由コードが3の場合、範囲チェックは行わない)
                        If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = False Then
                            ' Code 64 has no window: the month of fields(11) itself must not be
                            ' earlier than TeikyoDate. Other prefixes have no Case Else and are
                            ' ignored.
                            If String.Compare(dtmTemp1.Substring(0, 6), strTeikyoDate) < 0 Then
                                Dim config As ErrorConfigList = Nothing
                                aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL06_02, fields, 11)
                                blnRetValue = False
                            End If
                        End If
                End Select
            Next

        End If

        Return blnRetValue
    End Function
End Class
