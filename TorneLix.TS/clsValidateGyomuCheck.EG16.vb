' Checks that, for forms whose record ID is J121, J131, J141, J221, K121, K122 or K221, the days
' billed per service kind in one form do not exceed the days in the service month. A single pass
' over the form's "03" rows looks up each service code in the unit-count master for its service
' date. It adds the row's day count to a base tally (kasan_taisho "1") or to an add-on tally
' (kasan_taisho "2"); in J mode it also fills a group tally for kinds 22, 41–46 and 32 add-ons.
' The totals are then compared with the month length taken from the first "01" row, and each
' excess adds an error through psbAddErrorInfo.
Option Strict On
Option Explicit On

Partial Public Class clsValidateGyomuCheck

    ' 【EG16】支給限度額チェック(様式２以外)
    Private Function pfnCheckEG16(ByVal record As ConnectRecordInfo) As Boolean

        ' チェック対象条件
        ' レコード情報ID ∈ {J121,J131,J141,J221,K121,K122,K221}
        If pfnIsExecuteValidate(record, "EG16", {ShikibetsuBango.J121.ToString,
                                                 ShikibetsuBango.J131.ToString,
                                                 ShikibetsuBango.J141.ToString,
                                                 ShikibetsuBango.J221.ToString,
                                                 ShikibetsuBango.K121.ToString,
                                                 ShikibetsuBango.K122.ToString,
                                                 ShikibetsuBango.K221.ToString}, Nothing, Nothing) = False Then
            ' When pfnIsExecuteValidate rejects the record, the check counts as passed and no
            ' error is added.
            Return True
        End If

        ' These are deferred LINQ queries over the same reference list, keyed on field 3 as the
        ' data kind, so each is filtered again every time it is enumerated or indexed.
        Dim CareMeisaiRecords = From fields In record.ReferenceRecordDataList '同一帳票内全レコードからデータ種別が"01"のもの
                                Where String.Equals(fields(3), "01")
        Dim SeikyuRecords = From fields In record.ReferenceRecordDataList     '同一帳票内全レコードからデータ種別が"03"のもの
                            Where String.Equals(fields(3), "03")
        Dim KetteiRecords = From fields In record.ReferenceRecordDataList     '同一帳票内全レコードからデータ種別が"04"のもの
                            Where String.Equals(fields(3), "04")

        ' Only kinds that appear in heiyouJ221 are later compared with the month length, so a kind
        ' with base days alone is never checked.
        Dim heiyou As New Dictionary(Of String, Integer)        'サービス種類コード別の日数集計
        Dim heiyouJ221 As New Dictionary(Of String, Integer)    'サービス種類コード別の日数集計（加算対象"2"）
        Dim heiyouGrp32 As Integer = 0        'サービス種類コードが"22","41"～"46"の日数集計
        Dim heiyouJ222 As Integer = 0         'サービス種類コード"32"（加算対象"2"）の日数集計
        ' Holds the first qualifying add-on row per kind, which the error is attached to.
        Dim hpRecords As New Dictionary(Of String, String())    'エラー情報の起点レコード（サービス種類コード毎の最初に登場するレコード）を格納する物
        Dim hpRecords32 As New List(Of String()) 'エラー情報の起点レコードを格納する物（グループ用）
        Dim serviceC32 As New Dictionary(Of String, Boolean)    'グループ判定用
        Dim sd As String                    ' サービス提供日を格納する変数
        Dim donichi As Integer

        For Each fields As String() In SeikyuRecords
            Dim serviceCode As String = fields(8)   ' サービスコードを格納
            ' The service code in field 8 must have at least two characters, or Substring throws.
            Dim sc As String = serviceCode.Substring(0, 2)    ' サービス種類コードの上２桁を格納
            sd = fields(4)                      ' サービス提供日を格納
            donichi = pfnCtoInt(fields(10))      ' 日数を格納

            ' The flag is computed once per kind and cached. For J121 it is True when any "04" row
            ' has 1 in fields 9 and 10 and a field-8 code starting 41–46. That test ignores sc, so
            ' every kind gets the same value, and either all "03" rows are skipped or none are.
            If Not serviceC32.ContainsKey(sc) Then
                If String.Equals(record.ChangeInfoId, ShikibetsuBango.J121.ToString) Then
                    serviceC32(sc) = KetteiRecords.Any(Function(a)
                                                           Return String.Equals(a(3), "04") AndAlso
                                                           a.Length >= 11 AndAlso String.Equals(pfnCtoInt(a(10)), 1) AndAlso
                                                           String.Equals(pfnCtoInt(a(9)), 1) AndAlso
                                                           pfnCtoInt(a(8).Substring(0, 2)) >= 41 AndAlso
                                                           pfnCtoInt(a(8).Substring(0, 2)) <= 46
                                                       End Function)
                Else
                    serviceC32(sc) = False
                End If
            End If

            ' Flagged kinds stay out of every tally and so never produce an error.
            If serviceC32(sc) Then Continue For

            ' J mode reads the J master tables and has a group check; every other mode reads the K
            ' tables.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then

                ' The master rows are those effective on date sd. Enumerable.All returns True on
                ' an empty list, so each test below is guarded by Count > 0, and a code with no
                ' effective rows adds nothing.
                Dim TanisuhyoMasterJ As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) =
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(serviceCode, sd)

                If TanisuhyoMasterJ.Count > 0 Then

                    If TanisuhyoMasterJ.All(Function(seikyu)
                                                Return String.Equals(seikyu.kasan_taisho, "1")
                                            End Function) Then

                        If Not heiyou.ContainsKey(sc) Then
                            heiyou(sc) = 0
                        End If

                        heiyou(sc) += donichi
                    End If

                End If

                ' Base days for kinds 22 and 41–46 are counted twice: a kind-41 row with 5 days
                ' adds 5 to heiyou("41") and 5 to heiyouGrp32.
                If New String() {"22", "41", "42", "43", "44", "45", "46"}.Contains(sc) Then

                    If TanisuhyoMasterJ.Count > 0 Then
                        If TanisuhyoMasterJ.All(Function(seikyu)
                                                    Return String.Equals(seikyu.kasan_taisho, "1")
                                                End Function) Then
                            heiyouGrp32 += donichi
                        End If
                    End If

                End If

                ' The distinct decision codes of the matched rows are each checked below for an
                ' effective kettei master row.
                Dim servicekind32 As List(Of String) =
                        TanisuhyoMasterJ.Select(Function(seikyu) seikyu.shikyu_kettei_srv_cd).Distinct().ToList()

                If TanisuhyoMasterJ.Count > 0 Then

                    ' Adds days only when every matched row is a 22 or 32 add-on with kasan_taisho
                    ' "2" and a positive nyuin_gaihaku_kasan_kbn.
                    If TanisuhyoMasterJ.All(
                        Function(seikyu)
                            Return seikyu.shikyu_kettei_srv_cd.Length >= 2 AndAlso
                                   New String() {"22", "32"}.Contains(seikyu.shikyu_kettei_srv_cd.Substring(0, 2)) AndAlso
                                   String.Equals(seikyu.kasan_taisho, "2") AndAlso
                                  pfnCtoInt(seikyu.nyuin_gaihaku_kasan_kbn) > 0
                        End Function) Then

                        ' The flag starts True and ends False at the first decision code with no
                        ' kettei row. The list cannot be empty here because Count > 0.
                        Dim allKetteiFound As Boolean = True
                        For Each Tani_ketteiR As String In servicekind32
                            Dim TanisuhyoMasterJ1 As List(Of dstTanisuhyoMaster.tani_cnt_ketteiRow) =
                                clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(Tani_ketteiR, sd)

                            allKetteiFound = TanisuhyoMasterJ1.Select(Function(a) a).Any()

                            If allKetteiFound = False Then
                                Exit For
                            End If
                        Next

                        If allKetteiFound Then
                            If Not heiyouJ221.ContainsKey(sc) Then
                                heiyouJ221(sc) = 0
                            End If

                            heiyouJ221(sc) += donichi

                            'ＯＣＲエラー起点レコードを格納
                            If Not hpRecords.ContainsKey(sc) Then
                                ' Only the first qualifying row per kind is kept.
                                hpRecords(sc) = fields
                            End If
                        End If
                    End If
                End If

                If TanisuhyoMasterJ.Count > 0 Then

                    ' A row can meet both this test and the one above (code 32, kasan_taisho "2",
                    ' positive nyuin_gaihaku_kasan_kbn, donichi flag "2"), and then its days go to
                    ' both heiyouJ221 and heiyouJ222.
                    If TanisuhyoMasterJ.All(
                        Function(seikyu)
                            Return seikyu.shikyu_kettei_srv_cd.Length >= 2 AndAlso
                                       String.Equals(seikyu.shikyu_kettei_srv_cd.Substring(0, 2), "32") AndAlso
                                       String.Equals(seikyu.kasan_taisho, "2") AndAlso
                                       String.Equals(seikyu.donichi_etc_day_shien_add, "2")
                        End Function) Then

                        Dim allKetteiFound As Boolean = True

                        For Each Tani_ketteiR As String In servicekind32

                            Dim TanisuhyoMasterJ1 As List(Of dstTanisuhyoMaster.tani_cnt_ketteiRow) =
                            clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceCode(Tani_ketteiR, sd)

                            allKetteiFound = TanisuhyoMasterJ1.Select(Function(a) a).Any()

                            If allKetteiFound = False Then
                                Exit For
                            End If
                        Next

                        If allKetteiFound Then
                            heiyouJ222 += donichi

                            ' Every qualifying row is appended, but only the first one is used for
                            ' the error.
                            hpRecords32.Add(fields)
                        End If
                    End If
                End If

            Else
                ' In K mode, base days are counted in the same way. Add-ons are limited to kind 71
                ' and need no kettei lookup.
                Dim TanisuhyoMasterK As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) =
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(serviceCode, sd)

                If TanisuhyoMasterK.Count > 0 Then

                    If TanisuhyoMasterK.All(Function(seikyu)
                                                Return String.Equals(seikyu.kasan_taisho, "1")
                                            End Function) Then

                        If Not heiyou.ContainsKey(sc) Then
                            heiyou(sc) = 0
                        End If

                        heiyou(sc) += donichi
                    End If
                End If

                If TanisuhyoMasterK.Count > 0 Then

                    If TanisuhyoMasterK.All(Function(seikyu)
                                                Return seikyu.shikyu_kettei_srv_cd.Length >= 2 AndAlso
                                                       New String() {"71"}.Contains(seikyu.shikyu_kettei_srv_cd.Substring(0, 2)) AndAlso
                                                       String.Equals(seikyu.kasan_taisho, "2") AndAlso
                                                       pfnCtoInt(seikyu.nyuin_gaihaku_kasan_kbn) > 0
                                            End Function) Then
                        If Not heiyouJ221.ContainsKey(sc) Then
                            heiyouJ221(sc) = 0
                        End If

                        heiyouJ221(sc) += donichi

                        ' ＯＣＲエラー起点レコードを格納
                        If Not hpRecords.ContainsKey(sc) Then
                            hpRecords(sc) = fields
                        End If
                    End If
                End If

            End If

        Next

        ' The form must hold at least one "01" row, whose field 4 gives the service month.
        Dim sYMD As String = CareMeisaiRecords(0)(4)        'サービス年月を取得
        Dim maxinday As Integer = pfnGetDaysInMonth(sYMD)

        Dim jflag As Boolean = True ' 当関数の判定結果
        Dim Total As Integer = 0

        ' In J mode, each add-on kind is checked on its own first, then the group total.
        If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
            For Each key As String In heiyouJ221.Keys
                If serviceC32.ContainsKey(key) AndAlso serviceC32(key) = False Then
                    ' A kind with add-on days but no base days is counted from zero.
                    If Not heiyou.ContainsKey(key) Then
                        heiyou(key) = 0
                    End If

                    ' For example, in a 31-day month with heiyou("32") = 20 and heiyouJ221("32") =
                    ' 14, Total is 34 and EG16_01 is raised with "34".
                    Total = heiyou(key) + heiyouJ221(key)
                    If Total > maxinday AndAlso hpRecords.ContainsKey(key) Then
                        Dim msg As String = String.Format(ErrorConfigList.EG16_01.ErrorInfo, Total.ToString) ' 1行エラーメッセージの置換
                        psbAddErrorInfo(ErrorConfigList.EG16_01, hpRecords(key), msg, {Total.ToString}, Nothing)
                        jflag = False
                    End If
                End If
            Next

            ' The group check runs only if an unflagged kind-32 row was seen. For example,
            ' heiyouGrp32 = 18 plus heiyouJ222 = 13 gives 31, which exceeds a 30-day month and
            ' raises EG16_03.
            If serviceC32.ContainsKey("32") AndAlso serviceC32("32") = False Then
                Total = heiyouGrp32 + heiyouJ222

                If Total > maxinday AndAlso hpRecords32.Count > 0 Then
                    Dim msg As String = String.Format(ErrorConfigList.EG16_03.ErrorInfo, Total.ToString)
                    psbAddErrorInfo(ErrorConfigList.EG16_03, hpRecords32.First(), msg, {Total.ToString}, Nothing)

                    jflag = False
                End If
            End If

        Else
            ' K mode uses the same per-kind sum as J mode but reports EG16_04.
            For Each key As String In heiyouJ221.Keys
                If Not heiyou.ContainsKey(key) Then
                    heiyou(key) = 0
                End If

                Total = heiyou(key) + heiyouJ221(key)
                If Total > maxinday AndAlso hpRecords.ContainsKey(key) Then
                    Dim msg As String = String.Format(ErrorConfigList.EG16_04.ErrorInfo, Total.ToString)
                    psbAddErrorInfo(ErrorConfigList.EG16_04, hpRecords(key), msg, {Total.ToString}, Nothing)
                    jflag = False
                End If
            Next
        End If

        ' Every exceeding kind is reported before returning, and any one error makes the result
        ' False.
        Return jflag
    End Function

End Class
