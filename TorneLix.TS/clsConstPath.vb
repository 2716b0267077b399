Imports System.IO

''' <summary>
''' TSパスを定数として定義しておくクラス
''' </summary>
''' <remarks></remarks>
Public Class clsConstPath

#Region " 定数 全体定義 "

    ' データフォルダ
    Public Shared ReadOnly GCstrDataFolder As String = Path.Combine _
        (Directory.GetParent(Application.ExecutablePath).Parent.FullName, "TSDATA")
    ' マスタ系
    Public Shared ReadOnly GCstrMasterDataFolder As String = Path.Combine(GCstrDataFolder, "MASTER DATA")
    ' トランザクション系
    Public Shared ReadOnly GCstrTransactionDataFolder As String = Path.Combine(GCstrDataFolder, "TRANSACTION DATA")
    ' 設定情報系
    Public Shared ReadOnly GCstrSettingDataFolder As String = Path.Combine(GCstrDataFolder, "SETTING DATA")

#End Region

    ' 定数ファイル設定元
    ' ・\TSProgram\TS.exeの1ディレクトリ上（すなわち\）にTSDATAフォルダが存在
    '   TSDATAフォルダにはマスタ系、設定系、トランザクション系のフォルダがある


#Region "フォルダの個別定義"
    ' 事業所マスタ
    Public Shared ReadOnly GCstrJigyoshoFolder As String = Path.Combine(GCstrMasterDataFolder, "M01")
    ' 代理人マスタ
    Public Shared ReadOnly GCstrDairininFolder As String = Path.Combine(GCstrMasterDataFolder, "M02")
    ' 障害改善内容マスタ
    Public Shared ReadOnly GCstrShoguKaizenRootFolder As String = Path.Combine(GCstrMasterDataFolder, "M03")
    '障害改善内容マスタ
    Public Shared ReadOnly GCstrShoguKaizenFolder As String = Path.Combine(GCstrMasterDataFolder.Replace("{", "{{").Replace("}", "}}"), Path.Combine(Path.Combine("M03", "{0}"), "{1}"))
    ' 送信履歴
    Public Shared ReadOnly GCstrSoshinRirekiFolder As String = Path.Combine(GCstrTransactionDataFolder.Replace("{", "{{").Replace("}", "}}"), Path.Combine("T01", "{0}"))
    ' 送信履歴情報
    Public Shared ReadOnly GCstrSoshinRirekiInfoFolder As String = Path.Combine(GCstrTransactionDataFolder, "T01")
    ' お知らせ
    Public Shared ReadOnly GCstrOshiraseFolder As String = Path.Combine(GCstrTransactionDataFolder, "T02")
    ' お知らせ添付
    Public Shared ReadOnly GCstrOshiraseTenpuFileRootFolder As String = Path.Combine(Path.Combine(GCstrOshiraseFolder, "FILES"), "{0}")
    ' お知らせ添付
    Public Shared ReadOnly GCstrOshiraseTenpuFileFolder As String = Path.Combine(Path.Combine(Path.Combine(Path.Combine(GCstrOshiraseFolder, "FILES"), "{0}"), "{1}"), "{2}")
    ' 新着状況
    Public Shared ReadOnly GCstrShinchakuJohoFolder As String = Path.Combine(GCstrTransactionDataFolder, "T03")
    ' 通知書類一覧
    Public Shared ReadOnly GCstrTsuchiShoruiIchiranFolder As String = Path.Combine(GCstrTransactionDataFolder.Replace("{", "{{").Replace("}", "}}"), Path.Combine("T04", "{0}"))
    ' ログイン管理情報
    Public Shared ReadOnly GCstrLoginKanriJohoFolder As String = Path.Combine(GCstrTransactionDataFolder, "T05")
    ' 変換ログフォルダ
    Public Shared ReadOnly GCstrConvertLogFolder As String = Path.Combine(GCstrTransactionDataFolder, "T06")
#End Region

