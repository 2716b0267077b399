' Works like clsValidateGyomuCheckTS068 but tests baseup_add instead of toku_shogukaizen_add and
' reports TS069. Type "03" reference rows with positive counts are grouped by the first two
' characters of their service code and looked up in the J or K master for the provision month.
' Counts go to a withheld tally when every master entry has baseup_add "2", and to a second tally
' when every entry's category is "5", "4" or "1". After the loop, each prefix with a withheld
' count and a zero second tally gets one error on its first withheld row.
Option Explicit On

Public Class clsValidateGyomuCheckTS069
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim arySbt(4) As String
        arySbt(0) = ShikibetsuBango.J121.ToString()
        arySbt(1) = ShikibetsuBango.J131.ToString()
        arySbt(2) = ShikibetsuBango.J221.ToString()
        arySbt(3) = ShikibetsuBango.K122.ToString()
        arySbt(4) = ShikibetsuBango.K221.ToString()

        ' Returning True when rule "TS069" does not apply means the record passes.
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS069", arySbt, Nothing, Nothing) Then
            Return True
        End If

        '202210 より前はチェックしない
        If String.Compare(record.TeikyoDate, "202210") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' Only reference rows whose field 3 is "03" are counted.
        Dim referenceRecords = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

        ' The tallies share the two-character prefix as their key, and the third map holds the row
        ' that an error for that prefix is reported against.
        Dim uniqueWithhold As New Dictionary(Of String, Integer)()
        Dim uniqueOmiss As New Dictionary(Of String, Integer)()
        Dim uniqueFirstParentRecord As New Dictionary(Of String, String())()

        For Each referenceRecord As String() In referenceRecords
            Dim serviceCode As String = referenceRecord(8)
            ' Rows are grouped by this prefix, so a service code shorter than two characters
            ' cannot be handled by Substring.
            Dim serviceCodeShubetsu As String = serviceCode.Substring(0, 2)
            Dim count As Integer = aclsValidateGyomuCheck.gfnCtoInt(referenceRecord(10))

            ' A row whose count converts to zero or less is ignored entirely.
            If 0 < count Then
                ' Non-J work modes fall through to the K master. Both branches apply the same two
                ' tests.
                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    ' Jのシート取得
                    Dim seikyuRows = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(serviceCode, record.TeikyoDate)
                    ' This guard is needed because All on an empty result is True, which would
                    ' otherwise put an unknown code into both tallies.
                    If seikyuRows.Count <> 0 Then
                        ' Every master row for the code must carry baseup_add "2"; a single other
                        ' value keeps the row out of the withheld tally.
                        If seikyuRows.All(Function(seikyu) seikyu.baseup_add = "2") Then
                            ' ユニーク（保留）に計上
                            If Not uniqueWithhold.ContainsKey(serviceCodeShubetsu) Then
                                uniqueWithhold(serviceCodeShubetsu) = 0
                            End If
                            uniqueWithhold(serviceCodeShubetsu) += count

                            ' 先頭のレコードを出す行レコードを保持（初回のみ）
                            If Not uniqueFirstParentRecord.ContainsKey(serviceCodeShubetsu) Then
                                ' The first qualifying row per prefix is kept and later ones are
                                ' ignored.
                                uniqueFirstParentRecord(serviceCodeShubetsu) = referenceRecord
                            End If
                        End If

                        ' 処遇改善加算区分 in ("5","4","1")
                        If seikyuRows.All(Function(seikyu) {"5", "4", "1"}.Contains(seikyu.shogukaizen_add_kbn)) Then
                            ' ユニーク（計上）に計上
                            If Not uniqueOmiss.ContainsKey(serviceCodeShubetsu) Then
                                uniqueOmiss(serviceCodeShubetsu) = 0
                            End If
                            uniqueOmiss(serviceCodeShubetsu) += count
                        End If
                    End If
                Else
                    ' Kのシート取得
                    Dim seikyuRows = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(serviceCode, record.TeikyoDate)
                    If seikyuRows.Count <> 0 Then
                        If seikyuRows.All(Function(seikyu) seikyu.baseup_add = "2") Then
                            ' ユニーク（保留）に計上
                            If Not uniqueWithhold.ContainsKey(serviceCodeShubetsu) Then
                                uniqueWithhold(serviceCodeShubetsu) = 0
                            End If
                            uniqueWithhold(serviceCodeShubetsu) += count

                            ' 先頭のレコードを出す行レコードを保持（初回のみ）
                            If Not uniqueFirstParentRecord.ContainsKey(serviceCodeShubetsu) Then
                                uniqueFirstParentRecord(serviceCodeShubetsu) = referenceRecord
                            End If
                        End If

                        ' 処遇改善加算区分 in (5,4,1)
                        If seikyuRows.All(Function(seikyu) {"5", "4", "1"}.Contains(seikyu.shogukaizen_add_kbn)) Then
                            ' ユニーク（計上）に計上
                            If Not uniqueOmiss.ContainsKey(serviceCodeShubetsu) Then
                                uniqueOmiss(serviceCodeShubetsu) = 0
                            End If
                            uniqueOmiss(serviceCodeShubetsu) += count
                        End If
                    End If
                End If
            End If
        Next

        Dim result As Boolean = True

        ' チェック
        For Each key In uniqueFirstParentRecord.Keys
            If Not uniqueOmiss.ContainsKey(key) Then
                ' The zero default stops the lookup below from throwing KeyNotFoundException for a
                ' prefix with no accepted category.
                uniqueOmiss(key) = 0
            End If

            ' For example, a "15" row with count 4 and baseup_add "2" whose master category is
            ' "3", and no other "15" rows, gives 4 and 0, so the row is flagged.
            If 0 < uniqueWithhold(key) AndAlso uniqueOmiss(key) = 0 Then
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                ' Column index 8, the service code, is passed with the first withheld row, giving
                ' one error per prefix.
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errConfigList.TS069, uniqueFirstParentRecord(key), 8)
                result = False
            End If
        Next

        Return result
    End Function

End Class
