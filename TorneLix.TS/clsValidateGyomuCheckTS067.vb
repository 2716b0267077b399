''' <summary>
''' Flags contract rows ("02" in field 3) whose values in fields 15 and 16 are equal after
''' zero-padding to four characters. gfnCheck first passes the record kind and the listed code sets
''' to gfnIsExecuteValidate and skips provision dates before 202210. CheckMain then adds a TS067
''' error for each matching contract and returns False if any was found.
''' </summary>
Public Class clsValidateGyomuCheckTS067
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック対象レコードかを返す
        Dim pChkRecStr = New String() {ShikibetsuBango.J611.ToString(), ShikibetsuBango.K611.ToString()}
        Dim pTeikyoymStr = New String() {"0701", "1301", "1401", "1601", "1701", "2401"}
        Dim pCheckDataStr = New String() {"0301", "0401", "0501"}

        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS067", pChkRecStr, pTeikyoymStr, pCheckDataStr) = False Then
            'チェック対象レコードでない場合、処理終了（戻り値True:以降のチェック処理続行)
            Return True
        End If

        '提供年月が 2022年10月より前なら チェック対象外
        If String.Compare(record.TeikyoDate, "202210") < 0 Then
            ' The comparison is by string order, so "202209" falls before "202210" and is skipped,
            ' while "202210" and later values are checked.
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim Contracts = record.ReferenceRecordDataList.
            Where(Function(fields) String.Equals(fields(3), "02"))
        Dim Result = True

        For Each Contract In Contracts
            If String.IsNullOrWhiteSpace(Contract(15)) Then Continue For
            ' Padding makes values like "930" and "0930" compare as equal. A contract with either
            ' value blank is skipped without error.
            Dim StartDate = Contract(15).ToString().PadLeft(4, "0"c)
            Dim EndDate = Contract(16).ToString().PadLeft(4, "0"c)
            If String.IsNullOrWhiteSpace(Contract(16)) Then Continue For
            If StartDate = EndDate Then
                'エラーメッセージを追加
                Dim errConf As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConf)
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errConf.TS067, Contract, 10)

                Result = False
            End If
        Next

        ' True unless at least one contract had matching values.
        CheckMain = Result
    End Function
End Class