#Region "ファイル名及び相対パス定義"

    ' 事業所
    Public Shared ReadOnly GCstrJigyoshoFileName As String = "M01_{0}.xml"
    ' 事業所ファイル名暗号化用
    Public Shared ReadOnly GCstrJigyoshoFileNameEnc As String = "M01_{0}"
    ' 事業所
    Public Shared ReadOnly GCstrJigyoshoFile As String = Path.Combine(GCstrJigyoshoFolder.Replace("{", "{{").Replace("}", "}}"), GCstrJigyoshoFileName)
    ' 事業所ファイル暗号化用
    Public Shared ReadOnly GCstrJigyoshoFileEnc As String = Path.Combine(GCstrJigyoshoFolder.Replace("{", "{{").Replace("}", "}}"), GCstrJigyoshoFileNameEnc)

    ' 代理人
    Public Shared ReadOnly GCstrDairininFileName As String = "M02.xml"
    ' 代理人
    Public Shared ReadOnly GCstrDairininFile As String = Path.Combine(GCstrDairininFolder, GCstrDairininFileName)
    '障害改善内容マスタ
    Public Shared ReadOnly GCstrShoguKaizenFileName As String = "M03_{0}.xml"
    ' 障害改善内容マスタ
    Public Shared ReadOnly GCstrShoguKaizenFile As String = Path.Combine(GCstrShoguKaizenFolder, "M03_{2}.xml")

    ' 代理人ファイル出力先場所INIファイル
    Public Shared ReadOnly GCstrDairininINIFile As String = Path.Combine(GCstrSettingDataFolder, "Dairinin.ini")

    ' パス情報
    Public Shared ReadOnly GCstrPathInfoFileName As String = "PathInfo.xml"
    ' パス情報
    Public Shared ReadOnly GCstrPathInfoFile As String = Path.Combine(GCstrSettingDataFolder, GCstrPathInfoFileName)

    ' ログファイル
    Public Shared ReadOnly GCstrLogFileName As String = "TS.log"
    ' ログファイル
    Public Shared ReadOnly GCstrLogFile As String = Path.Combine(GCstrDataFolder, GCstrLogFileName)

    ' 送信履歴
    Public Shared ReadOnly GCstrSoshinRirekiFileName As String = "T01_{0}.xml"
    ' 送信履歴
    Public Shared ReadOnly GCstrSoshinRirekiFile As String = Path.Combine(GCstrSoshinRirekiFolder, "T01_{1}.xml")
    ' 送信履歴結果
    Public Shared ReadOnly GCstrSoshinRirekiTotatsuKekkaFileName As String = "T01_RESULT_{0}.xml"
    ' 送信履歴結果
    Public Shared ReadOnly GCstrSoshinRirekiTotatsuKekkaFile As String = Path.Combine(GCstrSoshinRirekiFolder, "T01_RESULT_{1}.xml")
    ' 送信履歴情報ファイル
    Public Shared ReadOnly GCstrSoshinRirekiInfoFileName As String = "T01_Info.xml"
    ' 送信履歴情報ファイル
    Public Shared ReadOnly GCstrSoshinRirekiInfoFile As String = Path.Combine(GCstrSoshinRirekiInfoFolder, GCstrSoshinRirekiInfoFileName)

    ' お知らせ
    Public Shared ReadOnly GCstrOshiraseFileName As String = "T02_{0}"
    ' お知らせ
    Public Shared ReadOnly GCstrOshiraseFile As String = Path.Combine(GCstrOshiraseFolder, GCstrOshiraseFileName)
    ' お知らせインフォ
    Public Shared ReadOnly GCstrOshiraseInfoFileName As String = "T02_Info_{0}"
    ' お知らせインフォ
    Public Shared ReadOnly GCstrOshiraseInfoFile As String = Path.Combine(GCstrOshiraseFolder, GCstrOshiraseInfoFileName)
    ' お知らせ単位数
    Public Shared ReadOnly GCstrTanisuFileName As String = "T02_Tanisu.xml"
    ' お知らせ単位数
    Public Shared ReadOnly GCstrTanisuFile As String = Path.Combine(GCstrOshiraseFolder, GCstrTanisuFileName)
    ' お知らせ添付
    Public Shared ReadOnly GCstrOshiraseTenpuFileName As String = "{0}"
    ' お知らせ添付
    Public Shared ReadOnly GCstrOshiraseTenpuFile As String = Path.Combine(GCstrOshiraseTenpuFileFolder, "{3}")
    ' お知らせ認証用
    Public Shared ReadOnly GCstrOshiraseAuthFileName As String = "T02_Auth"
    ' お知らせ認証用
    Public Shared ReadOnly GCstrOshiraseAuthFile As String = Path.Combine(GCstrOshiraseFolder, GCstrOshiraseAuthFileName)

    ' 新バージョン情報
    Public Shared ReadOnly GCstrNewVersionJohoFileName As String = "T03_Version.xml"
    ' 新バージョン情報
    Public Shared ReadOnly GCstrNewVersionJohoFile As String = Path.Combine(GCstrShinchakuJohoFolder, GCstrNewVersionJohoFileName)
    ' 新着お知らせ情報
    Public Shared ReadOnly GCstrShinchakuOshiraseJohoFileName As String = "T03_Oshirase_{0}.xml"
    ' 新着お知らせ情報
    Public Shared ReadOnly GCstrShinchakuOshiraseJohoFile As String = Path.Combine(GCstrShinchakuJohoFolder, GCstrShinchakuOshiraseJohoFileName)
    ' 新着状況画面管理情報
    Public Shared ReadOnly GCstrShinchakuJohoGamenKanriJohoFileName As String = "T03_Info.xml"
    ' 新着状況画面管理情報
    Public Shared ReadOnly GCstrShinchakuJohoGamenKanriJohoFile As String = Path.Combine(GCstrShinchakuJohoFolder, GCstrShinchakuJohoGamenKanriJohoFileName)
    ' 新着状況単位数
    Public Shared ReadOnly GCstrShinchakuTanisuFileName As String = "T03_Tanisu.xml"
    ' 新着状況単位数
    Public Shared ReadOnly GCstrShinchakuTanisuFile As String = Path.Combine(GCstrShinchakuJohoFolder, GCstrShinchakuTanisuFileName)

    ' 通知書類一覧
    Public Shared ReadOnly GCstrTsuchiShoruiIchiranFileName As String = "T04_Tsuchi_{0}.xml"
    ' 通知書類一覧
    Public Shared ReadOnly GCstrTsuchiShoruiIchiranFile As String = Path.Combine(GCstrTsuchiShoruiIchiranFolder, "T04_Tsuchi_{1}.xml")

    ' ログイン管理情報
    Public Shared ReadOnly GCstrLoginKanriJohoFileName As String = "T05.xml"
    ' ログイン管理情報
    Public Shared ReadOnly GCstrLoginKanriJohoFile As String = Path.Combine(GCstrLoginKanriJohoFolder, GCstrLoginKanriJohoFileName)

    ' 変換ログ
    Public Shared ReadOnly GCstrConvertLogFileName As String = "T06_{0}_{1}.xml"
    ' 変換ログ
    Public Shared ReadOnly GCstrConvertLogFile As String = Path.Combine(GCstrConvertLogFolder, GCstrConvertLogFileName)

    ' ネットワーク情報
    Public Shared ReadOnly GCstrNetworkInfoFileName As String = "NetworkInfo"
    ' ネットワーク情報
    Public Shared ReadOnly GCstrNetworkInfoFile As String = Path.Combine(GCstrSettingDataFolder, GCstrNetworkInfoFileName)

