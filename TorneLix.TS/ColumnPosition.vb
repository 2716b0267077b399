''' <summary>
''' カラムの場所を表します。
''' </summary>
Public Class ColumnPosition
    ''' <summary>情報種別</summary>
    Public ReadOnly johoShubetsu As JohoShubetsu?
    ''' <summary>識別番号</summary>
    Public ReadOnly shikibetsuNo As ShikibetsuBango?
    ''' <summary>レコード種別コード</summary>
    Public ReadOnly recordTypeCode As String
    ''' <summary>カラムIndex</summary>
    Public ReadOnly columnIndex As UShort

    ''' <summary>
    ''' オブジェクト生成(情報種別) 
    ''' </summary>
    ''' <param name="johoShubetsu">情報種別</param>
    ''' <param name="recordTypeCode">レコード種別コード</param>
    ''' <param name="columnIndex">カラムIndex</param>
    Public Sub New(johoShubetsu As JohoShubetsu, recordTypeCode As String, columnIndex As UShort)
        ' Only one of the two keys is set per instance: this constructor leaves shikibetsuNo
        ' Nothing, so GetValueFromRecordArray matches records by the information type derived from
        ' element 2.
        Me.johoShubetsu = johoShubetsu
        Me.shikibetsuNo = Nothing
        Me.recordTypeCode = recordTypeCode
        Me.columnIndex = columnIndex
    End Sub

    ''' <summary>
    ''' オブジェクト生成(識別番号)
    ''' </summary>
    ''' <param name="shikibetsuNo">識別番号</param>
    ''' <param name="recordTypeCode">レコード種別コード</param>
    ''' <param name="columnIndex">カラムIndex</param>
    Public Sub New(shikibetsuNo As ShikibetsuBango, recordTypeCode As String, columnIndex As UShort)
        ' Setting shikibetsuNo makes GetValueFromRecordArray compare element 2 directly and ignore
        ' the information type.
        Me.johoShubetsu = Nothing
        Me.shikibetsuNo = shikibetsuNo
        Me.recordTypeCode = recordTypeCode
        Me.columnIndex = columnIndex
    End Sub

    ''' <summary>
    ''' レコード配列から、該当カラムの値を取得します。
    ''' </summary>
    ''' <param name="dataRecord">レコード</param>
    Public Function GetValueFromRecordArray(dataRecord As String()) As String

        ' Indexチェック
        If (dataRecord Is Nothing OrElse dataRecord.Length - 1 < 2 _
            OrElse dataRecord.Length - 1 < 3 OrElse dataRecord.Length - 1 < columnIndex) Then
            ' Element 2 (identification number) and element 3 (record type code) are read below,
            ' so at least four elements are needed, and columnIndex must also be in range; for
            ' example, columnIndex 5 needs a length of 6.
            Return Nothing
        End If

        ' 引数のレコードが該当のものならデータ取得
        Dim targetShikibetsuNoString As String = dataRecord(2)
        ' 識別番号チェック
        If (Me.shikibetsuNo IsNot Nothing) Then
            ' This is a string comparison of the number's text form against element 2, so any
            ' difference in formatting counts as a mismatch.
            If (Not Me.shikibetsuNo.ToString.Equals(targetShikibetsuNoString)) Then
                Return Nothing
            End If
        Else
            ' チェック: 情報種別
            Dim targetJohoShubetsu As JohoShubetsu? = clsTSUtil.GetJohoShubetsuByShikibetsuBango(targetShikibetsuNoString)
            ' If the lookup returns Nothing, the comparison fails because this instance's
            ' information type has a value.
            If (Not Me.johoShubetsu.Equals(targetJohoShubetsu)) Then
                Return Nothing
            End If
        End If
        ' チェック: レコード種別コード
        Dim targetRecordTypeCode As String = dataRecord(3)
        ' A null or empty recordTypeCode never matches, so such a position returns Nothing for
        ' every record; the comparison is ordinal and case-sensitive.
        If (String.IsNullOrEmpty(Me.recordTypeCode) OrElse Not Me.recordTypeCode.Equals(targetRecordTypeCode)) Then
            Return Nothing
        End If

        ' データ取得
        Return dataRecord(Me.columnIndex)

    End Function

End Class
