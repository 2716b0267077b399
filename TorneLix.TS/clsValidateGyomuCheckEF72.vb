''' <summary>
''' Validates J121 and J221 service records from 202104 onward by comparing each detail's units with
''' thresholds derived from same-building reduction rates. gfnCheck filters by record type and
''' provision month. CheckMain then makes two passes over the "03" detail rows: the first totals
''' units per two-character claim-code prefix for codes whose master rows have
''' doitutatemono_gensan_taisho "2", and the second tests each detail's units against every
''' reduction rate using that prefix total. An EF72 error is recorded on field 11 of each detail
''' whose units exceed every threshold.
''' </summary>
Public Class clsValidateGyomuCheckEF72

    ''' <summary>
    ''' EF72:括弧　全日複合型診療所】特定診療費⇒単位数計算同一建物等居住者の判定結果
    '''  【個別】
    ''' </summary>
    ''' <param name="record">チェック対象レコード(IN)</param>
    ''' <paramref name="aclsValidateGyomuCheck">ValidateGyomuCheckクラスのインスタンス</paramref>
    ''' <returns>チェック結果(True:OK, False:NG)</returns>
    Public Shared Function gfnCheck( _
        ByRef record As ConnectRecordInfo, _
        ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        Dim tmpTargetShikibetsuBango = New String() {ShikibetsuBango.J121.ToString, ShikibetsuBango.J221.ToString}
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF72", tmpTargetShikibetsuBango, Nothing, Nothing) Then
            Return True
        End If

        ' Provision months before "202104", such as "202103", pass without checking. TeikyoDate
        ' also selects the master version in both passes below.
        If String.Compare(record.TeikyoDate, "202104") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function
    ''' <summary>
    ''' チェック処理主処理
    ''' </summary>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '(J）区分支給限度基準額の関係（登録）
        Dim headerList = record.ReferenceRecordDataList _
          .Where(Function(fields) String.Equals(fields(3), "03"))

        ' Units are summed per two-character claim-code prefix. For example, codes "111111" with
        ' 500 units and "112222" with 300 units, both flagged, give key "11" = 800.
        Dim headerSpanDict As New Dictionary(Of String, Integer)
        For Each rec In headerList
            Dim seikyuCode = rec(8) '請求コード
            Dim tani As Integer = aclsValidateGyomuCheck.gfnCtoInt(rec(11)) '単位
            Dim seikyuList = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(seikyuCode, record.TeikyoDate)
            '同一建物等居住者減算１（同一建物等居住者に対して行われる場合）が単位数に含まれている場合
            If seikyuList.Any(Function(x) String.Equals(x.doitutatemono_gensan_taisho, "2")) Then
                ' Claim codes must be at least two characters long, or Substring throws.
                Dim sc = seikyuCode.Substring(0, 2)
                If Not headerSpanDict.ContainsKey(sc) Then
                    headerSpanDict(sc) = 0
                End If
                headerSpanDict(sc) += tani
            End If
        Next

        Dim ret As Boolean = True
        ' The second pass re-runs the same "03" query and tests every detail, including details
        ' that added nothing to any total.
        For Each meisai In headerList
            Dim seikyuCode = meisai(8) '請求コード
            Dim tani As Integer = aclsValidateGyomuCheck.gfnCtoInt(meisai(11)) '単位

            Dim doitsu() As String = {"2", "3"}

            '(J)区分支給限度基準額の関係（登録）
            Dim rates = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(seikyuCode, record.TeikyoDate) _
              .Where(Function(seikyu) doitsu.Contains(seikyu.doitutatemono_gensan)) _
              .Select(Function(seikyu) seikyu.doitutatemono_gensan_rate)

            If rates.Count = 0 Then
                Continue For
            End If

            ' ok has an initializer, so it restarts as True for every detail. sum is assigned in
            ' both branches before it is used.
            Dim ok As Boolean = True
            Dim sum As Integer
            If headerSpanDict.ContainsKey(seikyuCode.Substring(0, 2)) Then
                sum = headerSpanDict(seikyuCode.Substring(0, 2))
            Else
                sum = 0
            End If

            For Each rate As String In rates
                Dim rateNum As Decimal = 0
                If Decimal.TryParse(rate, rateNum) Then
                    '単位数　> （単位数の合計 * (% / 100 - 1)）
                    If tani > CInt(Math.Round(sum * (rateNum / 100 - 1), MidpointRounding.AwayFromZero)) Then
                        Continue For
                    Else
                        ok = False
                        Exit For
                    End If
                Else
                    ' A rate that does not parse as Decimal ends the loop with ok False, and that
                    ' suppresses the error for this detail.
                    ok = False
                    Exit For
                End If
            Next

            '抽出されたレコードが、上記条件を満たないレコード：単位数が抽出した同一建物等居住者減算１ （左記適用する場合）レコードは「適用した単位数」は「同一建物等減算１」を乗じた単位数ではない場合、エラー
            If ok Then
                ' The error is recorded only when every rate parsed and the units exceeded every
                ' threshold.
                Dim err As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(err)
                aclsValidateGyomuCheck.gsbAddErrorInfoSimple(err.EF72, meisai, 11)
                ret = False
            End If
        Next

        Return ret
    End Function

End Class
