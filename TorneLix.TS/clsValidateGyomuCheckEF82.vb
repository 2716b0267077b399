''' <summary>
''' Raises EF82 when more than one detail of a record qualifies according to its seikyu rows.
''' gfnCheck returns True, skipping the check, when clsValidateGyomuCheck says EF82 does not apply.
''' It does the same when TeikyoDate sorts before the fixed cutoff string under String.Compare.
''' CheckMain counts the qualifying "03" details and reports a single error against the first "01"
''' record.
''' </summary>
Public Class clsValidateGyomuCheckEF82

    ''' <summary>
    ''' 加算／減算入力情報　１回／月で算定するサービスが複数存在している
    ''' </summary>
    ''' <param name="record">対象レコード</param>
    ''' <returns>判定結果（True:ただしい、False:正しくない）</returns>
    ''' <remarks>回復中核第1-14-1-108</remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック対象のエラー番号を定義
        Dim lstTargetShikibetsuBango() As String = New String() {ShikibetsuBango.J121.ToString(),
                                                                 ShikibetsuBango.J131.ToString(),
                                                                 ShikibetsuBango.J141.ToString(),
                                                                 ShikibetsuBango.J221.ToString(),
                                                                 ShikibetsuBango.K122.ToString(),
                                                                 ShikibetsuBango.K221.ToString()}

        '自クラスの設定情報・介護給付費単位数サービスコード表・審査情報より妥当性チェックを実行するか判断する
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF82", lstTargetShikibetsuBango, Nothing, Nothing) Then
            'チェック対象外なので正常を返す
            Return True

        ElseIf (String.Compare(record.TeikyoDate, "202404") < 0) Then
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
    ''' <remarks>回復中核第1-14-1-108</remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'レコード区分「01」のレコードを取得
        Dim lstDai2 = (From fields As String() In record.ReferenceRecordDataList
                       Where String.Equals(fields(3), "01"))

        ' Every detail is looked up with this one service code from the first "01" record, whereas
        ' EF81 uses each detail's own fields(4).
        Dim itemServiceCode As String = lstDai2(0)(4)

        '第3表のレコードを取得
        Dim lstDai3 = (From fields As String() In record.ReferenceRecordDataList
                       Where String.Equals(fields(3), "03"))

        Dim chk_count As Integer = 0

        For Each fields As String() In lstDai3
            ' fields(8) is passed whole, not cut to two characters as in EF81.
            Dim itemServiceShuruiCode As String = fields(8)

            'フラグ初期化
            Dim flg As Boolean = False

            '請求単位数表を抽出し、すべて利用者負担上限管理加算の対象か判断する
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                ' The Count test is needed because All returns True on an empty set; without it, a
                ' detail with no rows would qualify.
                Dim lstSeikyu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(itemServiceShuruiCode, itemServiceCode)
                If lstSeikyu.Count > 0 Then
                    flg =
                        lstSeikyu _
                            .All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    flg = False
                End If
            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                Dim lstSeikyu = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(itemServiceShuruiCode, itemServiceCode)
                If lstSeikyu.Count > 0 Then
                    flg =
                        lstSeikyu _
                            .All(Function(seikyu) String.Equals(seikyu.riyosha_ftn_jyogenkanri_kasan, "2"))
                Else
                    flg = False
                End If
            End If

            ' In a work mode that is neither J nor K, flg stays False and nothing is counted.
            If flg Then
                chk_count += 1
            End If
        Next

        Dim result As Boolean = True

        ' One qualifying detail passes. Three give chk_count 3, which is formatted into the
        ' message and passed as the argument.
        If chk_count > 1 Then

            Dim errorConfig As ErrorConfigList = Nothing
            aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfig)

            Dim errorInfo As String = String.Format(errorConfig.EF82.ErrorInfo, chk_count)
            aclsValidateGyomuCheck.gsbAddErrorInfo(errorConfig.EF82, lstDai2(0), errorInfo, {chk_count.ToString()}, Nothing)

            result = False

        End If

        Return result

    End Function

End Class
