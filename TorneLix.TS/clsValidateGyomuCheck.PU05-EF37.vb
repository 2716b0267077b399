' Runs a set of rule checks on one ConnectRecordInfo. Each check is a private Boolean function
' that returns True when the record passes or the rule does not apply, and False after it has
' logged at least one error. Each check first asks pfnIsExecuteValidate whether it applies. It
' then picks rows of ReferenceRecordDataList by the code at index 3 ("01", "02" or "03") and reads
' the value at index 4 of the chosen row as shinryoYM. Master rows fetched through
' clsTanisuhyoMaster decide whether a row breaks the rule. Failures are recorded with
' psbAddErrorInfo or psbAddErrorInfoSimple using entries of ErrorConfigList. The functions keep
' only locals, so their call order does not matter to one another.
Option Strict On

Imports TSLibrary.Utility
Imports Utility.Constants
Imports Utility.MessageUtility
Imports Validate.clsCommonConst
Imports Validate.clsValidateCheckUtility
Imports Validate.clsValidateCommon
Imports TorneLix.TS.Constants
Imports TorneLix.TS.InputDataLibrary

''' <summary>
''' レセプト電算 業務チェックモジュール
''' </summary>
Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' PU05 counts record-type "02" rows whose index-37 value is "2" or "3". It fails when that
    ''' count exceeds the limit on the single master row chosen for service code "53" and the month
    ''' of the "01" row. The "01" row is taken with First, so a record without one throws
    ''' InvalidOperationException rather than returning.
    ''' </summary>
    Private Function pfnCheckPU05(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1、項目=[21]に表示あり
        Dim listShikibetsu As String() = {ShikibetsuBango.J611.ToString()}
        Dim listInsShisetsuCode As String() = {"2001"}
        ' The list {"2001"} is passed along with the identifier list. When pfnIsExecuteValidate
        ' returns False, the check is skipped and counts as passed.
        If pfnIsExecuteValidate(record, "PU05", listShikibetsu, listInsShisetsuCode) = False Then
            Return True
        End If

        '点数計算対象の診療年月（入院）を取得
        Dim jil1Data As String() = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).First
        ' The month used for the master lookup, and for choosing between PU05_01 and PU05_02,
        ' comes from the "01" row, not from the counted rows.
        Dim shinryoYM As String = jil1Data(4)

        ' This query is lazy and is only run when JIL3Cnt is computed.
        Dim jil3Data As IEnumerable(Of String()) = record.ReferenceRecordDataList.
        Where(Function(fields) String.Equals(fields(3), "02"))

        '②ID-JIL3、項目=[38]が「2」または「3」のレコードが複数
        Dim JIL3Cnt As Integer = jil3Data.Where(Function(meisai) New String() {"2", "3"}.Contains(meisai(37))).Count

        ' Example: "02" rows with "1", "2", "3" and "3" at index 37 give JIL3Cnt 3. A count of
        ' zero means no master lookup is made at all.
        If JIL3Cnt = 0 Then
            Return True
        End If

        Dim ServiceCode As String = "53"    '統括使用時サービスコード
        Dim retb As Boolean = True
        ' isOutOfLimit stays False when the lookup returns nothing, so an empty master result
        ' never raises a PU05 error.
        Dim isOutOfLimit As Boolean = False

        '③該当サービス項目に設定されている「算定上限回数」>1 ("2"含む))
        Dim taniResult As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
        ' DBから対応するサービス情報を取得
        taniResult = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(ServiceCode, shinryoYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PU05, Function(allResults)
                                                                                                                                                                     ' 必要な項目のみを選択
                                                                                                                                                                     Return allResults.
                                                                                                                                                                         Where(Function(seikyu) New String() {"2", "3"}.Contains(seikyu.taiken_riyo_syubetsu)).
                                                                                                                                                                         OrderBy(Function(seikyu) seikyu.srv_kindcd).
                                                                                                                                                                         ThenBy(Function(seikyu) seikyu.srv_komoku_cd).
                                                                                                                                                                         ThenByDescending(Function(seikyu) seikyu.rireki_no).
                                                                                                                                                                         Take(1).
                                                                                                                                                                         ToList
                                                                                                                                                                 End Function)

        ' The selector keeps rows whose taiken_riyo_syubetsu is "2" or "3". It sorts them by
        ' srv_kindcd, srv_komoku_cd and then rireki_no descending, and takes one. So taniResult
        ' holds zero or one row: the highest rireki_no of the first service item in that order.
        If taniResult.Count > 0 Then
            ' The test is strict greater-than. With santei_kaisu_seigen "2", two counted rows pass
            ' and three fail.
            If JIL3Cnt > pfnCtoInt(taniResult.First().santei_kaisu_seigen) Then
                isOutOfLimit = True
            End If
        End If

        If isOutOfLimit Then
            ' Months that sort before "201810" are reported with PU05_01 and all others with
            ' PU05_02. In both cases the count fills the template placeholder and is also passed
            ' as the only element of the argument array.
            If (String.Compare(shinryoYM, "201810") < 0) Then
                Dim errInfo As String = String.Format(Me.ErrorConfigList.PU05_01.ErrorInfo, JIL3Cnt.ToString)
                ' The error is attached to the "01" row, not to any of the counted "02" rows.
                psbAddErrorInfo(Me.ErrorConfigList.PU05_01, jil1Data, errInfo, {JIL3Cnt.ToString})
            Else
                Dim errInfo As String = String.Format(Me.ErrorConfigList.PU05_02.ErrorInfo, JIL3Cnt.ToString)
                psbAddErrorInfo(Me.ErrorConfigList.PU05_02, jil1Data, errInfo, {JIL3Cnt.ToString})
            End If
            retb = False
        End If

        Return retb
    End Function

    ''' <summary>
    ''' EF31 groups record-type "03" rows by the value at index 7. Within each group it counts rows
    ''' whose service code at index 8 has a master row with sd_shoshin_flag "01" or "05" for that
    ''' row's month. A group with more than one such row raises one EF31 error.
    ''' </summary>
    Private Function pfnCheckEF31(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1-1または2に表示あり かつ

        Dim listShikibetsu As String() = {ShikibetsuBango.J312.ToString(), ShikibetsuBango.J321.ToString()}

        If pfnIsExecuteValidate(record, "EF31", listShikibetsu) = False Then
            Return True
        End If

        '②ID-JIL3-2または3 かつ
        '③項目[8](症状詳記コード)が重複（実施年月日の差異は考慮しない）

        Dim jil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03")).GroupBy(Function(row) row(7))
        ' retB turns False once any group fails, but later groups are still checked, so one call
        ' can add several EF31 errors.
        Dim retB As Boolean = True

        ' 同一症状詳記コードを持つレセプトが複数存在するか検査
        For Each grpBy In jil3Data
            Dim dupCount As Integer = 0
            Dim dupRow As String() = Nothing
            ' dupRow ends as the last matching row of the group, and the error is attached to it.
            ' Example: a group of three rows where the first and third match gives dupCount 2 and
            ' reports the third row.
            For Each fields In grpBy

                '診療年月はJIL3レコードから取得する。
                Dim shinryoYM As String = fields(4)
                ' 2018/04より以前の診療年月は当チェックの対象外
                If String.Compare(shinryoYM, "201804") < 0 Then
                    ' A row whose month sorts before "201804" ends the whole check with True at
                    ' once. Groups not yet visited go unchecked, and the result is True even if an
                    ' earlier group already called psbAddErrorInfo.
                    Return True
                End If

                Dim taniData As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                ' DBから対応するサービス情報を取得
                taniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(fields(8), shinryoYM)

                ' One matching master row is enough; Count > 0 on the filtered list acts only as
                ' an existence test.
                Dim srcCodes = {"01", "05"}
                If taniData.
                        Where(Function(seikyu) srcCodes.Contains(seikyu.sd_shoshin_flag)).
                        Count > 0 Then

                    dupCount += 1
                    dupRow = fields
                End If

            Next

            If dupCount > 1 Then
                ' dupCount goes to String.Format as an Integer and to the argument array as text.
                Dim errInfo As String = String.Format(Me.ErrorConfigList.EF31.ErrorInfo, dupCount)
                psbAddErrorInfo(Me.ErrorConfigList.EF31, dupRow, errInfo, {dupCount.ToString})
                retB = False
            End If
        Next grpBy

        Return retB
    End Function

    ''' <summary>
    ''' EF32 mirrors EF31 but tests sd_saishin_flag against "02" and "06" and reports through the
    ''' EF32 configuration.
    ''' </summary>
    Private Function pfnCheckEF32(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1-1または2に表示あり かつ

        Dim listShikibetsu As String() = {ShikibetsuBango.J312.ToString(), ShikibetsuBango.J321.ToString()}

        If pfnIsExecuteValidate(record, "EF32", listShikibetsu) = False Then
            Return True
        End If

        '②ID-JIL3-2または3 かつ
        '③項目[8](症状詳記コード)が重複（実施年月日の差異は考慮しない）

        Dim jil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03")).GroupBy(Function(row) row(7))
        Dim retB As Boolean = True

        ' 同一症状詳記コードを持つレセプトが複数存在するか検査
        For Each grpBy In jil3Data
            Dim dupCount As Integer = 0
            Dim dupRow As String() = Nothing
            For Each fields In grpBy

                '診療年月はJIL3レコードから取得する。
                Dim shinryoYM As String = fields(4)
                ' 2018/04より以前の診療年月は当チェックの対象外
                If String.Compare(shinryoYM, "201804") < 0 Then
                    ' Same early exit as in EF31: any row before "201804" returns True and skips
                    ' the remaining groups.
                    Return True
                End If

                Dim taniData As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                ' DBから対応するサービス情報を取得
                taniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(fields(8), shinryoYM)

                Dim srcCodes = {"02", "06"}
                If taniData.
                        Where(Function(seikyu) srcCodes.Contains(seikyu.sd_saishin_flag)).
                        Count > 0 Then

                    dupCount += 1
                    dupRow = fields
                End If

            Next

            If dupCount > 1 Then
                Dim errInfo As String = String.Format(Me.ErrorConfigList.EF32.ErrorInfo, dupCount)
                psbAddErrorInfo(Me.ErrorConfigList.EF32, dupRow, errInfo, {dupCount.ToString})
                retB = False
            End If
        Next grpBy

        Return retB
    End Function

    ''' <summary>
    ''' EF33 follows the EF31 grouping and counting with its own identifier list. It uses
    ''' GetEffectiveSeikyuRecordsKByServiceCode, whose rows are tani_cnt_hpshisetsu_seikyuRow, and
    ''' tests sd_shoshin_flag against "01" and "05".
    ''' </summary>
    Private Function pfnCheckEF33(ByVal record As ConnectRecordInfo) As Boolean
        '①票=KIL1-1または15に表示あり かつ
        Dim listShikibetsu As String() = {ShikibetsuBango.K311.ToString(), ShikibetsuBango.K321.ToString()}
        If pfnIsExecuteValidate(record, "EF33", listShikibetsu) = False Then
            Return True
        End If

        '②票=KIL3-2または3 かつ
        '③眼科レセプトコメント＝症状詳記コードで、眼科のコメント付表に基づきレセプトに記録されたもの
        Dim kil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03")).GroupBy(Function(row) row(7))
        Dim retB As Boolean = True

        For Each grpBy In kil3Data
            Dim dupCount As Integer = 0
            Dim dupRow As String() = Nothing
            For Each fields In grpBy

                '診療年月はKIL3レコードから取得する。
                Dim shinryoYM As String = fields(4)
                ' 2018/04より以前の診療年月は当チェックの対象外
                If String.Compare(shinryoYM, "201804") < 0 Then
                    ' As in EF31, an early month returns True immediately for the whole record,
                    ' not just for this group.
                    Return True
                End If

                '単位数ファイルをチェック	    別表Ⅲ時間数、診療年月の時間数が最も後に設定されているサービス項目を取得し、その情報を参照する。
                Dim taniData As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)
                ' DBから対応するサービス情報を取得
                taniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(fields(8), shinryoYM)

                '該当サービス項目の「初診時算定区分フラグ」= 該当
                Dim srcCodes = {"01", "05"}
                If taniData.
                        Where(Function(seikyu) srcCodes.Contains(seikyu.sd_shoshin_flag)).
                        Count > 0 Then

                    dupCount += 1
                    dupRow = fields
                End If

            Next

            If dupCount > 1 Then
                Dim errInfo As String = String.Format(Me.ErrorConfigList.EF33.ErrorInfo, dupCount)
                psbAddErrorInfo(Me.ErrorConfigList.EF33, dupRow, errInfo, {dupCount.ToString})
                retB = False
            End If
        Next grpBy

        Return retB
    End Function


    ''' <summary>
    ''' EF34 is EF33 with sd_saishin_flag tested against "02" and "06" and errors reported through
    ''' EF34.
    ''' </summary>
    Private Function pfnCheckEF34(ByVal record As ConnectRecordInfo) As Boolean
        '①票=KIL1-1または15に表示あり かつ
        Dim listShikibetsu As String() = {ShikibetsuBango.K311.ToString(), ShikibetsuBango.K321.ToString()}
        If pfnIsExecuteValidate(record, "EF34", listShikibetsu) = False Then
            Return True
        End If

        '②票=KIL3-2または3 かつ
        '③眼科レセプトコメント＝症状詳記コードで、眼科のコメント付表に基づきレセプトに記録されたもの
        Dim kil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03")).GroupBy(Function(row) row(7))
        Dim retB As Boolean = True

        For Each grpBy In kil3Data
            Dim dupCount As Integer = 0
            Dim dupRow As String() = Nothing
            For Each fields In grpBy

                '診療年月はKIL3レコードから取得する。
                Dim shinryoYM As String = fields(4)
                ' 2018/04より以前の診療年月は当チェックの対象外
                If String.Compare(shinryoYM, "201804") < 0 Then
                    Return True
                End If

                '単位数ファイルをチェック	    別表Ⅲ時間数、診療年月の時間数が最も後に設定されているサービス項目を取得し、その情報を参照する。
                Dim taniData As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)
                ' DBから対応するサービス情報を取得
                taniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(fields(8), shinryoYM)

                '該当サービス項目の「再診時算定区分フラグ」= 該当
                Dim srcCodes = {"02", "06"}
                If taniData.
                        Where(Function(seikyu) srcCodes.Contains(seikyu.sd_saishin_flag)).
                        Count > 0 Then

                    dupCount += 1
                    dupRow = fields
                End If

            Next

            If dupCount > 1 Then
                Dim errInfo As String = String.Format(Me.ErrorConfigList.EF34.ErrorInfo, dupCount)
                psbAddErrorInfo(Me.ErrorConfigList.EF34, dupRow, errInfo, {dupCount.ToString})
                retB = False
            End If
        Next grpBy

        Return retB
    End Function

    ''' <summary>
    ''' EF35 checks each record-type "03" row on its own, without grouping. A row gets an EF35 error
    ''' marked at index 9 when its service code starts with one of five prefixes, every one of its
    ''' master rows carries shuro_iko_shien_taisei_kasan "2", and its value at index 9 exceeds 6000.
    ''' </summary>
    Private Function pfnCheckEF35(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1-1～6に表示あり かつ
        Dim listShikibetsu As String() = {
            ShikibetsuBango.J121.ToString(),
            ShikibetsuBango.J131.ToString(),
            ShikibetsuBango.J141.ToString(),
            ShikibetsuBango.J221.ToString()
        }
        If pfnIsExecuteValidate(record, "EF35", listShikibetsu) = False Then
            Return True
        End If

        'ID-JIL3-3	診療年月が2018年4月～2021年3月	 	
        'サービスコード上2桁=22、41、42、45、46	 	
        '項目[14]～[45]=2（処遇改善（Ⅰ）	に該当）である	 	
        '項目[8]（症状詳記コード）に係る診療年月の単位数テーブルにより、当該項目で算定される回数＞6000である	
        Dim retB As Boolean = True

        For Each fields In record.ReferenceRecordDataList.
                Where(Function(r) String.Equals(r(3), "03"))

            Dim shinryoYM As String = fields(4)

            ' 診療年月が2018/04～2021/03以外の場合はチェック対象外
            If String.Compare(shinryoYM, "201804") < 0 OrElse String.Compare(shinryoYM, "202104") >= 0 Then
                ' The window is half open: months sorting from "201804" up to, but not including,
                ' "202104" are checked. A row outside it returns True and stops the scan of the
                ' remaining rows, whatever errors earlier rows added.
                Return True
            End If

            Dim srvcd As String = fields(8)

            ' Substring(0, 2) throws ArgumentOutOfRangeException if the code at index 8 has fewer
            ' than two characters.
            Dim srvcode As String = srvcd.Substring(0, 2)
            If New String() {"22", "41", "42", "45", "46"}.Contains(srvcode) Then
                ' 対応する単位数レコードを全件取得
                Dim seikyuInfo As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
                ' This uses GetSeikyuRecordsGroupJ instead of the Effective lookups above, and
                ' every row it returns is tested below, not just one.
                seikyuInfo = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(srvcd, shinryoYM)


                ' The Count > 0 guard is needed because All returns True on an empty list; without
                ' it, a service code with no master rows would fall through to the 6000 test.
                If seikyuInfo.Count > 0 AndAlso
                    seikyuInfo.
                        All(Function(seikyu) String.Equals(seikyu.shuro_iko_shien_taisei_kasan, "2")) Then

                    Dim matched As Boolean = False
                    ' Example: 6001 at index 9 raises the error and 6000 does not. Each qualifying
                    ' row is reported separately.
                    If pfnCtoInt(fields(9)) > 6000 Then
                        matched = True
                    End If

                    If (matched) Then
                        psbAddErrorInfoSimple(Me.ErrorConfigList.EF35, fields, 9)
                        retB = False
                    End If
                End If

            End If

        Next

        Return retB
    End Function

    ''' <summary>
    ''' EF36 applies when some record-type "02" row has "1" at index 37. It fails each such row
    ''' whose month yields no master row for service code "53" under the RIYOU_1 query key and query
    ''' pair.
    ''' </summary>
    Private Function pfnCheckEF36(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1、項目=[21]に表示あり かつ
        Dim listShikibetsu As String() = {ShikibetsuBango.J611.ToString()}
        Dim listInsShisetsuCode As String() = {"2001"}
        If pfnIsExecuteValidate(record, "EF36", listShikibetsu, listInsShisetsuCode) = False Then
            Return True
        End If

        '②ID-JIL3-2 かつ
        '項目[38]=「1」のレコードがある	
        Dim jil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "02"))
        ' This decides whether the check runs. The loop below visits only rows with "1" at
        ' index 37.
        If jil3Data.Where(Function(meisai) String.Equals(meisai(37), "1")).Count = 0 Then
            Return True
        End If

        '③該当レコード 項目[5]（診療年月）に係る単位数マスタの該当サービスに設定されている「回数集計における控除項目選択」= 4(控除なし)、1～9、B、C、または、
        '「片肺ロボット支援手術の実施有無」= Onである
        Dim retB As Boolean = True

        ' Only record-type "02" rows with "1" at index 37 are visited. Each such row
        ' gets its own error when the lookup is empty.
        For Each fields In jil3Data.Where(Function(meisai) String.Equals(meisai(37), "1"))

            Dim shinryoYM As String = fields(4)

            ' 2018/04より以前の診療年月は当チェックの対象外
            If String.Compare(shinryoYM, "201804") < 0 Then
                ' A row before "201804" returns True and stops, so rows after it are never looked
                ' at.
                Return True
            End If

            ' 統括時使用サービス
            ' 診療年月はJIL-3から取得
            Dim currentTaniData As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            ' The service code and both query constants are fixed, so the result varies only with
            ' shinryoYM. Rows sharing a month get the same answer and, when it is empty, each of
            ' them gets an error.
            currentTaniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                "53",
                shinryoYM,
                clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1,
                clsTanisuhyoMaster.QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_1)
            '   単位数マスタの「短期滞在の実施有無」= On の場合対象

            ' 対応するレコードが存在していなかった場合、エラーとしてマーク
            If currentTaniData.Count = 0 Then
                psbAddErrorInfoSimple(Me.ErrorConfigList.EF36, fields, 37)
                retB = False
            End If

        Next
        Return retB
    End Function

    ''' <summary>
    ''' EF37 mirrors EF36 with "4" at index 37, the RIYOU_2 query key and query pair, and the EF37
    ''' configuration.
    ''' </summary>
    Private Function pfnCheckEF37(ByVal record As ConnectRecordInfo) As Boolean
        '①ID-JIL1、項目=[21]に表示あり かつ
        Dim listShikibetsu As String() = {ShikibetsuBango.J611.ToString()}
        Dim listInsShisetsuCode As String() = {"2001"}
        If pfnIsExecuteValidate(record, "EF37", listShikibetsu, listInsShisetsuCode) = False Then
            Return True
        End If

        '②ID-JIL3-2 かつ
        '項目[38]=「4」のレコードがある	
        Dim jil3Data = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "02"))
        ' jil3Data is a lazy query, so this filter runs here and again in the loop below.
        If jil3Data.Where(Function(meisai) String.Equals(meisai(37), "4")).Count = 0 Then
            Return True
        End If

        '③該当レコード 項目[5]（診療年月）に係る単位数マスタの該当サービスに設定されている「回数集計における控除項目選択」= 4(控除なし)、1～9、B、C、または、
        '「片肺ロボット支援手術の実施有無」= Onである
        Dim retB As Boolean = True

        For Each fields In jil3Data.Where(Function(meisai) String.Equals(meisai(37), "4"))

            Dim shinryoYM As String = fields(4)

            ' 2018/04より以前の診療年月は当チェックの対象外
            If String.Compare(shinryoYM, "201804") < 0 Then
                ' As in EF36, an early month ends the check with True for the whole record.
                Return True
            End If

            ' 統括時使用サービス
            ' 診療年月はJIL-3から取得
            Dim currentTaniData As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)
            ' Only shinryoYM changes between calls, so rows in the same month repeat the same
            ' lookup.
            currentTaniData = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                "53",
                shinryoYM,
                clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2,
                clsTanisuhyoMaster.QUERY_TANISUHYO_TOTSUGO_TAIKEN_RIYOU_2)
            '   単位数マスタの「短期滞在の実施有無」= On の場合対象

            ' 対応するレコードが存在していなかった場合、エラーとしてマーク
            If currentTaniData.Count = 0 Then
                ' As in EF36, every row with "4" at index 37 in a month with no master
                ' match records its own error.
                psbAddErrorInfoSimple(Me.ErrorConfigList.EF37, fields, 37)
                retB = False
            End If

        Next
        ' True only when every visited row found at least one master row.
        Return retB

    End Function
End Class
