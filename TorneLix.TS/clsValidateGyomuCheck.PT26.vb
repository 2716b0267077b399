' Checks a record under rule PT26 by comparing the count limit in its "01" reference row (field
' 49) with the limit held in the unit-count master, and records an error when the record's limit
' is larger. The change's work mode decides the search: J mode derives one service type code from
' the form type number, while other modes try a fixed list of service codes until one yields a
' row. Each master lookup receives a lambda that filters and orders the effective rows and keeps
' at most one. The error configuration depends on whether the treatment year-month falls before a
' cut-off.
Partial Public Class clsValidateGyomuCheck

    ''' <summary>
    ''' Returns True when the check does not apply or passes, and False only after an error has been
    ''' added; the "01" row is taken with First(), so a record without such a row makes this method
    ''' throw.
    ''' </summary>
    Private Function pfnCheckPT26(ByVal record As ConnectRecordInfo) As Boolean
        '実行可否のチェック
        Dim workKeyList = New String() _
                          {ShikibetsuBango.J611.ToString,
                           ShikibetsuBango.K611.ToString}
        Dim yoshikiTypeList = New String() {
                                            "0801",
                                            "0901",
                                            "1501",
                                            "1801"
                                           }
        Dim supportTypeList = New String() _
                              {"0101"}
        ' pfnIsExecuteValidate receives the work keys, form types and support type above and
        ' decides whether PT26 runs; a False result ends the check as passed.
        If pfnIsExecuteValidate(record, "PT26", workKeyList, yoshikiTypeList, supportTypeList) = False Then
            Return True
        End If

        '審査用レコードを取得
        Dim firstGetRecord = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "01")).First()

        '算定回数上限数
        Dim santeiKaisuGenKazusu As Integer = pfnCtoInt(firstGetRecord(49))
        '算定回数上限数が設定されてない場合はエラーを無視する
        If santeiKaisuGenKazusu = 0 Then
            ' A limit of zero means none was set, so there is nothing to compare and the check
            ' passes.
            Return True
        End If

        'エラー結果
        Dim ret As Boolean = True
        '診療年月取得
        Dim shinryoYM As String = firstGetRecord(4)
        'システム結果
        Dim limitKaisuCheck As Boolean = False

        ' J mode searches the claim rows of the unit-count master; any other mode searches the
        ' facility claim rows.
        If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
            Dim hikakuServiceShuruiCode As String = String.Empty
            ' The form type number comes from the first reference row, not from the "01" row
            ' chosen above.
            Dim yoshikiShubetsuBango As String = pfnGetYoshikiShubetsuBango(record.ReferenceRecordDataList.First())

            ' Year-months are fixed-width digit strings, so String.Compare orders them by date;
            ' form type 1501 before its cut-off month passes unchecked.
            If String.Equals(yoshikiShubetsuBango, "1501") AndAlso String.Compare(shinryoYM, "200904") < 0 Then
                Return True
            End If

            Select Case yoshikiShubetsuBango

                Case "0801"
                    '通所介護の場合
                    ' => 審査レコードのサービス種類コード[0801]を設定
                    hikakuServiceShuruiCode = "31"
                Case "0901"
                    '通所リハビリテーション介護の場合
                    ' => 審査レコードのサービス種類コード[0901]を設定
                    hikakuServiceShuruiCode = "32"
                Case "1501"
                    '介護予防通所介護の場合
                    ' => 審査レコードのサービス種類コード[1501]を設定
                    hikakuServiceShuruiCode = "34"
                Case "1801"
                    '介護予防通所リハビリテーションの場合
                    ' => 審査レコードのサービス種類コード[1801]を設定
                    hikakuServiceShuruiCode = "33"
                ' Any other form type leaves the service type code empty.
                Case Else
                    Exit Select
            End Select

            '請求履歴テーブル中の、審査実行日内に有効な単位数表レコードを全件取得
            Dim SeikyuJL03 As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow) = Nothing
            ' Form types 0801, 1501 and 1801 share a filter on the first special addition division
            ' and one query key; 0901 uses the second division and its own key.
            If yoshikiShubetsuBango = "0801" OrElse
               yoshikiShubetsuBango = "1501" OrElse
               yoshikiShubetsuBango = "1801" Then
                '通所介護、介護予防通所介護、介護予防通所リハビリテーションの場合
                Dim extendSeikyu As Func(Of List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)) =
                    Function(allResults)
                        Return allResults.Where(
                            Function(seikyu)
                                ' Only rows whose first division converts to a value from 1 to 10
                                ' are kept, so 0 and values of 11 or more are excluded.
                                Return pfnCtoInt(seikyu.nyuin_shien_toku_kasan_kbn_1) > 0 _
                                      AndAlso pfnCtoInt(seikyu.nyuin_shien_toku_kasan_kbn_1) < 11
                            End Function).OrderBy(
                            Function(seikyu)
                                Return seikyu.srv_kindcd
                            End Function).ThenBy(
                            Function(seikyu)
                                Return seikyu.srv_komoku_cd
                            End Function).ThenByDescending(
                            Function(seikyu)
                                ' Within each service kind and item pair the highest history
                                ' number sorts first, and Take(1) then keeps only the first row
                                ' overall.
                                Return seikyu.rireki_no
                            End Function).Take(1).ToList()
                    End Function

                SeikyuJL03 = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                                                                  hikakuServiceShuruiCode,
                                                                  shinryoYM,
                                                                  clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_01,
                                                                  extendSeikyu
                                                                      )

            ElseIf yoshikiShubetsuBango = "0901" Then
                '通所リハビリテーション介護の場合
                Dim extendSeikyu As Func(Of List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow)) =
                    Function(allResults)
                        Return allResults.Where(
                            Function(seikyu)
                                ' Unlike the branch above, any positive second division qualifies,
                                ' with no upper bound.
                                Return pfnCtoInt(seikyu.nyuin_shien_toku_kasan_kbn_2) > 0
                            End Function).OrderBy(
                            Function(seikyu)
                                Return seikyu.srv_kindcd
                            End Function).ThenBy(
                            Function(seikyu)
                                Return seikyu.srv_komoku_cd
                            End Function).ThenByDescending(
                            Function(seikyu)
                                Return seikyu.rireki_no
                            End Function).Take(1).ToList()
                    End Function

                SeikyuJL03 = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceShuruiCode(
                                                                  hikakuServiceShuruiCode,
                                                                  shinryoYM,
                                                                  clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT26_J_02,
                                                                  extendSeikyu
                                                                      )
            End If

            ' An empty result leaves limitKaisuCheck False, so the record passes. Example: record
            ' limit 5 against master santei_kaisu_seigen "4" gives 5 > 4 and an error; against "5"
            ' it passes.
            If SeikyuJL03.Count > 0 Then
                '抽出されたレコードの項目.算定回数上限数　＞　審査レコードの.算定回数上限数
                limitKaisuCheck = santeiKaisuGenKazusu > pfnCtoInt(SeikyuJL03.First.santei_kaisu_seigen)
            End If

        Else
            ' Service codes are tried in this order, and the first one whose lookup returns a row
            ' decides the result.
            Dim servicesList As String() = New String() {"11", "13", "31", "32", "43", "71"}
            For Each service In servicesList
                Dim extendSeikyu As Func(Of List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow), List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow)) =
                Function(allResults)
                    Return allResults.Where(
                        Function(seikyu)
                            ' The facility filter only needs a positive division; ordering and
                            ' Take(1) match the J branch.
                            Return pfnCtoInt(seikyu.nyuin_toku_shien_kasan_kbn) > 0
                        End Function).OrderBy(
                        Function(seikyu)
                            Return seikyu.srv_kindcd
                        End Function).ThenBy(
                        Function(seikyu)
                            Return seikyu.srv_komoku_cd
                        End Function).ThenByDescending(
                            Function(seikyu)
                                Return seikyu.rireki_no
                            End Function).Take(1).ToList()
                End Function

                Dim SeikyuKL03 As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceShuruiCode(
                                                                  service,
                                                                  shinryoYM,
                                                                  clsTanisuhyoMaster.QUERY_KEY_TANISUHYO_TOTSUGO_PT26_K,
                                                                  extendSeikyu)
                If SeikyuKL03.Count > 0 Then
                    '抽出されたレコードの項目.算定回数上限数　＞　審査レコードの.算定回数上限数
                    limitKaisuCheck = santeiKaisuGenKazusu > pfnCtoInt(SeikyuKL03.First.santei_kaisu_seigen)
                    ' Leaving at the first hit means later service codes are never compared, even
                    ' if their master limit is lower.
                    Exit For
                End If
            Next

        End If

        If limitKaisuCheck Then
            ' Before the cut-off month the error uses PT26_01, from it onward PT26_02; both mark
            ' field 49 of the "01" row.
            If (String.Compare(shinryoYM, "201810") < 0) Then
                psbAddErrorInfoSimple(ErrorConfigList.PT26_01, firstGetRecord, 49)
            Else
                psbAddErrorInfoSimple(ErrorConfigList.PT26_02, firstGetRecord, 49)
            End If
            ret = False
        End If

        Return ret
    End Function
End Class
