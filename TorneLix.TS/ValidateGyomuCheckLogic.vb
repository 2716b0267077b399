' Runs four record validation rules, each as a class whose shared gfnCheck first asks
' aclsValidateGyomuCheck whether the rule applies to the record, then filters by provision month
' where needed, and only then calls its private CheckMain. The rules read rows of
' record.ReferenceRecordDataList, which are string arrays whose field 3 gives the row type. EF42,
' EF57 and EF58 group rows of type "03" by field 7 and compare two quantity totals per group
' against unit master rows. EJ09 compares two unit fields on rows of type "04". Errors are
' registered through aclsValidateGyomuCheck, and each check returns False if it added any error.
#Region " 地域支援事業のチェック検証クラス "
#Region " EF42検証ロジック "
Public Class clsValidateGyomuCheckEF42
    ''' <summary>
    ''' EF42のチェック
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '除外対象者のチェック
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF42", New String() {ShikibetsuBango.K311.ToString, ShikibetsuBango.K321.ToString}, Nothing, Nothing) = False Then
            ' When gfnIsExecuteValidate returns False for the identifiers passed here, the rule is
            ' skipped and reported as passed, so CheckMain never runs.
            Return True
        End If

        'レコード提供年月チェック
        If String.Compare(record.TeikyoDate, "201910") < 0 Then
            ' This is a text comparison, so it orders months correctly only for six-digit
            ' year-month strings: "201909" sorts before "201910" and is skipped, while "201910"
            ' and later go on to CheckMain.
            Return True
        End If

        'メインのチェック
        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' 検証処理本体
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>検証結果</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo _
                                       , ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック結果
        Dim returnValue As Boolean = True

        '対象レコードをグルーピング
        Dim grpVals = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03").GroupBy(Function(row) row(7))
        'サービス管理番号でグルーピングしたデータ分繰り返す
        For Each grpVal In grpVals

            ' Both totals and the target row are reset for each group, so quantities never carry
            ' over between groups.
            Dim cnt As Integer = 0
            Dim includedCnt As Integer = 0
            ' This holds the last row that hit the flag condition, and it is used as the error
            ' location. cnt can only grow in the flagged branch, so this is set whenever an error
            ' is raised.
            Dim targetVal As String() = Nothing

            ' Each row's service code (field 8) is looked up against the master for the record's
            ' provision month. One row can add to both totals if its master rows meet both
            ' conditions.
            For Each fields As String() In grpVal

                'サービスコードから単位数表マスタに存在するすべてのレコードを取得する
                Dim tanisuhyoMasterList As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = _
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(fields(8), record.TeikyoDate)

                'サービス提供が算定対象とならないかチェック
                If tanisuhyoMasterList.Any(Function(x) x.srv_tantokaigi_jisshi_kasan = "2") Then
                    ' Field 10 is converted with gfnCtoInt and added as this row's quantity toward
                    ' the flagged total.
                    cnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                    targetVal = fields
                End If

                '単位数表マスタにサービス提供票に適するレコードが存在するか
                If tanisuhyoMasterList.Any(Function(x) {"02", "06"}.Contains(x.srv_kbn) _
                                           AndAlso x.kasan_taisho = "1") Then
                    ' This adds the same quantity to the total of rows whose master has an
                    ' included service class with kasan_taisho "1".
                    includedCnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                End If

            Next

            ' Example: a flagged row with quantity "2" and an unrelated row give cnt 2 and
            ' includedCnt 0, so an error is raised. If the other row matched the included
            ' condition with quantity "1", includedCnt would be 1 and the group would pass.
            If cnt >= 1 AndAlso includedCnt = 0 Then
                ' This starts as Nothing, so the code relies on gsbGetErrorConfigList to assign it
                ' before EF42 is read.
                Dim errconfig As ErrorConfigList = Nothing
                'エラー情報取得
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errconfig)
                'エラー情報追加
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errconfig.EF42, targetVal, 8)
                ' At most one error is added per group. The outer loop keeps going so that every
                ' failing group is reported.
                returnValue = False
            End If

        Next

        ' True only if no group raised an error, including the case where there are no rows of
        ' type "03".
        Return returnValue

    End Function

