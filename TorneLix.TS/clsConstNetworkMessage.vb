''' <summary>
''' Holds fixed user-facing Japanese messages for network failures: could not connect to the
''' e-billing reception system, a communication error, proxy settings that could not be read, and a
''' busy-or-under-maintenance notice. GCstrMessageBoxFormatISF fills {0} with a URL and {1} with a
''' code ahead of that notice, and GCstrContentTypeErrorMessage fills {0} with an unsupported
''' content type.
''' </summary>
Public Class clsConstNetworkMessage

    Public Const GCstrMessageServerConnectError As String = "電子請求受付システムに接続できませんでした。" & vbCrLf & "インターネットに接続されているか確認してください。"
    Public Const GCstrMessageReceiveFailure As String = "通信時にエラーが発生しました。" & vbCrLf & "再度、電子請求受付システムにアクセスしてください。"
    Public Const GCstrMessageProxyError As String = "プロキシ設定を取得できませんでした。" & vbCrLf & "プロキシが正しく設定されているか確認してください。"
    Public Const GCstrMessageISF As String = "ご迷惑をお掛けしています。" & vbCrLf &
                                             "現在大変込み合っているか、メンテナンス中です。" & vbCrLf &
                                             "しばらく経ってから、アクセスしてください。"
    Public Const GCstrMessageBoxFormatISF As String = "URL　{0}" & vbCrLf &
                                                      vbCrLf &
                                                      "コード:{1}" & vbCrLf &
                                                      vbCrLf &
                                                      "ご迷惑をお掛けしています。" & vbCrLf &
                                                      "現在大変込み合っているか、メンテナンス中です。" & vbCrLf &
                                                      "しばらく経ってから、アクセスしてください。"
    Public Const GCstrContentTypeErrorMessage As String = "ContentType：[{0}]は対応していません。"
End Class
