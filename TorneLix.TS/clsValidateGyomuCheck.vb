' Runs business-rule checks over a set of connected records on several threads at once.
' gsbValidateGyomuCheck stores the error list and the reception month, splits the dictionary's
' records into contiguous chunks and starts one thread per chunk, then waits for all of them. Each
' thread runs psbGyomuCheckMainLoop, which passes every record in its chunk to psbGyomuCheckMain
' and advances the shared progress. psbGyomuCheckMain runs the in-class pfnCheck methods and the
' external check classes, which receive Me, in a fixed order where the Boolean results of some
' checks decide whether others run. An exception in a worker is not rethrown but stored in
' innerException for the caller to inspect after the join.
Partial Public Class clsValidateGyomuCheck

    '共通バリデートクラス
    Private validateCommon As New clsValidateCommon

    'エラーコンフィグリスト
    Private ErrorConfigList As New ErrorConfigList

    'チェック済エラー情報リスト
    Private validateErrorInfoList As List(Of ValidateErrorInfo)

    'チェック済レコードリスト
    Private calledErrorCodeList As New List(Of String)

    '突合済しているエラーコードリストを制御する新規オブジェクト
    Private checkedErrorCodeList As New List(Of String)

    '受付年月
    Private uketsukeNengetsu As String

    ''' <summary>
    ''' Denominator for per-record progress in psbGyomuCheckMainLoop; it is set before the threads
    ''' start, and with zero records no thread divides by it because every chunk is empty.
    ''' </summary>
    Private totalConnectRecordCount As Integer

    ''' <summary>
    ''' 内部エラー(マルチスレッド中にThreadExceptionがスローされた場合)
    ''' </summary>
    Public innerException As Exception

    ''' <summary>
    ''' スレッドセーフで、スレッド間でのinnerExceptionの重複書き込みを防ぐためのオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Private innerExceptionLockObject As Object = New Object

#Region "エラーリストのセットメソッド"

    ''' <summary>
    ''' Assigns the same field that gsbValidateGyomuCheck overwrites at its start, so a value set
    ''' here is replaced by the next run.
    ''' </summary>
    Private Sub pfnSetErrorInfoList(errorInfoList As List(Of ValidateErrorInfo))
        validateErrorInfoList = errorInfoList
    End Sub

    Private Sub pfnSetUketsukeNengetsu(nengetsu As String)
        uketsukeNengetsu = nengetsu
    End Sub

#End Region

#Region "エラーチェック実行メソッド"

    ''' <summary>
    ''' バリデート処理の開始メソッド
    ''' </summary>
    Public Sub gsbValidateGyomuCheck(validateErrorInfoList As List(Of ValidateErrorInfo), ConnectRecordInfoDictionary As Dictionary(Of String, ConnectRecordInfo), astrUketsukeNengetsu As String)

        ' The list and the month must be stored before any thread starts, because the workers read
        ' them through Me.
        Me.validateErrorInfoList = validateErrorInfoList
        Me.uketsukeNengetsu = astrUketsukeNengetsu
        totalConnectRecordCount = ConnectRecordInfoDictionary.Count
        ' Cleared on every run so that after the joins a value of Nothing means no worker threw.
        innerException = Nothing

        ' Thread count is the smallest of 16, the processor count and the record count, but never
        ' below 1. With 8 processors and 20 records that gives 8; with 0 records it gives 1, and
        ' that thread gets an empty chunk.
        Dim threadNum As Integer = Math.Max(1, Math.Min(16, Math.Min(Environment.ProcessorCount, ConnectRecordInfoDictionary.Count)))

        Dim start As Integer = 0
        Dim threadList = New List(Of Threading.Thread)

        Dim pos As Integer
        For pos = 0 To threadNum - 1
            ' Each thread gets count \ threadNum records, and the first count Mod threadNum
            ' threads get one extra. With 20 records and 8 threads, threads 0-3 take 3 and threads
            ' 4-7 take 2, which totals 20.
            Dim num As Integer = ConnectRecordInfoDictionary.Count \ threadNum
            If pos < (ConnectRecordInfoDictionary.Count Mod threadNum) Then
                num += 1
            End If

            ' start advances by num after each thread, so the chunks are consecutive,
            ' non-overlapping slices of the dictionary's value order. ToList gives each thread its
            ' own list, so no thread enumerates the dictionary while it runs.
            Dim m_structures = (ConnectRecordInfoDictionary.Values.Skip(start).Take(num)).ToList

            ' The chunk travels as the Object argument of Thread.Start, which is why
            ' psbGyomuCheckMainLoop casts it back.
            Dim thread As New Threading.Thread(AddressOf psbGyomuCheckMainLoop)
            thread.Start(m_structures)
            threadList.Add(thread)
            start += num
        Next

        ' Joining every thread makes the method return only after all records are checked, so the
        ' caller can read the errors and innerException straight away.
        For Each thread In threadList
            thread.Join()
        Next

    End Sub

    Private Sub psbGyomuCheckMainLoop(obj As Object)

        Dim m_structures As List(Of ConnectRecordInfo)

        Try
            ' A failing cast or any exception from a check ends this thread's loop, so the rest of
            ' its chunk is not checked; the other threads keep running.
            m_structures = CType(obj, List(Of ConnectRecordInfo))

            For Each m_structure In m_structures
                psbGyomuCheckMain(m_structure)
                ' Each record adds its data type's GyomuCheck weight divided by the total record
                ' count. With 4 records that all have weight 0.2, each adds 0.05, so the run adds
                ' 0.2 in all.
                clsProgress.gsbIncrementProgress(clsProgress.FileWeights(clsTSUtil.GetDataType(m_structure.ChangeInfoId)).MultiWeight.GyomuCheck(False) / totalConnectRecordCount)
            Next

        Catch ex As Exception

            ' The lock stops two failing threads from writing the field at the same moment; if
            ' several fail, the exception written last is the one kept.
            SyncLock innerExceptionLockObject
                innerException = ex
            End SyncLock
        End Try

    End Sub

    Private Sub psbGyomuCheckMain(record As ConnectRecordInfo)
        ' AndAlso short-circuits, so EE16 runs only when EE05 passes, and everything inside this
        ' block is skipped unless both return True.
        If pfnCheckEE05(record) AndAlso pfnCheckEE16(record) Then
            Call clsValidateGyomuCheckEL09.gfnCheck(record, Me)