End Class
#End Region

#Region " EF57検証ロジック "
''' <summary>
''' Applies the same group-and-total test as EF42, but for other identifiers and with the J master
''' lookup. It has its own flag column and included service classes "01" and "05", and it is limited
''' to a provision month range.
''' </summary>
Public Class clsValidateGyomuCheckEF57
    ''' <summary>
    ''' EF57のチェック
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '除外対象者のチェック
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF57", New String() {ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString}, Nothing, Nothing) = False Then
            Return True
        End If

        'レコード提供年月チェック
        If String.Compare(record.TeikyoDate, "201910") < 0 OrElse String.Compare(record.TeikyoDate, "202404") >= 0 Then
            ' The range is half-open: "201910" through "202403" are checked, while "202404" and
            ' later, or anything before "201910", pass without checking.
            Return True
        End If

        'メインのチェック
        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' 検証処理本体
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>検証結果</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo _
                                       , ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック結果
        Dim returnValue As Boolean = True

        '対象レコードをグルーピング
        Dim grpVals = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03").GroupBy(Function(row) row(7))
        'サービス管理番号でグルーピングしたデータ分繰り返す
        For Each grpVal In grpVals

            Dim cnt As Integer = 0
            Dim includedCnt As Integer = 0
            Dim targetVal As String() = Nothing

            For Each fields As String() In grpVal

                'サービスコードから単位数表マスタに存在するすべてのレコードを取得する
                Dim tanisuhyoMasterList As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = _
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(fields(8), record.TeikyoDate)

                'サービス提供が算定対象とならないかチェック
                If tanisuhyoMasterList.Any(Function(x) x.iryo_hoiku_kyoiku_renke_kasan = "2") Then
                    ' Rows count as flagged here when iryo_hoiku_kyoiku_renke_kasan is "2" on any
                    ' matching master row.
                    cnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                    targetVal = fields
                End If

                '単位数表マスタにサービス提供票に適するレコードが存在するか
                If tanisuhyoMasterList.Any(Function(x) {"01", "05"}.Contains(x.srv_kbn) _
                                           AndAlso x.kasan_taisho = "1") Then
                    includedCnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                End If

            Next

            ' An error is raised for the group only if flagged quantity exists and no quantity was
            ' found on a row that meets the included condition.
            If cnt > 0 AndAlso includedCnt = 0 Then
                Dim errconfig As ErrorConfigList = Nothing
                'エラー情報取得
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errconfig)
                'エラー情報追加
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errconfig.EF57, targetVal, 8)
                ' Any failing group makes the whole check fail, but later groups are still
                ' examined.
                returnValue = False
            End If

        Next

        Return returnValue

    End Function

End Class
#End Region

#Region " EF58検証ロジック "
''' <summary>
''' Combines EF57's identifiers and J master lookup with EF42's flag column and included service
''' classes "02" and "06". It has only the lower month bound.
''' </summary>
Public Class clsValidateGyomuCheckEF58
    ''' <summary>
    ''' EF58のチェック
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '除外対象者のチェック
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF58", New String() {ShikibetsuBango.J312.ToString, ShikibetsuBango.J321.ToString}, Nothing, Nothing) = False Then
            Return True
        End If

        'レコード提供年月チェック
        If String.Compare(record.TeikyoDate, "201910") < 0 Then
            ' Months before "201910" pass unchecked; there is no upper limit, unlike EF57.
            Return True
        End If

        'メインのチェック
        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' 検証処理本体
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>検証結果</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo _
                                       , ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック結果
        Dim returnValue As Boolean = True

        '対象レコードをグルーピング
        Dim grpVals = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03").GroupBy(Function(row) row(7))
        'サービス管理番号でグルーピングしたデータ分繰り返す
        For Each grpVal In grpVals

            Dim cnt As Integer = 0
            Dim includedCnt As Integer = 0
            Dim targetVal As String() = Nothing

            For Each fields As String() In grpVal

                'サービスコードから単位数表マスタに存在するすべてのレコードを取得する
                Dim tanisuhyoMasterList As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = _
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(fields(8), record.TeikyoDate)

                'サービス提供が算定対象とならないかチェック
                If tanisuhyoMasterList.Any(Function(x) x.srv_tantokaigi_jisshi_kasan = "2") Then
                    ' Quantities are summed here when srv_tantokaigi_jisshi_kasan is "2" on any
                    ' master row for the service code.
                    cnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                    targetVal = fields
                End If

                '単位数表マスタにサービス提供票に適するレコードが存在するか
                If tanisuhyoMasterList.Any(Function(x) {"02", "06"}.Contains(x.srv_kbn) _
                                           AndAlso x.kasan_taisho = "1") Then
                    includedCnt += aclsValidateGyomuCheck.gfnCtoInt(fields(10))
                End If

            Next

            ' The error points at the last flagged row of the group, and the existing code passes
            ' 8 alongside it.
            If cnt > 0 AndAlso includedCnt = 0 Then
                Dim errconfig As ErrorConfigList = Nothing
                'エラー情報取得
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errconfig)
                'エラー情報追加
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errconfig.EF58, targetVal, 8)
                ' The result is cleared once and is never set back to True.
                returnValue = False
            End If

        Next

        Return returnValue

    End Function

End Class
#End Region
#End Region

#Region " 既存データチェック検証クラス "
#Region " EJ09検証ロジック "
''' <summary>
''' Checks rows of type "04" whose field 21 and field 22 differ as integers. The check runs only for
''' certain change info identifiers and when field 17 of the first type "01" row is "1", "2" or "3".
''' </summary>
Public Class clsValidateGyomuCheckEJ09
    ''' <summary>
    ''' EJ09のチェック
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック対象外のレコードか
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ09", New String() {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J221.ToString, ShikibetsuBango.K121.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}, Nothing, Nothing) = False Then
            ' Records for which gfnIsExecuteValidate returns False are treated as passed.
            Return True
        End If

        'メインのチェック
        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' 検証処理本体
    ''' </summary>
    ''' <param name="record">対象レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>検証結果</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo _
                                    , ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' Starts as True and is cleared by every mismatching row.
        Dim ReturnVal As Boolean = True
        '参照DBから総合事業情報明細票を取得する

        Dim tsJigyou = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "01")
        ' Both queries filter the same list lazily by row type. tsMeisai is enumerated only inside
        ' the branches below.
        Dim tsMeisai = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "04")

        ' ChangeInfoId is turned into text so it can be compared with the identifier names below.
        ' An identifier in neither branch skips every comparison and returns True.
        Dim chgInfoId As String = record.ChangeInfoId.ToString
        ' This relies on at least one row of type "01" being present, because it reads field 17 of
        ' the first one.
        Dim hosoKbn As String = tsJigyou(0)(17)

        If (chgInfoId.Equals("J121") _
           OrElse chgInfoId.Equals("J131") _
           OrElse chgInfoId.Equals("J221")) _
        Then

            ' For other values of field 17, no type "04" row is compared and the check passes.
            If hosoKbn.Equals("1") _
               OrElse hosoKbn.Equals("2") _
               OrElse hosoKbn.Equals("3") _
            Then

                ' Every type "04" row is compared, and each mismatch produces its own error.
                For Each filelds As String() In tsMeisai

                    ' Field 21 is stored in TanisuRecord and field 22 in TanisuJigyosho. Both are
                    ' converted with gfnCtoInt before comparing.
                    Dim TanisuRecord As String = filelds(21)
                    Dim TanisuJigyosho As String = filelds(22)

                    ' 単位数が異なる場合
                    If aclsValidateGyomuCheck.gfnCtoInt(TanisuJigyosho) _
                        <> aclsValidateGyomuCheck.gfnCtoInt(TanisuRecord) _
                    Then
                        ' Field 1, the record name and the two column names are all taken from the
                        ' mismatching row so the message can locate it.
                        Dim Row = aclsValidateGyomuCheck.gfnCtoInt(filelds(1))
                        Dim RowName = aclsValidateGyomuCheck.gfnGetRecordName(filelds)
                        Dim ColName1 = aclsValidateGyomuCheck.gfnGetColumnName(filelds, 21)
                        Dim ColName2 = aclsValidateGyomuCheck.gfnGetColumnName(filelds, 22)

                        Dim errconfig As ErrorConfigList = Nothing
                        ' The message lists field 22 first and then field 21. Each is paired with
                        ' the numbers 23 and 22, which are one more than the indexes 22 and 21.
                        Dim ErrorInfo As String
                        ' エラー情報取得
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(errconfig)
                        ' エラー情報追加

                        ErrorInfo = String.Format(errconfig.EJ09.ErrorInfo, _
                                                    Row, _
                                                    23, _
                                                    RowName, _
                                                    ColName2, _
                                                    TanisuJigyosho, _
                                                    Row, _
                                                    22, _
                                                    RowName, _
                                                    ColName1, _
                                                    TanisuRecord)
                        ' Both raw values are passed with the formatted message.
                        aclsValidateGyomuCheck.gsbAddErrorInfo(errconfig.EJ09, filelds, ErrorInfo, New String() {TanisuJigyosho, TanisuRecord}, Nothing)

                        ReturnVal = False

                    End If

                Next

            End If

        ElseIf (chgInfoId.Equals("K121") _
            OrElse chgInfoId.Equals("K122") _
            OrElse chgInfoId.Equals("K221")) _
        Then

            If hosoKbn.Equals("1") _
               OrElse hosoKbn.Equals("2") _
               OrElse hosoKbn.Equals("3") _
            Then

                ' The loop does not stop at the first mismatch, so several errors can be added for
                ' one record.
                For Each filelds As String() In tsMeisai

                    Dim TanisuRecord As String = filelds(21)
                    Dim TanisuJigyosho As String = filelds(22)

                    ' 単位数が異なる場合
                    If aclsValidateGyomuCheck.gfnCtoInt(TanisuJigyosho) _
                        <> aclsValidateGyomuCheck.gfnCtoInt(TanisuRecord) _
                    Then

                        ' These are built the same way as in the J branch, so the message has the
                        ' same layout.
                        Dim Row = aclsValidateGyomuCheck.gfnCtoInt(filelds(1))
                        Dim RowName = aclsValidateGyomuCheck.gfnGetRecordName(filelds)
                        Dim ColName1 = aclsValidateGyomuCheck.gfnGetColumnName(filelds, 21)
                        Dim ColName2 = aclsValidateGyomuCheck.gfnGetColumnName(filelds, 22)

                        Dim errconfig As ErrorConfigList = Nothing
                        Dim ErrorInfo As String
                        ' エラー情報取得
                        aclsValidateGyomuCheck.gsbGetErrorConfigList(errconfig)
                        ' エラー情報追加

                        ErrorInfo = String.Format(errconfig.EJ09.ErrorInfo, _
                                                    Row, _
                                                    23, _
                                                    RowName, _
                                                    ColName2, _
                                                    TanisuJigyosho, _
                                                    Row, _
                                                    22, _
                                                    RowName, _
                                                    ColName1, _
                                                    TanisuRecord)
                        ' Each mismatching row's values are attached to its own error entry.
                        aclsValidateGyomuCheck.gsbAddErrorInfo(errconfig.EJ09, filelds, ErrorInfo, New String() {TanisuJigyosho, TanisuRecord}, Nothing)

                        ReturnVal = False

                    End If

                Next
            End If

        End If

        ' False if any row in the branch that ran had a unit mismatch.
        Return ReturnVal

    End Function
End Class
#End Region
#End Region
