''' <summary>
''' Holds the fixed Japanese texts shown to the user for network failures, with lines joined by
''' vbCrLf. Two of them are composite format templates. GCstrMessageBoxFormatISF expects {0} as a
''' URL and {1} as a code, followed by the same body text as GCstrMessageISF.
''' GCstrContentTypeErrorMessage expects {0} as the unsupported content type.
''' </summary>
Public Class clsConstNetworkMessage
    ''' <summary>
    ''' メッセージ：サーバー接続エラー
    ''' </summary>
    Public Const GCstrMessageServerConnectError As String _
        = "電子請求受付システムに接続できませんでした。" & vbCrLf _
        & "インターネットに接続されているか確認してください。"
    ''' <summary>
    ''' メッセージ：リクエスト受信失敗
    ''' </summary>
    Public Const GCstrMessageReceiveFailure As String _
        = "通信時にエラーが発生しました。" & vbCrLf _
        & "再度、電子請求受付システムにアクセスしてください。"
    ''' <summary>
    ''' メッセージ：プロキシエラー
    ''' </summary>
    Public Const GCstrMessageProxyError As String _
           = "プロキシ設定を取得できませんでした。" & vbCrLf _
           & "プロキシが正しく設定されているか確認してください。"
    ''' <summary>
    ''' メッセージ：ISFエラー
    ''' </summary>
    Public Const GCstrMessageISF As String _
           = "ご迷惑をお掛けしています。" & vbCrLf _
           & "現在大変込み合っているか、メンテナンス中です。" & vbCrLf _
           & "しばらく経ってから、アクセスしてください。"
    ''' <summary>
    ''' メッセージ：ISFエラーテンプレート
    ''' </summary>
    Public Const GCstrMessageBoxFormatISF As String _
            = "URL　{0}" & vbCrLf & vbCrLf _
            & "コード:{1}" & vbCrLf & vbCrLf _
            & "ご迷惑をお掛けしています。" & vbCrLf _
            & "現在大変込み合っているか、メンテナンス中です。" & vbCrLf _
            & "しばらく経ってから、アクセスしてください。"

    ''' <summary>
    ''' メッセージ：コンテントタイプエラー
    ''' </summary>
    Public Const GCstrContentTypeErrorMessage As String = "ContentType：[{0}]は対応していません。"

End Class
