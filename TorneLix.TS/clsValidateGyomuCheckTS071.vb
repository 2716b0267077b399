' Raises TS071 errors for service type codes whose effective master billing entries all carry
' riyosha_ftn_jyogenkanri_kasan "2". gfnCheck gates on gfnIsExecuteValidate for five record codes
' and skips TeikyoDate before "202404". CheckMain reads the first "01" reference row and stops
' when its field 17 holds a value. Otherwise it looks up each "03" row's field 8 with the "01"
' row's field 4 in the J or K master.
Option Explicit On
Option Strict On

''' <summary>
''' TS071
''', 対象レコード: J121, J131, J221, K122, K221
''', 請求対象区分のマスタ存在チェック
''',作成日 2024/12/2
''' </summary>
Public Class clsValidateGyomuCheckTS071
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean


        '対象項目コードをセットする
        Dim arrTargetKoumokuCD = New String() {ShikibetsuBango.J121.ToString,
                                               ShikibetsuBango.J131.ToString,
                                               ShikibetsuBango.J221.ToString,
                                               ShikibetsuBango.K122.ToString,
                                               ShikibetsuBango.K221.ToString}

        '対象かを判定
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "TS071", arrTargetKoumokuCD, Nothing, Nothing) = False Then
            Return True
        End If

        '2024年4月より前のデータの場合
        If String.Compare(record.TeikyoDate, "202404") < 0 Then
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)
    End Function

    ''' <summary>
    ''' データチェック
    ''' </summary>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo, ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        '参照テーブル内のデータ
        Dim recordReference = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "01")

        ' Expects at least one "01" row and uses only the first.
        Dim refI111 = recordReference(0)(17)
        If Not aclsValidateGyomuCheck.gfnIsNullOrZero(refI111) Then

            Return True

        End If

        Dim refQ11 = recordReference(0)(4)

        Dim recordReference03 = record.ReferenceRecordDataList.Where(Function(fields) fields(3) = "03")

        CheckMain = True

        For Each reference03 In recordReference03

            Dim RefSHBT = reference03(8)
            Dim canSkip As Boolean = False

            ' Work mode selects the master, and any mode other than J or K leaves canSkip False.
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim masterSeikyuRecord = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(RefSHBT, refQ11)

                ' Count is tested because All over an empty sequence returns True. Two entries of
                ' "2" set canSkip True, while "2" and "1" leave it False.
                If masterSeikyuRecord.Count > 0 Then
                    canSkip = masterSeikyuRecord.All(Function(seikyu) seikyu.riyosha_ftn_jyogenkanri_kasan = "2")
                Else
                    canSkip = False
                End If

            ElseIf clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.K Then
                Dim masterSeikyuRecord = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(RefSHBT, refQ11)

                If masterSeikyuRecord.Count > 0 Then
                    canSkip = masterSeikyuRecord.All(Function(seikyu) seikyu.riyosha_ftn_jyogenkanri_kasan = "2")
                Else
                    canSkip = False
                End If

            End If

            ' A True canSkip raises the error.
            If canSkip Then
                ' The …03 values describe the "01" row's column 17, and the …01 values describe
                ' the "03" row's column 8. The 18 and 9 passed below are those indexes plus one.
                Dim RecNo03 As Integer = aclsValidateGyomuCheck.gfnCtoInt(recordReference(0)(1))
                Dim RecName03 As String = aclsValidateGyomuCheck.gfnGetRecordName(recordReference(0))
                Dim ColName03 As String = aclsValidateGyomuCheck.gfnGetColumnName(recordReference(0), 17)
                Dim RecNo01 As Integer = aclsValidateGyomuCheck.gfnCtoInt(reference03(1))
                Dim RecName01 As String = aclsValidateGyomuCheck.gfnGetRecordName(reference03)
                Dim ColName01 As String = aclsValidateGyomuCheck.gfnGetColumnName(reference03, 8)

                Dim errorConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(errorConfigList)

                Dim errorInfo As String = String.Format(errorConfigList.TS071.ErrorInfo, RecNo03, 18, RecName03, ColName03, refI111, RecNo01, 9, RecName01, ColName01, RefSHBT)

                ' The error is attached to the "01" row, and the loop reports every matching "03"
                ' row.
                aclsValidateGyomuCheck.gsbAddErrorInfo(errorConfigList.TS071, recordReference(0), errorInfo, New String() {refI111, RefSHBT}, Nothing)

                CheckMain = False

            End If

        Next

    End Function

End Class