#Region "スレッドセーフ"
            ' EE07 gates EE06/EE18 and the whole EE15 branch, so an EE07 error suppresses all of
            ' those checks for this record.
            If pfnCheckEE07(record) Then
                If pfnCheckEE06(record) Then
                    Call pfnCheckEE18(record)
                End If
                If pfnCheckEE15(record) Then
                    If pfnCheckEE21(record) Then
                        ' And, not AndAlso, is used, so EF66 runs and can record its own errors
                        ' even when EF65 fails; EE22 runs only if both pass.
                        If clsValidateGyomuCheckEF65.gfnCheck(record, Me) And clsValidateGyomuCheckEF66.gfnCheck(record, Me) Then
                            Call pfnCheckEE22(record)
                        End If
                        Call pfnCheckEE40(record)
                        Call pfnCheckEE91(record)
                        Call pfnCheckEF31(record)
                        Call pfnCheckEF32(record)
                        Call pfnCheckEF33(record)
                        Call pfnCheckEF34(record)
                        Call clsValidateGyomuCheckEF42.gfnCheck(record, Me)
                        Call clsValidateGyomuCheckEF57.gfnCheck(record, Me)
                        Call clsValidateGyomuCheckEF58.gfnCheck(record, Me)
                        Call clsValidateGyomuCheckTS066.gfnCheck(record, Me)
                    End If
                    Call pfnCheckEE24(record)
                    Call pfnCheckEE26(record)
                    Call pfnCheckEE35(record)
                    Call pfnCheckEE77(record)
                    Call pfnCheckEE78(record)
                    Call pfnCheckEE80(record)
                    Call pfnCheckEE92(record)
                    Call pfnCheckEF14(record)
                    Call pfnCheckEF15(record)
                    Call pfnCheckEF17(record)
                    Call pfnCheckEF64(record)
                    Call clsValidateGyomuCheckEF81.gfnCheck(record, Me)
                    Call pfnCheckEF35(record)
                    Call clsValidateGyomuCheckEF72.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckEF82.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckEF89.gfnCheck(record, Me)
                    Call pfnCheckEK25(record)
                    Call clsValidateGyomuCheckEK50.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckEK53.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckEK98.gfnCheck(record, Me)
                    Call pfnCheckPA30(record)
                    Call pfnCheckPA33(record)
                    Call pfnCheckPA60(record)
                    Call pfnCheckPA61(record)
                    Call pfnCheckPA65(record)
                    Call pfnCheckPA72(record)
                    Call pfnCheckPA81(record)
                    Call pfnCheckPA83(record)
                    Call pfnCheckPB45(record)
                    Call pfnCheckPB57(record)
                    Call pfnCheckPB58(record)
                    Call pfnCheckPC07(record)
                    Call pfnCheckPJ63(record)
                    ' PJ64, PJ66 and PJ68 are each evaluated once, up front, so all three always
                    ' run and report; their results are then combined below to gate PJ65 and PJ67.
                    Dim resultPJ64 = pfnCheckPJ64(record)
                    Dim resultPJ66 = pfnCheckPJ66(record)
                    Dim resultPJ68 = pfnCheckPJ68(record)
                    If resultPJ66 AndAlso resultPJ68 Then
                        Call pfnCheckPJ65(record)
                    End If
                    If resultPJ64 AndAlso resultPJ68 Then
                        Call pfnCheckPJ67(record)
                    End If
                    If pfnCheckPJ78(record) Then
                        Call pfnCheckPJ69(record)
                    End If
                    ' PK10 and PK12 always run; PK11 and PK13 run only when PJ68 and the matching
                    ' PK result are both True.
                    Dim resultPK10 = pfnCheckPK10(record)
                    Dim resultPK12 = pfnCheckPK12(record)
                    If resultPJ68 Then
                        If resultPK10 Then
                            Call pfnCheckPK11(record)
                        End If
                    End If
                    If resultPJ68 Then
                        If resultPK12 Then
                            Call pfnCheckPK13(record)
                        End If
                    End If
                    Call pfnCheckPK15(record)
                    Call clsValidateGyomuCheckTS068.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckTS069.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckTS071.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckTS072.gfnCheck(record, Me)
                    Call clsValidateGyomuCheckTS073.gfnCheck(record, Me)
                End If
            End If
