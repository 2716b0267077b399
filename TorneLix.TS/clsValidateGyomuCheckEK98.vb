''' <summary>
''' Checks, for each two-digit service-code head, that the units counted for an add-on do not exceed
''' the units of the amount it depends on, and records an error on the first contributing row when
''' they do. gfnCheck passes records not subject to EK98 or with a provision month before 202004.
''' CheckMain reads each reference row of kind 03, looks up its master rows and adds the row's units
''' to per-head totals according to master flags. It then compares the kahai 1 screen total with the
''' shido santei total, and the kahai 2 total with the kahai 1 claim total.
''' </summary>
Public Class clsValidateGyomuCheckEK98

    ''' <summary>
    ''' EK98
    ''' 訪問型講座の開始を踏まえて、訪問型外部サービス利用型に係る費用請求確認
    ''' </summary>
    ''' <param name="record"></param>
    ''' <param name="aclsValidateGyomuCheck"></param>
    ''' <returns></returns>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                             ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' 業務チェック対象でない場合にTrueを返す
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(
                record, "EK98", {ShikibetsuBango.K122.ToString(), ShikibetsuBango.K221.ToString()}, Nothing, Nothing) = False Then
            ' Returning True means the record passes; only CheckMain can report a failure.
            Return True

            ''対象サービス年月ではない場合にTrueを返す
        ElseIf String.Compare(record.TeikyoDate, "202004") < 0 Then
            ' Months are compared as fixed-width digit strings, so "202003" sorts before "202004"
            ' and the record passes unchecked.
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                             ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim checkResult As Boolean = True
        ' Only reference rows whose fourth field is 03 take part; the deferred query is evaluated
        ' by the loop below.
        Dim kyotakuMasterList = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "03")

        ' All totals are keyed by the two-digit head, so every service code starting with 61 adds
        ' into the same total.
        Dim totalShidoSantei As New Dictionary(Of String, Integer)
        Dim totalShidoKahai1Seikyu As New Dictionary(Of String, Integer)
        Dim totalShidoKahai1GamenSeikyu As New Dictionary(Of String, Integer)
        ' The Kanryo maps hold the whole field array of the first row that added to a head; the
        ' error is attached to that row.
        Dim totalShidoKahai1Kanryo As New Dictionary(Of String, String())
        Dim totalShidoKahai2Seikyu As New Dictionary(Of String, Integer)
        Dim totalShidoKahai2Kanryo As New Dictionary(Of String, String())

        For Each fields In kyotakuMasterList
            'サービスコード
            Dim serviceCode As String = fields(8)
            'サービスコード頭2桁
            Dim serviceCodeHead As String = serviceCode.Substring(0, 2)

            '・サービスコード頭2桁が61・63の場合
            '　記録年月日がR6年4月以降の場合は対象外
            If (serviceCodeHead.Equals("61") OrElse serviceCodeHead.Equals("63")) AndAlso String.Compare(fields(4), "202404") >= 0 Then
                ' Skipped rows add to none of the totals, so for heads 61 and 63 only rows
                ' recorded before 202404 are compared.
                Continue For
            End If

            Dim rehabiMaster = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceCode, record.TeikyoDate)
            ' Units come from the eleventh field through gfnCtoInt and are added whole to every
            ' total whose condition the row meets.
            Dim units As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(10))

            'J：指導算定数 [短期集中個別][短期集中グループ][中重度しゃ訪問]
            '=K列、Q列、AA列、AP列<>“1”の場合次にJ列、R列、AB列、AQ列<>“　”及び<>“0”
            Dim isShidoSanteiKasan As Boolean = False
            If serviceCodeHead = "61" OrElse serviceCodeHead = "63" Then
                isShidoSanteiKasan = rehabiMaster.Any(Function(x) String.Equals(x.kasan_taisho, "1") AndAlso Not String.Equals(x.kijyun_gaito_srv, "2") AndAlso Not String.Equals(x.kyosei_srv_taisho_kbn, "2"))
            ElseIf serviceCodeHead = "71" Then
                isShidoSanteiKasan = rehabiMaster.Any(Function(x) String.Equals(x.kasan_taisho, "1"))
            End If
            ' The key is created for every row that reaches this point even when nothing is added,
            ' so the lookup in the first comparison loop always finds it.
            If Not totalShidoSantei.ContainsKey(serviceCodeHead) Then
                totalShidoSantei(serviceCodeHead) = 0
            End If
            If isShidoSanteiKasan Then
                totalShidoSantei(serviceCodeHead) += units
            End If

            'R：指導加配加算１算定数[短期集中個別][短期集中グループ][中重度しゃ訪問]
            '=K列、Q列、AA列、AP列<>“1”の場合次にW列、AE列<>“　”及び<>“0”
            Dim isShidoKahai1Seikyu As Boolean = False

            ' Heads 61 and 63 use different master flags for the kahai 1 claim; other heads keep a
            ' zero total.
            If serviceCodeHead = "61" Then
                isShidoKahai1Seikyu = rehabiMaster.Any(Function(x) String.Equals(x.kasan_taisho, "1") AndAlso String.Equals(x.misyugakuji_shien_kbn, "2") AndAlso Not String.Equals(x.srv_keikaku_mikeikaku, "2"))
            ElseIf serviceCodeHead = "63" Then
                isShidoKahai1Seikyu = rehabiMaster.Any(Function(x) String.Equals(x.kasan_taisho, "1") AndAlso
                                                                   (String.Equals(x.shogaiji_jotai_kbn, "2") OrElse String.Equals(x.shogaiji_jotai_kbn, "3") OrElse String.Equals(x.shogaiji_jotai_kbn, "6")) AndAlso
                                                                   Not String.Equals(x.srv_keikaku_mikeikaku, "2"))
            End If

            If Not totalShidoKahai1Seikyu.ContainsKey(serviceCodeHead) Then
                totalShidoKahai1Seikyu(serviceCodeHead) = 0
            End If
            If isShidoKahai1Seikyu Then
                totalShidoKahai1Seikyu(serviceCodeHead) += units
            End If

            'S】指導加配加算１（単位数表記）[単　位]算定数[短期集中][短期集中個別][短期集中][学校連携Ⅰ](主サービスコードによる場合を除く)
            '=K列、Q列、AA列、AP列<>“1”の場合次にY列、AG列<>“　”及び<>“0”
            Dim isShidoKahai1GamenSeikyu As Boolean = False
            If serviceCodeHead = "61" OrElse serviceCodeHead = "63" OrElse serviceCodeHead = "71" Then
                ' All is true for an empty master list, so a code with no master rows for the
                ' month still counts here.
                isShidoKahai1GamenSeikyu = rehabiMaster.All(Function(x) String.Equals(x.ji_shido_kahai_add_kbn, "1"))
            End If

            If isShidoKahai1GamenSeikyu Then
                If Not totalShidoKahai1GamenSeikyu.ContainsKey(serviceCodeHead) Then
                    totalShidoKahai1GamenSeikyu(serviceCodeHead) = 0
                End If
                totalShidoKahai1GamenSeikyu(serviceCodeHead) += units
                If Not totalShidoKahai1Kanryo.ContainsKey(serviceCodeHead) Then
                    ' Only the first qualifying row per head is stored; later rows add units but
                    ' do not change where the error is reported.
                    totalShidoKahai1Kanryo(serviceCodeHead) = fields
                End If
            End If


            Dim isShidoKahai2Seikyu As Boolean = False
            '「★(マスタ情報）時間数表マスタから参照」 の　G列が”1”以外
            'その上で、「★(マスタ情報）時間数表マスタから参照」 の　K列、Q列、AA列、AP列が “1”
            'その上で、「★(マスタ情報）時間数表マスタから参照」 の　AG列に値が存在する場合
            If serviceCodeHead = "61" OrElse serviceCodeHead = "63" Then
                ' Same pattern as above, but only for heads 61 and 63 and with flag value 2.
                isShidoKahai2Seikyu = rehabiMaster.All(Function(x) String.Equals(x.ji_shido_kahai_add_kbn, "2"))
            End If

            If isShidoKahai2Seikyu Then
                If Not totalShidoKahai2Seikyu.ContainsKey(serviceCodeHead) Then
                    totalShidoKahai2Seikyu(serviceCodeHead) = 0
                End If
                totalShidoKahai2Seikyu(serviceCodeHead) += units
                If Not totalShidoKahai2Kanryo.ContainsKey(serviceCodeHead) Then
                    totalShidoKahai2Kanryo(serviceCodeHead) = fields
                End If
            End If
        Next

        ' With no add-on totals there is nothing to compare, so the record passes.
        If totalShidoKahai1GamenSeikyu.Count = 0 AndAlso totalShidoKahai2Seikyu.Count = 0 Then
            Return True
        End If

        'T】指導加配加算１算定数＞指導算定数 エラー(エラー・警告②)　算定単位数（計画単位数計上外）<>“2”の場合
        For Each key As String In totalShidoKahai1GamenSeikyu.Keys
            Dim num1 As Integer = totalShidoKahai1GamenSeikyu(key)
            ' Example: head 71 rows of 100 and 60 units, both flagged 1, give num1 160; if only
            ' the first meets the kasan condition, num2 is 100 and an error is raised.
            Dim num2 As Integer = totalShidoSantei(key)
            If num1 > num2 Then
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                ' Provision months before 202104 use EK98_01; later months choose between EK98_02
                ' and EK98_03 by the recorded date of the stored row.
                If String.Compare(record.TeikyoDate, "202104") < 0 Then
                    Dim errorInfo As String = String.Format(errConfigList.EK98_01.ErrorInfo, num2.ToString(), num1.ToString())
                    aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.EK98_01, totalShidoKahai1Kanryo(key),
                                                           errorInfo, {num2.ToString(), num1.ToString()}, Nothing)
                Else
                    Dim errorInfo As String = String.Empty

                    'バージョン60以降
                    Dim errConfig As ErrorConfig = Nothing
                    ' Rows of heads 61 and 63 dated 202404 or later were skipped, so only head 71
                    ' can reach EK98_03.
                    If String.Compare(totalShidoKahai1Kanryo(key)(4), "202404") >= 0 Then
                        errConfig = errConfigList.EK98_03
                        errorInfo = String.Format(errConfig.ErrorInfo, num2.ToString(), num1.ToString())
                    Else
                        errConfig = errConfigList.EK98_02
                        errorInfo = String.Format(errConfig.ErrorInfo, num2.ToString(), num1.ToString())
                    End If
                    aclsValidateGyomuCheck.gsbAddErrorInfo(errConfig, totalShidoKahai1Kanryo(key),
                                                           errorInfo, {num2.ToString(), num1.ToString()}, Nothing)
                End If
                ' The loop continues, so one record can collect an error for each head.
                checkResult = False
            End If
        Next

        'U】指導加配加算２算定数＞指導加配加算１算定数　エラー(エラー・警告②)　算定単位数（計画単位数計上外）<>“2”の場合
        For Each key As String In totalShidoKahai2Seikyu.Keys
            Dim num1 As Integer = totalShidoKahai2Seikyu(key)
            ' The key exists because the kahai 1 claim total is created for every processed row;
            ' only heads 61 and 63 can hold a non-zero value there.
            Dim num2 As Integer = totalShidoKahai1Seikyu(key)
            If num1 > num2 Then
                Dim errConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                Dim errorInfo As String = String.Format(errConfigList.EK98_01.ErrorInfo, num2.ToString(), num1.ToString())
                aclsValidateGyomuCheck.gsbAddErrorInfo(errConfigList.EK98_01, totalShidoKahai2Kanryo(key),
                                                       errorInfo, {num2.ToString(), num1.ToString()}, Nothing)
                checkResult = False
            End If
        Next

        ' False if either comparison added at least one error.
        Return checkResult

    End Function

End Class
