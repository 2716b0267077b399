' Runs the EJ13 consistency rule on one record. gfnCheck first calls gfnIsExecuteValidate on the
' shared check object with the rule code and the six change identifiers, and a False answer skips
' the rule. Otherwise CheckMain reads the first reference row whose column 3 (zero-based field
' index) is "01". It reports one EJ13 error and returns False only when column 2 holds one of
' those six identifiers, column 17 is not null or zero, and columns 18 and 27 differ as integers.
' Every other path returns True.
Option Strict Off
Option Explicit On

Public Class clsValidateGyomuCheckEJ13

    ''' <summary>
    ''' EJ13チェック
    ''' </summary>
    ''' <param name="record">特定レコード</param>
    ''' <param name="aclsValidateGyomuCheck">整合性チェッククラス</param>
    ''' <returns>True：エラーなし、False：エラー有り</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' ABAD(整合性チェック実行属性）見直し対応
        ' 参照レコードにJ121,J131,J221,K121,K122,K221が一つでもあったらチェックする
        Dim args(5) As String
        ' The array holds the enum names as strings, in this order. The applicability test
        ' therefore receives the same six codes that CheckMain later compares against column 2 as
        ' literals.
        args(0) = ShikibetsuBango.J121.ToString
        args(1) = ShikibetsuBango.J131.ToString
        args(2) = ShikibetsuBango.J221.ToString
        args(3) = ShikibetsuBango.K121.ToString
        args(4) = ShikibetsuBango.K122.ToString
        args(5) = ShikibetsuBango.K221.ToString

        ' When this returns False the rule is not run, and returning True makes a skipped rule
        ' look the same to callers as a passed one.
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EJ13", args, Nothing, Nothing) = False Then
            '対象外であればTrueリターン
            gfnCheck = True
            Exit Function
        End If

        ' CheckMain's result passes straight through: True for no error, False when an EJ13 error
        ' was added.
        gfnCheck = CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    ''' EJ13チェック処理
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

        '="介保受給者台帳(受給なし)"取り込みした部分（全部取込み，再認定部分取込みの変更分作成）の編集前客体情報．被保険者管理番号

        Dim gene_juky_k_upper_k_gaibu_mae = juky(0)(2)                  '編集前客体情報．被保険者管理番号

        ' 移動後の資格喪失日を元に予定計算する
        Dim gene_juky_k_syositu = juky(0)(17)   '資格喪失年月日
        ' Every juky(0) access goes back to the same first row whose column 3 is "01". The code
        ' expects such a row to exist, since otherwise there is no row to read columns from.
        Dim gene_juky_k_syotyu = juky(0)(18)    '資格喪失事由

        ' Columns 18 and 27 are the two sides of the comparison. Both go through gfnCtoInt, so
        ' they are compared as integers, not as text.
        Dim gene_juky_old_syositu = juky(0)(27) '資格喪失年月日(無効前)

        'J121，J131，J221
        If gene_juky_k_upper_k_gaibu_mae.Equals("J121") OrElse
           gene_juky_k_upper_k_gaibu_mae.Equals("J131") OrElse
           gene_juky_k_upper_k_gaibu_mae.Equals("J221") Then

            ' An error arises only when column 17 is not null or zero and the two integers differ.
            ' For example, 3 against 3 passes and 3 against 4 fails. A blank or zero column 17
            ' skips the comparison entirely.
            If Not aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_k_syositu) AndAlso
               aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syotyu) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_old_syositu) Then
                Dim changeId As Integer = aclsValidateGyomuCheck.gfnCtoInt(juky(0)(1))
                Dim gene_juky_k_syositu_name As String = aclsValidateGyomuCheck.gfnGetRecordName(juky(0))
                Dim gene_juky_k_syositu_col As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 18)
                ' The name taken for index 18 is paired with the gene_juky_k_syotyu value and the
                ' name for index 27 with gene_juky_old_syositu, in the order the format call uses
                ' them.
                Dim gene_juky_k_syotyu_col As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 27)

                Dim uErrorConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(uErrorConfigList)
                ' The literals 19 and 28 are each one above the zero-based index (18, 27) of the
                ' column whose name and value follow them in the argument list.
                Dim errorinfo As String = String.Format(uErrorConfigList.EJ13.ErrorInfo, changeId, 19, gene_juky_k_syositu_name, gene_juky_k_syositu_col, gene_juky_k_syotyu, changeId, 28, gene_juky_k_syositu_name, gene_juky_k_syotyu_col, gene_juky_old_syositu)

                '共通：エラー処理
                aclsValidateGyomuCheck.gsbAddErrorInfo(uErrorConfigList.EJ13,
                                                       juky(0),
                                                       errorinfo,
                                                       New String() {gene_juky_k_syotyu, gene_juky_old_syositu},
                                                       Nothing)

                ' At most one error is added per call, because only one of the two identifier
                ' branches can run.
                result = False
            End If
            'K121,K122,K221
        ElseIf gene_juky_k_upper_k_gaibu_mae.Equals("K121") OrElse
           gene_juky_k_upper_k_gaibu_mae.Equals("K122") OrElse
           gene_juky_k_upper_k_gaibu_mae.Equals("K221") Then

            ' This is the same rule and reporting as the J branch. A column 2 value outside the
            ' six identifiers matches neither branch, so result stays True.
            If Not aclsValidateGyomuCheck.gfnIsNullOrZero(gene_juky_k_syositu) AndAlso
               aclsValidateGyomuCheck.gfnCtoInt(gene_juky_k_syotyu) <> aclsValidateGyomuCheck.gfnCtoInt(gene_juky_old_syositu) Then

                Dim changeId As Integer = aclsValidateGyomuCheck.gfnCtoInt(juky(0)(1))
                Dim gene_juky_k_syositu_name As String = aclsValidateGyomuCheck.gfnGetRecordName(juky(0))
                Dim gene_juky_k_syositu_col As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 18)
                Dim gene_juky_k_syotyu_col As String = aclsValidateGyomuCheck.gfnGetColumnName(juky(0), 27)
                Dim uErrorConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(uErrorConfigList)
                Dim errorinfo As String = String.Format(uErrorConfigList.EJ13.ErrorInfo, changeId, 19, gene_juky_k_syositu_name, gene_juky_k_syositu_col, gene_juky_k_syotyu, changeId, 28, gene_juky_k_syositu_name, gene_juky_k_syotyu_col, gene_juky_old_syositu)

                '共通：エラー処理
                aclsValidateGyomuCheck.gsbAddErrorInfo(uErrorConfigList.EJ13,
                                                       juky(0),
                                                       errorinfo,
                                                       New String() {gene_juky_k_syotyu, gene_juky_old_syositu},
                                                       Nothing)

                result = False
            End If
        End If

        Return result

    End Function

End Class