#End Region

        End If
        ' The checks from here to the end run for every record, whatever the results of the gated
        ' block above.
        Call pfnCheckEF36(record)
        Call pfnCheckEF37(record)
        Call pfnCheckEG16(record)
        Call pfnCheckEG21(record)
        Call clsValidateGyomuCheckEJ09.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEJ13.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEJ16.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEJ25.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEJ96.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEJ98.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEL03.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEL04.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEL05.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEL06.gfnCheck(record, Me)
        Call clsValidateGyomuCheckEN20.gfnCheck(record, Me)
        Call pfnCheckPS88(record)
        Call pfnCheckPS90(record)
        Call clsValidateGyomuCheckPS94.gfnCheck(record, Me)
        Call pfnCheckPT26(record)
        Call pfnCheckPT27(record)
        Call clsValidateGyomuCheckPT56.gfnCheck(record, Me)
        Call clsValidateGyomuCheckPT57.gfnCheck(record, Me)
        Call clsValidateGyomuCheckPT58.gfnCheck(record, Me)
        Call clsValidateGyomuCheckPT59.gfnCheck(record, Me)

        Call pfnCheckPT80(record)
        Call pfnCheckPU04(record)
        Call pfnCheckPU05(record)
        Call pfnCheckPU98(record)
        Call pfnCheckPU99(record)
        Call clsValidateGyomuCheckTS067.gfnCheck(record, Me)
        Call clsValidateGyomuCheckTS074.gfnCheck(record, Me)
    End Sub

#End Region


#Region "除外パターンチェック"

#End Region

