' Runs business check EL05 on one connect record. gfnCheck returns True when gfnIsExecuteValidate
' rules the check out or TeikyoDate is before 201810. Otherwise CheckMain flags each reference row
' whose fields(3) is "05" and whose fields(10) year-month is later than TeikyoDate.
Option Strict On

Public Class clsValidateGyomuCheckEL05
    Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        Dim listTarget As String()
        listTarget = New String(5) {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EL05", listTarget, Nothing, Nothing) = False Then
            Return True
        End If

        '届出情報履歴の提供年月<"201810"の場合、このチェックは行わない
        If String.Compare(record.TeikyoDate, "201810") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function


    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Only rows of type "05" are examined here.
        Dim listRefData = record.ReferenceRecordDataList.Where(Function(fields As String()) String.Equals(fields(3), "05"))
        Dim blnRetValue As Boolean = True
        Dim strChangeInfoId As String = record.ChangeInfoId
        Dim strTeikyoDate As String = record.TeikyoDate

        '識別番号別にチェック
        If strChangeInfoId.Equals("J121") OrElse strChangeInfoId.Equals("J131") OrElse strChangeInfoId.Equals("J141") OrElse strChangeInfoId.Equals("J221") Then

            For Each fields As String() In listRefData
                ' There is no null check, so fields(10) must hold at least six characters or
                ' Substring throws. For example, "20181205" against TeikyoDate "201811" gives
                ' "201812" > "201811" and an EL05 error at column 10.
                If String.Compare(fields(10).Substring(0, 6), strTeikyoDate) > 0 Then
                    Dim config As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL05, fields, 10)
                    blnRetValue = False
                End If
            Next

        ElseIf strChangeInfoId.Equals("K122") OrElse strChangeInfoId.Equals("K221") Then

            For Each fields As String() In listRefData
                If String.Compare(fields(10).Substring(0, 6), strTeikyoDate) > 0 Then
                    Dim config As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL05, fields, 10)
                    blnRetValue = False
                End If
            Next

        End If

        ' The result is False if at least one row failed, and each failing row has its own error
        ' entry.
        Return blnRetValue
    End Function
End Class
