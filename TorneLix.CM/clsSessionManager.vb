''' <summary>
''' ユーザIDごとのセッション（パスワードと有効期間）を管理するクラス
''' </summary>
''' <remarks>セッションオブジェクトはclsSessionData（TorneLix.TS のファイルをCMでビルド）</remarks>
Public Class clsSessionManager

    ''' <summary>
    ''' Keyed by user ID, with Nothing mapped to an empty key. Every access locks this dictionary,
    ''' so calls from several threads are serialized.
    ''' </summary>
    Private Shared ReadOnly sessions As New Dictionary(Of String, clsSessionData)

    ''' <summary>
    ''' セッションを作成する（タイムアウトはネットワーク情報の値）
    ''' </summary>
    Public Shared Function CreateSession(ByVal userId As String, ByVal password As String) As clsSessionData
        Return CreateSession(userId, password, clsConstNetwork.GCintSessionTimeOutValue)
    End Function

    ''' <summary>
    ''' セッションを作成し、開始する
    ''' </summary>
    Public Shared Function CreateSession(ByVal userId As String, ByVal password As String, ByVal timeOutValue As Long) As clsSessionData
        Dim session As New clsSessionData With {.UserId = userId, .Password = password, .TimeOutValue = timeOutValue}
        ' The session is started before it is stored. A new session for the same user replaces the
        ' old one.
        session.StartSession()
        SyncLock sessions
            sessions(If(userId, String.Empty)) = session
        End SyncLock
        Return session
    End Function

    ''' <summary>
    ''' 指定ユーザのセッションを削除する
    ''' </summary>
    Public Shared Sub ClearSession(ByVal userId As String)
        SyncLock sessions
            sessions.Remove(If(userId, String.Empty))
        End SyncLock
    End Sub

    ''' <summary>
    ''' 全てのセッションを削除する
    ''' </summary>
    Public Shared Sub ClearAllSession()
        SyncLock sessions
            sessions.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' 有効なセッションのパスワードを返す（無い、または期限切れの場合は空文字）
    ''' </summary>
    Public Shared Function GetSessionPassword(ByVal userId As String) As String
        SyncLock sessions
            Dim session As clsSessionData = Nothing
            If Not sessions.TryGetValue(If(userId, String.Empty), session) Then Return String.Empty
            ' Expiry is checked only when the password is read, and an expired entry is removed at
            ' that point. An expired session is treated the same as a missing one.
            If session.IsSessionTimeOut() Then
                sessions.Remove(If(userId, String.Empty))
                Return String.Empty
            End If
            Return session.Password
        End SyncLock
    End Function

End Class
