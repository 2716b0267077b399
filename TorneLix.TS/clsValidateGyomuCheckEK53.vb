' Checks, per two-character service type, that the units of records whose unit-table rows all
' carry meal-provision value "2" do not exceed the units of records the table marks as eligible
' for the addition. gfnCheck first confirms that the shared check object wants EK53 to run for the
' listed identifiers and that the service month is not before 201810; only then does CheckMain
' run. CheckMain builds both totals in one pass over the type "03" reference records, then
' compares them per service type. Each excess is logged through the shared check object, and the
' result is False.
Imports TorneLix.TS.ShikibetsuBango

''' <summary>
'''共同生活援助_食事支援費_食事提供体制加算２のチェッククラスです
''' </summary>
Public Class clsValidateGyomuCheckEK53

    ''' <summary>
    '''チェック主処理です
    ''' </summary>
    ''' <param name="record">連携レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnCheck(ByRef record As ConnectRecordInfo _
                                             , ByRef aclsValidateGyomuCheck As TorneLix.TS.clsValidateGyomuCheck) As Boolean

        '処理対象とする識別番号の一覧資料
        Dim arySupportArea() As String = _
          {J121.ToString() _
         , J131.ToString() _
         , J141.ToString() _
         , J221.ToString()}

        ' When the shared check object says EK53 does not apply to this record, the check counts
        ' as passed.
        If Not aclsValidateGyomuCheck.gfnIsExecuteValidate(record, "EK53", arySupportArea, Nothing, Nothing) Then
            Return True
        End If

        '2018/10/1以前は未対応
        If String.Compare(record.TeikyoDate, "201810") < 0 Then
            Return True
        End If

        'その１
        Return CheckMain(record, aclsValidateGyomuCheck)

    End Function

    ''' <summary>
    '''チェック処理です
    ''' </summary>
    ''' <param name="record">連携レコード情報</param>
    ''' <param name="aclsValidateGyomuCheck">業務チェッククラス</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Private Shared Function CheckMain(ByRef record As ConnectRecordInfo _
                                         , ByRef aclsValidateGyomuCheck As clsValidateGyomuCheck) As Boolean

        ' Only reference rows whose fourth field is "03" take part; field 8 holds the service code
        ' and field 10 holds the units.
        Dim lstReadData = record.ReferenceRecordDataList.Where(Function(fields) String.Equals(fields(3), "03"))

        '■単位数決定ロジック（事業所間調整方法:しないパターン）
        Dim dicAllUnit As New Dictionary(Of String, Integer)
        Dim dicTeikyoUnit As New Dictionary(Of String, Integer)
        Dim dicAllFields As New Dictionary(Of String, String())
        Dim IsSuccess As Boolean = True
        For Each fields In lstReadData

            Dim servicecode As String = fields(8)
            Dim serviceSyubetsu As String = servicecode.Substring(0, 2)
            Dim lstTanisu = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(servicecode, record.TeikyoDate)
            Dim unit As Integer = aclsValidateGyomuCheck.gfnCtoInt(fields(10))

            Dim isHoumon As Boolean = False
            Select Case serviceSyubetsu
                Case "22", "34", "41", "42", "43", "44", "45", "46", "48"
                    ' Only the listed service types can add to the eligible total; any other type
                    ' adds 0 and is never flagged.
                    isHoumon = lstTanisu.Any(Function(x) String.Equals(x.kasan_taisho, "1") AndAlso
                                                          Not String.Equals(x.keikasochi_gaito_srv, "2"))
                Case "24"  '生活介護のケース
                    isHoumon = lstTanisu.Any(Function(x) String.Equals(x.kasan_taisho, "1"))
            End Select

            If Not dicAllUnit.ContainsKey(serviceSyubetsu) Then
                dicAllUnit(serviceSyubetsu) = 0
            End If
            If isHoumon Then
                dicAllUnit(serviceSyubetsu) += unit
            End If

            '出力帳票用の食事提供体制加算ありの項目値を持たせる
            Dim isTeikyou As Boolean = False
            Select Case serviceSyubetsu
                Case "22", "34", "41", "42", "43", "44", "45", "46", "48"
                    ' All() returns True on an empty list, so a service code with no unit-table
                    ' rows still counts as having meal provision.
                    isTeikyou = lstTanisu.All(Function(x) String.Equals(x.meal_teikyo_taisei_kasan, "2"))
                Case "24"  '生活介護のケース
                    isTeikyou = lstTanisu.All(Function(x) String.Equals(x.meal_teikyo_taisei_kasan, "2"))
            End Select

            If isTeikyou Then
                If Not dicTeikyoUnit.ContainsKey(serviceSyubetsu) Then
                    dicTeikyoUnit(serviceSyubetsu) = 0
                End If
                dicTeikyoUnit(serviceSyubetsu) += unit

                '出力帳票用の項目値の一覧はサービス種別単位でそれぞれ１件持たせる
                If Not dicAllFields.ContainsKey(serviceSyubetsu) Then
                    ' The first matching record of each type is kept as the row the error is
                    ' reported against.
                    dicAllFields(serviceSyubetsu) = fields
                End If
            End If
        Next

        '食事提供体制加算ありのチェック対象ケースが存在しないときはここで打ち切り
        If dicTeikyoUnit.Count = 0 Then
            Return True
        End If

        For Each key As String In dicTeikyoUnit.Keys
            Dim unit_teikyou As Integer = dicTeikyoUnit(key)
            Dim unit_all As Integer = dicAllUnit(key)
            ' Example: for type "24", suppose record A has 100 units, is eligible and has value
            ' "2", and record B has 50 units with value "2" but is not eligible. The meal total is
            ' 150 and the eligible total is 100, so an error is logged with 100 and 150.
            If unit_teikyou > unit_all Then
                Dim aclsErrorConfigList As ErrorConfigList = Nothing
                aclsValidateGyomuCheck.gsbGetErrorConfigList(aclsErrorConfigList)
                Dim errorMessage As String = String.Format(aclsErrorConfigList.EK53.ErrorInfo, unit_all.ToString(), unit_teikyou.ToString())
                aclsValidateGyomuCheck.gsbAddErrorInfo(aclsErrorConfigList.EK53, dicAllFields(key), errorMessage, New String() {unit_all.ToString(), unit_teikyou.ToString()}, Nothing)
                IsSuccess = False
            End If
        Next

        ' False once any service type was flagged, even though every type is still checked.
        Return IsSuccess

    End Function
End Class
