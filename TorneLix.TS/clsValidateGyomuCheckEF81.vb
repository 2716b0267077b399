''' <summary>
''' Checks the units claimed on each detail of a record against a limit derived from an add-on rate
''' applied to a per-group unit total, and raises EF81 for each detail that exceeds it. gfnCheck
''' first asks the shared clsValidateGyomuCheck whether EF81 applies to this record. It returns True
''' when EF81 does not apply, and only otherwise runs CheckMain. CheckMain makes two passes over the
''' details whose fields(3) is "03". The first pass fills a dictionary of unit totals keyed by
''' group. The second pass reads rates from the kettei tables, turns each total into a rounded limit
''' and compares fields(11) against it. The record's J or K work mode picks which master tables both
''' passes read.
''' </summary>
Public Class clsValidateGyomuCheckEF81

    ''' <summary>
    ''' 加算／減算入力情報　算定単位数が基本単位数の合計に加算率を乗じた単位数を超えていないか
    ''' </summary>
    ''' <param name="record">対象レコード</param>
    ''' <returns>判定結果（True:ただしい、False:正しくない）</returns>
    ''' <remarks>回復中核第1-14-1-107</remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック対象のエラー番号を定義
        Dim lstTargetShikibetsuBango() As String = New String() {ShikibetsuBango.J121.ToString(),
                                                                 ShikibetsuBango.J131.ToString(),
                                                                 ShikibetsuBango.J221.ToString(),
                                                                 ShikibetsuBango.K122.ToString(),
                                                                 ShikibetsuBango.K221.ToString()}

        '自クラスの設定情報・介護給付費単位数サービスコード表・審査情報より妥当性チェックを実行するか判断する
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF81", lstTargetShikibetsuBango, Nothing, Nothing) Then
            'チェック対象外なので正常を返す
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' メインチェック処理。
    ''' </summary>
    ''' <param name="record">対象レコード</param>
    ''' <returns>エラーの場合、False</returns>
    ''' <remarks>回復中核第1-14-1-107</remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '第3表のレコードを抽出
        Dim lst As IEnumerable(Of String()) = (From fields As String() In record.ReferenceRecordDataList
                                               Where String.Equals(fields(3), "03"))

        'エラーチェック結果
        Dim result As Boolean = True

        'サービス種類コードをキーとし、単位数の合計を値とする辞書
        Dim dicSum As New Dictionary(Of String, Integer)

        '明細すべてについてエラー対象かを確認して加算する
        For Each fields As String() In lst
            '１つの明細から取得
            Dim itemServiceShuruiCode As String = fields(8).Substring(0, 2)
            ' The group key is the first two characters of fields(8), so a shorter fields(8) makes
            ' Substring throw; the second pass derives the key the same way, so its keys match the
            ' ones stored here.
            Dim itemServiceCode As String = fields(4)
            Dim itemTanisu As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(11))

            '「介護給付費単位数サービスコード表」の「エラーリスト存在有無」等のチェックにより明細がエラー対象となるか判断する
            Dim existsRireki As Boolean
            ' A detail adds to its group total only when at least one of its seikyu rows has
            ' shogukaizen_add_sante_taisho "2"; an empty lookup leaves existsRireki False.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim lstSeikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(fields(8), itemServiceCode)
                existsRireki =
                      (From x As dstTanisuhyoMaster.tani_cnt_seikyuRow In lstSeikyu
                       Where String.Equals(x.shogukaizen_add_sante_taisho, "2")) _
                      .Any
            Else
                Dim lstSeikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(fields(8), itemServiceCode)
                existsRireki =
                        (From x As dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow In lstSeikyu
                         Where String.Equals(x.shogukaizen_add_sante_taisho, "2")) _
                        .Any
            End If

            ' The key is created with zero even for details that add nothing, so the second pass
            ' can read dicSum for every detail without a missing-key exception.
            If Not dicSum.ContainsKey(itemServiceShuruiCode) Then
                dicSum(itemServiceShuruiCode) = 0
            End If

            If existsRireki Then
                dicSum(itemServiceShuruiCode) += itemTanisu
            End If

        Next

        '明細すべてについてチェックを行う
        For Each fields As String() In lst

            '１つの明細から取得
            Dim itemServiceShuruiCode As String = fields(8).Substring(0, 2)
            Dim itemServiceCode As String = fields(4)

            'ここから審査区分コード判定

            '加算率により得られた算定単位数の上限
            Dim tanki_shukyu_add_sante_tani_sum As Integer = Integer.MinValue

            'エラーフラグ（基本報酬単位数取得エラーの場合、True）
            Dim errJudge As Boolean = False

            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                'J系の場合

                Dim lstSeikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(fields(8), itemServiceCode)
                Dim query2 = From seikyu In lstSeikyu
                             Select seikyu.baseup_add, seikyu.keikasochi_gaito_srv

                '前計算対象が存在しない場合、エラーとしない
                If query2.Count = 0 Then
                    ' A detail with no seikyu rows, or with any row whose baseup_add is not "2",
                    ' is skipped and can never raise EF81.
                    Continue For
                End If

                '加算対象外のものがある場合、エラーとしない
                If Not query2.All(Function(x) String.Equals(x.baseup_add, "2")) Then
                    Continue For
                End If

                ' With several seikyu rows the limit is the largest value computed across them,
                ' starting from Integer.MinValue; the list is non-empty here, so each iteration
                ' either raises that start value or sets errJudge.
                For Each seikyu In query2.ToList()

                    '単位数テーブル.算定単位区分の検索条件をセット
                    Dim isKeikasochi As Boolean = String.Equals(seikyu.keikasochi_gaito_srv, "2") AndAlso {"22", "32"}.Contains(itemServiceShuruiCode)
                    ' "91" is used only when keikasochi_gaito_srv is "2" and the group key is "22"
                    ' or "32"; every other case uses "81".
                    Dim serviceKubun As String = ""
                    If isKeikasochi Then
                        serviceKubun = "91"
                    Else
                        serviceKubun = "81"
                    End If

                    '単位数テーブルよりレコード抽出（抽出条件：サービスコード2桁目　且つ　有効年月）
                    Dim query1 As IEnumerable(Of dstTanisuhyoMaster.tani_cnt_ketteiRow) = From kettei As dstTanisuhyoMaster.tani_cnt_ketteiRow In clsTanisuhyoMaster.GetEffectiveKetteiRecordsJByServiceShuruiCode(itemServiceShuruiCode, itemServiceCode)
                                                                                          Where kettei.santei_tani_kbn = serviceKubun
                                                                                          Order By kettei.srv_komoku_cd, kettei.rireki_no Descending

                    '加算率を取得し、算定単位数の上限を計算する
                    Dim itemList3 As IEnumerable(Of String) = query1.Select(Function(kettei) kettei.baseup_add_rate)
                    ' The rate comes from the first kettei row after ordering by srv_komoku_cd
                    ' ascending and rireki_no descending. If no row matches, errJudge is set and
                    ' the detail is passed without error.
                    If itemList3.Count = 0 Then
                        '該当マスタがない場合計算対象外とする
                        errJudge = True
                        Exit For
                    End If
                    Dim baseup_add_rate As String = itemList3.First()

                    Dim short_kyos_opt_cal_value = Decimal.Zero

                    If Decimal.TryParse(baseup_add_rate, short_kyos_opt_cal_value) Then
                        ' The limit is total × rate ÷ 100, rounded half away from zero. A total of
                        ' 1000 with rate "4.1" gives 41. A total of 1000 with rate "0.25" gives
                        ' 2.5, which rounds to 3 rather than 2. CInt throws OverflowException
                        ' outside the Integer range.
                        Dim shoriResult As Integer = CInt(Math.Round(dicSum(itemServiceShuruiCode) * short_kyos_opt_cal_value / 100, MidpointRounding.AwayFromZero))

                        If tanki_shukyu_add_sante_tani_sum < shoriResult Then
                            tanki_shukyu_add_sante_tani_sum = shoriResult
                        End If
                    Else
                        'エラーの場合当該レコード処理終了
                        errJudge = True
                        ' An unparsable rate also sets errJudge, discarding any limit already
                        ' computed from earlier rows.
                        Exit For
                    End If

                Next

            Else
                'K系の場合

                Dim lstSeikyu = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(fields(8), itemServiceCode)
                ' Mirrors the J branch but reads the hpshisetsu tables, gates only on baseup_add
                ' and always uses santei_tani_kbn "81".
                Dim query2k = From seikyu In lstSeikyu
                              Select seikyu.baseup_add

                '前計算対象が存在しない場合、エラーとしない
                If query2k.Count = 0 Then
                    Continue For
                End If

                If Not query2k.All(Function(x) String.Equals(x, "2")) Then
                    Continue For
                End If

                For Each kyous As String In query2k.ToList()

                    '単位数テーブルよりレコード抽出（抽出条件：サービスコード2桁目　且つ　有効年月）
                    '加算率を取得し、算定単位数の上限を計算する
                    Dim itemList3 As IEnumerable(Of String) = From kettei As dstTanisuhyoMaster.tani_cnt_hpshisetsu_ketteiRow In clsTanisuhyoMaster.GetEffectiveKetteiRecordsKByServiceShuruiCode(itemServiceShuruiCode, itemServiceCode)
                                                              Where kettei.santei_tani_kbn = "81"
                                                              Order By kettei.srv_komoku_cd, kettei.rireki_no Descending
                                                              Select rate = kettei.baseup_add_rate
                    If itemList3.Count = 0 Then
                        '該当マスタがない場合計算対象外とする
                        errJudge = True
                        Exit For
                    End If
                    Dim baseup_add_rate As String = itemList3.First()

                    Dim short_kyos_opt_cal_value = Decimal.Zero
                    If Decimal.TryParse(baseup_add_rate, short_kyos_opt_cal_value) Then
                        Dim shoriResult As Integer = CInt(Math.Round(dicSum(itemServiceShuruiCode) * short_kyos_opt_cal_value / 100, MidpointRounding.AwayFromZero))

                        If tanki_shukyu_add_sante_tani_sum < shoriResult Then
                            tanki_shukyu_add_sante_tani_sum = shoriResult
                        End If
                    Else
                        'エラーの場合当該レコード処理終了
                        errJudge = True
                        Exit For
                    End If
                Next
            End If

            ' The check is strict. For example, a total of 2000 with rate "4.1" gives a limit of
            ' 82, so 82 units pass and 83 fail.
            If Not errJudge AndAlso
                aclsValidateGyomuCheck.gfnCtoInt(fields(11)) > tanki_shukyu_add_sante_tani_sum Then

                Dim errorConfig As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfig)

                ' The error is attached at field index 11, and the loop continues so every
                ' exceeding detail is reported.
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errorConfig.EF81, fields, 11)

                result = False

            End If

        Next

        Return result

    End Function

End Class
