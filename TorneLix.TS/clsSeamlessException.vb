''' <summary>
''' TSシームレス例外クラスです
''' </summary>
Public Class clsSeamlessException
    Inherits Exception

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
    Public Sub New(msg As String)
        MyBase.New(msg)
    End Sub

    ''' <summary>
    ''' msgとinnerExceptionを持つコンストラクタ
    ''' </summary>
    ''' <param name="msg">固有メッセージ</param>
    ''' <param name="innerException">内包例外オブジェクト</param>
    Public Sub New(msg As String, innerException As Exception)
        ' The original error is kept as InnerException, so its type and stack trace stay available
        ' to the catcher.
        MyBase.New(msg, innerException)
    End Sub

End Class
