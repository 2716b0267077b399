''' <summary>
''' Holds the client's network settings and fixed code strings. The shared constructor first assigns
''' built-in defaults for the endpoint URL and the session timeout. It then replaces both with the
''' first row of the NetworkInfo settings table when the table adapter reports that stored network
''' info exists. Because the two fields are Shared ReadOnly, only this constructor can assign them,
''' so their values stay fixed after the class is initialized. The constants hold processing-result
''' flags, message codes and network timeout limits.
''' </summary>
Public Class clsConstNetwork
    ''' <summary>
    ''' URL
    ''' </summary>
    Public Shared ReadOnly URL As String

    ''' <summary>
    ''' セッションタイムアウト時間
    ''' </summary>
    Public Shared ReadOnly GCintSessionTimeOutValue As Long

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    Shared Sub New()

        '定数定義
        URL = "https://www.claims.example/Shinsei/main"
        ' These fallback values stay in effect when no stored network info exists; the stored row
        ' overwrites both of them together.
        GCintSessionTimeOutValue = 1800000

        '取得用defineNETWORKINFOをインスタンス化
        Dim objdefineNETWORKINFO As New dstSettingTableAdapters.clsNetworkInfoTableAdapter

        ' The dataset is filled only after the existence check, so a missing settings table or
        ' empty storage leaves the defaults untouched.
        If objdefineNETWORKINFO.ExistsNetworkInfo Then

            Dim objdstSetting As New dstSetting
            ' Fill loads the stored rows into a dataset built here, which goes out of scope when
            ' the constructor ends; only the two copied values remain.
            objdefineNETWORKINFO.Fill(objdstSetting.NetworkInfo)

            ' Only row 0 is read and any further rows are ignored. This step assumes that
            ' ExistsNetworkInfo returning True means at least one row exists. Any exception here
            ' surfaces as a TypeInitializationException on each later use of the class.
            URL = objdstSetting.NetworkInfo(0).URL
            ' SessionTime is assigned to a Long field, so the stored value replaces the default
            ' 1800000 without a range check.
            GCintSessionTimeOutValue = objdstSetting.NetworkInfo(0).SessionTime

        End If
    End Sub

    ''' <summary>処理結果フラグ(正常終了)</summary>
    Public Const GCstrShoriKekkaNormal As String = "0001"
    ''' <summary>処理結果フラグ(システムエラー時)</summary>
    Public Const GCstrShoriKekkaError As String = "0002"
    ''' <summary>処理結果フラグ(正常結果であるがリトライ回数オーバーした場合)</summary>
    Public Const GCstrShoriKekkaCountError As String = "0003"

    ''' <summary>エラーメッセージコード(IDまたはパスワードが異なる)</summary>
    Public Const GCstrErrorCodeLoginError As String = "S1MNM0030E"
    ''' <summary>エラーメッセージコード(ID停止)</summary>
    Public Const GCstrErrorCodeIDLockError As String = "S1MNM0032E"
    ''' <summary>エラーメッセージコード(二重ログイン警告)</summary>
    Public Const GCstrErrorCodeDoubleLoginWarning As String = "S1MNM0137W"
    ''' <summary>エラーメッセージコード(PW再設定促し警告)</summary>
    Public Const GCstrErrorCodeDisabledPasswordWarning As String = "S1MNM0138W"
    ''' <summary>エラーメッセージコード(PW有効期限切れ)</summary>
    Public Const GCstrErrorCodeDisabledPasswordError As String = "S1MNM0139E"
    ''' <summary>エラーメッセージコード(強制ログインエラー)</summary>
    Public Const GCstrErrorCodeForceLoginError As String = "S1CMM0001E"
    ''' <summary>エラーコード：ログイン情報Nullエラー</summary>
    Public Const GCstrErrorCodeLoginInfoNullError As String = "S1CMM0007S"
    ''' <summary>メッセージコード：システムエラー</summary>
    Public Const GCstrErrorCodeSystemError As String = "S1CMM0016S"
    ''' <summary>メッセージコード：プロキシエラー</summary>
    Public Const GCstrErrorCodeProxyError As String = "S1CLM0022E"
    ''' <summary>メッセージコード：サーバー接続エラー</summary>
    Public Const GCstrErrorCodeServerConnectError As String = "S1CLM0015E"
    ''' <summary>エラーメッセージコード(リクエスト受信失敗)</summary>
    Public Const GCstrErrorCodeReceiveFailure As String = "S1CLM0016E"
    ''' <summary>エラーメッセージコード(タイムアウト)</summary>
    Public Const GCstrErrorCodeTimeoutError As String = "S1ACM0001E"

    ''' <summary>メッセージコード：ISFエラー(新申請)</summary>
    Public Const GCstrMessageCodeISF_IAP As String = "ISF-IAP(SHINSEI)"
    ''' <summary>メッセージコード：ISFエラー(照会)</summary>
    Public Const GCstrMessageCodeISF_IWS As String = "ISF-IWS"
    ''' <summary>メッセージコード：ISFエラー(照会)</summary>
    Public Const GCstrMessageCodeISF_IWH As String = "ISF-IWH"
    ''' <summary>メッセージコード：ISFエラー(DataScatter)</summary>
    Public Const GCstrMessageCodeS_ISF_SEH As String = "S_ISF-SEH"

    ''' <summary>ネットワークタイムアウト制限時間（デバック用）</summary>
    Public Const GCintDebugTimeOutValue As Integer = 15000

    ''' <summary>ネットワークタイムアウト制限時間</summary>
    Public Const GCintTimeOutValue As Integer = 500000
End Class
