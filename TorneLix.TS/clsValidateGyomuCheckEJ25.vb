' Runs the EJ25 rule. gfnCheck gates it through gfnIsExecuteValidate with the six change
' identifiers, and if it may run, CheckMain inspects the first reference row whose column 3
' (zero-based field index) is "01". The rule applies when column 2 holds J121, J131, J221, K121,
' K122 or K221 and column 17 is exactly "1", "2" or "3". The row then fails if column 28,
' converted by gfnCtoInt, is greater than column 18 converted the same way. A failure adds one
' EJ25 error through the shared check object and returns False, and every other path returns True.
Option Strict Off
Option Explicit On

Public Class clsValidateGyomuCheckEJ25

    ''' <summary>
    ''' EJ25チェック
    ''' </summary>
    ''' <param name="record">特定レコード</param>
    ''' <param name="aclsValidateGyomuCheck">整合性チェッククラス</param>
    ''' <returns>True：エラーなし、False：エラー有り</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' ABAD(整合性チェック実行属性）見直し対応
        ' 参照レコードにJ121,J131,J221,K121,K122,K221が一つでもあったらチェックする
        Dim args(5) As String
        ' The six enum names are passed as strings in this order and match the literals CheckMain
        ' compares against column 2.
        args(0) = ShikibetsuBango.J121.ToString
        args(1) = ShikibetsuBango.J131.ToString
        args(2) = ShikibetsuBango.J221.ToString
        args(3) = ShikibetsuBango.K121.ToString
        args(4) = ShikibetsuBango.K122.ToString
        args(5) = ShikibetsuBango.K221.ToString

        ' A False answer means the rule does not run for this record, and returning True makes
        ' that look like a pass to callers.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ25", args, Nothing, Nothing) = False Then
            '対象外であればTrueリターン
            gfnCheck = True
            Exit Function
        End If

        ' CheckMain's result passes through: True for no error, False when an EJ25 error was
        ' added.
        gfnCheck = CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' EJ25チェック処理
    ''' </summary>
    ''' <param name="record">特定レコード</param>
    ''' <param name="aclsValidateGyomuCheck">整合性チェッククラス</param>
    ''' <returns>True：エラーなし、False：エラー有り</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        'チェック結果
        Dim result As Boolean = True

        '介保受給者台帳(受給なし)
        Dim juky = From fields In record.ReferenceRecordDataList
                   Where (fields(3) = "01")   '整理番号:01が介保受給者台帳(受給なし)

        '"介保受給者台帳(受給なし)"取り込みした部分(全部取込み，再認定部分取込みの変更分作成)の編集前客体情報．被保険者管理番号
        'の介保受給者台帳(受給なし)->被保領域．個別被保険者管理番号
        Dim gene_juky_k_upper_k_gaibu_mae = juky(0)(2)

        ''''紐付く項目の取得
        '介保受給者台帳(受給なし)

        ' 移動後の資格喪失日を使用して予定計算する
        '資格喪失年月日
        Dim gene_juky_k_syositu_kai = juky(0)(17)
        '資格喪失事由
        Dim gene_juky_k_syotyu = juky(0)(18)
        '生活保護資格喪失日（措置廃止） 
        Dim gene_juky_b_hs_haisi As String = juky(0)(28)

        'J121，J131，J221
        If gene_juky_k_upper_k_gaibu_mae.Equals("J121") OrElse
                   gene_juky_k_upper_k_gaibu_mae.Equals("J131") OrElse
                   gene_juky_k_upper_k_gaibu_mae.Equals("J221") Then

            '資格喪失日=1,2,3
            If gene_juky_k_syositu_kai.Equals("1") OrElse
               gene_juky_k_syositu_kai.Equals("2") OrElse
               gene_juky_k_syositu_kai.Equals("3") Then

                '生活保護資格喪失日（措置廃止） ＞ 資格喪失事由の 場合
                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_haisi) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syotyu) Then

                    ' This point is reached only when column 17 is the exact text "1", "2" or "3"
                    ' (so "01" would not qualify) and column 28 exceeds column 18 as integers. For
                    ' example, 5 against 3 fails, while 3 against 3 or 2 against 3 passes.
                    Dim changeId As Integer = aclsValidateGyomuCheck.gfnCtoInt(juky(0)(1))
                    Dim juky_taichou_name As String = aclsValidateGyomuCheck.gfnGetRecordName(juky(0))
                    Dim gene_juky_b_hs_haisi_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 28)
                    ' Index 28 supplies the name for the first reported value,
                    ' gene_juky_b_hs_haisi, and index 18 the name for the second,
                    ' gene_juky_k_syotyu.
                    Dim gene_juky_k_sq_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 18)

                    Dim uErrorConfigList As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(uErrorConfigList)
                    ' The literals 29 and 19 are each one above the zero-based index (28, 18)
                    ' whose column name and value follow them. The first group describes column 28
                    ' and the second column 18.
                    Dim errorinfo As String = String.Format(uErrorConfigList.EJ25.ErrorInfo, changeId, 29, juky_taichou_name, gene_juky_b_hs_haisi_colname, gene_juky_b_hs_haisi, changeId, 19, juky_taichou_name, gene_juky_k_sq_colname, gene_juky_k_syotyu)


                    ' The two compared values are passed in the same order as in the message,
                    ' column 28 first.
                    aclsValidateGyomuCheck.gsbAddErrorInfo(uErrorConfigList.EJ25,
                                                           juky(0),
                                                           errorinfo,
                                                           New String() {gene_juky_b_hs_haisi, gene_juky_k_syotyu},
                                                           Nothing)

                    ' Only one error can be added per call, because only one identifier branch
                    ' runs.
                    result = False
                End If

            End If
            'K121,K122,K221
        ElseIf gene_juky_k_upper_k_gaibu_mae.Equals("K121") OrElse
                   gene_juky_k_upper_k_gaibu_mae.Equals("K122") OrElse
                   gene_juky_k_upper_k_gaibu_mae.Equals("K221") Then


            '資格喪失日=1,2,3
            If gene_juky_k_syositu_kai.Equals("1") OrElse
               gene_juky_k_syositu_kai.Equals("2") OrElse
               gene_juky_k_syositu_kai.Equals("3") Then

                '生活保護資格喪失日（措置廃止）＞資格喪失事由の場合
                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_haisi) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syotyu) Then
                    ' This is the same rule and reporting as the J branch. A column 2 value
                    ' outside the six identifiers skips both branches and leaves result True.
                    Dim changeId As Integer = aclsValidateGyomuCheck.gfnCtoInt(juky(0)(1))
                    Dim juky_taichou_name As String = aclsValidateGyomuCheck.gfnGetRecordName(juky(0))
                    Dim gene_juky_b_hs_haisi_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 28)
                    Dim gene_juky_k_sq_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 18)

                    Dim uErrorConfigList As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(uErrorConfigList)
                    Dim errorinfo As String = String.Format(uErrorConfigList.EJ25.ErrorInfo, changeId, 29, juky_taichou_name, gene_juky_b_hs_haisi_colname, gene_juky_b_hs_haisi, changeId, 19, juky_taichou_name, gene_juky_k_sq_colname, gene_juky_k_syotyu)

                    aclsValidateGyomuCheck.gsbAddErrorInfo(uErrorConfigList.EJ25,
                                                           juky(0),
                                                           errorinfo,
                                                           New String() {gene_juky_b_hs_haisi, gene_juky_k_syotyu},
                                                           Nothing)

                    result = False
                End If
            End If
        End If

        ' The result is True unless one branch found column 28 greater than column 18.
        Return result

    End Function

End Class
