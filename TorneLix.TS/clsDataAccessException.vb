''' <summary>
''' TSデータアクセス例外クラスです
''' </summary>
Public Class clsDataAccessException
    Inherits Exception
    ''' <summary>
    ''' デフォルトメッセージを追加するかどうか
    ''' </summary>
    Private _addDefaultMessage As Boolean = True

    ''' <summary>
    ''' 削除対象のファイル
    ''' </summary>
    Private _filePath As String = String.Empty

    ''' <summary>
    ''' ファイルを削除するかどうか（デフォルトFalse)
    ''' </summary>
    Private _deleteFile As Boolean

    ''' <summary>
    ''' 引数を持たないコンストラクタ
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' msgを持つコンストラクタ
    ''' </summary>
    ''' <param name="msg">固有メッセージ</param>
    ''' <param name="addDefaultMessage">デフォルトメッセージを追加するかどうか</param>
    Public Sub New(msg As String, _
                   Optional addDefaultMessage As Boolean = True)
        MyBase.New(msg)
        ' Only this constructor can set AddDefaultMessage to False. The other constructors leave
        ' it True.
        Me._addDefaultMessage = addDefaultMessage
    End Sub

    ''' <summary>
    ''' msgとinnerExceptionを持つコンストラクタ
    ''' </summary>
    ''' <param name="msg">固有メッセージ</param>
    ''' <param name="innerException">内包例外オブジェクト</param>
    Public Sub New(msg As String, innerException As Exception)
        ' clsCsv uses this constructor. It leaves AddDefaultMessage True, FilePath empty and
        ' DeleteFile False.
        MyBase.New(msg, innerException)
    End Sub

    ''' <summary>
    ''' デフォルトメッセージを付与するかどうか
    ''' </summary>
    Public Property AddDefaultMessage As Boolean
        Get
            Return _addDefaultMessage
        End Get
        Set(value As Boolean)
            _addDefaultMessage = value
        End Set
    End Property

    ''' <summary>
    ''' 削除対象のファイルパス（デフォルトはString.Empty）
    ''' </summary>
    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            ' These properties only store values. Nothing in this class reads them to delete a
            ' file or change the message, so the code that catches the exception has to act on
            ' them.
            _filePath = value
        End Set
    End Property

    ''' <summary>
    ''' ファイルを削除するかどうか（デフォルトFalse)
    ''' </summary>
    Public Property DeleteFile As Boolean
        Get
            Return _deleteFile
        End Get
        Set(value As Boolean)
            _deleteFile = value
        End Set
    End Property
End Class