#Region "E"

    ''' <summary>
    ''' エラーコードEE05の実施判定・エラーチェックを行う
    ''' </summary>
    Private Function pfnCheckEE05(record As ConnectRecordInfo) As Boolean
        ' Identifiers for which EE05 applies. They go to pfnIsExecuteValidate with "0201" as its
        ' last argument, while EE06 passes its code list in the argument before it.
        Dim dicValue As String() = _
                        {ShikibetsuBango.J111.ToString(),
                         ShikibetsuBango.J121.ToString(),
                         ShikibetsuBango.J131.ToString(),
                         ShikibetsuBango.J141.ToString(),
                         ShikibetsuBango.J211.ToString(),
                         ShikibetsuBango.J221.ToString(),
                         ShikibetsuBango.K111.ToString(),
                         ShikibetsuBango.K112.ToString(),
                         ShikibetsuBango.K121.ToString(),
                         ShikibetsuBango.K122.ToString(),
                         ShikibetsuBango.K211.ToString(),
                         ShikibetsuBango.K221.ToString(),
                         ShikibetsuBango.K611.ToString()
                         }

        Dim dicPreValue As String() = {"0201"}

        ' When the check does not apply, True is returned, so psbGyomuCheckMain's EE05 gate still
        ' lets the dependent checks run.
        If Not pfnIsExecuteValidate(record, "EE05", dicValue, Nothing, dicPreValue) Then
            Return True
        End If

        ' Index of the field that is looked up. It stays 8 unless the record is KanrenServiceJoho,
        ' which moves it to 112 and selects record type "01".
        Dim targetIdx As Integer = 8
        Dim recordShubetsuList As String()

        Dim johoShubetsuValue = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
        If johoShubetsuValue = JohoShubetsu.KokuhoJoho Then
            recordShubetsuList = {"02"}
        ElseIf johoShubetsuValue = JohoShubetsu.ShiensienJoho Then
            recordShubetsuList = {"02", "04"}
        ElseIf johoShubetsuValue = JohoShubetsu.KanrenServiceJoho Then
            recordShubetsuList = {"01"}
            targetIdx = 112
        Else
            ' Information kinds other than the three listed are not checked here and count as
            ' passing.
            Return True
        End If

        ' Column 3 of each reference row is treated as the record type; only rows whose type is in
        ' recordShubetsuList are examined.
        Dim values = record.ReferenceRecordDataList.Where(Function(itm) recordShubetsuList.Contains(itm(3)))
        Dim lastMatch = True
        For Each fields In values
            Dim value = fields(targetIdx)
            Dim isContinue As Boolean = False
            Dim currentJohoShubetsu = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)

            ' Kokuho and Kanren records are looked up in the master's Kettei data by service kind
            ' code, ShiensienJoho records in its Seikyu data; work mode J uses the J variant and
            ' any other mode the K variant.
            If (currentJohoShubetsu = JohoShubetsu.KokuhoJoho) _
                 OrElse (currentJohoShubetsu = JohoShubetsu.KanrenServiceJoho) Then
                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    isContinue = clsTanisuhyoMaster.CheckExistKetteiJByServiceShuruiCode(value)
                Else
                    isContinue = clsTanisuhyoMaster.CheckExistKetteiKByServiceShuruiCode(value)
                End If
            Else
                If currentJohoShubetsu = JohoShubetsu.ShiensienJoho Then
                    If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                        isContinue = clsTanisuhyoMaster.CheckExistSeikyuJByServiceShuruiCode(value)
                    Else
                        isContinue = clsTanisuhyoMaster.CheckExistSeikyuKByServiceShuruiCode(value)
                    End If
                End If
            End If

            ' Every row whose code is absent gets its own EE05 error pointing at targetIdx. The
            ' result is False if any row failed and True when no row matched the filter.
            If Not isContinue Then
                psbAddErrorInfoSimple(ErrorConfigList.EE05, fields, targetIdx)
                lastMatch = False
            End If
        Next

        Return lastMatch
    End Function

    ''' <summary>
    ''' エラーコードEE06の実施判定・エラーチェックを行う
    ''' </summary>
    Private Function pfnCheckEE06(record As ConnectRecordInfo) As Boolean
        Dim dicValue As String() = _
                        {ShikibetsuBango.J121.ToString(),
                         ShikibetsuBango.J131.ToString(),
                         ShikibetsuBango.J141.ToString(),
                         ShikibetsuBango.J221.ToString(),
                         ShikibetsuBango.J611.ToString(),
                         ShikibetsuBango.K122.ToString(),
                         ShikibetsuBango.K221.ToString()
                         }

        Dim dicPreValue As String() = {"0101", "0401", "1901"}

        ' As with EE05, a non-applicable record returns True, so the EE06 gate in
        ' psbGyomuCheckMain lets EE18 run.
        If Not pfnIsExecuteValidate(record, "EE06", dicValue, dicPreValue, Nothing) Then
            Return True
        End If

        ' The default of type "05" with field 8 is switched to type "02" with field 12 for
        ' KanrenServiceJoho records.
        Dim recordShubetsu As String = "05"
        Dim targetIdx As Integer = 8

        Dim johoShubetsuValue = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
        If johoShubetsuValue = JohoShubetsu.KanrenServiceJoho Then
            recordShubetsu = "02"
            targetIdx = 12
        End If

        Dim values = record.ReferenceRecordDataList.Where(Function(itm) itm(3) = recordShubetsu)
        Dim firstRecordServiceCode As String
        ' The code taken from the first reference row decides which master attribute a
        ' KanrenServiceJoho row must match in the loop.
        firstRecordServiceCode = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First)

        Dim lastMatch = True
        For Each fields In values
            Dim value = fields(targetIdx)
            Dim isContinue As Boolean = False

            johoShubetsuValue = clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId)
            ' ShiensienJoho rows only need the service code to exist in the J or K Kettei data,
            ' depending on the work mode.
            If johoShubetsuValue = JohoShubetsu.ShiensienJoho Then
                If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                    isContinue = clsTanisuhyoMaster.CheckExistKetteiJByServiceCode(value)
                Else
                    isContinue = clsTanisuhyoMaster.CheckExistKetteiKByServiceCode(value)
                End If
            ElseIf johoShubetsuValue = JohoShubetsu.KanrenServiceJoho Then
                Dim resultKetteiList As List(Of dstTanisuhyoMaster.tani_cnt_ketteiRow)
                ' Kanren rows always use the J Kettei records, whatever the work mode. The row
                ' passes when any record for the code has srv_kindcd "11" (for 0101),
                ' juhoshien_santeitani_shiyo_kbn "2" (for 0401) or srv_kindcd "15" (for 1901). Any
                ' other first-row code leaves isContinue False, so the row is flagged.
                If firstRecordServiceCode = "0101" Then
                    resultKetteiList = _
                        clsTanisuhyoMaster.GetKetteiRecordsJByServiceCode(value)
                    isContinue = resultKetteiList.Where(Function(rec) rec.srv_kindcd = "11").Any
                ElseIf firstRecordServiceCode = "0401" Then
                    resultKetteiList = _
                        clsTanisuhyoMaster.GetKetteiRecordsJByServiceCode(value)
                    isContinue = resultKetteiList.Where(Function(rec) rec.juhoshien_santeitani_shiyo_kbn = "2").Any
                ElseIf firstRecordServiceCode = "1901" Then
                    resultKetteiList = _
                        clsTanisuhyoMaster.GetKetteiRecordsJByServiceCode(value)
                    isContinue = resultKetteiList.Where(Function(rec) rec.srv_kindcd = "15").Any
                End If
            End If
            ' Information kinds other than ShiensienJoho and KanrenServiceJoho also leave
            ' isContinue False here, so each of their selected rows gets an EE06 error.
            If Not isContinue Then
                psbAddErrorInfoSimple(ErrorConfigList.EE06, fields, targetIdx)
                lastMatch = False
            End If
        Next

        Return lastMatch
    End Function

    ''' <summary>
    ''' エラーコードEE07の実施判定・エラーチェックを行う
    ''' </summary>
    Private Function pfnCheckEE07(record As ConnectRecordInfo) As Boolean

        Dim dicValue As String() = _
                        {ShikibetsuBango.J121.ToString(),
                         ShikibetsuBango.J131.ToString(),
                         ShikibetsuBango.J141.ToString(),
                         ShikibetsuBango.J221.ToString(),
                         ShikibetsuBango.J311.ToString(),
                         ShikibetsuBango.J312.ToString(),
                         ShikibetsuBango.J321.ToString(),
                         ShikibetsuBango.K121.ToString(),
                         ShikibetsuBango.K122.ToString(),
                         ShikibetsuBango.K221.ToString(),
                         ShikibetsuBango.K311.ToString(),
                         ShikibetsuBango.K321.ToString()
                         }

        Dim TARGET_IDX As Integer

        ' EE07 passes no code lists, so whether it runs depends only on the identifier list and
        ' what pfnIsExecuteValidate does with "EE07".
        If Not pfnIsExecuteValidate(record, "EE07", dicValue, Nothing, Nothing) Then
            Return True
        End If

        Dim values As IEnumerable(Of String())

        ' ShiensienJoho records always check field 8 of type "03" rows. Other records choose by
        ' the month in field 4 of the first type "01" row.
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.ShiensienJoho Then
            values = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03")
            TARGET_IDX = 8
        Else
            ' For a month string such as "201703", which sorts before "201804", field 12 of type
            ' "02" rows is checked. For "201804" or any later month, field 8 of type "03" rows is
            ' checked.
            If String.Compare(record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "01").ElementAtOrDefault(0)(4), "201804") < 0 Then
                values = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "02")
                TARGET_IDX = 12
            Else
                values = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03")
                TARGET_IDX = 8
            End If
        End If

        Dim lastMatch = True
        For Each fields In values
            Dim value = fields(TARGET_IDX)
            Dim isContinue As Boolean = False

            ' Work mode J checks the J Seikyu data and K checks the K data. Any other mode leaves
            ' isContinue False, so every selected row is flagged.
            Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)
                Case WorkMode.J
                    isContinue = clsTanisuhyoMaster.CheckExistSeikyuJByServiceCode(value)
                Case WorkMode.K
                    isContinue = clsTanisuhyoMaster.CheckExistSeikyuKByServiceCode(value)
            End Select

            If Not isContinue Then
                psbAddErrorInfoSimple(ErrorConfigList.EE07, fields, TARGET_IDX)
                lastMatch = False
            End If
        Next

        ' Returns False if any row's code was missing and True when all were found or no rows were
        ' selected. psbGyomuCheckMain uses this to decide whether the EE06 and EE15 branches run.
        Return lastMatch
    End Function

#End Region

End Class
