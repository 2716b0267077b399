''' <summary>
''' 電子請求受付システムへのログインに使う利用者IDを作成するクラスです。
''' </summary>
Public NotInheritable Class clsS1LoginUtil

    ''' <summary>
    ''' Private constructor: only the shared members are used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' ログイン情報
    ''' </summary>
    Public Class LoginData
        ''' <summary>利用者ID</summary>
        Public Property UserId As String = String.Empty
        ''' <summary>利用者IDを変更させない場合True</summary>
        Public Property DisabledUserId As Boolean = False
    End Class

    ''' <summary>
    ''' ログイン情報を作成します。
    ''' </summary>
    ''' <param name="dairinin">代理人モードの場合True</param>
    ''' <param name="kubun">送信区分（テスト運用以外は本番運用の利用者IDとなる）</param>
    ''' <param name="jigyoshoNo">事業所番号</param>
    ''' <param name="seikyusakiCode">請求先（都道府県）コード</param>
    ''' <param name="userId">指定する利用者ID（空の場合は事業所番号から作成する）</param>
    Public Shared Function CreateLoginData(dairinin As Boolean, kubun As SoshinKubun, jigyoshoNo As String,
                                           seikyusakiCode As String, userId As String) As LoginData
        Dim data As New LoginData
        ' A supplied user id takes priority over 代理人 mode and the office number, and it is locked
        ' against editing.
        If Not String.IsNullOrEmpty(userId) Then
            ' 指定された利用者IDを変更させずに使う
            data.UserId = userId
            data.DisabledUserId = True
        ElseIf dairinin Then
            ' 代理人の利用者IDはログイン画面で入力する
            data.UserId = String.Empty
            data.DisabledUserId = False
        Else
            ' 事業所の利用者IDは事業所番号と請求先から決まる
            Dim idKubun As SoshinKubun = If(kubun = SoshinKubun.Test, SoshinKubun.Test, SoshinKubun.Real)
            ' Any kubun other than Test builds the id as Real, so Honban produces the same id as
            ' Real.
            data.UserId = clsTSUtil.CreateUserIdForAllJigyosho(jigyoshoNo, idKubun, seikyusakiCode)
            ' A derived office id is locked as well, so only the 代理人 case leaves the id editable.
            data.DisabledUserId = True
        End If
        Return data
    End Function

End Class
