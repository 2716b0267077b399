''' <summary>
''' A notice document as a file name plus its raw bytes. Both stay Nothing until they are set.
''' </summary>
Public Class clsTsuchiBunshoData

    ''' <summary>
    ''' ファイル名
    ''' </summary>
    Public Property FileName As String

    ''' <summary>
    ''' ファイルバイト配列
    ''' </summary>
    Public Property FileData As Byte()

End Class
