''' <summary>
''' Reports an EL03 error for each reference row of kind 02 whose calculation period ends in a month
''' after the record's claim month. gfnCheck passes records not subject to EL03 or with a month
''' before 201810, and CheckMain picks a branch from ChangeInfoId; the J and K branches apply the
''' same comparison, and any other ID passes.
''' </summary>
Public Class clsValidateGyomuCheckEL03

    ''' <summary>
    '''EL03
    '''指導管理費請求確認
    ''' </summary>
    ''' <param name="record"></param>
    ''' <param name="aclsValidateGyomuCheck"></param>
    ''' <returns></returns>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo,
                             ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' 業務チェック対象でない場合にTrueを返す
        If aclsValidateGyomuCheck.gfnIsExecuteValidate(
                record,
                "EL03", {ShikibetsuBango.J121.ToString(),
                         ShikibetsuBango.J131.ToString(),
                         ShikibetsuBango.J141.ToString(),
                         ShikibetsuBango.J221.ToString(),
                         ShikibetsuBango.K122.ToString(),
                         ShikibetsuBango.K221.ToString()}, Nothing, Nothing) = False _
            Then
            Return True
            ''提供月リリース前の場合Trueを返す
        ElseIf String.Compare(record.TeikyoDate, "201810") < 0 Then
            ' Months compare as six-digit strings, so "201809" is before "201810" and the record
            ' passes unchecked.
            Return True
        End If

        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function
    ''' <summary>
    ''' EL03
    ''' 指導管理費請求　算定単位数計上期間と請求年月が整合していない場合(指導管理(1)・(2)・(3)・請求加算(1)・(2))
    ''' </summary>
    ''' <param name="record"></param>
    ''' <param name="aclsValidateGyomuCheck"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo,
                             ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Rows of kind 02 only; the deferred query runs once per loop below.
        Dim kyotakuMasterList = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "02")

        Dim result As Boolean = True

        'サービスコード
        Dim serviceCode As String = record.ChangeInfoId
        '請求年月
        Dim teikyoDate As String = record.TeikyoDate

        If serviceCode.Equals("J121") OrElse serviceCode.Equals("J131") OrElse
            serviceCode.Equals("J141") OrElse serviceCode.Equals("J221") Then
            'J121・J131・J141・J221：指導管理（1）・指導管理（2）・指導管理（3）・指導管理請求加算（1）の場合
            'サービス提供年月日＞（基準・（基準＾２））	エラー・警告②
            ' 算定単位数計上期間の終期日が、レセプト請求年月より後の提供年月の場合
            For Each fields In kyotakuMasterList
                '算定単位数計上期間の終期日
                Dim teikiDate = fields(9).Substring(0, 6)
                ' Only the year and month of the end date are kept, e.g. "20181201" becomes
                ' "201812", which is after claim month "201811" and is reported; fields(9) must
                ' have at least six characters.
                If String.Compare(teikiDate, teikyoDate) > 0 Then
                    ''エラー設定
                    Dim errConfigList As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                    ' Index 9 marks the end-date field as the error location; the loop keeps going
                    ' so every late row is reported.
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errConfigList.EL03, fields, 9)
                    result = False
                End If
            Next

        ElseIf serviceCode.Equals("K122") OrElse serviceCode.Equals("K221") Then
            'K122・K221：指導管理（1）・指導管理（2）の場合
            'サービス提供年月日＞（基準＾２）	エラー・警告②
            ' 算定単位数計上期間の終期日が、レセプト請求年月より後の提供年月の場合
            For Each fields In kyotakuMasterList
                '算定単位数計上期間の終期日
                Dim teikiDate = fields(9).Substring(0, 6)
                ' Same test as in the J branch.
                If String.Compare(teikiDate, teikyoDate) > 0 Then
                    ''エラー設定
                    Dim errConfigList As ErrorConfigList = Nothing
                    aclsValidateGyomuCheck.gsbGetErrorConfigList(errConfigList)
                    aclsValidateGyomuCheck.gsbAddErrorInfoSimple(errConfigList.EL03, fields, 9)
                    result = False
                End If
            Next

        End If

        ' True unless at least one row ended after the claim month.
        Return result

    End Function
End Class
