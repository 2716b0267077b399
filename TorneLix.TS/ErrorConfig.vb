''' <summary>
''' エラー設定（エラーコードと、エラー一覧に載せる各文言）
''' </summary>
Public Class ErrorConfig
    ''' <summary>エラーコード</summary>
    Public Property ErrorCode As String = ""
    ''' <summary>エラーコードキー（枝番付き）</summary>
    Public Property ErrorCodeKey As String = ""
    ''' <summary>エラー内容</summary>
    Public Property ErrorMessage As String = ""
    ''' <summary>エラー情報（詳細）</summary>
    Public Property ErrorInfo As String = ""
    ''' <summary>エラー情報一覧の書式</summary>
    Public Property ErrorListInfo As String = ""
    ''' <summary>エラー情報一覧</summary>
    Public Property ErrorInfoIchiran As String = ""
    ''' <summary>対処方法</summary>
    Public Property SupportInfo As String = ""
    ''' <summary>送信可否（True：警告のみで送信可）</summary>
    Public Property SoshinKa As Boolean

    ''' <summary>
    ''' A new instance has every string property set to an empty string rather than Nothing, and
    ''' SoshinKa set to False, until a caller fills them.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 簡易コピー
    ''' </summary>
    Public Function ShallowCopy() As ErrorConfig
        ' MemberwiseClone copies each property value. Strings are immutable, so changing a
        ' property on the copy never changes the original.
        Return DirectCast(Me.MemberwiseClone(), ErrorConfig)
    End Function
End Class
