''' <summary>
''' Three checks, TS072, TS073 and TS074, each expose gfnCheck, which first asks the shared
''' clsValidateGyomuCheck whether the check applies to this record, skips data whose TeikyoDate
''' sorts before "202404", and then runs a private CheckMain. CheckMain reads the row whose field 3
''' is "01". For TS072 and TS073 it also walks each row whose field 3 is "03" and looks up that
''' row's service code in the unit master for the record's work mode. Errors take their format from
''' the error config list and are filled with row numbers, item numbers, record and column names and
''' values, then registered through gsbAddErrorInfo against the "01" row. Each check returns False
''' once any error is added, and True otherwise, including when it is skipped.
''' </summary>
Public Class clsValidateGyomuCheckTS072

    ''' <summary>
    ''' Returns True without checking when the check does not apply or the data is before the cutoff
    ''' month; otherwise returns the result of CheckMain, which is False when at least one error was
    ''' registered.
    ''' </summary>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Record kinds, as ShikibetsuBango names, that gfnIsExecuteValidate uses to decide whether
        ' TS072 applies to this record.
        Dim arrAttributes() As String = {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J221.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}

        'レコード内での相関項目チェック①
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS072", arrAttributes, Nothing, Nothing) Then
            Return True
        End If

        '2024年4月改定以降のデータかチェックする
        If String.Compare(record.TeikyoDate, "202404") < 0 Then
            ' Ordinal comparison of year-month text: "202403" sorts before "202404" and is
            ' skipped, while "202404" or "202405" goes on to CheckMain.
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        'サービス提供年月（当月）
        Dim GenGymJ As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01"))
        '入院・入所年月日（当月）
        Dim NyuinNyushoDate = GenGymJ(0)(16)
        '退院・退所年月日（前月）
        Dim TaiinTaishoDate As String
        ' With no admission date in field 16 of the current-month row there is nothing to compare,
        ' so the check passes.
        If String.IsNullOrEmpty(NyuinNyushoDate) Then
            Return True
        ElseIf NyuinNyushoDate.Equals(GenGymJ(0)(6)) Then
            ' An admission date equal to field 6 of the same row passes; only exact string
            ' equality counts.
            Return True
        Else
            ' Field 4 of the current-month row becomes the date used to pick effective unit master
            ' rows for each previous-month service code.
            TaiinTaishoDate = GenGymJ(0)(4)
        End If

        'サービス提供年月（前月）
        Dim ZenGymJ As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

        'レコード内での相関項目チェック①
        Dim result As Boolean = True
        ' Every previous-month row is checked, and the loop keeps going after an error, so one
        ' record can add several TS072 errors.
        For Each fields As String() In ZenGymJ
            '保険請求明細サービス内容コード（前月)
            Dim ServiceCodeZen = fields(8)

            Dim tani_cnt_seikyuRecords As Boolean = False
            ' Only work modes J and K query the master; any other mode leaves the flag False, and
            ' that row adds no error.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim hoshu_to_tani_cnts As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                hoshu_to_tani_cnts = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceCodeZen, TaiinTaishoDate)
                ' The Count guard is needed because All returns True on an empty list; without it,
                ' a service code with no effective master row would be reported.
                If hoshu_to_tani_cnts.Count > 0 Then
                    ' The row is flagged only when every effective master row for the code has
                    ' riyosha_ftn_jyogenkanri_kasan equal to "2"; a single row with another value
                    ' clears the flag.
                    tani_cnt_seikyuRecords = hoshu_to_tani_cnts.All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    tani_cnt_seikyuRecords = False
                End If

            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                Dim hoshu_to_tani_cnts As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)
                ' The same lookup runs against the K-side master table with the same date and the
                ' same rule that every row must be "2".
                hoshu_to_tani_cnts = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(ServiceCodeZen, TaiinTaishoDate)
                If hoshu_to_tani_cnts.Count > 0 Then
                    tani_cnt_seikyuRecords = hoshu_to_tani_cnts.All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    tani_cnt_seikyuRecords = False
                End If
            End If

            'チェック処理
            If tani_cnt_seikyuRecords Then
                '行番号
                Dim i As Integer = aclsValidateGyomuCheck.gfnCtoInt(GenGymJ(0)(1))

                '項目定義情報
                Dim recordName As String = aclsValidateGyomuCheck.gfnGetRecordName(GenGymJ(0))
                ' Column names for fields 6 and 16 of the current-month row, which the message
                ' reports with item numbers 7 and 17.
                Dim teikyoYmColumnName As String = aclsValidateGyomuCheck.gfnGetColumnName(GenGymJ(0), 6)
                Dim nyuinNyushoDateColumnName As String = aclsValidateGyomuCheck.gfnGetColumnName(GenGymJ(0), 16)
                ' Row number of the previous-month row, reported with item number 9 beside its
                ' service code column.
                Dim zenNum As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(1))
                Dim zenRecordName As String = aclsValidateGyomuCheck.gfnGetRecordName(fields)
                Dim serviceCodeColumnName As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 8)

                'エラー設定情報
                Dim errConfigList As ErrorConfigList = Nothing
                ' Fills errConfigList through the ByRef argument; its TS072 entry supplies both
                ' the message format and the error registered below.
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)

                'エラーメッセージ
                Dim message As String = String.Format(errConfigList.TS072.ErrorInfo, i, 17,
                                                       recordName,
                                                       nyuinNyushoDateColumnName,
                                                       NyuinNyushoDate, i, 7,
                                                       recordName,
                                                       teikyoYmColumnName,
                                                       GenGymJ(0)(6),
                                                       zenNum, 9,
                                                       zenRecordName,
                                                       serviceCodeColumnName, ServiceCodeZen)

                '履歴情報作成
                Dim arrValue As String() = {NyuinNyushoDate, GenGymJ(0)(6), ServiceCodeZen}

                ' The error attaches to the current-month row even though the service code comes
                ' from the previous-month row; arrValue carries the three compared values.
                aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.TS072, GenGymJ(0), message, arrValue, Nothing)
                result = False
            End If
        Next

        ' True only if no previous-month row was flagged, which includes the case where there are
        ' no "03" rows.
        Return result

    End Function

End Class

''' <summary>
''' TS073 uses the same applicability and date gate as TS072, but keys its check on the exit date
''' rather than the admission date.
''' </summary>
Public Class clsValidateGyomuCheckTS073

    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim arrAttributes() As String = {ShikibetsuBango.J121.ToString, ShikibetsuBango.J131.ToString, ShikibetsuBango.J221.ToString, ShikibetsuBango.K122.ToString, ShikibetsuBango.K221.ToString}

        'レコード内での相関項目チェック①
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS073", arrAttributes, Nothing, Nothing) Then
            Return True
        End If

        '2024年4月改定以降のデータかチェックする
        If String.Compare(record.TeikyoDate, "202404") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        'サービス提供年月（当月）
        Dim GenGymJ As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01"))

        '退所年月日（利用者の状況）
        Dim TaishoDate = GenGymJ(0)(13)

        '退所年月日の数値が0以外の場合はチェック対象外とする
        If aclsValidateGyomuCheck.gfnCtoInt(TaishoDate) <> 0 Then
            ' Passes when the exit date in field 13 converts to a nonzero number, so the loop
            ' below runs only when gfnCtoInt returns 0 for it.
            Return True
        End If

        '単位数表の適用基準日
        Dim KijunDate As String = GenGymJ(0)(4)

        'サービス提供年月（前月）
        Dim ZenGymJ As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

        'レコード内での相関項目チェック①
        Dim result As Boolean = True
        ' The lookup date here is always field 4 of the current-month row, and each flagged
        ' previous-month row adds its own error.
        For Each fields As String() In ZenGymJ
            '保険請求明細サービス内容コード（前月)
            Dim ServiceCodeZen = fields(8)

            Dim tani_cnt_seikyuRecords As Boolean = False
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim hoshu_to_tani_cnts As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                hoshu_to_tani_cnts = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceCodeZen, KijunDate)
                ' The Count guard stops an empty lookup from satisfying All and being reported.
                If hoshu_to_tani_cnts.Count > 0 Then
                    tani_cnt_seikyuRecords = hoshu_to_tani_cnts.All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    tani_cnt_seikyuRecords = False
                End If

            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                Dim hoshu_to_tani_cnts As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)
                hoshu_to_tani_cnts = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(ServiceCodeZen, KijunDate)
                If hoshu_to_tani_cnts.Count > 0 Then
                    tani_cnt_seikyuRecords = hoshu_to_tani_cnts.All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    tani_cnt_seikyuRecords = False
                End If
            End If

            'チェック処理
            If tani_cnt_seikyuRecords Then
                '行番号
                Dim i As Integer = aclsValidateGyomuCheck.gfnCtoInt(GenGymJ(0)(1))

                '項目定義情報
                Dim recordName As String = aclsValidateGyomuCheck.gfnGetRecordName(GenGymJ(0))
                ' Column name of field 13, which the message reports as item number 14.
                Dim taishoDateColumnName As String = aclsValidateGyomuCheck.gfnGetColumnName(GenGymJ(0), 13)
                Dim zenNum As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(1))
                Dim zenRecordName As String = aclsValidateGyomuCheck.gfnGetRecordName(fields)
                Dim serviceCodeColumnName As String = aclsValidateGyomuCheck.gfnGetColumnName(fields, 8)

                'エラー設定情報
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)

                'エラーメッセージ
                Dim message As String = String.Format(errConfigList.TS073.ErrorInfo, i, 14,
                                                       recordName,
                                                       taishoDateColumnName,
                                                       TaishoDate, zenNum, 9,
                                                       zenRecordName,
                                                       serviceCodeColumnName, ServiceCodeZen)

                '履歴情報作成
                Dim arrValue() As String = {TaishoDate, ServiceCodeZen}

                ' The error attaches to the current-month row and records the exit date and the
                ' previous-month service code.
                aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.TS073, GenGymJ(0), message, arrValue, Nothing)
                result = False
            End If
        Next

        Return result

    End Function

End Class

''' <summary>
''' TS074 applies to a different set of record kinds and checks one amount field of the
''' current-month row, with no previous-month lookup.
''' </summary>
Public Class clsValidateGyomuCheckTS074

    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' The record kinds for TS074 differ from those used by TS072 and TS073.
        Dim arrAttributes() As String = {ShikibetsuBango.J411.ToString, ShikibetsuBango.J421.ToString, ShikibetsuBango.K411.ToString, ShikibetsuBango.K421.ToString}

        'レコード内での相関項目チェック①
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS074", arrAttributes, Nothing, Nothing) Then
            Return True
        End If

        '2024年4月改定以降のデータかチェックする
        If String.Compare(record.TeikyoDate, "202404") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        'サービス提供年月（当月）
        Dim GenGymJ As IEnumerable(Of String()) = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01"))

        '補足給付額・食事基準費用額（当月）
        Dim SafKyufukinShokujiKijunHiyogaku = GenGymJ(0)(11)

        Dim result As Boolean = True
        ' Field 11 is reported whenever gfnCtoInt converts it to 0; any nonzero result passes.
        If aclsValidateGyomuCheck.gfnCtoInt(SafKyufukinShokujiKijunHiyogaku) = 0 Then
            '行番号
            Dim i As Integer = aclsValidateGyomuCheck.gfnCtoInt(GenGymJ(0)(1))
            '項目定義情報
            Dim SafKyufukinShokujiKijunHiyogakuJ As String = aclsValidateGyomuCheck.gfnGetRecordName(GenGymJ(0))
            ' Column name of field 11, which the message reports as item number 12.
            Dim SafKyufukinShokujiKijunHiyogakuAttr As String = aclsValidateGyomuCheck.gfnGetColumnName(GenGymJ(0), 11)
            'エラー設定情報
            Dim errConfigList As ErrorConfigList = Nothing
            aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
            'エラーメッセージ
            Dim message As String = String.Format(errConfigList.TS074.ErrorInfo,
                                                   i, 12,
                                                   SafKyufukinShokujiKijunHiyogakuJ,
                                                   SafKyufukinShokujiKijunHiyogakuAttr,
                                                   SafKyufukinShokujiKijunHiyogaku)
            '履歴情報作成
            Dim arrValue() As String = {SafKyufukinShokujiKijunHiyogaku}

            ' At most one TS074 error is added per record, attached to the current-month row with
            ' the amount as its only history value.
            aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.TS074, GenGymJ(0), message, arrValue, Nothing)
            result = False
        End If

        Return result

    End Function

End Class
