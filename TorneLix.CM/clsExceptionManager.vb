Imports System.Net

''' <summary>
''' 例外をログに出力し、例外の種類に応じたメッセージを表示するクラス
''' </summary>
Public NotInheritable Class clsExceptionManager

    ''' <summary>
    ''' The constructor is private because every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 例外受付処理
    ''' </summary>
    ''' <param name="astrFormName">発生画面名</param>
    ''' <param name="astrAppVersion">アプリケーションバージョン</param>
    ''' <param name="ex">例外</param>
    Public Shared Sub gsbExceptionRecept(ByVal astrFormName As String, ByVal astrAppVersion As String, ByVal ex As Exception)
        ' The log is written before any message is shown, and whether it succeeded decides the
        ' last two branches.
        Dim blnIsWrite As Boolean = clsError.gfnOutputLogStandard(astrFormName, astrAppVersion, ex, String.Empty)

        Dim webEx As WebException = TryCast(ex, WebException)
        ' Checked before the general ReceiveFailure branch, because a maintenance reply is also a
        ' ReceiveFailure and would otherwise show the plain receive-failure message.
        If webEx IsNot Nothing AndAlso webEx.Status = WebExceptionStatus.ReceiveFailure AndAlso ex.Message.Contains(clsConstNetworkMessage.GCstrMessageISF) Then
            'メンテナンス中
            clsMessageBox.gfnShowErrorMessageOfNetworkMaintenance(ex.Message)
        ElseIf TypeOf ex Is clsExtendedWebException Then
            'タイムアウト・受信失敗
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E6002, DirectCast(ex, clsExtendedWebException).errRepMsg)
        ElseIf TypeOf ex Is clsUketsukeRenkeiException Then
            '受付連携失敗
            clsMessageBox.gfnShowErrorMessageOfNetwork(DirectCast(ex, clsUketsukeRenkeiException).errCode, ex.Message)
        ElseIf webEx IsNot Nothing AndAlso webEx.Status = WebExceptionStatus.SendFailure AndAlso ex.Message.Contains(clsConstNetworkMessage.GCstrMessageProxyError) Then
            ' A SendFailure is treated as a proxy error only when its message contains the proxy
            ' text; any other SendFailure falls through to the connection error.
            clsMessageBox.gfnShowErrorMessageOfNetwork(clsConstNetwork.GCstrErrorCodeProxyError, clsConstNetworkMessage.GCstrMessageProxyError)
        ElseIf webEx IsNot Nothing AndAlso webEx.Status = WebExceptionStatus.ReceiveFailure Then
            clsMessageBox.gfnShowErrorMessageOfNetwork(clsConstNetwork.GCstrErrorCodeReceiveFailure, clsConstNetworkMessage.GCstrMessageReceiveFailure)
        ElseIf webEx IsNot Nothing Then
            ' Any other WebException status is reported as a server connection error.
            clsMessageBox.gfnShowErrorMessageOfNetwork(clsConstNetwork.GCstrErrorCodeServerConnectError, clsConstNetworkMessage.GCstrMessageServerConnectError)
        ElseIf blnIsWrite Then
            'システムエラー
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E1902, ex.Message, String.Empty, clsConstPath.GCstrLogFile, String.Empty)
        Else
            ' Reached only for non-network exceptions whose log could not be written, so the type
            ' name and message are shown instead of pointing to the log file.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E1903, ex.GetType().ToString(), ex.Message)
        End If
    End Sub

End Class
