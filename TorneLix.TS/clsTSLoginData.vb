''' <summary>
''' 取込送信システムのログイン情報を保持するクラスです。
''' </summary>
Public NotInheritable Class clsTSLoginData

    ''' <summary>
    ''' With the constructor private, login state exists only in these shared properties, visible
    ''' process-wide; strings start empty and DairininMode starts False.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>ログイン中の事業所番号</summary>
    Public Shared Property LoginJigyoshoNo As String = String.Empty

    ''' <summary>ログイン中の事業所名称</summary>
    Public Shared Property LoginJigyoshoName As String = String.Empty

    ''' <summary>前回ログインしていた事業所番号</summary>
    Public Shared Property BeforeLoginJigyoshoNo As String = String.Empty

    ''' <summary>代理人モードの場合True</summary>
    Public Shared Property DairininMode As Boolean = False

End Class
