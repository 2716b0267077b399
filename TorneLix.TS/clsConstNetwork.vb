''' <summary>
''' Holds the server URL, the session timeout and the message codes the client uses for results from
''' the server and the network. URL and the timeout start from built-in values. If stored network
''' settings exist, the shared constructor replaces both once, from the first row of that table. The
''' codes are fixed constants.
''' </summary>
Public Class clsConstNetwork

#Region " 定数定義 "

    ''' <summary>
    ''' 請求用サーバー URL 本番用定数宣言
    ''' </summary>
    Public Shared ReadOnly URL As String = "https://www.portal.example/Shinsei/main"

    ''' <summary>
    ''' セッションタイムアウト(30分)
    ''' </summary>
    Public Shared ReadOnly GCintSessionTimeOutValue As Int64 = 60000 * 30R

    'メッセージコード名称用定数宣言(処理結果)
    Public Const GCstrShoriKekkaNormal As String = "0001"                                   '正常
    ''' <summary>
    ''' 0002 and 0003 are both marked as errors; only the constant names tell them apart.
    ''' </summary>
    Public Const GCstrShoriKekkaError As String = "0002"                                    'エラー
    Public Const GCstrShoriKekkaCountError As String = "0003"                               'エラー

    'メッセージコード名称用定数宣言(サーバチェック処理)
    Public Const GCstrErrorCodeLoginError As String = "S1MNM0030E"                          'ログインエラー
    Public Const GCstrErrorCodeIDLockError As String = "S1MNM0032E"                         'IDロックエラー（ログイン6回）
    Public Const GCstrErrorCodeDoubleLoginWarning As String = "S1MNM0137W"                  '二重ログイン警告
    Public Const GCstrErrorCodeDisabledPasswordWarning As String = "S1MNM0138W"             'パスワード有効期限超過警告
    Public Const GCstrErrorCodeDisabledPasswordError As String = "S1MNM0139E"               'パスワード有効期限超過エラー
    Public Const GCstrErrorCodeForceLoginError As String = "S1CMM0001E"                     '強制ログアウトエラー
    Public Const GCstrErrorCodeLoginInfoNullError As String = "S1CMM0007S"                  'ログイン情報空エラー
    Public Const GCstrErrorCodeSystemError As String = "S1CMM0016S"                         '例外エラー（SQL,IO,その他）
    'メッセージコード名称用定数宣言（ネットワーク！）
    Public Const GCstrErrorCodeProxyError As String = "S1CLM0022E"                          'Proxyエラー
    Public Const GCstrErrorCodeServerConnectError As String = "S1CLM0015E"                  'サーバー接続エラー
    Public Const GCstrErrorCodeReceiveFailure As String = "S1CLM0016E"                      '受信エラー

    'メッセージコード名称用定数宣言（事業所選択画面用）
    Public Const GCstrErrorCodeTodofukenError As String = "S1MNM4C100E"                     '都道府県選択エラー
    Public Const GCstrErrorCodeDelegationError As String = "S1MNM4C101E"                    '事業所委譲（何らかの委譲を行っている）
    Public Const GCstrErrorCodeNotDelegationError As String = "S1MNM4C102E"                 '非委譲利用者（選択事業所で何もできません）
    Public Const GCstrErrorCodeJigyoshoNoError As String = "S1MNM4C103E"                    '事業所データなし
    Public Const GCstrErrorCodeOtherUserError As String = "S1MNM4C104E"                     '他利用者事業所（介護データ削除エラー）

    '職員ログインエラー用
    Public Const GCstrErrorCodeShokuinLoginError As String = "S1KNM0003E"                   '職員ログインエラー(S1KNM0003E)
    Public Const GCstrErrorCodeShokuinIDLockError As String = "S1KNM0004E"                  '職員IDロックエラー（ログイン6回）
    Public Const GCstrErrorCodeShokuinDoubleLoginWarning As String = "S1KNM0171W"           '二重ログイン警告
    Public Const GCstrErrorCodeShokuinDisabledPasswordError As String = "S1KNM0169E"        'パスワード有効期限超過エラー
    Public Const GCstrErrorCodeShokuinDisabledPasswordWarning As String = "S1KNM0170W"      'パスワード有効期限超過警告

    Public Const GCstrMessageCodeISF_IAP As String = "ISF-IAP(SHINSEI)"
    Public Const GCstrMessageCodeISF_IWS As String = "ISF-IWS"
    Public Const GCstrMessageCodeISF_IWH As String = "ISF-IWH"

    ''' <summary>
    ''' A flag value rather than a message code; the trailing note ties it to ISF-IWH.
    ''' </summary>
    Public Const GCstrKoushinUserTsuchibunshoMishutoku As String = "1"  'ISF-IWH

#End Region

    ''' <summary>
    ''' ネットワーク設定が登録されていれば、その値で URL とセッションタイムアウトを上書きします。
    ''' </summary>
    Shared Sub New()
        ' Runs once, before the first use of URL or GCintSessionTimeOutValue. Const members are
        ' substituted at compile time, so reading a code never triggers the settings query. An
        ' exception thrown here surfaces as a TypeInitializationException on that first use.
        Dim adapter As New dstSettingTableAdapters.clsNetworkInfoTableAdapter
        ' With no stored settings, the built-in URL and the timeout of 1,800,000 (60000 × 30) stay
        ' in effect.
        If adapter.ExistsNetworkInfo() Then
            Dim setting As New dstSetting
            adapter.Fill(setting.NetworkInfo)
            ' Only the first row is read; any further rows are ignored.
            URL = setting.NetworkInfo(0).URL
            ' SessionTime replaces the computed 1,800,000 directly, with no unit conversion.
            GCintSessionTimeOutValue = setting.NetworkInfo(0).SessionTime
        End If
    End Sub

End Class
