''' <summary>
''' Event argument object that holds a data string, a file path and an exception. The constructor
''' fills all three fields, and each property reads or replaces its own field, so a handler can
''' change the values it receives before other handlers see them.
''' </summary>
Public Class XmlErrorEventArgs
    Inherits EventArgs

    Private _dataInfo As String
    Private _filePath As String
    Private _exception As Exception

    Sub New(dataInfo As String, filePath As String, exception As Exception)
        _dataInfo = dataInfo
        _filePath = filePath
        _exception = exception
    End Sub

    Public Property DataInfo As String
        Get
            Return _dataInfo
        End Get
        Set(value As String)
            _dataInfo = value
        End Set
    End Property

    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            _filePath = value
        End Set
    End Property

    Public Property Exception As Exception
        Get
            Return _exception
        End Get
        Set(value As Exception)
            _exception = value
        End Set
    End Property
End Class
