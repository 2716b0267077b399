' Runs the EJ16 rule, which checks the loss date in column 18 (zero-based field index) of the
' first reference row whose column 3 is "01" against the public-assistance dates in the same row.
' gfnCheck gates the rule through gfnIsExecuteValidate with the six change identifiers. CheckMain
' then chooses a rule set from three things: the record's ChangeInfoId (J121/J131/J221 or
' K121/K122/K221), whether column 16 equals column 6 as text, and the reason code in column 17
' ("1", "2" or "3"). Each failing rule only clears the local b_flg. One EJ16 error is reported at
' the end, so several failing rules still produce a single error.
Option Strict Off
Option Explicit On

Public Class clsValidateGyomuCheckEJ16

    ''' <summary>
    ''' EJ16チェック
    ''' </summary>
    ''' <param name="record">特定レコード</param>
    ''' <param name="aclsValidateGyomuCheck">整合性チェッククラス</param>
    ''' <returns>True：エラーなし、False：エラー有り</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' ABAD(整合性チェック実行属性）見直し対応
        ' 参照レコードにJ121,J131,J221,K121,K122,K221が一つでもあったらチェックする
        Dim args(5) As String
        ' The enum names are passed as strings in this order, and CheckMain later matches the same
        ' six codes as literals against ChangeInfoId.
        args(0) = ShikibetsuBango.J121.ToString
        args(1) = ShikibetsuBango.J131.ToString
        args(2) = ShikibetsuBango.J221.ToString
        args(3) = ShikibetsuBango.K121.ToString
        args(4) = ShikibetsuBango.K122.ToString
        args(5) = ShikibetsuBango.K221.ToString

        ' A False answer skips the rule, and returning True makes the skip indistinguishable from
        ' a pass.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ16", args, Nothing, Nothing) = False Then
            '対象外であればTrueリターン
            gfnCheck = True
            Exit Function
        End If

        ' CheckMain's result passes through unchanged: True for no error, False when an EJ16 error
        ' was added.
        gfnCheck = CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' EJ16チェック処理
    ''' </summary>
    ''' <param name="record">特定レコード</param>
    ''' <param name="aclsValidateGyomuCheck">整合性チェッククラス</param>
    ''' <returns>True：エラーなし、False：エラー有り</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '判定フラグ
        Dim b_flg As Boolean = True
        '介保受給者台帳(受給なし)
        Dim juky = From fields In record.ReferenceRecordDataList
                   Where (fields(3) = "01")   '整理番号:01が介保受給者台帳(受給なし)

        '変更情報ID
        Dim changeInfoId As String = record.ChangeInfoId.ToString

        ''''紐付く項目の取得

        '介保受給者台帳(受給なし)
        '認定済フラグ
        Dim gene_juky_nin_ky_flg As String = juky(0)(6)
        '認定区分 
        Dim gene_juky_nin_ku As String = juky(0)(13)
        '生活保護の受給状況_新しい値
        Dim gene_juky_b_ju_joutai As String = juky(0)(16)
        '資格喪失事由 
        Dim gene_juky_k_syotyu As String = juky(0)(17)
        ' 移動後の資格喪失日を使用して予定計算する
        '資格喪失年月日 
        Dim gene_juky_k_syositu_kai As String = juky(0)(18)
        '生活保護資格喪失日（措置中止）
        Dim gene_juky_b_hs_tyu As String = juky(0)(23)
        '生活保護資格喪失日（措置停止） 
        Dim gene_juky_b_hs_tei As String = juky(0)(24)
        '生活保護資格取得日（措置停止解除） 
        Dim gene_juky_b_sys_ktk As String = juky(0)(25)
        '生活保護資格喪失日（措置停止解除）
        Dim gene_juky_b_hs_ktk As String = juky(0)(26)

        'J121 、J131、J221
        If changeInfoId.Equals("J121") OrElse
           changeInfoId.Equals("J131") OrElse
           changeInfoId.Equals("J221") Then

            'J121以外の場合
            If Not (changeInfoId.Equals("J121")) Then

                ' For J131 and J221 the suspension loss date (column 24) and the suspension-lift
                ' acquisition date (column 25) are blanked before any rule reads them, so the
                ' later tests see empty values for both. Only J121 keeps the stored values, and
                ' the K branch never reads these two fields at all.
                gene_juky_b_hs_tei = String.Empty
                gene_juky_b_sys_ktk = String.Empty

            End If

            ' 移動後の資格喪失日を使用して予定計算する

            '生活保護の受給状況_新しい値=認定済フラグの場合
            If gene_juky_b_ju_joutai.Equals(gene_juky_nin_ky_flg) Then
                ' In this equal case, column 16 text matches column 6 text. A reason code other
                ' than "1", "2" or "3" matches no Case and leaves b_flg True.
                Select Case gene_juky_k_syotyu
                    ' Reason "1" requires that column 18 not exceed column 13 as integers. For
                    ' example, 5 against 3 fails, while 3 against 5 or 3 against 3 passes.
                    Case "1"
                        '①移動後の資格喪失年月日>認定区分
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                            b_flg = False
                        End If

                    ' Reason "2": a positive column 24 requires column 18 to equal column 25, and
                    ' a null-or-zero column 24 requires it to equal column 23. A column 24 value
                    ' that is neither positive nor null-or-zero under the helpers matches neither
                    ' branch and passes untested.
                    Case "2"
                        '②資格喪失事由＝２の場合

                        '生活保護資格喪失日（措置停止）≠０の場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tei) > 0 Then

                            '移動後の資格喪失年月日≠生活保護資格取得日（措置停止解除）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) Then
                                'エラー！
                                b_flg = False
                            End If

                            '生活保護資格喪失日（措置停止）＝０の場合
                        ElseIf aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_b_hs_tei) Then

                            '移動後の資格喪失年月日 ≠ 生活保護資格喪失日（措置中止）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                'エラー！
                                b_flg = False
                            End If
                        End If

                    ' Reason "3" splits on column 24 as reason "2" does, then compares column 13
                    ' to choose which date column 18 must equal. Suppose column 24 is positive and
                    ' column 25 = 5: with column 13 = 3, 3 < 5, so column 18 must equal column 26;
                    ' with column 13 = 5 it must equal column 25. When column 24 is null or zero,
                    ' column 23 plays the part of column 25.
                    Case "3"
                        '③資格喪失事由＝３の場合

                        '生活保護資格喪失日（措置停止）≠０の 場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tei) > 0 Then
                            ' 認定区分 ＜ 生活保護資格取得日（措置停止解除）の 場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) < aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) Then
                                ' 移動後の資格喪失年月日の値≠生活保護資格喪失日（措置停止解除）の値
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                ' 移動後の資格喪失年月日の値≠生活保護資格取得日（措置停止解除）の値
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If

                            '生活保護資格喪失日（措置停止）＝０の場合
                        ElseIf aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_b_hs_tei) Then
                            '認定区分 ＜ 生活保護資格喪失日（措置中止）の 場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) < aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                ' 移動後の資格喪失年月日の値≠生活保護資格喪失日（措置停止解除）の値
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                ' 移動後の資格喪失年月日の値 ≠ 生活保護資格喪失日（措置中止）の値
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If
                        End If
                End Select

            Else
                ' In the unequal case (column 16 differs from column 6), the same three reason
                ' codes get different rules, and any other code again leaves b_flg untouched.
                Select Case gene_juky_k_syotyu
                    ' Reason "1" here demands an empty loss date: any column 18 that is not null
                    ' or zero fails, whatever its value.
                    Case "1"
                        '①資格喪失事由＝１の場合
                        ' 移動後の資格喪失年月日の値に指定がある場合
                        If Not aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_k_syositu_kai) Then
                            'エラー！
                            b_flg = False
                        End If
                    ' Reason "2" with column 24 positive: if column 25 > column 13, column 18 must
                    ' equal column 26, otherwise column 25. With column 24 null or zero, column 23
                    ' replaces column 25 in both places. For example, column 23 = 6 and column 13
                    ' = 4 means column 18 must equal column 26.
                    Case "2"
                        '②資格喪失事由＝２の場合
                        '生活保護資格喪失日（措置停止） ≠ ０の場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tei) > 0 Then
                            '生活保護資格取得日（措置停止解除）＞ 認定区分 の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                                '資格喪失年月日 ≠生活保護資格喪失日（措置停止解除）
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                '資格喪失年月日 ≠生活保護資格取得日（措置停止解除）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If
                        ElseIf aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_b_hs_tei) Then
                            '生活保護資格喪失日（措置停止） ＝ ０の場合
                            '生活保護資格喪失日（措置中止）＞ 認定区分 の 場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                                '資格喪失年月日　≠生活保護資格喪失日（措置停止解除）
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                '資格喪失年月日　≠生活保護資格喪失日（措置中止）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If
                        End If

                    ' Reason "3" picks the bound exactly as reason "2" does, but it fails only
                    ' when column 18 is greater than that bound. For example, with a bound of 5,
                    ' column 18 = 4 or 5 passes and 6 fails.
                    Case "3"
                        '③資格喪失事由=３の場合
                        '生活保護資格喪失日（措置停止） ≠ ０の場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tei) > 0 Then
                            '生活保護資格取得日（措置停止解除）＞ 認定区分 の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                                ' 資格喪失年月日　> 生活保護資格喪失日（措置停止解除）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                '資格喪失年月日　> 生活保護資格取得日（措置停止解除）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_sys_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If
                        ElseIf aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_b_hs_tei) Then
                            '生活保護資格喪失日（措置中止）＞ 認定区分 の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                                ' 資格喪失年月日　> 生活保護資格喪失日（措置停止解除）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            Else
                                '資格喪失年月日　> 生活保護資格喪失日（措置中止）の場合
                                If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                    'エラー！
                                    b_flg = False
                                End If
                            End If
                        End If
                End Select
            End If

            'K121、K122、K221
        ElseIf changeInfoId.Equals("K121") OrElse
                changeInfoId.Equals("K122") OrElse
                changeInfoId.Equals("K221") Then

            '生活保護の受給状況_新しい値=認定済フラグの場合
            If gene_juky_b_ju_joutai.Equals(gene_juky_nin_ky_flg) Then

                ' In the K branch equal case, columns 24 and 25 are never consulted, so every
                ' reason here uses only columns 13, 23 and 26.
                Select Case gene_juky_k_syotyu
                    ' Reason "1" is the same test as in the J branch: column 18 above column 13
                    ' fails.
                    Case "1"
                        '①移動後の資格喪失年月日>認定区分
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                            b_flg = False
                        End If
                    ' Reason "2" requires column 18 to equal column 23 as integers, with no
                    ' dependence on column 24.
                    Case "2"
                        '②資格喪失事由＝２の場合

                        '移動後の資格喪失年月日 ≠ 生活保護資格喪失日（措置中止）の場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                            'エラー！
                            b_flg = False
                        End If

                    ' Reason "3": if column 13 < column 23, column 18 must equal column 26,
                    ' otherwise column 23. For example, 2 and 4 select column 26, while 4 and 4
                    ' select column 23.
                    Case "3"
                        '③資格喪失事由＝３の場合

                        '認定区分 ＜ 生活保護資格喪失日（措置中止）の 場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) < aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                            '移動後の資格喪失年月日の値 ≠ 生活保護資格喪失日（措置停止解除）の値
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                'エラー！
                                b_flg = False
                            End If
                        Else
                            '移動後の資格喪失年月日の値 ≠ 生活保護資格喪失日（措置中止）の値
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                'エラー！
                                b_flg = False
                            End If

                        End If
                End Select
            Else
                ' The K branch unequal case follows the J unequal rules for a null-or-zero column
                ' 24, without reading column 24.
                Select Case gene_juky_k_syotyu
                    ' Any non-empty loss date fails, exactly as in the J branch.
                    Case "1"
                        '①資格喪失事由＝１の場合

                        '移動後の資格喪失年月日の値に指定がある場合
                        If Not aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_k_syositu_kai) Then
                            'エラー！
                            b_flg = False
                        End If
                    ' Reason "2": if column 23 > column 13, column 18 must equal column 26,
                    ' otherwise column 23.
                    Case "2"
                        '②資格喪失事由＝２の場合

                        '生活保護資格喪失日（措置中止） > 認定区分の 場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                            '移動後の資格喪失年月日 ≠ 生活保護資格喪失日（措置停止解除）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                'エラー！
                                b_flg = False
                            End If

                        Else
                            '移動後の資格喪失年月日の値 ≠ 生活保護資格喪失日（措置中止）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                'エラー！
                                b_flg = False
                            End If
                        End If

                    ' Reason "3" chooses the same bound as reason "2", but fails only when column
                    ' 18 is greater than it.
                    Case "3"
                        '③資格喪失事由＝３の場合
                        '生活保護資格喪失日（措置中止）＞ 認定区分 の場合
                        If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_nin_ku) Then
                            '移動後の資格喪失年月日 > 生活保護資格喪失日（措置停止解除）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_ktk) Then
                                'エラー！
                                b_flg = False
                            End If

                        Else
                            '移動後の資格喪失年月日 > 生活保護資格喪失日（措置中止）の場合
                            If aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syositu_kai) > aclsValidateGyomuCheck.gfnCtoInt(gene_juky_b_hs_tyu) Then
                                'エラー！
                                b_flg = False
                            End If
                        End If

                End Select
            End If
        End If

        ' All rule outcomes meet here. b_flg only ever moves from True to False, so one EJ16 error
        ' is added however many comparisons failed. An identifier or reason code that matched
        ' nothing returns True.
        If Not b_flg Then

            ' changeId is column 1 of the same row converted with gfnCtoInt, and it appears in
            ' both halves of the message.
            Dim changeId As Integer = aclsValidateGyomuCheck.gfnCtoInt(juky(0)(1))
            Dim juky_taichou_name As String = aclsValidateGyomuCheck.gfnGetRecordName(juky(0))
            Dim gene_juky_k_syotyu_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 17)
            ' Column names come from indexes 17 and 18, matching the reason-code and loss-date
            ' values that are reported.
            Dim gene_juky_k_syositu_kai_colname As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 18)

            Dim uErrorConfigList As ErrorConfigList = Nothing
            aclsValidateGyomuCheck.gsbGetErrorConfigList(uErrorConfigList)
            ' The first group describes column 18 with literal 19 and the second describes column
            ' 17 with literal 18. Each literal is one above that zero-based index.
            Dim errorinfo As String = String.Format(uErrorConfigList.EJ16.ErrorInfo, changeId, 19, juky_taichou_name, gene_juky_k_syositu_kai_colname, gene_juky_k_syositu_kai, changeId, 18, juky_taichou_name, gene_juky_k_syotyu_colname, gene_juky_k_syotyu)

            ' The loss date and the reason code are passed in the same order as they appear in the
            ' message.
            aclsValidateGyomuCheck.gsbAddErrorInfo(uErrorConfigList.EJ16,
                            juky(0),
                            errorinfo,
                            New String() {gene_juky_k_syositu_kai, gene_juky_k_syotyu},
                            Nothing)

            Return False
        End If

        Return True

    End Function

End Class
