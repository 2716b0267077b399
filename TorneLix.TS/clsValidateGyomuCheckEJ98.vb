' Checks the first reference row of type "01" for five record kinds from April 2025 on, and flags
' it when one date-like field is lower than another under certain matching conditions. gfnCheck
' first asks aclsValidateGyomuCheck whether rule "EJ98" applies and whether the provision month is
' in range, then hands off to CheckMain. CheckMain compares converted values from that row and, on
' failure, builds a formatted message from the shared error configuration and records it. The
' return value is True when no error was recorded.
Option Explicit On

Public Class clsValidateGyomuCheckEJ98

    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim arySbt(4) As String
        arySbt(0) = ShikibetsuBango.J121.ToString()
        arySbt(1) = ShikibetsuBango.J131.ToString()
        arySbt(2) = ShikibetsuBango.J221.ToString()
        arySbt(3) = ShikibetsuBango.K122.ToString()
        arySbt(4) = ShikibetsuBango.K221.ToString()

        ' The rule code "EJ98" and the five ids above go to gfnIsExecuteValidate. When it reports
        ' that the rule does not apply, the record passes as True without further checks.
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ98", arySbt, Nothing, Nothing) Then
            Return True
        End If

        ' 当該情報提供年月が2025年4月以降でない場合、チェック不要
        If String.Compare(record.TeikyoDate, "20250401".Substring(0, 6)) < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        Dim result As Boolean = True
        ' Only rows whose field 3 is "01" are considered, and every read below takes the first of
        ' them, so later matching rows are not examined.
        Dim referenceRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01"))

        Dim changeInfoId As String = record.ChangeInfoId.ToString
        Dim kaigoHokenMeigai As String = referenceRecords(0)(6)
        Dim shikakuKbn As String = referenceRecords(0)(13)
        Dim nyusyoJutakuKaigoMeigai As String = referenceRecords(0)(16)
        Dim shikakuKbnNyusyoMoto As String = referenceRecords(0)(17)
        Dim nyusyoJutakuKaishiYmd As String = referenceRecords(0)(18)

        ' A changeInfoId outside these five ids leaves result True. The J and K branches run
        ' identical tests and build identical messages, so a change to one has to be copied to the
        ' other.
        If changeInfoId.Equals("J121") OrElse changeInfoId.Equals("J131") OrElse changeInfoId.Equals("J221") Then
            ' All three conditions must hold for an error: field 16 equals field 6, field 17 is
            ' "1", and field 18 is lower than field 13 after both go through gfnCtoInt. For
            ' example, 20240401 against 20240501 raises the error, while equal values pass.
            If nyusyoJutakuKaigoMeigai.Equals(kaigoHokenMeigai) AndAlso shikakuKbnNyusyoMoto.Equals("1") _
                AndAlso aclsValidateGyomuCheck.gfnCtoInt(nyusyoJutakuKaishiYmd) < aclsValidateGyomuCheck.gfnCtoInt(shikakuKbn) Then
                Dim rirekiNo As Integer = aclsValidateGyomuCheck.gfnCtoInt(referenceRecords(0)(1))
                Dim parentRecordName As String = aclsValidateGyomuCheck.gfnGetRecordName(referenceRecords(0))
                Dim shikakuKbnName As String = aclsValidateGyomuCheck.gfnGetColumnName(referenceRecords(0), 13)
                Dim nyusyoJutakuKaishiYmdName As String = aclsValidateGyomuCheck.gfnGetColumnName(referenceRecords(0), 18)
                ' The error configuration is fetched only once a failure is found.
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                ' The format arguments are the history number from field 1, then 19 with the name
                ' and value of field 18, then 14 with the name and value of field 13. Each of 19
                ' and 14 is one higher than the array index it is paired with.
                Dim errorMessage As String = String.Format(errConfigList.EJ98.ErrorInfo, rirekiNo, 19, parentRecordName, nyusyoJutakuKaishiYmdName, nyusyoJutakuKaishiYmd, rirekiNo, 14, parentRecordName, shikakuKbnName, shikakuKbn)
                ' The error is attached to the first "01" row, and the two compared values are
                ' passed alongside the message.
                aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.EJ98, referenceRecords(0), errorMessage, {nyusyoJutakuKaishiYmd, shikakuKbn}, Nothing)
                result = False
            End If
        ElseIf changeInfoId.Equals("K122") OrElse changeInfoId.Equals("K221") Then
            If nyusyoJutakuKaigoMeigai.Equals(kaigoHokenMeigai) AndAlso shikakuKbnNyusyoMoto.Equals("1") _
                AndAlso aclsValidateGyomuCheck.gfnCtoInt(nyusyoJutakuKaishiYmd) < aclsValidateGyomuCheck.gfnCtoInt(shikakuKbn) Then
                ' Same message construction as the J branch above.
                Dim rirekiNo As Integer = aclsValidateGyomuCheck.gfnCtoInt(referenceRecords(0)(1))
                Dim parentRecordName As String = aclsValidateGyomuCheck.gfnGetRecordName(referenceRecords(0))
                Dim shikakuKbnName As String = aclsValidateGyomuCheck.gfnGetColumnName(referenceRecords(0), 13)
                Dim nyusyoJutakuKaishiYmdName As String = aclsValidateGyomuCheck.gfnGetColumnName(referenceRecords(0), 18)
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                Dim errorMessage As String = String.Format(errConfigList.EJ98.ErrorInfo, rirekiNo, 19, parentRecordName, nyusyoJutakuKaishiYmdName, nyusyoJutakuKaishiYmd, rirekiNo, 14, parentRecordName, shikakuKbnName, shikakuKbn)
                aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.EJ98, referenceRecords(0), errorMessage, {nyusyoJutakuKaishiYmd, shikakuKbn}, Nothing)
                result = False
            End If
        End If

        Return result
    End Function

End Class
