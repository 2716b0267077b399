''' <summary>
''' Checks rule EK50 on one record: within each two-character service kind, the quantities on
''' "limit" rows must not exceed the quantities on "operating" rows. gfnCheck first filters by
''' source identifier and provision month, then hands over to CheckMain. CheckMain reads the
''' record's referenced rows once, using the J rules or the K rules depending on ChangeInfoId. It
''' builds three dictionaries: operating totals by kind, limit totals by key, and the first row seen
''' for each key. A final pass compares each limit total with the operating total for its kind and
''' reports an error on the record wherever the limit is larger.
''' </summary>
Public Class clsValidateGyomuCheckEK50
    ''' <summary>
    ''' Returns True when the rule does not apply or passes, and False once at least one error has
    ''' been added through aclsValidateGyomuCheck.
    ''' </summary>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' These six identifiers match the J and K branches in CheckMain; a record from any other
        ' source never gets that far.
        Dim TaniTargetArray As String() = New String(5) {}
        TaniTargetArray(0) = ShikibetsuBango.J121.ToString()
        TaniTargetArray(1) = ShikibetsuBango.J131.ToString()
        TaniTargetArray(2) = ShikibetsuBango.J141.ToString()
        TaniTargetArray(3) = ShikibetsuBango.J221.ToString()
        TaniTargetArray(4) = ShikibetsuBango.K122.ToString()
        TaniTargetArray(5) = ShikibetsuBango.K221.ToString()
        ' The two Nothing arguments add no further conditions beyond the target list and the rule
        ' name "EK50".
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EK50", TaniTargetArray, Nothing, Nothing) Then
            '単位作成事業所として対象外の場合、業務チェックを行わない
            Return True
        End If

        ' TeikyoDate is compared as text against a year-month string, so for example "201809"
        ' sorts before "201810" and skips the check.
        If String.Compare(record.TeikyoDate, "201810") < 0 Then
            '2018年10月より前の場合、処理を行わない
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' Works in two phases: tally per row, then compare per key. For example, a kind-22 row from
    ''' 202405 whose master rows all carry 3 adds its quantity 3 to limit key "221". Another kind-22
    ''' row that qualifies as operating adds 2 to OpeCount("22"). Since 3 &gt; 2, the record gets
    ''' EK50_04 with "2" and "3" as its values.
    ''' </summary>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Field 3 = "03" keeps only insured-person rows. Field 4 holds the application month,
        ' field 8 the service code, and field 10 the quantity.
        Dim referenceTaniCntList = From fields As String() In record.ReferenceRecordDataList
                                   Where String.Equals(fields(3), "03") '被保険者記録のみ抽出

        ' This value picks the J branch or the K branch here, and picks the error family again in
        ' the final pass.
        Dim SourceShikibetsuCode As String = record.ChangeInfoId.ToString()

        Dim OpeCount As New Dictionary(Of String, Integer)

        Dim LimitCount As New Dictionary(Of String, Integer)

        Dim hash717 As New Dictionary(Of String, String())

        Dim _Result As Boolean = True

        ' Any other source code leaves LimitCount empty, so the method returns True further down.
        If (SourceShikibetsuCode.Equals("J121") OrElse SourceShikibetsuCode.Equals("J131") OrElse SourceShikibetsuCode.Equals("J141") OrElse SourceShikibetsuCode.Equals("J221")) Then
            'jサイド

            For Each tani_fields As String() In referenceTaniCntList

                Dim ServiceCode As String = tani_fields(8)

                Dim _ServiceShurui As String = ServiceCode.Substring(0, 2)

                ' Master rows are looked up for the record's provision month. The 334000 test
                ' below instead uses the row's own application month.
                Dim seikyuTaniRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(ServiceCode, record.TeikyoDate)

                ' The same quantity feeds both the operating total and, when the row qualifies,
                ' the limit total.
                Dim Kosu As Integer = aclsValidateGyomuCheck.gfnCtoInt(tani_fields(10))

                Dim WarimashiKosu As Integer = Kosu

                Dim SinseiDate As String = tani_fields(4)

                ' For kind 33 only, a matching 334000 entry stops the row from counting as
                ' operating.
                Dim shouguuHojuukoudo As Boolean =
                    clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(ServiceCode, SinseiDate) _
                        .Where(Function(x) x.shikyu_kettei_srv_cd.Equals("334000")) _
                            .Any()

                Dim _gensangyou As Boolean = False

                ' Kinds not listed here never count as operating. Their OpeCount entry still gets
                ' created with zero, though.
                Select Case _ServiceShurui
                    Case "21"
                        _gensangyou = seikyuTaniRecords.Any(Function(x) String.Equals(x.kasan_taisho, "1"))
                    Case "22", "34", "35", "41", "42", "43", "44", "45", "46", "48"
                        _gensangyou = seikyuTaniRecords.Any(Function(x) (String.Equals(x.kasan_taisho, "1") AndAlso Not String.Equals(x.keikasochi_gaito_srv, "2")))
                    Case "33"
                        _gensangyou = seikyuTaniRecords.Any(Function(x) (String.Equals(x.kasan_taisho, "1"))) AndAlso Not shouguuHojuukoudo
                End Select

                ' The entry is created even when nothing will be added. Every limit key starts
                ' with a kind seen here, so the lookup in the final pass always finds an entry.
                If Not OpeCount.ContainsKey(_ServiceShurui) Then
                    OpeCount(_ServiceShurui) = 0
                End If

                If _gensangyou Then
                    'サービス提供のない場合、回数が割り増されることはない
                    OpeCount(_ServiceShurui) += Kosu
                End If

                Dim _warimashi As Boolean = False

                ' A row counts toward the limit only if all of its master rows carry 3, 4 or 5.
                ' Kinds 21 and 22-group also exclude keikasochi_gaito_srv "2"; kind 33 ignores
                ' that field.
                Select Case _ServiceShurui
                    Case "21"
                        ' A service code with no master rows does not count toward the add-on
                        ' units, just as Any on the same empty set leaves the operating side at
                        ' zero.
                        _warimashi = seikyuTaniRecords.Any() AndAlso seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "3") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "4") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "5")) AndAlso
                                                                        Not String.Equals(x.keikasochi_gaito_srv, "2"))
                    Case "22", "34", "35", "41", "42", "43", "44", "45", "46", "48"
                        _warimashi = seikyuTaniRecords.Any() AndAlso seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "3") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "4") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "5")) AndAlso
                                                                        Not String.Equals(x.keikasochi_gaito_srv, "2"))
                    Case "33"
                        _warimashi = seikyuTaniRecords.Any() AndAlso seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "3") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "4") OrElse
                                                                        String.Equals(x.fks_senmon_shokuin_haichi_add, "5")))
                End Select

                If _warimashi Then

                    ' From 202404, kind 22 is split by key. All 3-or-5 rows go to "221", all-4
                    ' rows go to "223", and a mix of 3 and 4 stays under "22". All three keys are
                    ' still compared with OpeCount("22").
                    If _ServiceShurui.Equals("22") AndAlso String.Compare(SinseiDate, "202404") >= 0 Then
                        'ようかい定型(I)の場合
                        If seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "3") OrElse
                                                                              String.Equals(x.fks_senmon_shokuin_haichi_add, "5"))) Then
                            '3または5で割り増し
                            'ServiceShurui(併設事業所)
                            _ServiceShurui = ServiceCode.Substring(0, 2) & "1"

                        ElseIf seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "4"))) Then
                            '4のみで割り増し
                            'ServiceShurui(外部PT)
                            _ServiceShurui = ServiceCode.Substring(0, 2) & "3"
                        End If
                    End If

                    ' Limit totals are keyed by the possibly suffixed kind, so "221" and "223" add
                    ' up separately.
                    If Not LimitCount.ContainsKey(_ServiceShurui) Then
                        LimitCount(_ServiceShurui) = 0
                    End If

                    LimitCount(_ServiceShurui) += WarimashiKosu


                    ' Only the first qualifying row per key is kept. Its month and service code
                    ' later pick the error, and the error is attached to that row.
                    If Not hash717.ContainsKey(_ServiceShurui) Then
                        hash717(_ServiceShurui) = tani_fields
                    End If

                End If

            Next
        ElseIf (SourceShikibetsuCode.Equals("K122") OrElse SourceShikibetsuCode.Equals("K221")) Then
            'kサイド

            For Each tani_fields As String() In referenceTaniCntList

                Dim ServiceCode As String = tani_fields(8)

                Dim _ServiceShurui As String = ServiceCode.Substring(0, 2)

                ' From 202404, rows of kinds 61 and 63 are dropped before they reach either total.
                If (_ServiceShurui.Equals("61") OrElse _ServiceShurui.Equals("63")) AndAlso
                    (String.Compare(tani_fields(4), "202404") >= 0) Then
                    '2024年4月以降は対象外サービス
                    Continue For
                End If

                ' The K side reads the K master group but uses the same provision month as the J
                ' side.
                Dim seikyuTaniRecords = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(ServiceCode, record.TeikyoDate)

                Dim Kosu As Integer = aclsValidateGyomuCheck.gfnCtoInt(tani_fields(10))

                Dim WarimashiKosu As Integer = Kosu

                Dim _gensangyou As Boolean = False

                ' Only kinds 61, 62, 63, 71 and 72 can count as operating here, and
                ' kijyun_gaito_srv "2" excludes a master row.
                If (_ServiceShurui = "61" OrElse _ServiceShurui = "62" OrElse _ServiceShurui = "63" OrElse _ServiceShurui = "71" OrElse _ServiceShurui = "72") Then

                    _gensangyou = seikyuTaniRecords.Any(Function(x) (String.Equals(x.kasan_taisho, "1") AndAlso
                                                                      Not String.Equals(x.kijyun_gaito_srv, "2")))

                End If

                If Not OpeCount.ContainsKey(_ServiceShurui) Then
                    OpeCount(_ServiceShurui) = 0
                End If

                If _gensangyou Then
                    'サービス提供のない場合、回数が割り増されることはない
                    OpeCount(_ServiceShurui) += Kosu
                End If

                Dim _warimashi As Boolean = False

                ' Unlike the J side, the K side never adds a suffix to the key, so every K limit
                ' key has two characters.
                If (_ServiceShurui = "61" OrElse _ServiceShurui = "62" OrElse _ServiceShurui = "63" OrElse _ServiceShurui = "71" OrElse _ServiceShurui = "72") Then

                    _warimashi = seikyuTaniRecords.Any() AndAlso seikyuTaniRecords.All(Function(x) (String.Equals(x.fks_senmon_shokuin_haichi_add, "3") OrElse
                                                                      String.Equals(x.fks_senmon_shokuin_haichi_add, "4") OrElse
                                                                      String.Equals(x.fks_senmon_shokuin_haichi_add, "5")))

                End If

                If _warimashi Then

                    If Not LimitCount.ContainsKey(_ServiceShurui) Then
                        LimitCount(_ServiceShurui) = 0
                    End If

                    LimitCount(_ServiceShurui) += WarimashiKosu


                    If Not hash717.ContainsKey(_ServiceShurui) Then
                        hash717(_ServiceShurui) = tani_fields
                    End If

                End If

            Next
        End If


        ' No qualifying limit rows means there is nothing to compare, so the record passes.
        If LimitCount.Count = 0 Then
            Return True
        End If

        ' Every key is checked, so one record can receive several errors, one per key that exceeds
        ' its total.
        For Each limitKey As String In LimitCount.Keys
            Dim limitValue As Integer = LimitCount(limitKey)
            ' The first two characters turn "221" or "223" back into "22", so split keys are still
            ' measured against the shared operating total.
            Dim opeLimitValue As Integer = OpeCount(limitKey.Substring(0, 2))


            Dim err As ErrorConfig = Nothing

            ' Equal totals pass. Only a strictly larger limit total is an error.
            If (limitValue > opeLimitValue) Then
                Dim errors As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errors)
                If (SourceShikibetsuCode.Equals("J121") OrElse SourceShikibetsuCode.Equals("J131") OrElse SourceShikibetsuCode.Equals("J141") OrElse SourceShikibetsuCode.Equals("J221")) Then
                    Dim replaceErrorInfo As String = String.Empty

                    ' The month of the stored first row, not the record's provision month, decides
                    ' between the pre-202404 and the later messages.
                    If String.Compare(hash717(limitKey)(4), "202404") >= 0 Then
                        'エラーメッセージ分岐修正 20240403
                        '同一のサービス分類内でのエラーメッセージの表示を追加
                        If (hash717(limitKey)(8).Substring(0, 2).Equals("22")) AndAlso limitKey.Length > 2 Then
                            ' A three-character key only arises for kind 22 from 202404 on, with
                            ' suffix 1 or 3. So whenever this branch is taken, one of the two
                            ' messages below gets assigned.
                            If limitKey.Length > 2 AndAlso limitKey.Substring(2, 1).Equals("1") Then
                                err = errors.EK50_04
                                replaceErrorInfo = String.Format(errors.EK50_04.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                            ElseIf limitKey.Length > 2 AndAlso limitKey.Substring(2, 1).Equals("3") Then
                                err = errors.EK50_05
                                replaceErrorInfo = String.Format(errors.EK50_05.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                            End If
                        Else
                            err = errors.EK50_03
                            replaceErrorInfo = String.Format(errors.EK50_03.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                        End If
                    Else
                        err = errors.EK50_01
                        replaceErrorInfo = String.Format(errors.EK50_01.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                    End If


                    aclsValidateGyomuCheck.gsbAddErrorInfo(err, hash717(limitKey), replaceErrorInfo, New String() {opeLimitValue.ToString(), limitValue.ToString()}, Nothing)

                    _Result = False
                ElseIf (SourceShikibetsuCode.Equals("K122") OrElse SourceShikibetsuCode.Equals("K221")) Then

                    Dim replaceErrorInfo As String = String.Empty

                    ' K errors split only by the stored row's month, EK50_06 from 202404 and
                    ' EK50_02 before it.
                    If String.Compare(hash717(limitKey)(4), "202404") >= 0 Then
                        err = errors.EK50_06
                        replaceErrorInfo = String.Format(errors.EK50_06.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                    Else
                        err = errors.EK50_02
                        replaceErrorInfo = String.Format(errors.EK50_02.ErrorInfo, opeLimitValue.ToString(), limitValue.ToString())
                    End If

                    aclsValidateGyomuCheck.gsbAddErrorInfo(err, hash717(limitKey), replaceErrorInfo, New String() {opeLimitValue.ToString(), limitValue.ToString()}, Nothing)

                    _Result = False
                End If

            End If

        Next

        ' Stays True unless at least one key exceeded its operating total on a J or K source.
        Return _Result

    End Function


End Class
