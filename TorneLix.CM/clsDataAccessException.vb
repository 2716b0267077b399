''' <summary>
''' データ操作で使用する独自の例外クラス
''' </summary>
Public Class clsDataAccessException
    Inherits Exception

    ''' <summary>
    ''' This parameterless form leaves AddDefaultMessage at its initial value of True.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the only overload that sets AddDefaultMessage. Passing False turns it off, while the
    ''' other constructors keep the True default.
    ''' </summary>
    Sub New(msg As String, Optional addDefaultMessage As Boolean = True)
        MyBase.New(msg)
        _addDefaultMessage = addDefaultMessage
    End Sub

    ''' <summary>
    ''' Wraps an underlying exception. AddDefaultMessage stays True, and FilePath and DataInfo stay
    ''' empty until they are assigned.
    ''' </summary>
    Sub New(msg As String, innerException As Exception)
        MyBase.New(msg, innerException)
    End Sub

    ''' <summary>
    ''' メッセージ用ダイアログ（MSG_FORM）の表示を行う場合TRUE（デフォルトTRUE）
    ''' </summary>
    Public Property AddDefaultMessage As Boolean = True

    ''' <summary>
    ''' Starts as String.Empty, so readers get an empty string rather than Nothing unless a caller
    ''' assigns Nothing through the setter.
    ''' </summary>
    Private _filePath As String = String.Empty
    ''' <summary>
    ''' 対象ファイル名称（フルパス）
    ''' </summary>
    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            _filePath = value
        End Set
    End Property

    ''' <summary>
    ''' 対象ファイルの削除を実行する場合、指定
    ''' </summary>
    Public Property DeleteFile As Boolean

    ''' <summary>
    ''' Starts as String.Empty for the same reason as _filePath.
    ''' </summary>
    Private _dataInfo As String = String.Empty
    ''' <summary>
    ''' 書き込んだデータ（XML変換後）
    ''' </summary>
    ''' <returns></returns>
    Public Property DataInfo As String
        Get
            Return _dataInfo
        End Get
        Set(value As String)
            _dataInfo = value
        End Set
    End Property

End Class