#End Region

    ' MV更新ツール
    Public Shared ReadOnly GCstrMVUpdateFolder As String = "UPD"
    ' MV更新ツール設定フォルダ
    Public Shared ReadOnly GCstrMVUpdateSettingFolder As String = Path.Combine(GCstrMVUpdateFolder, "SETTING DATA")
    ' ファイル名
    Public Shared ReadOnly GCstrMVUpdateSettingFileName As String = "UpdateSetting.xml"
    ' MV更新ツール設定ファイル
    Public Shared ReadOnly GCstrMVUpdateSettignFile As String = Path.Combine(GCstrMVUpdateSettingFolder, GCstrMVUpdateSettingFileName)

    ' TN更新ツール
    Public Shared ReadOnly GCstrTNUpdateFolder As String = "UPD"
    ' TN更新ツール設定フォルダ
    Public Shared ReadOnly GCstrTNUpdateSettingFolder As String = Path.Combine(GCstrTNUpdateFolder, "SETTING DATA")
    ' ファイル名
    Public Shared ReadOnly GCstrTNUpdateSettingFileName As String = "UpdateSetting.xml"
    ' TN更新ツール設定ファイル
    Public Shared ReadOnly GCstrTNUpdateSettignFile As String = Path.Combine(GCstrTNUpdateSettingFolder, GCstrTNUpdateSettingFileName)


End Class
