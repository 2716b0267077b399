''' <summary>
''' 設定ファイル読込み中に発生する例外にデータ現す文字列とファイルパスを付加するちゅ
''' </summary>
''' <remarks></remarks>
Public Class XmlErrorEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' 有効なデータが含まれている行
    ''' </summary>
    ''' <remarks></remarks>
    Dim _dataInfo As String

    ''' <summary>
    ''' 影響のあったXMLファイル
    ''' </summary>
    ''' <remarks></remarks>
    Dim _filePath As String

    ''' <summary>
    ''' 発生した例外クラス
    ''' </summary>
    ''' <remarks></remarks>
    Dim _exception As Exception

    ''' <summary>
    ''' クラスのインスタンスを初期化するちゅ
    ''' </summary>
    ''' <param name="dataInfo"></param>
    ''' <param name="filePath"></param>
    ''' <param name="exception"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dataInfo As String, ByVal filePath As String, ByVal exception As Exception)
        ' Values are stored as given without checks, so handlers must allow for any of the three
        ' being Nothing.
        _dataInfo = dataInfo
        _filePath = filePath
        ' The exception object itself is kept, so its stack trace and inner exception stay
        ' available to handlers.
        _exception = exception
    End Sub

    ''' <summary>
    ''' 有効なデータの情報のプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataInfo() As String
        Get
            Return _dataInfo
        End Get
        Set(ByVal value As String)
            ' Every property is writable, so a handler can replace values after construction.
            _dataInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 影響のあったXMLファイルのプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FilePath() As String
        Get
            Return _filePath
        End Get
        Set(ByVal value As String)
            _filePath = value
        End Set
    End Property

    ''' <summary>
    ''' 発生した例外クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Exception() As Exception
        Get
            Return _exception
        End Get
        Set(ByVal value As Exception)
            _exception = value
        End Set
    End Property


End Class
