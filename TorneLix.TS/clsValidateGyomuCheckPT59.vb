''' <summary>
''' Runs business check PT59 on a connect record's reference rows, flagging rows whose field 23 is
''' positive while field 16 is empty. gfnCheck asks gfnIsExecuteValidate whether PT59 applies,
''' giving it the J611 and K611 record codes and two item-code lists. When the rule does not apply,
''' gfnCheck returns True at once. CheckMain loops over the rows marked "02" and branches on the
''' record name in field 2 and the item code in field 8. Several items are checked only once
''' TeikyoDate reaches a threshold. Every failing row is reported via gsbAddErrorInfoSimple with the
''' PT59 configuration and turns the result False.
''' </summary>
Public Class clsValidateGyomuCheckPT59

    ''' <summary>
    '''PT59
    ''',認定調査項目入力情報(J611)エラーリスト
    ''',認定調査項目入力情報(K611)エラーリスト
    '''
    ''',作成日 2012/4/13
    '''</summary>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' CheckMain branches only on these two record names; rows with any other field 2 are not
        ' examined.
        Dim arrTargetShubetu = New String() {ShikibetsuBango.J611.ToString,
                                ShikibetsuBango.K611.ToString}

        ' Matches the item codes of the J611 cases in CheckMain.
        Dim arrTargetKoumoku = New String() {"0501",
                                "0701",
                                "1601",
                                "1701",
                                "2401"}
        ' Matches the item codes of the K611 cases in CheckMain.
        Dim arrReferenceShubetu = New String() {"0301",
                                "0401",
                                "0501"}

        ' When the rule does not apply, the record passes without any row being inspected.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "PT59", arrTargetShubetu, arrTargetKoumoku, arrReferenceShubetu) = False Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Filters to rows with "02" in field 3; an empty result leaves CheckMain returning True.
        Dim recordReference = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "02")

        ' Setting the function name keeps the loop running after a failure, so each bad row is
        ' recorded separately and any one of them makes the result False.
        CheckMain = True

        For Each referenceData In recordReference

            Dim value As String = referenceData(23)
            ' The empty-check here reads field 16, while field 23 supplies the tested value and
            ' field 30 is used only by items 1601 and 1701.
            Dim errInfo As String = referenceData(16)
            Dim chosaTokkijiko As String = referenceData(30)
            Dim recordName As String = referenceData(2)
            Dim item As String = referenceData(8)

            If recordName.Equals(ShikibetsuBango.J611.ToString) Then
                Select Case item
                    Case "0501"

                        ' The string comparison skips rows before "201006"; for example TeikyoDate
                        ' "200912" is skipped and "201006" is checked.
                        If String.Compare(record.TeikyoDate, "201006") < 0 Then
                            Continue For
                        End If

                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            ' An error needs field 16 empty: value "2" with field 16 blank is
                            ' reported, and value "2" with field 16 filled is not.
                            If String.IsNullOrEmpty(errInfo) = True Then

                                Dim errorConfigList As ErrorConfigList = Nothing

                                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                ' The error configuration list is obtained through the ByRef
                                ' argument for every failing row.
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                CheckMain = False

                                Continue For

                            End If

                        End If
                    Case "0701"

                        ' Items 0701, 1601 and 1701 are checked only from "201204"; TeikyoDate
                        ' "201203" compares lower and is skipped.
                        If String.Compare(record.TeikyoDate, "201204") < 0 Then
                            Continue For
                        End If

                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            If String.IsNullOrEmpty(errInfo) = True Then

                                Dim errorConfigList As ErrorConfigList = Nothing

                                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                CheckMain = False

                                Continue For

                            End If

                        End If
                    Case "1601"

                        If String.Compare(record.TeikyoDate, "201204") < 0 Then
                            Continue For
                        End If

                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            ' For 1601 and 1701, a filled field 30 (gfnIsNullOrZero returning
                            ' False) prevents the error even when field 23 is positive.
                            If aclsValidateGyomuCheck.gfnIsNullOrZero(chosaTokkijiko) = True Then

                                If String.IsNullOrEmpty(errInfo) = True Then

                                    Dim errorConfigList As ErrorConfigList = Nothing

                                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                    CheckMain = False

                                    Continue For

                                End If

                            End If

                        End If
                    Case "1701"

                        If String.Compare(record.TeikyoDate, "201204") < 0 Then
                            Continue For
                        End If

                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            If aclsValidateGyomuCheck.gfnIsNullOrZero(chosaTokkijiko) = True Then

                                If String.IsNullOrEmpty(errInfo) = True Then

                                    Dim errorConfigList As ErrorConfigList = Nothing

                                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                    CheckMain = False

                                    Continue For

                                End If

                            End If

                        End If
                    Case "2401"

                        ' Item 2401 is checked only when TeikyoDate is "202510" or later, written
                        ' as a nested test instead of an early skip.
                        If String.Compare(record.TeikyoDate, "202510") >= 0 Then

                            If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                                If String.IsNullOrEmpty(errInfo) = True Then

                                    Dim errorConfigList As ErrorConfigList = Nothing

                                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                    CheckMain = False

                                End If

                            End If

                        End If

                    ' J611 rows with other item codes are ignored.
                    Case Else
                End Select
            ElseIf recordName.Equals(ShikibetsuBango.K611.ToString) Then
                Select Case item
                    Case "0301"
                        ' K611 items 0301 and 0501 are checked for every TeikyoDate.
                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            If String.IsNullOrEmpty(errInfo) = True Then

                                Dim errorConfigList As ErrorConfigList = Nothing

                                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                CheckMain = False

                                Continue For

                            End If

                        End If
                    Case "0401"

                        ' Item 0401 applies only from "201804".
                        If String.Compare(record.TeikyoDate, "201804") < 0 Then
                            Continue For
                        End If

                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            If String.IsNullOrEmpty(errInfo) = True Then

                                Dim errorConfigList As ErrorConfigList = Nothing

                                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                CheckMain = False

                                Continue For

                            End If

                        End If
                    Case "0501"
                        If aclsValidateGyomuCheck.gfnCtoInt(value) > 0 Then

                            If String.IsNullOrEmpty(errInfo) = True Then

                                Dim errorConfigList As ErrorConfigList = Nothing

                                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)
                                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfigList.PT59, referenceData, 10)

                                CheckMain = False

                                Continue For

                            End If

                        End If
                    ' Other K611 item codes, and rows named neither J611 nor K611, produce no
                    ' error.
                    Case Else
                End Select

            End If
        Next

    End Function

End Class
