''' <summary>
''' 括弧共通　機能区分を算定している場合は居宅介護支援等の訪問通所支給限度単位数を超えていない
''' </summary>
Public Class clsValidateGyomuCheckEF66
    ''' <summary>
    ''' EF66:括弧共通 サービス情報等とサービス明細が履行報告年月日内だった場合に、給付費単位数等サービス明細(J)の単位数を計算した単位数の合計が、4と算定しているレコードに対して、請求コードより取得した単位数を加算する
    ''' </summary>
    ''' <param name="record">チェック対象レコード(IN)</param>
    ''' <paramref name="aclsValidateGyomuCheck">ValidateGyomuCheckクラスのインスタンス</paramref>
    ''' <returns>チェック結果(True:OK, False:NG)</returns>
    Public Shared Function gfnCheck( _
        ByRef record As ConnectRecordInfo, _
        ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' The eligible identifiers are six J and five K, the same list as EF65.
        ' gfnIsExecuteValidate receives them with the rule code "EF66".
        Dim tmpTargetShikibetsuBango = New String() {ShikibetsuBango.J121.ToString,
                                                     ShikibetsuBango.J131.ToString,
                                                     ShikibetsuBango.J141.ToString,
                                                     ShikibetsuBango.J221.ToString,
                                                     ShikibetsuBango.J312.ToString,
                                                     ShikibetsuBango.J321.ToString,
                                                     ShikibetsuBango.K121.ToString,
                                                     ShikibetsuBango.K122.ToString,
                                                     ShikibetsuBango.K221.ToString,
                                                     ShikibetsuBango.K311.ToString,
                                                     ShikibetsuBango.K321.ToString}

        ' A False from gfnIsExecuteValidate means the rule is not run for this record, and that
        ' counts as a pass.
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EF66", tmpTargetShikibetsuBango, Nothing, Nothing) Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function
    ''' <summary>
    ''' チェック処理主処理
    ''' </summary>
    ''' <param name="record">チェック対象レコード(IN)</param>
    ''' <paramref name="aclsValidateGyomuCheck">ValidateGyomuCheckクラスのインスタンス</paramref>
    ''' <returns>検出した件数(Boolean)</returns>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean
        ' teikyoMonth is field 4 of the first record whose field 3 is "01". It selects the
        ' master version for every lookup and gates both branches.
        Dim lists As IEnumerable(Of String())
        ' These are the claim code and units positions inside each "03" detail row. Both branches
        ' set them to 8 and 9.
        Dim creanoIdx As Integer
        Dim unitsIdx As Integer
        Dim teikyoMonth As String

        'IF チェック対象サービス情報レコードが、(J)の場合 AND チェック対象サービス情報レコードの(「請求年＋請求月」 >= 201804) THEN
        If clsTSUtil.GetJohoShubetsuByShikibetsuBango(record.ChangeInfoId) = JohoShubetsu.J Then
            'Copy♯0：「情報種別内連番」Equals「1」かつ「レコード識別情報」Equals「01」のレコードを取得し、このレコードの「請求年＋請求月」を退避
            'Copy♯1：操作「Copy♯0」で退避した「請求年＋請求月」Equals「給付費単位数等サービス（明細）率(J)の請求年月」を全て退避
            '給付費単位数等サービス明細率(J)
            teikyoMonth = record.ReferenceRecordDataList _
              .Where(Function(fields) String.Equals(fields(3), "01")) _
              .ElementAtOrDefault(0)(4)
            ' A record whose field 3 is "01" is required, because ElementAtOrDefault yields
            ' Nothing otherwise and the (4) index throws. A month such as "201712" sorts below
            ' "201804", so that record passes unchecked.
            If String.Compare(teikyoMonth, "201804") < 0 Then
                Return True
            End If

            'Copy♯1-2：操作「Copy♯1」で退避した「請求年＋請求月」Equals「給付費単位数等サービス(明細)(J)の請求年月」かつ「レコード識別情報」Contains「03」を全て退避
            '給付費単位数等サービス明細(J)
            lists = record.ReferenceRecordDataList _
              .Where(Function(fields) String.Equals(fields(3), "03"))

            creanoIdx = 8
            unitsIdx = 9
        Else
            'Copy♯0：「情報種別内連番」Equals「1」かつ「レコード識別情報」Equals「01」のレコードを取得し、このレコードの「請求年＋請求月」を退避
            '給付費単位数等サービス明細率(J)
            teikyoMonth = record.ReferenceRecordDataList _
              .Where(Function(fields) String.Equals(fields(3), "01")) _
              .ElementAtOrDefault(0)(4)
            ' As on the J side, K months before 201804 pass. Equal-length
            ' yyyyMM strings compare in date order.
            If String.Compare(teikyoMonth, "201804") < 0 Then
                Return True
            End If
            'Copy♯1：操作「Copy♯0」で退避した「請求年＋請求月」Equals「給付費単位数等サービス（明細）率(K)の請求年月」を全て退避
            '給付費単位数等サービス明細(K)
            lists = record.ReferenceRecordDataList _
              .Where(Function(fields) String.Equals(fields(3), "03"))
            creanoIdx = 8
            unitsIdx = 9
        End If

        'Copy♯1で抽出された各レコードに対して行う手順(以降「Copy♯2」と呼ぶ)
        Dim ok As Boolean = True
        ' The deferred Where above is evaluated here. Every "03" detail is visited even after a
        ' failure, so each offending row gets its own EF66 error.
        For Each meisai In lists
            Dim creano As String = meisai(creanoIdx)

            'IF チェック対象サービス情報レコードが、(J)の場合 THEN 
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                '対象請求コードの集計対象集計コード((J))の単位数を算出して集計！！
                '(J)種類支給量
                Dim rates = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(creano, teikyoMonth) _
                  .Where(Function(x) String.Equals(x.kasan_taisho, "4"))

                ' Only master rows with kasan_taisho "4" make a code subject to this rule, unlike
                ' the "1"/"2" rows that EF65 uses. Codes without such a row are skipped, and so
                ' are details when GetWorkMode is neither J nor K.
                If Not rates.Any() Then
                    Continue For
                End If

                'IF チェック対象レコードの「単位数」Greater Than「0」THEN行番号は、サービス明細の「単位数」の行番号を表示。
                If aclsValidateGyomuCheck.gfnCtoInt(meisai(unitsIdx)) > 0 Then
                    ' A qualifying row must not have positive units. For example, "35" on a code
                    ' with a kasan_taisho "4" row is flagged, while "0" or "-35" passes. err stays
                    ' Nothing until gsbGetErrorConfigList fills it, and EF66 is then read from it.
                    Dim err As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(err)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(err.EF66, meisai, unitsIdx)
                    ok = False
                End If
            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                '対象請求コードの集計対象集計コード(K)の単位数を算出して集計！！
                '(K)対象請求
                Dim rates = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(creano, teikyoMonth) _
                  .Where(Function(x) String.Equals(x.kasan_taisho, "4"))

                ' The K branch applies the same kasan_taisho "4" filter to the K master group for
                ' the same provision month.
                If Not rates.Any() Then
                    Continue For
                End If
                'IF チェック対象レコードの「単位数」Greater Than「0」THEN行番号は、サービス明細の「単位数」の行番号を表示。
                If aclsValidateGyomuCheck.gfnCtoInt(meisai(unitsIdx)) > 0 Then
                    ' The positive-units test and the EF66 error are the same as in the J branch
                    ' and are reported on the units field.
                    Dim err As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(err)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(err.EF66, meisai, unitsIdx)
                    ok = False
                End If
            End If
        Next
        ' Returns False if any qualifying detail had positive units. Returns True when nothing was
        ' flagged, including when there were no "03" rows.
        Return ok
    End Function
End Class
