' Two count-limit checks for the partial class clsValidateGyomuCheck. Each takes a monthly count
' and a year-month from the linked row whose field 3 is "01". It looks up a cap in the unit-count
' master for that month and records an error on the count field when the count is higher than the
' cap. Both return True when nothing is wrong, including when the record is out of scope, the
' count is zero, or no master row is found. PS88 derives one service-type code from the form type.
' PS90 either does one fixed-code lookup or tries several candidate codes, depending on the work
' mode.
Option Strict On

Partial Public Class clsValidateGyomuCheck
#Region "メンバー変数"

#End Region

    ''' <summary>
    ''' PS88特定疾患療養管理指導費（同一月４回以上算定）
    ''' </summary>
    ''' <param name="record">検証対象レコード</param>
    ''' <returns>エラーがある場合はFalse</returns>
    Private Function pfnCheckPS88(ByVal record As ConnectRecordInfo) As Boolean

        ' 処理に使用する関連レコードの種類を定数宣言から取得する
        Dim strReferenceRecordTypes() As String = {ShikibetsuBango.J611.ToString()}
        ' 算定回数保持用変数
        Dim KasanKaisu As Integer

        ' -------------------------------------------------------------------------------
        ' 値の妥当性検証処理を行う事により終了とする場合は、ここでメソッドを抜ける
        ' -------------------------------------------------------------------------------
        ' 処理対象レコードが検証対象となるレコードかを判定
        Dim _validateCriteriaRecordTypes() As String = {"0801", "1501", "1801"}
        ' A False result from the scope check ends the method with True, so out-of-scope records
        ' are treated as passing rather than failing.
        If pfnIsExecuteValidate(record, "PS88", strReferenceRecordTypes, _validateCriteriaRecordTypes, Nothing) = False Then
            Return True
        End If

        ' 1レコードのみのレコード条件が紐付いている場合
        Dim data As String() = record.ReferenceRecordDataList _
         .Where(Function(fields)
                    ' First needs at least one linked row whose field 3 is "01"; if there is none,
                    ' LINQ throws InvalidOperationException instead of returning Nothing.
                    Return String.Equals(fields(3), "01")
                End Function) _
         .First

        ' The year-month is kept as a string and later compared as text, e.g. "201903" against
        ' "201810".
        Dim SanteiYM = data(4)
        ' Field 57 is both the count read here and the field that psbAddErrorInfoSimple marks if
        ' the cap is exceeded.
        KasanKaisu = pfnCtoInt(data(57))

        ' -------------------------------------------------------------------------------
        ' 算定回数が０もしくは空の場合、検証は行わず終了とする
        ' -------------------------------------------------------------------------------
        If KasanKaisu = 0 Then
            Return True
        End If

        ' 介護保険高額介護サービス費算定：情報提供年月＞=2015年4月
        ' 介護保険特定入所者サービス費算定：情報提供年月>=2015年4月
        ' 保険外併用療養費算定：情報提供年月>=2015年4月
        ' 番号制度、保険者番号枝番 1,2,3であるか判定
        Dim strServiceShuruiCode As String = String.Empty
        ' The form type is read from the first linked row, which need not be the "01" row that
        ' supplied the count and month.
        Dim strHokenshaBangoEdaban As String = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First())

        ' The three cases match the three record types accepted by the scope check; any other
        ' value leaves the service code as String.Empty.
        Select Case strHokenshaBangoEdaban
            Case "0801" '介護保険高額介護サービス費
                strServiceShuruiCode = "31"
            Case "1501" '特定入所者サービス費
                strServiceShuruiCode = "34"
            Case "1801" '保険外併用療養費
                strServiceShuruiCode = "33"
        End Select

        ' クラス内でのエラー状態保持用変数
        Dim ErrFlg As Boolean = True

        ' 特定入所者サービス費で基準日以降でない場合、検証は行わない
        If String.Equals(strHokenshaBangoEdaban, "1501") Then
            ' For six-digit year-month strings, this comparison follows calendar order, so
            ' "200903" exits here while "200904" continues.
            If String.Compare(SanteiYM, "200904") < 0 Then
                Return True
            End If
        End If
        ' -------------------------------------------------------------------------------
        ' 検証/照会処理
        ' -------------------------------------------------------------------------------
        ' 単位数表マスタへアクセスし、レコード存在チェックを行う
        ' 1.サービス提供年月の月遅れ請求、過去の単位数の請求が把握できる
        ' 2.TM0029→FM0052(:_EFF_SEIKYU_JI1:)とFM0052(:_EFF_SEIKYU_JI2:)を取得する
        ' 3.2のrireki_noがより2に近い方を取得する
        Dim KasanKaisuMax As Integer
        ' The lambda narrows whatever rows the master lookup supplies for this service code, month
        ' and query key, so the result holds at most one row.
        Dim TaniSeikyu As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(strServiceShuruiCode, SanteiYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS88,
            Function(allResults As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow))
                ' Keeps rows whose kitaku_shien_kasan_kbn converts to 1 through 10, then takes the
                ' first by kind and item code, with the highest rireki_no winning. For example,
                ' two rows with the same codes and rireki_no 3 and 5 yield the rireki_no 5 row.
                Dim selects = allResults.Where(Function(seikyu) pfnCtoInt(seikyu.kitaku_shien_kasan_kbn) > 0 AndAlso pfnCtoInt(seikyu.kitaku_shien_kasan_kbn) < 11) _
                                        .OrderBy(Function(seikyu) seikyu.srv_kindcd) _
                                        .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                        .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                        .Take(1)
                Return selects.ToList()
            End Function)


        ' Stays False when the lookup finds no row, so a missing master entry never produces an
        ' error.
        Dim KasanKaisuInvalid As Boolean = False

        ' レコードがが取得されたならば
        If TaniSeikyu.Count > 0 Then
            ' Example: a cap of 3 with a count of 4 sets the flag; a count of 3 passes.
            KasanKaisuMax = pfnCtoInt(TaniSeikyu.First.santei_kaisu_seigen)

            ' 算定回数が単位数表上限回数を上回る場合、エラーとする
            If KasanKaisu > KasanKaisuMax Then
                KasanKaisuInvalid = True
            End If

        End If

        ' -------------------------------------------------------------------------------
        ' エラー情報出力・エラー項目色設定処理
        ' -------------------------------------------------------------------------------

        ' 物理上限回数を超えている場合
        If KasanKaisuInvalid = True Then

            ' Months before "201810" report PS88_01 and later months report PS88_02; both mark
            ' field 57 of the same row.
            If String.Compare(SanteiYM, "201810") < 0 Then
                ' 同一月に4回以上算定されている場合エラー
                psbAddErrorInfoSimple(ErrorConfigList.PS88_01, data, 57)
            Else
                ' 同一月に4回以上算定されている場合エラー
                psbAddErrorInfoSimple(ErrorConfigList.PS88_02, data, 57)
            End If

            ' This is the only place the result turns False, so an error entry and a False return
            ' always occur together.
            ErrFlg = False
        End If

        Return ErrFlg

    End Function

    ''' <summary>
    ''' PS90診療（同一月２回以上算定）
    ''' </summary>
    ''' <param name="record">検証対象レコード</param>
    ''' <returns>エラーがある場合はFalse</returns>
    Private Function pfnCheckPS90(ByVal record As ConnectRecordInfo) As Boolean

        ' 処理に使用する関連レコードの種類を定数宣言から取得する
        Dim strReferenceRecordTypes() As String = {ShikibetsuBango.J611.ToString(), ShikibetsuBango.K611.ToString()}
        ' 処理対象レコードが検証対象となるレコードかを判定
        Dim _validateCriteriaRecordTypes() As String = {"0501"}
        ' 処理対象レコードが存在確認対象となるレコードかを判定
        Dim _queryCriteriaRecordTypes() As String = {"0201", "0301", "0401", "0501"}

        ' 取得データ格納用変数
        Dim KasanKaisu As Integer               '算定回数（今回）

        ' -------------------------------------------------------------------------------
        ' 値の妥当性検証処理を行う事により終了とする場合は、ここでメソッドを抜ける
        ' -------------------------------------------------------------------------------
        ' 処理対象レコードが検証対象となるレコードかを判定
        If pfnIsExecuteValidate(record, "PS90", strReferenceRecordTypes, _validateCriteriaRecordTypes, _queryCriteriaRecordTypes) = False Then
            ' Unlike PS88, this check also passes a list of record types to be checked for
            ' existence.
            Return True
        End If

        ' 1レコードのみのレコード条件が紐付いている場合
        Dim data As String() = record.ReferenceRecordDataList _
         .Where(Function(fields) String.Equals(fields(3), "01")) _
         .First

        ' Field 37 holds the count here, and it is also the field marked on error.
        KasanKaisu = pfnCtoInt(data(37))

        ' 算定回数が０もしくは空の場合、検証は行わず終了とする
        If KasanKaisu = 0 Then
            Return True
        End If

        ' クラス内でのエラー状態保持用変数
        Dim ErrFlg As Boolean = True

        ' The month is read only after a non-zero count is confirmed; a zero count returns before
        ' this point.
        Dim SanteiYM = data(4)

        ' -------------------------------------------------------------------------------
        ' 検証処理
        ' -------------------------------------------------------------------------------
        ' 2024年4月以降の場合、検証は不要とする
        If String.Compare(SanteiYM, "202404") >= 0 Then
            ' From "202404" onward the check is skipped, e.g. "202403" is still validated but
            ' "202404" is not.
            Return True
        End If

        ' 初期値としてFalseを設定する - 関連付きレコードが確認できなかった場合は、これがセットされる
        Dim KasanKaisuInvalid As Boolean = False
        ' 作業種別（遠隔/訪問）を確認する
        If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
            ' 作業種別が遠隔なら

            ' 単位数表マスタへアクセスし、レコード存在チェックを行う
            ' 1.サービス提供年月の月遅れ請求、過去の単位数の請求が把握できる
            ' 2.TM0029→FM0052(:_EFF_SEIKYU_JI1:)とFM0052(:_EFF_SEIKYU_JI2:)を取得する
            ' 3.2のrireki_noがより2に近い方を取得する
            Dim strServiceShuruiCode As String = "23" '遠隔
            ' In remote mode, service code "23" is fixed and only rows with a non-empty
            ' home_renke_kasan_kbn are kept, reduced to one row by the same kind, item and
            ' newest-rireki_no ordering.
            Dim TaniSeikyu As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(strServiceShuruiCode, SanteiYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_J,
                Function(allResults As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow))
                    ' 訪問看護利用者に対する遠隔の精神訪問看護
                    '2024年6月の変更にて当加算は非表示とするため、不要なロジックとなる
                    ' 今後の保険区分の追加がもしなされた場合は考慮する必要あり
                    Return allResults.Where(Function(seikyu) String.IsNullOrEmpty(seikyu.home_renke_kasan_kbn) = False) _
                                     .OrderBy(Function(seikyu) seikyu.srv_kindcd) _
                                     .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                     .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                     .Take(1) _
                                     .ToList()
                End Function)

            ' レコードがが取得されたならば
            If TaniSeikyu.Count > 0 Then
                ' The count must be strictly greater than the cap to fail, so a count equal to the
                ' cap passes.
                Dim KasanKaisuMax = pfnCtoInt(TaniSeikyu.First.santei_kaisu_seigen)

                ' 算定回数が単位数表上限回数を上回る場合、エラーとする
                If KasanKaisu > KasanKaisuMax Then
                    KasanKaisuInvalid = True
                End If
            End If

        Else
            ' 作業種別が遠隔以外なら

            Dim KasanKaisuMax As Integer
            ' 実績種類により処理を分岐
            ' TM0023（訪問看護療養費 情報提供用テーブル）
            ' 初診が発生する可能性のある実績種類のみの調査により終了するが、
            ' 精神科訪問看護基本利用料Ⅰの実績種類が含まれないようになっている
            ' 介護医療院精神科は明細書全体にて除外となっているため、本チェックが発生する必要はない
            Dim ShubetsuWari() As String = {} '検索対象データを格納するための配列
            ' As in PS88, the form type comes from the first linked row. An unmatched type leaves
            ' the candidate array empty, so the loop does nothing and no error is raised.
            Dim strYoshikiShubetsuBango = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First())
            Select Case strYoshikiShubetsuBango
                Case "0201"
                    ShubetsuWari = {"21", "33", "42", "44"}
                Case "0301"
                    ShubetsuWari = {"61"}
                Case "0401"
                    ShubetsuWari = {"62"}
                Case "0501"
                    ShubetsuWari = {"63"}
            End Select

            ' Candidate codes are tried in array order, and the first one that returns a master
            ' row decides the cap. For example, for "0201", if "21" finds nothing but "33" does,
            ' then "33"'s cap applies and "42" and "44" are never queried.
            For Each itm In ShubetsuWari
                Dim TaniSeikyuHp As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceShuruiCode(itm, SanteiYM, clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PS90_K,
                    Function(allResults As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow))
                        ' 訪問看護利用者に対する遠隔の精神訪問看護
                        '2024年6月の変更にて当加算は非表示とするため、不要なロジックとなる
                        ' 今後の保険区分の追加がもしなされた場合は考慮する必要あり
                        Return allResults.Where(Function(seikyu) String.IsNullOrEmpty(seikyu.home_renke_kasan_kbn) = False) _
                                         .OrderBy(Function(seikyu) seikyu.srv_kindcd) _
                                         .ThenBy(Function(seikyu) seikyu.srv_komoku_cd) _
                                         .ThenByDescending(Function(seikyu) seikyu.rireki_no) _
                                         .Take(1) _
                                         .ToList()
                    End Function)

                'レコードがが取得されたならば
                If TaniSeikyuHp.Count > 0 Then
                    KasanKaisuMax = pfnCtoInt(TaniSeikyuHp.First.santei_kaisu_seigen)

                    ' 算定回数が単位数表上限回数を上回る場合、エラーとする
                    If KasanKaisu > KasanKaisuMax Then
                        KasanKaisuInvalid = True
                    End If
                    ' The loop stops once any row is found, even if the count is within that cap,
                    ' so later codes cannot override the decision.
                    Exit For
                End If

            Next
        End If

        ' -------------------------------------------------------------------------------
        ' エラー情報出力・エラー項目色設定処理
        ' -------------------------------------------------------------------------------

        ' 物理上限回数を超えている場合
        If KasanKaisuInvalid = True Then

            ' The error code depends on the month: before "201810" uses PS90_01, later uses
            ' PS90_02, and both mark field 37.
            If String.Compare(SanteiYM, "201810") < 0 Then
                ' 同一月に４回以上算定されている場合エラー
                psbAddErrorInfoSimple(ErrorConfigList.PS90_01, data, 37)
            Else
                ' 同一月に４回以上算定されている場合エラー
                psbAddErrorInfoSimple(ErrorConfigList.PS90_02, data, 37)
            End If
            ErrFlg = False

        End If

        ' Returns False only when an error was recorded above; every early exit returns True.
        Return ErrFlg
    End Function

End Class
