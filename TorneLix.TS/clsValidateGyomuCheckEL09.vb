' Runs business check EL09 for change-info IDs J312, J321, K311 and K321, returning True when
' gfnIsExecuteValidate rules it out or TeikyoDate is before 201810. Otherwise CheckMain requires
' the year-month at the start of fields(11) to equal TeikyoDate in each reference row whose
' fields(3) is "02". It records an EL09 error at column 11 for each row that differs.
Option Strict On

Public Class clsValidateGyomuCheckEL09
    Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim listTarget As String()
        listTarget = New String(3) _
            {ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString, ShikibetsuBango.K311.ToString, ShikibetsuBango.K321.ToString}
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EL09", listTarget, Nothing, Nothing) = False Then
            Return True
        End If

        '届出情報履歴の提供年月<"201810"の場合、このチェックは行わない
        If String.Compare(record.TeikyoDate, "201810") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim listRefData = record.ReferenceRecordDataList.Where(Function(fields As String()) String.Equals(fields(3), "02"))
        Dim blnRetValue As Boolean = True
        Dim strChangeInfoId As String = record.ChangeInfoId
        Dim strTeikyoDate As String = record.TeikyoDate

        '識別番号別にチェック
        If strChangeInfoId.Equals("J312") OrElse strChangeInfoId.Equals("J321") Then

            For Each fields As String() In listRefData
                Dim dtmTemp1 As String = fields(11)
                '(1)　運用年月”のnullチェック
                '　null、エラー理由コード==3の場合、範囲チェックは行わない
                If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = True Then
                    ' Rows flagged by gfnIsNullOrZero are skipped without an error.
                    Continue For
                End If
                '　運用年月”≠提供年月(上6桁）の場合エラー
                If Not dtmTemp1.Substring(0, 6).Equals(strTeikyoDate) Then
                    Dim config As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL09, fields, 11)
                    blnRetValue = False
                End If
            Next

        ElseIf strChangeInfoId.Equals("K311") OrElse strChangeInfoId.Equals("K321") Then

            For Each fields As String() In listRefData
                Dim dtmTemp1 As String = fields(11)
                '(1)　運用年月”のnullチェック
                '　null、エラー理由コード==3の場合、範囲チェックは行わない
                If aclsValidateGyomuCheck.gfnIsNullOrZero(dtmTemp1) = True Then
                    Continue For
                End If
                '　運用年月”≠提供年月(上6桁）の場合エラー
                If Not dtmTemp1.Substring(0, 6).Equals(strTeikyoDate) Then
                    Dim config As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(config)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(config.EL09, fields, 11)
                    blnRetValue = False
                End If
            Next

        End If

        ' The result is False once any row differs, and the loop still reports every differing
        ' row.
        Return blnRetValue
    End Function
End Class
