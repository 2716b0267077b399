''' <summary>
''' 連結レコード情報クラス
''' </summary>
Public Class ConnectRecordInfo

    ''' <summary>
    ''' レコードIndex
    ''' </summary>
    Public RecordIndex As Integer

    ''' <summary>
    ''' レコード情報名
    ''' </summary>
    Public RecordName As String

    ''' <summary>
    ''' 変更をおこなった情報を示すID
    ''' </summary>
    Public ChangeInfoId As String

    ''' <summary>
    ''' 提供日時
    ''' </summary>
    Public TeikyoDate As String

    ''' <summary>
    ''' レコードIndexとヒモづいたレコード種別コード
    ''' </summary>
    Public RecordTypeCodeDictinary As New SortedDictionary(Of Integer, String)
    
    ''' <summary>
    ''' 該当の組み合わせに出現すべきレコード種別コード
    ''' </summary>
    Public RequiredRecordTypeCode As String

    ''' <summary>
    ''' RowDataの参照
    ''' </summary>
    Public ReferenceRecordDataList As New List(Of String())
End Class
