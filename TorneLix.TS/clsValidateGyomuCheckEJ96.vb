' Checks one connect record against rule EJ96. gfnCheck first asks the shared validator whether
' the rule applies to the record's change id. If it does, CheckMain splits the reference rows by
' their fourth field into previous ("01") and newest ("04") rows. Time fields from the first
' previous row decide whether the check runs. When it runs, every newest row must have equal
' integer values in its 23rd and 18th fields, and each mismatch is added to the validator's error
' list and makes the result False.
Option Strict On
Option Explicit On

''' <summary>
''' [EJ96]編成区間履歴TS業務仕様書
''' </summary>
Public Class clsValidateGyomuCheckEJ96

#Region "整合性チェック"
    ''' <summary>
    ''' [EJ96]編成区間履歴の整合性チェックを行う
    ''' </summary>
    ''' <param name="record">ConnectRecordInfo コネクトレコード</param>
    ''' <param name="aclsValidateGyomuCheck">clsValidateGyomuCheck 整合性チェック</param>
    ''' <returns>True:成功 False:失敗</returns>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Lists the change ids EJ96 covers; they are passed with the rule code so the validator
        ' can decide whether to run the check.
        Dim arrShikibetsuBango As String() =
                {ShikibetsuBango.J121.ToString,
                 ShikibetsuBango.J131.ToString,
                 ShikibetsuBango.J221.ToString,
                 ShikibetsuBango.K121.ToString,
                 ShikibetsuBango.K122.ToString,
                 ShikibetsuBango.K221.ToString}
        ' A False answer is treated as a pass, so a skipped record never adds errors.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ96", arrShikibetsuBango) = False Then
            '実行しない場合
            Return True
        End If
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function
#End Region

#Region "Private関数"
    ''' <summary>
    ''' [EJ96]編成区間履歴の整合性チェックを行う。
    ''' </summary>
    ''' <param name="record">ConnectRecordInfo コネクトレコード</param>
    ''' <param name="aclsValidateGyomuCheck">clsValidateGyomuCheck 整合性チェック</param>
    ''' <returns>True:成功 False:失敗</returns>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Stays True unless a newest row mismatches; the loops keep going after a mismatch, so
        ' every bad row is reported and not only the first.
        Dim blnRet As Boolean = True

        '前回レコードの辞書
        Dim colPreviousRec As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01"))
        '最新レコードの辞書
        Dim colNewestRec As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "04"))

        ' The change id picks the branch below; ids outside both groups fall through and return
        ' True.
        Dim Changekubun As String = record.ChangeInfoId.ToString()
        ' All five times come from the first "01" row only, and any later previous rows are
        ' ignored. Indexes are zero-based, so index 13 is the 14th field.
        Dim SadenTime As String = colPreviousRec.ElementAtOrDefault(0)(13)
        Dim SadenMatsubanTime As String = colPreviousRec.ElementAtOrDefault(0)(17)
        Dim SagyoKanryoTime As String = colPreviousRec.ElementAtOrDefault(0)(23)
        Dim KitakuHatsuTime As String = colPreviousRec.ElementAtOrDefault(0)(24)
        Dim KoryoHatsuTime As String = colPreviousRec.ElementAtOrDefault(0)(25)

        If Changekubun.Equals("J121") _
            OrElse Changekubun.Equals("J131") _
            OrElse Changekubun.Equals("J221") Then

            ' Only J121 keeps the previous record's field 24. For J131 and J221 it is replaced by an
            ' empty string before the condition below.
            If Not Changekubun.Equals("J121") Then
                KitakuHatsuTime = String.Empty
            End If

            ' The check runs only when both fields count as null or zero for the helper and the
            ' index-13 time, as an integer, is at least the index-23 time. For example, 1000
            ' against 900 runs the loop, and 800 against 900 skips it.
            If aclsValidateGyomuCheck.gfnIsNullOrZero(SadenMatsubanTime) = True AndAlso _
               aclsValidateGyomuCheck.gfnIsNullOrZero(KitakuHatsuTime) = True AndAlso _
               aclsValidateGyomuCheck.gfnCtoInt(SadenTime) >= aclsValidateGyomuCheck.gfnCtoInt(SagyoKanryoTime) Then

                '最新レコードの項目間の整合性のチェック
                For Each fields As String() In colNewestRec
                    ' Indexes 22 and 17 are the 23rd and 18th fields, which matches the 23 and 18
                    ' passed to the message below.
                    Dim strValue1 As String = fields(22)
                    Dim strValue2 As String = fields(17)
                    '最新レコードの23番目の項目＝18番目の項目か
                    If aclsValidateGyomuCheck.gfnCtoInt(strValue1) <> aclsValidateGyomuCheck.gfnCtoInt(strValue2) Then
                        ' The second field, converted to an integer, is the sequence number that
                        ' appears twice in the message.
                        Dim voa出力連番 As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(1))
                        Dim strレコード名 As String = aclsValidateGyomuCheck.gfnGetRecordName(fields)
                        Dim str項目名1 As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 22)
                        Dim str項目名2 As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 17)

                        Dim CommonErrorConfigList As ErrorConfigList = Nothing
                        ' Fills the local by reference; the error config is looked up only when a
                        ' mismatch is found.
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(CommonErrorConfigList)

                        ' Passes ten arguments: sequence, position, record name, column name and
                        ' value for each field in turn. The configured EJ96 template decides which
                        ' of them appear.
                        Dim errorInfo As String = String.Format(CommonErrorConfigList.EJ96.ErrorInfo, voa出力連番, 23, strレコード名, str項目名1, strValue1, voa出力連番, 18, strレコード名, str項目名2, strValue2)
                        ' The raw strings are stored as the offending values, but the comparison
                        ' above used the gfnCtoInt results and not the text.
                        aclsValidateGyomuCheck.gsbAddErrorInfo(CommonErrorConfigList.EJ96, fields, errorInfo, {strValue1, strValue2})

                        blnRet = False
                    End If
                Next
            End If

        ElseIf Changekubun.Equals("K121") _
                OrElse Changekubun.Equals("K122") _
                OrElse Changekubun.Equals("K221") Then

            ' Unlike the J group, this branch has no index-24 test. The time condition is written
            ' the other way round but means the same thing: the index-23 time must not exceed the
            ' index-13 time.
            If aclsValidateGyomuCheck.gfnIsNullOrZero(SadenMatsubanTime) = True AndAlso _
               aclsValidateGyomuCheck.gfnCtoInt(SagyoKanryoTime) <= aclsValidateGyomuCheck.gfnCtoInt(SadenTime) Then

                '最新レコードの項目間の整合性のチェック
                For Each fields As String() In colNewestRec
                    ' Same per-row comparison and error report as in the J branch.
                    Dim strValue1 As String = fields(22)
                    Dim strValue2 As String = fields(17)
                    '最新レコードの23番目の項目＝18番目の項目か
                    If aclsValidateGyomuCheck.gfnCtoInt(strValue1) <> aclsValidateGyomuCheck.gfnCtoInt(strValue2) Then
                        Dim voa出力連番 As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(1))
                        Dim strレコード名 As String = aclsValidateGyomuCheck.gfnGetRecordName(fields)
                        Dim str項目名1 As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 22)
                        Dim str項目名2 As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 17)

                        Dim CommonErrorConfigList As ErrorConfigList = Nothing
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(CommonErrorConfigList)

                        Dim errorInfo As String = String.Format(CommonErrorConfigList.EJ96.ErrorInfo, voa出力連番, 23, strレコード名, str項目名1, strValue1, voa出力連番, 18, strレコード名, str項目名2, strValue2)
                        aclsValidateGyomuCheck.gsbAddErrorInfo(CommonErrorConfigList.EJ96, fields, errorInfo, {strValue1, strValue2})

                        blnRet = False
                    End If
                Next
            End If
        End If

        ' Also True when there are no "04" rows, because the loops then run zero times.
        Return blnRet

    End Function
#End Region

End Class
