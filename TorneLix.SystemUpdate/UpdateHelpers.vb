Option Strict On
Option Explicit On

Imports TorneLix.CM
Imports TorneLix.CM.clsSysCommonLogic
Imports TorneLix.CM.clsTsTaniLogic
Imports TorneLix.CM.clsDownloadLogic
Imports TorneLix.CM.cmn_mdlMain
Imports System.IO
Imports System.Text
Imports System.IO.File
Imports Microsoft.Win32
Imports System.Management

Module UpdateHelpers

#Region " 定数宣言 "

    ''========================================
    '' 共通定数
    ''========================================

    ''------------------------------------------
    '' ファイル関連・フォルダ関連
    ''------------------------------------------

    ' アップデートファイルパス
    Friend Const PCstrUpdPath As String = "\..\UPD\"

    ' 設定データパス
    Friend Const PCstrSettingDataPath As String = "\SETTING DATA\"

    ' リソースフォルダパス
    Friend Const PCstrResourcePath As String = "\RESOURCE\"

    ' マスタファイルパス
    Friend Const PCstrMasterFilePath As String = "\..\CONVERT\"

    ' 稼働ファイルパス
    Friend Const PCstrRunFilePath As String = "\BIN"

    ' 取込送信パス
    Friend Const PCstrTSInstallPath As String = "自立支援\取込送信V2"

    ' アップデート情報XMLファイル名
    Friend Const PCstrUpdateInfoFileName As String = "UpdateInfo.xml"

    ' アップデート設定XMLファイル名
    Friend Const PCstrUpdateSettingFileName As String = "UpdateSetting.xml"

    ' インストール情報XMLファイル名
    Friend Const PCstrInstallInfoFileName As String = "InstallInfo.xml"

    ' ログファイル名
    Friend Const PCstrLogFileName As String = "Install.log"

    ''------------------------------------------
    '' アップデート情報・データテーブル項目名一覧
    ''------------------------------------------

    ' データセット名
    Friend Const PCstrUpdateInfo_TagName_dstUpdateInfo As String = "dstUpdateInfo"

    ' データテーブル名
    Friend Const PCstrUpdateInfo_TagName_tblUpdateInfo As String = "tblUpdateInfo"

    ' システム区分
    Friend Const PCstrUpdateInfo_TagName_SystemKbn As String = "SystemKbn"

    ' マスタ更新パス
    Friend Const PCstrUpdateInfo_TagName_MasterUpdatePath As String = "MasterUpdatePath"

    ' 起動時アップデート指定
    Friend Const PCstrUpdateInfo_TagName_StartingUpdate As String = "StartingUpdate"

    ' アップデート確認種別
    Friend Const PCstrUpdateInfo_TagName_UpdateCheckKbn As String = "UpdateCheckKbn"

    ' メッセージ非表示フラグ
    Friend Const PCstrUpdateInfo_TagName_MsgHide As String = "MsgHide"

    ' 自動アップデートファイル名
    Friend Const PCstrUpdateInfo_TagName_AutoUpdateFileName As String = "AutoUpdateFileName"

    ' アップデート確認日時
    Friend Const PCstrUpdateInfo_TagName_UpdateConfirmDate As String = "UpdateConfirmDate"

    ' クライアント確認日時
    Friend Const PCstrUpdateInfo_TagName_ClientConfirmDate As String = "ClientConfirmDate"

    ' サーバー確認日時
    Friend Const PCstrUpdateInfo_TagName_ServerConfirmDate As String = "ServerConfirmDate"

    ''------------------------------------------
    '' アップデート設定・データテーブル項目名一覧
    ''------------------------------------------

    ' データセット名
    Friend Const PCstrUpdateSetting_TagName_dstUpdateSetting As String = "dstUpdateSetting"

    ' データテーブル名
    Friend Const PCstrUpdateSetting_TagName_tblUpdateSetting As String = "tblUpdateSetting"

    ' 更新区分
    Friend Const PCstrUpdateSetting_TagName_UpdateKbn As String = "UpdateKbn"

    ''------------------------------------------
    '' インストール情報テーブル項目名一覧
    ''------------------------------------------

    ' データセット名
    Friend Const PCstrInstallInfo_TagName_dstInstallInfo As String = "dstInstallInfo"

    ' データテーブル名
    Friend Const PCstrInstallInfo_TagName_tblInstallInfo As String = "tblInstallInfo"

    ' インストール区分
    Friend Const PCstrInstallInfo_TagName_InstallKbn As String = "InstallKbn"

    ' リソースファイル名
    Friend Const PCstrInstallInfo_TagName_ResourceFileName As String = "ResourceFileName"

    ' インストールパス
    Friend Const PCstrInstallInfo_TagName_MasterUpdatePath As String = "MasterUpdatePath"

    ' 資産区分
    Friend Const PCstrInstallInfo_TagName_AssetsKbn As String = "AssetsKbn"

    ' 資産名称
    Friend Const PCstrInstallInfo_TagName_AssetsName As String = "AssetsName"

    ' 市町村コード
    Friend Const PCstrInstallInfo_TagName_CityCode As String = "CityCode"

    ' インストールバージョン
    Friend Const PCstrInstallInfo_TagName_InstallVersion As String = "InstallVersion"

    ' 更新バージョン（リソースに含まれるバージョン）
    Friend Const PCstrInstallInfo_TagName_UpdateVersion As String = "UpdateVersion"

    ''------------------------------------------
    '' 定数文字列
    ''------------------------------------------

    ' 更新確認日時レイアウト
    Friend Const PCstrUpdateSetting_Layout As String = "<?xml version=""1.0"" encoding=""UTF-8""?><dstUpdateSetting><tblUpdateSetting><UpdateKbn></UpdateKbn></tblUpdateSetting></dstUpdateSetting>"

    ' インストール情報レイアウト
    Friend Const PCstrInstallInfo_Layout As String = "<?xml version=""1.0"" encoding=""UTF-8""?><dstInstallInfo><tblInstallInfo><InstallKbn></InstallKbn><ResourceFileName></ResourceFileName><MasterUpdatePath></MasterUpdatePath><AssetsKbn></AssetsKbn><AssetsName></AssetsName><CityCode></CityCode><InstallVersion></InstallVersion><UpdateVersion></UpdateVersion></tblInstallInfo></dstInstallInfo>"

    ' アップデートファイル拡張子
    Friend Const PCstrFile_Extension_exe As String = ".exe"

    ' リソースファイル拡張子
    Friend Const PCstrFile_Extension_csv As String = ".CSV"
    ''' <summary>
    ''' Holds the zip extension beside the .exe and .CSV extensions. The CSV extension is spelled in
    ''' upper case, so a case-sensitive comparison against these constants must use that exact
    ''' spelling.
    ''' </summary>
    Friend Const PCstrFile_Extension_zip As String = ".zip"
    Friend Const PCstrTaniMasterHyojun_Syogaisya As String = "sfmcdata"
    Friend Const PCstrTaniMasterHyojun_Syogaiji As String = "sjmcdata"

    ' OS再起動前状態
    Friend Const PCstrOSRestart As String = "OSRestart.txt"

    ''------------------------------------------
    '' 整数
    ''------------------------------------------

    ' アップデートツール自動起動設定列挙体(整数)
    Friend Const PCintAutoUpdateKbn_None As Integer = -1    '// 未実施
    ''' <summary>
    ''' pfnAutoUpdateHanteiRun tests these integer codes. None (-1), like any value other than 1 or
    ''' 2, misses every Case there and returns True, the same as Auto. The values mirror
    ''' enmAutoUpdateKbn, so the two must be changed together.
    ''' </summary>
    Friend Const PCintAutoUpdateKbn_Auto As Integer = 1     '// 自動起動する
    Friend Const PCintAutoUpdateKbn_Manual As Integer = 2   '// 自動起動しない

    ''------------------------------------------
    '' 文字列
    ''------------------------------------------

    ' システム区分
    Friend Const SystemKbn1 As String = "1"           '// 簡易入力システム（障害福祉サービス）
    ''' <summary>
    ''' These are compared as exact strings against UpdateManager.SystemKbn. Kind 3 selects the
    ''' per-city master handling. Kind 4 appends a fixed subfolder before BIN in
    ''' pfnCheckInstallPath. Kind 5 is the only kind that may skip the office number check in
    ''' pfnUpdateConfirmRun.
    ''' </summary>
    Friend Const SystemKbn2 As String = "2"           '// 簡易入力システム（障害児支援）
    Friend Const SystemKbn3 As String = "3"           '// 簡易入力システム（地域生活支援事業）
    Friend Const SystemKbn4 As String = "4"           '// 取込送信システム
    Friend Const SystemKbn5 As String = "5"           '// サポートソフトウェアインストーラ

    ' システム名称
    Friend Const SystemNameDisabilityService As String = "簡易入力システム（障害福祉サービス）"
    ''' <summary>
    ''' Display names for the five system kinds, in the same order as the codes above.
    ''' </summary>
    Friend Const SystemNameChildDisability As String = "簡易入力システム（障害児支援）"
    Friend Const SystemNameCommunityLife As String = "簡易入力システム（地域生活支援事業）"
    Friend Const SystemNameImportSend As String = "取込送信システム"
    Friend Const SystemNameSupportInstaller As String = "サポートソフトウェアインストーラ"

    ' 資産区分
    Friend Const AssetsKbn00 As String = "00"         '// 自動アップデート
    ''' <summary>
    ''' The two-digit and the three-digit code both mark the update tool itself. Every loop here
    ''' that counts, lists, records or matches resources excludes both codes, so a further code for
    ''' the tool would have to be added to each of those checks.
    ''' </summary>
    Friend Const AssetsKbn000 As String = "000"       '// 自動アップデート
    Friend Const AssetsKbn01 As String = "01"         '// 簡易入力システム（障害福祉サービス）
    Friend Const AssetsKbn02 As String = "02"         '// 簡易入力システム（障害児支援）
    Friend Const AssetsKbn03 As String = "03"         '// 簡易入力システム（地域生活支援事業）
    Friend Const AssetsKbn04 As String = "04"         '// 取込送信システム
    Friend Const AssetsKbn05 As String = "05"         '// サポートソフトウェアインストーラ
    ''' <summary>
    ''' Kinds 11 and 12 are installed as master data against the single master version in
    ''' astrMasterVersion(0). Kind 13 is handled per city: its rows carry CityCode, and it is
    ''' matched through CityNo against astrCityCd.
    ''' </summary>
    Friend Const AssetsKbn11 As String = "11"         '// 障害福祉サービス単位数表標準マスタ
    Friend Const AssetsKbn12 As String = "12"         '// 障害児支援単位数表標準マスタ
    Friend Const AssetsKbn13 As String = "13"         '// 地域生活支援単位数表マスタ

    ' 資産名称
    Friend Const AssetsNameAutoUpdate As String = "自動アップデート"
    ''' <summary>
    ''' Display names paired with the asset codes above. psbMsgEdit and pfnResourceDownload get
    ''' names through UpdateManager.AssetsNames by code, not through these constants.
    ''' </summary>
    Friend Const AssetsName01 As String = "簡易入力システム（障害福祉サービス）"
    Friend Const AssetsName02 As String = "簡易入力システム（障害児支援）"
    Friend Const AssetsName03 As String = "簡易入力システム（地域生活支援事業）"
    Friend Const AssetsName04 As String = "取込送信システム"
    Friend Const AssetsName05 As String = "サポートソフトウェアインストーラ"
    Friend Const AssetsName11 As String = "障害福祉サービス単位数表標準マスタ"
    Friend Const AssetsName12 As String = "障害児支援単位数表標準マスタ"
    Friend Const AssetsName13 As String = "地域生活支援単位数表マスタ"

    ' 起動時アップデート指定
    Friend Const PCstrStartingUpdate_True As String = "True"
    ''' <summary>
    ''' Compared with String.Equals against UpdateManager.StartingUpdate. The comparison is ordinal
    ''' and case-sensitive, so only the exact text "True" counts as set.
    ''' </summary>
    Friend Const PCstrStartingUpdate_False As String = "False"

    ' アップデート確認種別
    Friend Const UpdateCheckKbn1 As String = "1"      '// 自動アップデート確認
    ''' <summary>
    ''' pfnResourceDownload writes one of these to UpdateManager.UpdateCheckKbn, the one whose
    ''' number equals the current confirm mode. That saves the mode with the downloaded resources.
    ''' </summary>
    Friend Const UpdateCheckKbn2 As String = "2"      '// 手動アップデート確認
    Friend Const UpdateCheckKbn3 As String = "3"      '// 請求情報送信時アップデート確認
    Friend Const UpdateCheckKbn4 As String = "4"      '// 単位マスタ提供契約確認

    ' メッセージ非表示フラグ
    Friend Const PCstrMsgHide_True As String = "True"
    ''' <summary>
    ''' Like the starting-update flag, this is compared as exact text. pfnMsgDispCheck shows the
    ''' message at once only when MsgHide equals "False" exactly.
    ''' </summary>
    Friend Const PCstrMsgHide_False As String = "False"

    ' インストール区分
    Friend Const InstallKbn1 As String = "1"          '// アップデート
    ''' <summary>
    ''' Rows with kind 1 hold the system version in InstallVersion. Rows with kind 2 hold a master
    ''' version there. pfnStartUpdateConfirmRun compares each row against the matching argument, and
    ''' pfnResourceDownload sets the kind from the asset code.
    ''' </summary>
    Friend Const InstallKbn2 As String = "2"          '// インストール

    ' 更新区分（マスタ）
    Friend Const UpdateKbnInt1 As Integer = 1            '// 更新可能
    Friend Const UpdateKbnInt2 As Integer = 2            '// 更新不可

    ' アップデート確認判定区分
    Friend Const PCblnUpdateConfirm_OK As Boolean = True
    ''' <summary>
    ''' Return values of pfnGetUpdateInfo. OK means the server reported an update as needed and the
    ''' flow should go on; NG covers no update, a failed call and any unrecognised answer.
    ''' </summary>
    Friend Const PCblnUpdateConfirm_NG As Boolean = False

    ' コマンドライン引数
    Friend Const CommandE As String = "/E"
    ''' <summary>
    ''' pfnArgsCheck empties the resource folder for either switch. /U also copies ServerConfirmDate
    ''' into ClientConfirmDate and clears MsgHide.
    ''' </summary>
    Friend Const CommandU As String = "/U"

    ''//アップデート確認モード
    Friend Const PCintAutoUpdateConfirmMode As Integer = 1
    ''' <summary>
    ''' Integer forms of enmUpdateConfirmMode, with the same numbers. penmCurUpdateConfirmMode is
    ''' typed as the enum, so code here compares against the enum members.
    ''' </summary>
    Friend Const PCintManualUpdateConfirmMode As Integer = 2
    Friend Const PCintSeikyuInfoSendUpdateConfirmMode As Integer = 3
    Friend Const PCintMasterChangeUpdateConfirmMode As Integer = 4

    ' 請求情報送信の可否判定フラグ
    Friend Const PCblnblnSeikyuInfoSendKaHi_True As Boolean = True
    ''' <summary>
    ''' Values written to the ByRef flag that pfnGetUpdateInfo and pfnUpdateResultRun use in the
    ''' billing-information send mode. True allows the send and False blocks it.
    ''' </summary>
    Friend Const PCblnblnSeikyuInfoSendKaHi_False As Boolean = False

    ' ＭＣ０１入力フラグ
    Friend Const PCblnMC01Input_True As Boolean = True
    Friend Const PCblnMC01Input_False As Boolean = False

    ' インストールパスレジストリキー
    ' 簡易入力（障害福祉）
    Friend Const PCstrINSTALLPATH_SF_SUBKEY As String = "Software\自立支援\簡易入力V2\障害福祉サービス"
    ''' <summary>
    ''' pfnGetInstallPaths reads each of these values from HKEY_LOCAL_MACHINE. The value holds the
    ''' folder that pfnCheckInstallPath extends with \BIN.
    ''' </summary>
    Friend Const PCstrINSTALLPATH_SF_VALUENAME As String = "SetupPath"

    ' 簡易入力（障害児施設支援）
    Friend Const PCstrINSTALLPATH_SJ_SUBKEY As String = "Software\自立支援\簡易入力V2\障害児施設支援"
    Friend Const PCstrINSTALLPATH_SJ_VALUENAME As String = "SetupPath"

    ' 簡易入力（地域生活支援事業）
    Friend Const PCstrINSTALLPATH_ST_SUBKEY As String = "Software\自立支援\簡易入力V2\地域生活支援事業"
    Friend Const PCstrINSTALLPATH_ST_VALUENAME As String = "SetupPath"

    ' 取込送信
    Friend Const PCstrINSTALLPATH_TS_SUBKEY As String = "Software\自立支援\取込送信V2"
    ''' <summary>
    ''' For kind 4 the stored value is a base folder. pfnCheckInstallPath appends PCstrTSInstallPath
    ''' and "\BIN" to it directly with no separator, so the value has to end in a backslash for the
    ''' joined path to be well formed.
    ''' </summary>
    Friend Const PCstrINSTALLPATH_TS_VALUENAME As String = "SetupPath"

    ' マニュアル
    Friend Const PCstrINSTALLPATH_MV_SUBKEY As String = "Software\kokuho\ManualViewer"
    ''' <summary>
    ''' Kind 5 reads both this key and the second key below. Running from either folder then passes
    ''' pfnCheckInstallPath.
    ''' </summary>
    Friend Const PCstrINSTALLPATH_MV_VALUENAME As String = "SetupPath"
    Friend Const PCstrINSTALLPATH_MV_SUBKEY2 As String = "Software\kokuho\ToiawasehyoNyuryoku"
    Friend Const PCstrINSTALLPATH_MV_VALUENAME2 As String = "SetupPath"

    ' 事業所連携関連
    ' テーブル名
    Friend Const PCstrJigyosyoRenkei_TableName_UpdateHanteiJouhou As String = "UpdateHanteiJouhou" '// 更新判定情報
    Friend Const PCstrJigyosyoRenkei_TableName_UpdateTaisyouJouhou As String = "UpdateTaisyouJouhou" '// 更新対象情報
    Friend Const PCstrJigyosyoRenkei_TableName_KakuninNichijiJouhou As String = "KakuninNichijiJouhou" '// 確認日時情報
    ' タグ名
    Friend Const PCstrJigyosyoRenkei_TagName_UpdateHanteiKubun As String = "UpdateHanteiKubun"
    Friend Const PCstrJigyosyoRenkei_TagName_UpdateKubun As String = "UpdateKubun"
    Friend Const PCstrJigyosyoRenkei_TagName_ShisanKubun As String = "ShisanKubun"
    Friend Const PCstrJigyosyoRenkei_TagName_ShichousonBangou As String = "ShichousonBangou"
    Friend Const PCstrJigyosyoRenkei_TagName_Version As String = "Version"
    Friend Const pcstrJigyosyoRenkei_TagName_FileMei As String = "FileMei"
    Friend Const PCstrJigyosyoRenkei_TagName_FileSize As String = "FileSize"
    Friend Const PCstrJigyosyoRenkei_TagName_MessageHyoujiFlag As String = "MessageHyoujiFlag"
    Friend Const PCstrJigyosyoRenkei_TagName_InstallKahiKubun As String = "InstallKahiKubun"
    Friend Const PCstrJigyosyoRenkei_TagName_KakuninNichiji As String = "KakuninNichiji"
    ' 更新判定区分
    Friend Const UpdateJudgmentKbn01 As String = "01" ' 更新不要
    ''' <summary>
    ''' pfnGetInfo's answer codes: 01 ends the flow with NG, 02 lets it continue, and any other
    ''' value is treated like 01 except that no message is shown.
    ''' </summary>
    Friend Const UpdateJudgmentKbn02 As String = "02" ' 更新必要
    ' 更新区分
    Friend Const PCstrUpdateKbn_Operate As String = "01"  ' 稼働系ファイル更新
    ''' <summary>
    ''' These branch pfnUpdateResultRun. In auto mode, 01 only tells the user and stops, 02 asks the
    ''' user and continues unless cancelled, and 03 tells the user and always continues.
    ''' </summary>
    Friend Const PCstrUpdateKbn_Option As String = "02"   ' オプション機能ファイル更新
    Friend Const PCstrUpdateKbn_Compel As String = "03"   ' 強制アップデートファイル更新（ＭＣ０１のＩＮＳＴＡＬＬ等）
    ' メッセージ表示フラグ
    Friend Const MsgDispFlg0 As String = "0"        ' 0:メッセージを表示させない
    Friend Const MsgDispFlg1 As String = "1"        ' 1:メッセージを表示させる
    ' インストール適用区分
    Friend Const InstallTekiyoKbn01 As String = "01" ' 事業所単位で適用
    ''' <summary>
    ''' Checked by pfnOSVersionCheck. A single resource with 03 blocks the whole update after
    ''' message E0020. Otherwise any resource with 02 asks for confirmation through W0010.
    ''' </summary>
    Friend Const InstallTekiyoKbn02 As String = "02" ' システムバージョン単位で適用（MC01以外）
    Friend Const InstallTekiyoKbn03 As String = "03" ' システムバージョン単位で適用（MC01のみ）
#End Region

#Region " パブリック変数 "

    ''------------------------------------------
    '' アップデート確認モード
    ''------------------------------------------

    Friend penmCurUpdateConfirmMode As enmUpdateConfirmMode

#End Region

#Region " 列挙体宣言 "

    ''========================================
    '' 列挙体
    ''========================================

    ''------------------------------------------
    '' アップデートツール自動起動設定列挙体
    ''------------------------------------------

    Friend Enum enmAutoUpdateKbn
        ''' <summary>
        ''' Enum form of the auto-start setting. pfnAutoUpdateHanteiRun takes the integer constants
        ''' instead, so the numbers here must stay equal to them.
        ''' </summary>
        enmNone = -1            '// 未実施
        enmAuto = 1             '// 自動起動する
        enmManual = 2           '// 自動起動しない
    End Enum

    ''------------------------------------------
    '' アップデート確認モード列挙体
    ''------------------------------------------

    Friend Enum enmUpdateConfirmMode
        ''' <summary>
        ''' The values penmCurUpdateConfirmMode takes. If the field is never set it holds 0, which
        ''' matches no Case. pfnUpdateConfirmRun, pfnGetUpdateInfo and pfnUpdateResultRun then fall
        ''' through to True, and pfnResourceDownload leaves UpdateCheckKbn unchanged.
        ''' </summary>
        enmAutoUpdateConfirmMode = 1            '// 自動アップデート確認
        enmManualUpdateConfirmMode = 2          '// 手動アップデート確認
        enmSeikyuInfoSendUpdateConfirmMode = 3  '// 請求情報送信時アップデート確認
        enmMasterChangeUpdateConfirmMode = 4    '// 単位数表マスタ更新確認
    End Enum

    ''------------------------------------------
    '' レジストリHKEY列挙体
    ''------------------------------------------

    Public Enum enmRegistryHkey
        ''' <summary>
        ''' Numbering used only by pfnGetRegistryValue to pick a Microsoft.Win32.Registry root. Any
        ''' value outside this list makes that function return an empty string.
        ''' </summary>
        HKEY_CLASSES_ROOT = 1
        HKEY_CURRENT_USER = 2
        HKEY_LOCAL_MACHINE = 3
        HKEY_USERS = 4
        HKEY_CURRENT_CONFIG = 5
        HKEY_PERFORMANCE_DATA = 7
    End Enum

#End Region

#Region " プライベート関数 "

    ''========================================
    '' プライベート関数
    ''========================================

    '***************************************************************************
    '*　関数名　：pfnEscapeFilterValue()
    '*　機能　　：DataTable検索条件に埋め込む文字列値のエスケープ処理
    '***************************************************************************
    Private Function pfnEscapeFilterValue(ByVal astrValue As String) As String

        ' Nothing is passed back unchanged. When a caller concatenates it into a quoted literal,
        ' it turns into an empty literal.
        If astrValue Is Nothing Then Return astrValue

        ' Doubling single quotes is how a quote is written inside a DataTable.Select string
        ' literal. For example ab'c becomes ab''c, so the value cannot close the quoted literal
        ' early and change the filter.
        Return astrValue.Replace("'", "''")

    End Function

#End Region

#Region " 内部関数 "

    ''========================================
    '' 内部関数
    ''========================================

    '***************************************************************************
    '*　関数名　：pfnCheckRunParameter()
    '*　機能　　：起動パラメータのチェックを行う
    '*　備考　　：
    '*　※このExeを実行する際には、必ずシステムバージョンを渡すこと
    '*　　システムバージョンは事業所連携を行う際に、単位数表連携処理へ渡す値
    '***************************************************************************
    Friend Function pfnCheckRunParameter(ByVal astrSystemVersion As String) As Boolean

        ' Only Nothing or an empty string is rejected. Whitespace or any other text is accepted as
        ' a version, and no format is checked.
        pfnCheckRunParameter = False

        If astrSystemVersion Is Nothing OrElse astrSystemVersion.Equals(String.Empty) Then
            Return False
        End If

        pfnCheckRunParameter = True

        Return pfnCheckRunParameter
    End Function

    '***************************************************************************
    '*　関数名　：pfnCheckRestart()
    '*　機能　　：再起動チェック
    '*　備考　　：
    '*　※中抜け状態かのチェック
    '* →リソースフォルダ内にOSRestart.txtファイルがあるかを確認する
    '*　→存在する
    '*　　・「/U」を設定する
    '*　→存在しない
    '*　　・処理続行
    '***************************************************************************
    Friend Function pfnCheckRestart() As Boolean

        ' True means start normally. False means the restart marker file was found and the /U
        ' reset below was done instead.
        pfnCheckRestart = True

        ' Dir returns the file name when the file exists and an empty string when it does not. A
        ' non-empty result therefore means OSRestart.txt is present in the resource folder.
        If Not Dir(UpdateManager.ResourcePath & PCstrOSRestart).Equals(String.Empty) Then

            ' A two-element array is passed so that pfnArgsCheck's length test passes and it finds
            ' /U in element 1. That empties the resource folder, which also deletes OSRestart.txt,
            ' so the next start no longer takes this path.
            pfnArgsCheck(New String() {String.Empty, CommandU})
            pfnCheckRestart = False

        End If

        Return pfnCheckRestart
    End Function

    '***************************************************************************
    '*　関数名　：pfnArgsCheck
    '*　機能　　：起動パラメータ判定
    '*　備考　　：
    '*　※中抜け状態かのチェック
    '* →起動パラメータ[/E]の場合
    '*　　・リソースフォルダ内のファイルが全部削除
    '*　→起動パラメータ[/U]の場合 前回の確認日時にサーバー側の最終確認日時を上書
    '***************************************************************************
    Friend Function pfnArgsCheck(aobjCmds() As String) As Boolean

        ' True means no /E or /U was found. False means one was found and its cleanup has already
        ' run.
        pfnArgsCheck = True

        ' Only arrays of two or more elements are scanned, so an array holding just "/U" is
        ' ignored. Element 0 is still compared when the array is longer.
        If aobjCmds.Length > 1 Then

            For i As Integer = 0 To aobjCmds.Length - 1

                ' String.Equals is case-sensitive, so "/u" or "/e" is not recognised. Only the
                ' first switch found is acted on, because the loop exits after it.
                If aobjCmds(i).Equals(CommandE) OrElse aobjCmds(i).Equals(CommandU) Then

                    '// リソースファイルが存在すればファイルが全部削除
                    gfnDeleteAllFile(UpdateManager.ResourcePath)

                    If aobjCmds(i).Equals(CommandU) Then

                        '// アップデート情報に以前の確認日時を設定
                        UpdateManager.ClientConfirmDate = UpdateManager.ServerConfirmDate
                        ' Clearing MsgHide makes the next pfnMsgDispCheck return True at its first
                        ' test, so the next update result is shown again.
                        UpdateManager.MsgHide = PCstrMsgHide_False
                        ' Saves the rewound ClientConfirmDate and the cleared flag to the update
                        ' info XML right away, so they survive even if the caller stops after this
                        ' returns False.
                        UpdateManager.psbUpdateInfoToXmlWrite()

                    End If

                    ' Signals to the caller that a switch was handled.
                    pfnArgsCheck = False

                    Exit For

                End If

            Next

        End If

        Return pfnArgsCheck
    End Function

    '***************************************************************************
    '*　関数名　：pfnStartUpdateConfirmRun()
    '*　機能　　：起動時アップデート指定確認処理
    '*　備考　　：
    '*　→起動時アップデート指定 = 'False'の場合
    '*　　条件分岐メソッドの戻り値としてFalseを返す
    '*　→起動時アップデート指定 = 'True'の場合
    '*　　アップデートの場合、システムバージョンが一致するリソースを対象とする
    '*　　インストールの場合、単位数表マスタバージョン（地域生活支援事業は
    '*　　市町村毎のマスタバージョン）が一致するリソースを対象とする
    '*　　対象がある場合、条件分岐メソッドの戻り値としてTrueを返す
    '***************************************************************************
    Friend Function pfnStartUpdateConfirmRun(ByVal astrSystemVersion As String, _
                                              Optional ByRef astrCityCd() As String = Nothing, _
                                              Optional ByRef astrCityName() As String = Nothing, _
                                              Optional ByRef astrMasterVersion() As String = Nothing, _
                                              Optional ByRef astrUpdSystemName As String = Nothing, _
                                              Optional ByRef astrRelationSystemName() As String = Nothing, _
                                              Optional ByRef astrRelationSystemPath() As String = Nothing, _
                                              Optional ByRef ablnCheckSystemProcess As Boolean = False) As Boolean

        ' Every exit in this function returns an explicit value, so this default is never the
        ' result.
        pfnStartUpdateConfirmRun = True

        ' ダウンロードしてきたリソースと引数のバージョンが一致するリソースがあった場合処理続行
        Dim blnStartUpdate As Boolean = True
        Dim objInstallInfoDt As DataTable = Nothing

        ' 起動時アップデート指定が「False」の場合は処理終了
        If Not UpdateManager.StartingUpdate.Equals(PCstrStartingUpdate_True) Then

            ' Any value other than exactly "True", including an empty one, ends here. No files or
            ' settings are touched.
            Return False

        End If

        ' Clone copies only the schema, so objInstallInfoDt starts empty and collects just the
        ' rows whose resources should be installed.
        objInstallInfoDt = UpdateManager.InstallInfo.Clone

        ' Each row of the current install info is checked once. Rows that match are copied, and
        ' rows that do not match lose their resource file.
        For i As Integer = 0 To UpdateManager.InstallInfo.Rows.Count - 1
            ' Each row starts as not matching. A row whose InstallKbn is neither 1 nor 2 therefore
            ' stays False, and its resource file is deleted below.
            blnStartUpdate = False
            ' インストール区分により検索対象を判断
            Select Case UpdateManager.InstallKbn(i)
                Case InstallKbn1

                    ' A system resource is kept only when the version recorded at download equals
                    ' the version passed now. A stored 2.1 with 2.1 passed keeps the file; 2.2
                    ' passed deletes it.
                    blnStartUpdate = UpdateManager.InstallVersion(i).Equals(astrSystemVersion)

                Case InstallKbn2

                    ' Kind 3 compares each row against the master version of the row's own city.
                    ' The other kinds compare against the first master version only.
                    If UpdateManager.SystemKbn.Equals(SystemKbn3) Then

                        ' 地域生活支援事業の場合

                        If astrCityCd Is Nothing OrElse astrCityCd.Length = 0 Then

                            blnStartUpdate = False

                        ElseIf astrCityCd.Length > 0 Then

                            ' astrMasterVersion is read with the same index as astrCityCd, so the
                            ' two arrays must be parallel. astrMasterVersion must have at least as
                            ' many elements as astrCityCd.
                            For jj As Integer = 0 To astrCityCd.Length - 1

                                ' The first city that matches decides the row. A row whose city is
                                ' not in astrCityCd stays False, and its file is deleted.
                                If UpdateManager.CityCode(i).Equals(astrCityCd(jj)) Then

                                    blnStartUpdate = UpdateManager.InstallVersion(i).Equals(astrMasterVersion(jj))

                                    Exit For

                                End If

                            Next

                        End If

                    Else

                        ' その他のシステムの場合
                        blnStartUpdate = UpdateManager.InstallVersion(i).Equals(astrMasterVersion(0))

                    End If

            End Select

            ' Rows that do not match lose their resource file here, but they stay in
            ' UpdateManager.InstallInfo until that table is replaced below.
            If Not blnStartUpdate Then

                ' 対象外のリソースファイルを削除
                gfnDeleteFile(UpdateManager.ResourcePath & UpdateManager.ResourceFileName(i))

            Else

                ' ImportRow copies the row with its values and state into the cloned table, so the
                ' original table can be cleared later without losing it.
                objInstallInfoDt.ImportRow(UpdateManager.InstallInfo.Rows.Item(i))

            End If

        Next

        ' ダウンロード物がある場合
        If objInstallInfoDt.Rows.Count > 0 Then

            ' 自動アップデート事前にシステムプロセス動作チェック

            If Not pfnCheckSystemProcess(astrUpdSystemName, astrRelationSystemName, astrRelationSystemPath, "E0050") Then

                ' This ByRef flag tells the caller that the stop came from a running related
                ' system, not from a missing resource. No path sets it to True, so on the other
                ' paths it keeps whatever value the caller passed.
                ablnCheckSystemProcess = False
                Return False

            End If

            ' 起動時アップデート指定を「False」にUpdateInfo.xmlを更新する。
            clsStartingUpdateWrite()

            ' The live table is emptied and refilled from the kept rows. The XML written next then
            ' lists only resources that passed the version check.
            UpdateManager.InstallInfo.Rows.Clear()

            For Each dr As DataRow In objInstallInfoDt.Rows()

                ' Each kept row is copied back into the shared install info table, and the later
                ' update steps read that table.
                UpdateManager.InstallInfo.ImportRow(dr)

            Next

            ' インストール情報XMLファイルを更新する
            UpdateManager.psbInstallInfoToXmlWrite()

            'シャドウ画面表示
            frmMessage.gfnShowWindow("I0060")

            ' True tells the caller to go ahead with the update using the resources kept above.
            Return True

        Else

            ' 再度自動アップデートを行わないように起動時アップデート指定を解除する。
            UpdateManager.StartingUpdate = PCstrStartingUpdate_False
            ' With nothing left to install, StartingUpdate is cleared and saved, so the next start
            ' does not repeat this check and deletes no more files.
            UpdateManager.psbUpdateInfoToXmlWrite()
            Return False

        End If

    End Function

    '***************************************************************************
    '*　関数名　：clsStartingUpdateWrite()
    '*　機能　　：起動時アップデート指定を解除してアップデート情報を書き込む
    '***************************************************************************
    Private Sub clsStartingUpdateWrite()

        ' Clears the starting-update flag and saves it before the install info is rewritten. A
        ' failure later in the same update therefore still leaves the flag off.
        UpdateManager.StartingUpdate = PCstrStartingUpdate_False
        UpdateManager.psbUpdateInfoToXmlWrite()

    End Sub

    '***************************************************************************
    '*　関数名　：pfnAutoUpdateHanteiRun()
    '*　機能　　：自動アップデートツール起動設定分岐処理
    '*　備考　　：
    '*　→自動アップデートツール起動設定 = '1'の場合
    '*　　条件分岐メソッドの戻り値としてTrueを返す
    '*　→自動アップデートツール起動設定 = '2'の場合
    '*　　条件分岐メソッドの戻り値としてFalseを返す
    '***************************************************************************
    Friend Function pfnAutoUpdateHanteiRun(ByVal aintUpdateKbn As Integer) As Boolean

        ' Starts as True, so every value other than 2, including -1 or an unexpected number,
        ' returns True.
        pfnAutoUpdateHanteiRun = True

        Select Case aintUpdateKbn

            Case PCintAutoUpdateKbn_Auto

                pfnAutoUpdateHanteiRun = True

            Case PCintAutoUpdateKbn_Manual

                pfnAutoUpdateHanteiRun = False

        End Select

        Return pfnAutoUpdateHanteiRun
    End Function

    '***************************************************************************
    '*　関数名　：pfnUpdateConfirmRun()
    '*　機能　　：アップデート確認処理
    '*　備考　　：
    '*　自動アップデートの場合
    '*　→動作中の場合、何度もアップデート確認処理を行うのは好ましくないため、1日１度とする
    '*　　[アップデート確認日時] = [ｼｽﾃﾑ日付]の場合、
    '*　　  アップデート確認処理を終了する
    '*　　その他の場合、関連システムの起動状況を確認する
    '*　手動アップデートの場合
    '*　→事業所Noが渡されていない場合はメッセージを表示して終了する
    '***************************************************************************
    Friend Function pfnUpdateConfirmRun(Optional ByRef astrJigyosyoNo() As String = Nothing, _
                                 Optional ByRef astrUpdSystemName As String = Nothing, _
                                 Optional ByRef astrRelationSystemName() As String = Nothing, _
                                 Optional ByRef astrRelationSystemPath() As String = Nothing) As Boolean

        Dim strmdlCurrentTime As String
        Dim strmdlConfirmDate As String

        ' This default is returned when manual mode passes its office number check, and for the
        ' billing-send and master-change modes, which have no Case here.
        pfnUpdateConfirmRun = True

        Select Case penmCurUpdateConfirmMode

            Case enmUpdateConfirmMode.enmAutoUpdateConfirmMode

                ' Kind 5 needs no office numbers. Every other kind with no office numbers stops
                ' here, and in auto mode no message is shown.
                If Not UpdateManager.SystemKbn.Equals(SystemKbn5) Then
                    If astrJigyosyoNo Is Nothing OrElse astrJigyosyoNo.Length = 0 Then

                        Return False

                    End If
                End If

                ' Both dates are compared as yyyy/MM/dd text, so an automatic check runs at most
                ' once per calendar day, whatever the time of day.
                strmdlCurrentTime = Now.ToString("yyyy/MM/dd")
                strmdlConfirmDate = UpdateManager.UpdateConfirmDate

                ' A stored value that is not a date or is shorter than ten characters counts as
                ' never checked. A stored yyyy/MM/dd HH:mm:ss value is cut to its date part and
                ' compared with today.
                If IsDate(strmdlConfirmDate) AndAlso strmdlConfirmDate.Length >= 10 Then
                    strmdlConfirmDate = Format(CDate(strmdlConfirmDate), "yyyy/MM/dd")

                Else
                    strmdlConfirmDate = String.Empty
                End If

                If strmdlConfirmDate.Equals(String.Empty) OrElse Not strmdlConfirmDate.Equals(strmdlCurrentTime) Then

                    ' A check is due. It goes ahead only when no related system is running;
                    ' otherwise pfnCheckSystemProcess has already shown message E0051 listing the
                    ' running systems.
                    If Not pfnCheckSystemProcess(astrUpdSystemName, astrRelationSystemName, astrRelationSystemPath, "E0051") Then

                        Return False

                    Else

                        Return True

                    End If

                Else

                    ' A check was already made today, so auto mode skips it without any message.
                    Return False

                End If

            Case enmUpdateConfirmMode.enmManualUpdateConfirmMode

                If Not UpdateManager.SystemKbn.Equals(SystemKbn5) Then
                    If astrJigyosyoNo Is Nothing OrElse astrJigyosyoNo.Length = 0 Then
                        ' Unlike auto mode, manual mode tells the user through E0010 that office
                        ' numbers are missing before it stops.
                        frmMessage.gfnShowWindow("E0010")
                        Return False
                    End If
                End If

        End Select

        Return pfnUpdateConfirmRun
    End Function

    '***************************************************************************
    '*　関数名　：pfnGetUpdateInfo()
    '*　機能　　：アップデート情報の取得
    '*　備考　　：
    '*　複数事業所に配布する場合事業所Noは複数渡す
    '*　→障害福祉サービス・障害児支援の場合、単位数表標準マスタバージョンを渡す
    '*　→地域生活支援事業の場合、市町村コード毎のマスタバージョンを渡す
    '***************************************************************************
    Friend Function pfnGetUpdateInfo(ByVal astrSystemVersion As String, _
                                     ByRef aclsTSRENKEI As clsTSRENKEI, _
                                     Optional ByRef astrJigyosyoNo() As String = Nothing, _
                                     Optional ByRef astrCityCd() As String = Nothing, _
                                     Optional ByRef astrCityName() As String = Nothing, _
                                     Optional ByRef astrMasterVersion() As String = Nothing, _
                                     Optional ByRef ablnSeikyuInfoSendKaHi As Boolean = PCblnblnSeikyuInfoSendKaHi_True) As Boolean

        ' Stays NG when the server call throws. Otherwise it takes the server call's Boolean
        ' result.
        Dim blnOkKbn As Boolean = PCblnUpdateConfirm_NG

        Dim dtsResponse As DataSet = New DataSet
        Dim alstrCityCd As List(Of String) = Nothing
        Dim alstrMasterVersion As List(Of String) = New List(Of String)
        Dim alstrJigyosyoNo As List(Of String) = Nothing

        Dim strUpdateConfirmDate As String = UpdateManager.UpdateConfirmDate
        Dim strMasterVersion As String = String.Empty
        Dim strOSVer As String = String.Empty
        Dim strOSSP As String = String.Empty


        ' Fills the OS version (at most three dot parts) and the service pack text that are sent
        ' to the server.
        psbGetOSVersion(strOSVer, strOSSP)

        Try
            '
            '// 市町村コードのリストの詰め替え
            If Not astrCityCd Is Nothing AndAlso astrCityCd.Length > 0 Then
                ' The server call takes List(Of String), so the arrays are copied into lists. An
                ' empty list is passed when no array is given, never Nothing.
                alstrCityCd = New List(Of String)(astrCityCd)
            Else
                alstrCityCd = New List(Of String)()
            End If

            '
            '// 事業所コードのリストの詰め替え
            If Not astrJigyosyoNo Is Nothing AndAlso astrJigyosyoNo.Length > 0 Then
                alstrJigyosyoNo = New List(Of String)(astrJigyosyoNo)
            Else
                alstrJigyosyoNo = New List(Of String)()
            End If

            ' Kinds 1 and 2 send one master version in strMasterVersion. Kind 3 sends the per-city
            ' list in alstrMasterVersion. Kinds 4 and 5 send an empty master version and an empty
            ' list.
            Select Case UpdateManager.SystemKbn

                Case SystemKbn1, SystemKbn2

                    If Not astrMasterVersion Is Nothing AndAlso astrMasterVersion.Length > 0 Then
                        strMasterVersion = astrMasterVersion(0)
                    Else
                        strMasterVersion = String.Empty
                    End If

                Case SystemKbn3

                    If Not astrMasterVersion Is Nothing AndAlso astrMasterVersion.Length > 0 Then
                        alstrMasterVersion = New List(Of String)(astrMasterVersion)
                    Else
                        alstrMasterVersion = New List(Of String)()
                    End If

            End Select

            ' Sends the system kind, version, OS data, last client confirm date, master versions,
            ' city codes and office numbers. The Boolean result and the filled dtsResponse are
            ' both used below, even when the result is False.
            blnOkKbn = New CM.clsCmUketsukeRenkei().gfnUpdateKakunin( _
                                                                    UpdateManager.SystemKbn, _
                                                                    astrSystemVersion, _
                                                                    strOSVer, _
                                                                    UpdateManager.ClientConfirmDate, _
                                                                    strOSSP, _
                                                                    strMasterVersion, _
                                                                    alstrCityCd, _
                                                                    alstrMasterVersion, _
                                                                    alstrJigyosyoNo, _
                                                                    0, _
                                                                    dtsResponse)

        Catch ex As Exception

            ' When the call throws, only the billing-send mode records that the send is not
            ' allowed. Every mode returns NG, and no confirm dates are written in that case.
            Select Case penmCurUpdateConfirmMode

                Case enmUpdateConfirmMode.enmSeikyuInfoSendUpdateConfirmMode
                    ablnSeikyuInfoSendKaHi = PCblnblnSeikyuInfoSendKaHi_False

            End Select

            Return PCblnUpdateConfirm_NG

        End Try

        ' The response is wrapped even when blnOkKbn is False, so the server's KakuninNichiji can
        ' still be saved below.
        aclsTSRENKEI = New clsTSRENKEI(dtsResponse)

        Select Case penmCurUpdateConfirmMode

            Case enmUpdateConfirmMode.enmAutoUpdateConfirmMode
                ' UpdateConfirmDate holds the local time for pfnUpdateConfirmRun's once-a-day
                ' test. ServerConfirmDate holds the server time taken from the response.
                UpdateManager.UpdateConfirmDate = Now().ToString("yyyy/MM/dd HH:mm:ss")
                UpdateManager.ServerConfirmDate = aclsTSRENKEI.KakuninNichiji
                UpdateManager.psbUpdateInfoToXmlWrite()

                ' 自動アップデート確認はサーバ呼び出し前に設定ファイル書き込みを行うと
                ' 処理エラーの場合確認実施済みになってしまう
                If Not blnOkKbn Then

                    Return PCblnUpdateConfirm_NG
                Else

                    Select Case aclsTSRENKEI.UpdateHanteiKbn

                        Case UpdateJudgmentKbn01

                            Return PCblnUpdateConfirm_NG

                        Case UpdateJudgmentKbn02

                            ' Even when the server says an update is needed, auto mode goes on
                            ' only when CheckUpdateResourceExistMsgDisp on the response returns
                            ' True.
                            If Not aclsTSRENKEI.CheckUpdateResourceExistMsgDisp Then Return PCblnUpdateConfirm_NG

                            Return PCblnUpdateConfirm_OK

                        Case Else

                            Return PCblnUpdateConfirm_NG

                    End Select

                End If

            Case enmUpdateConfirmMode.enmManualUpdateConfirmMode

                ' Manual mode saves only the server time and leaves UpdateConfirmDate unchanged,
                ' so a manual check does not suppress the day's automatic check.
                UpdateManager.ServerConfirmDate = aclsTSRENKEI.KakuninNichiji
                UpdateManager.psbUpdateInfoToXmlWrite()
                If Not blnOkKbn Then

                    Return PCblnUpdateConfirm_NG
                Else

                    Select Case aclsTSRENKEI.UpdateHanteiKbn

                        Case UpdateJudgmentKbn01

                            ' Tells the user that no update is needed, naming the running system.
                            frmMessage.gfnShowWindow("I0070", New String() {UpdateManager.SystemName})
                            Return PCblnUpdateConfirm_NG

                        Case UpdateJudgmentKbn02

                            Return PCblnUpdateConfirm_OK

                        Case Else

                            Return PCblnUpdateConfirm_NG

                    End Select

                End If

            Case enmUpdateConfirmMode.enmSeikyuInfoSendUpdateConfirmMode

                UpdateManager.ServerConfirmDate = aclsTSRENKEI.KakuninNichiji
                UpdateManager.psbUpdateInfoToXmlWrite()

                ' 請求情報送信の可否判定フラグ
                If Not blnOkKbn Then
                    ' A failed server result blocks the billing send as well as the update.
                    ablnSeikyuInfoSendKaHi = PCblnblnSeikyuInfoSendKaHi_False

                    Return PCblnUpdateConfirm_NG
                Else

                    Select Case aclsTSRENKEI.UpdateHanteiKbn

                        Case UpdateJudgmentKbn01

                            ' No update is needed, so the send is allowed while the update flow
                            ' stops.
                            ablnSeikyuInfoSendKaHi = PCblnblnSeikyuInfoSendKaHi_True

                            Return PCblnUpdateConfirm_NG

                        Case UpdateJudgmentKbn02

                            ' The flag keeps the caller's value here. pfnUpdateResultRun decides
                            ' it once the kind of update is known.
                            Return PCblnUpdateConfirm_OK

                        Case Else

                            ' 請求情報送信の可否判定フラグ
                            ablnSeikyuInfoSendKaHi = PCblnblnSeikyuInfoSendKaHi_True

                            Return PCblnUpdateConfirm_NG

                    End Select

                End If

            Case enmUpdateConfirmMode.enmMasterChangeUpdateConfirmMode

                ' Master-change mode saves the server time the same way as manual mode.
                ' UpdateConfirmDate stays untouched.
                UpdateManager.ServerConfirmDate = aclsTSRENKEI.KakuninNichiji
                UpdateManager.psbUpdateInfoToXmlWrite()

                If Not blnOkKbn Then

                    Return PCblnUpdateConfirm_NG
                Else

                    Select Case aclsTSRENKEI.UpdateHanteiKbn

                        Case UpdateJudgmentKbn01

                            ' Same message as manual mode, but with the fixed unit-master label
                            ' instead of the system name.
                            frmMessage.gfnShowWindow("I0070", New String() {"単位数表マスタ"})
                            Return PCblnUpdateConfirm_NG

                        Case UpdateJudgmentKbn02

                            Return PCblnUpdateConfirm_OK

                        Case Else

                            Return PCblnUpdateConfirm_NG

                    End Select

                End If

        End Select

        ' Reached only when penmCurUpdateConfirmMode matches none of the four modes.
        Return PCblnUpdateConfirm_OK
    End Function

    '***************************************************************************
    '*　関数名　：pfnUpdateResultRun()
    '*　機能　　：アップデート確認結果処理
    '*　備考　　：
    '*　アップデート確認結果に応じてメッセージを表示し、
    '*　アップデート処理を続行するかを判定する
    '***************************************************************************
    Friend Function pfnUpdateResultRun(ByRef aclsTSRENKEI As clsTSRENKEI, _
                                       Optional ByRef astrCityCd() As String = Nothing, _
                                       Optional ByRef astrCityName() As String = Nothing, _
                                       Optional ByRef astrMasterVersion() As String = Nothing, _
                                       Optional ByRef ablnSeikyuInfoSendKaHi As Boolean = PCblnblnSeikyuInfoSendKaHi_True) As Boolean

        Dim strMsg As String
        Dim blnMsgHideFlg As Boolean
        Dim intFileNum As Integer
        Dim lngSumFileSize As Long

        ' This default is returned for combinations handled by no Case, for example manual mode
        ' with an unknown UpdateKbn.
        pfnUpdateResultRun = True

        Select Case penmCurUpdateConfirmMode

            Case enmUpdateConfirmMode.enmAutoUpdateConfirmMode

                Select Case aclsTSRENKEI.UpdateKbn

                    Case PCstrUpdateKbn_Operate

                        ' メッセージを表示するかどうかの判定を行う
                        If Not pfnMsgDispCheck(aclsTSRENKEI) Then

                            ' メッセージを表示しない場合はアップデート処理を行わない
                            Return False
                        End If

                        ' メッセージを表示する場合の処理

                        blnMsgHideFlg = False

                        ' メッセージ表示用の文字列を作る
                        strMsg = String.Empty
                        ' No count or size arguments are passed, so they keep their -1 defaults
                        ' and psbMsgEdit skips both totals.
                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strMsg)

                        ' ユーザーに結果を知らせるメッセージの表示処理
                        frmMessage.gfnShowWindow("I0020", New String() {strMsg}, True, blnMsgHideFlg)

                        ' メッセージを表示するかの設定ファイルを書き込む
                        psbUpdateResultToInstallInfoWrite(aclsTSRENKEI, blnMsgHideFlg)

                        ' In auto mode, operating-file updates are only announced. Install info
                        ' and MsgHide are saved, and the update does not run.
                        Return False

                    ' Option-feature updates let the user choose to skip them. A skip also records
                    ' the hide choice.
                    Case PCstrUpdateKbn_Option

                        '---------- ここ以降はオプション機能ファイル更新 ----------

                        ' メッセージを表示するかどうかの判定を行う
                        If Not pfnMsgDispCheck(aclsTSRENKEI) Then

                            ' メッセージを表示しない場合はアップデート処理を行わない
                            Return False
                        End If

                        ' メッセージを表示する場合の処理

                        blnMsgHideFlg = False

                        ' Count and size start at 0, not -1, so psbMsgEdit fills in both totals
                        ' for the question.
                        strMsg = String.Empty
                        intFileNum = 0
                        lngSumFileSize = 0
                        ' メッセージ表示用の文字列を作る
                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strMsg, intFileNum, lngSumFileSize)

                        ' ユーザーの判定を促すメッセージの表示処理
                        If frmMessage.gfnShowWindow("Q0010", New String() {strMsg, _
                                                                           intFileNum.ToString("#,0"), _
                                                                           lngSumFileSize.ToString("#,0")}, _
                                                                           True, _
                                                                           blnMsgHideFlg) = vbCancel Then

                            ' メッセージを表示するかの設定ファイルを書き込む（インストール状態をスキップにする）
                            psbUpdateResultToInstallInfoWrite(aclsTSRENKEI, blnMsgHideFlg)

                            ' スキップした場合は整合性にかかわらず全てのアップデートを行わない
                            Return False

                        End If

                        ' アップデート処理続行
                        Return True

                    ' Forced updates skip pfnMsgDispCheck and offer no hide option. The message is
                    ' always shown and the update always continues.
                    Case PCstrUpdateKbn_Compel

                        ' 強制アップデートの場合は更新内容を知らせるメッセージを表示する
                        strMsg = String.Empty
                        intFileNum = 0
                        lngSumFileSize = 0
                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strMsg, intFileNum, lngSumFileSize)

                        frmMessage.gfnShowWindow("I0030", New String() {strMsg, _
                                                                       intFileNum.ToString("#,0"), _
                                                                       lngSumFileSize.ToString("#,0")})

                        ' アップデート処理続行
                        Return True

                    ' An unknown update kind goes on with the update and shows no message.
                    Case Else
                        Return True

                End Select

            ' Manual and master-change checks share one path. That path writes neither install
            ' info nor MsgHide.
            Case enmUpdateConfirmMode.enmManualUpdateConfirmMode, enmUpdateConfirmMode.enmMasterChangeUpdateConfirmMode
                ' ・手動アップデート

                Select Case aclsTSRENKEI.UpdateKbn

                    Case PCstrUpdateKbn_Operate

                        ' ユーザーに結果を知らせるメッセージの表示処理
                        ' メッセージ表示用の文字列を作る
                        Dim strDispMsg As String = String.Empty
                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strDispMsg)
                        blnMsgHideFlg = False
                        ' Operating-file updates are shown but not run, and nothing is saved.
                        frmMessage.gfnShowWindow("I0020", New String() {strDispMsg}, blnMsgHideFlg)

                        ' インストール情報の更新は行わず、アップデート処理を行わない
                        Return False

                    ' The user is asked with the same count and size figures as in auto mode.
                    Case PCstrUpdateKbn_Option

                        '---------- ここ以降はオプション機能ファイル更新 ----------

                        ' 更新するリソースファイルの数と容量を取得し、ユーザーに判定を促すメッセージを表示
                        Dim strDispMsg As String = String.Empty
                        Dim cntUpdateResource As Integer = 0
                        Dim sizeUpdateResource As Long = 0

                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strDispMsg, cntUpdateResource, sizeUpdateResource)

                        blnMsgHideFlg = False

                        ' Cancel stops the update here, and unlike auto mode nothing is written to
                        ' install info.
                        If frmMessage.gfnShowWindow("Q0010", New String() {strDispMsg, _
                                                                           cntUpdateResource.ToString("#,0"), _
                                                                           sizeUpdateResource.ToString("#,0")}, _
                                                                           blnMsgHideFlg) = vbCancel Then

                            ' スキップした場合は整合性にかかわらず全てのアップデートを行わない
                            Return False

                        End If

                        ' アップデート処理続行
                        Return True

                    ' Forced updates are shown with their count and size, and the update then
                    ' always continues.
                    Case PCstrUpdateKbn_Compel

                        ' ユーザーに結果を知らせるメッセージの表示処理
                        ' メッセージ表示用の文字列を作る
                        Dim strDispMsg As String = String.Empty
                        Dim cntUpdateResource As Integer = 0
                        Dim sizeUpdateResource As Long = 0

                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strDispMsg, cntUpdateResource, sizeUpdateResource)

                        blnMsgHideFlg = False
                        frmMessage.gfnShowWindow("I0030", New String() {strDispMsg, _
                                                                       cntUpdateResource.ToString("#,0"), _
                                                                       sizeUpdateResource.ToString("#,0")}, _
                                                                       blnMsgHideFlg)

                        ' アップデート処理続行
                        Return True

                End Select

            Case enmUpdateConfirmMode.enmSeikyuInfoSendUpdateConfirmMode

                Select Case aclsTSRENKEI.UpdateKbn

                    ' In billing-send mode, operating and option updates allow the send, and no
                    ' update runs now.
                    Case PCstrUpdateKbn_Option, PCstrUpdateKbn_Operate

                        ablnSeikyuInfoSendKaHi = PCblnblnSeikyuInfoSendKaHi_True
                        Return False

                    Case PCstrUpdateKbn_Compel
                        ' ユーザーに結果を知らせるメッセージの表示処理
                        ' メッセージ表示用の文字列を作る
                        Dim strDispMsg As String = String.Empty
                        Dim cntUpdateResource As Integer = 0
                        Dim sizeUpdateResource As Long = 0

                        psbMsgEdit(aclsTSRENKEI, astrCityCd, astrCityName, astrMasterVersion, strDispMsg, cntUpdateResource, sizeUpdateResource)

                        blnMsgHideFlg = False
                        ' A forced update is announced with I0080 and the update continues. The
                        ' send flag keeps the caller's value.
                        frmMessage.gfnShowWindow("I0080", New String() {strDispMsg, _
                                                                       cntUpdateResource.ToString("#,0"), _
                                                                       sizeUpdateResource.ToString("#,0")}, _
                                                                       blnMsgHideFlg)

                        ' アップデート処理続行
                        Return True

                End Select

        End Select

        Return pfnUpdateResultRun
    End Function

    '***************************************************************************
    '*　メソッド名　：Function pfnMsgDispCheck()
    '*　機能　    　：ユーザーに更新内容を知らせるメッセージを表示するかのチェック処理
    '*　備考　　　　：
    '*　関数のため戻り値として判定結果を返す
    '*　戻り値
    '*　True        ：表示する場合
    '*　False       ：表示しない場合
    '***************************************************************************
    Friend Function pfnMsgDispCheck(ByRef aclsTSRENKEI As clsTSRENKEI) As Boolean

        ' This False is returned when every recorded resource and every new target match each
        ' other.
        pfnMsgDispCheck = False

        ' 非表示フラグが立っていない事が表示条件
        If UpdateManager.MsgHide.Equals(PCstrMsgHide_False) Then
            ' Only the exact text "False" returns True here. An empty or other value goes on to
            ' the comparisons below.
            Return True
        End If

        '
        ' インストール情報が空の場合表示
        If UpdateManager.InstallInfo.Rows.Count = 0 Then
            ' The message was hidden but nothing is recorded to compare against, so it is shown.
            Return True
        End If

        ' First pass: every recorded resource other than the tool must still be among the current
        ' targets. If one is not, the message is shown.
        For i As Integer = 0 To UpdateManager.InstallInfo.Rows.Count - 1

            '
            ' 自動アップデート以外の資産について、更新対象と一致するかを確認する
            If Not UpdateManager.AssetsKbn(i).Equals(AssetsKbn00) AndAlso _
                Not UpdateManager.AssetsKbn(i).Equals(AssetsKbn000) Then

                ' The default member of clsTSRENKEI is called with asset kind, city code and
                ' version. A False result takes the Else branch and shows the message.
                If aclsTSRENKEI(UpdateManager.AssetsKbn(i), _
                                    UpdateManager.CityCode(i), _
                                    UpdateManager.UpdateVersion(i)) Then

                Else

                    Return True
                End If

            End If

        Next

        ' Second pass: every new target must already be recorded. Kind 11 version B in the
        ' response, with install info holding only kind 11 version A, finds no row, so the message
        ' is shown again.
        For Each dt As clsTSRENKEI.clsUpdateResource In aclsTSRENKEI.GetUpdateResourceInfo

            ' 更新対象がインストール情報に登録済みかの調査
            Dim objsb As StringBuilder
            Dim drsRetInstallInfo() As DataRow = Nothing

            objsb = New StringBuilder
            objsb.Length = 0

            If Not dt.ResourceKbn.Equals(AssetsKbn00) AndAlso Not dt.ResourceKbn.Equals(AssetsKbn000) Then

                Select Case dt.ResourceKbn
                    ' Kind 13 rows are per city, so the filter adds the city code. Other kinds
                    ' match on kind and version only, which is how
                    ' psbUpdateResultToInstallInfoWrite records them.
                    Case AssetsKbn13
                        objsb.Append(" AssetsKbn = '" & pfnEscapeFilterValue(dt.ResourceKbn) & "'")
                        objsb.Append(" AND")
                        objsb.Append(" CityCode = '" & pfnEscapeFilterValue(dt.CityNo) & "'")
                        objsb.Append(" AND")
                        objsb.Append(" UpdateVersion = '" & pfnEscapeFilterValue(dt.Version) & "'")
                    Case Else
                        objsb.Append(" AssetsKbn = '" & pfnEscapeFilterValue(dt.ResourceKbn) & "'")
                        objsb.Append(" AND")
                        objsb.Append(" UpdateVersion = '" & pfnEscapeFilterValue(dt.Version) & "'")
                End Select

                ' DataTable.Select returns the rows that meet the filter. Each value was quoted
                ' with escaped single quotes above.
                drsRetInstallInfo = UpdateManager.InstallInfo.Select(objsb.ToString)

                ' No recorded row matches this target, so it is new and the message must be shown.
                If drsRetInstallInfo Is Nothing OrElse drsRetInstallInfo.Length = 0 Then
                    Return True
                End If

            End If

        Next

    End Function

    '***************************************************************************
    '*　メソッド名　：Sub psbMsgEdit()
    '*　機能　    　：ユーザーに更新内容を知らせるメッセージに表示する文字列とファイル数・容量を作る
    '*　備考　　　　：
    '*　変数
    '*　astrCityCd             ：市町村コード
    '*　astrCityName           ：市町村名
    '*　astrMasterVersion      ：マスタバージョン
    '*　astrUpdateResourceDisp ：（ByRef）表示用文字列
    '*　aintFileNum            ：（ByRef）DLファイルの数
    '*　alngSumFileSize        ：（ByRef）DLファイルの総サイズ（KB）
    '***************************************************************************
    Friend Sub psbMsgEdit(ByVal aclsTSRENKEI As clsTSRENKEI, _
                          Optional ByRef astrCityCd() As String = Nothing, _
                          Optional ByRef astrCityName() As String = Nothing, _
                          Optional ByRef astrMasterVersion() As String = Nothing, _
                          Optional ByRef astrUpdateResourceDisp As String = Nothing, _
                          Optional ByRef aintFileNum As Integer = -1, _
                          Optional ByRef alngSumFileSize As Long = -1)

        ' Builds one of four message layouts from the groups the response holds: system resources
        ' only, standard masters only, city masters only, or a mix. The counts and sizes are added
        ' afterwards.
        With aclsTSRENKEI
            ' 更新対象の一覧を表示用の文字列に変換する
            ' 対象ファイルは
            ' 稼働ファイル、オプション機能ファイル、インストーラー、マニュアル(01,02,03,04,05)
            ' 単位マスタ標準(11,12)、地域生活事業用マスタ(13)
            If .UpdateResourceExistInstaller() AndAlso Not .UpdateResourceExistTaniMstHyoJun() AndAlso Not .UpdateResourceExistTaniMst() Then
                ' システムのみの場合
                If Not astrUpdateResourceDisp Is Nothing Then
                    ' When several system resources are listed, each pass overwrites the text, so
                    ' the last one listed is shown.
                    For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo
                        Select Case cls.ResourceKbn
                            Case AssetsKbn01, AssetsKbn02, AssetsKbn03, _
                                AssetsKbn04, AssetsKbn05

                                ' Names the system and quotes its version, giving a text of the
                                ' form "<name>の最新バージョン(Ver<version>)…".
                                astrUpdateResourceDisp = UpdateManager.AssetsNames(cls.ResourceKbn) & "の最新バージョン(Ver" & cls.Version & ")がリリースされております。"
                            Case Else
                        End Select
                    Next
                End If

            ElseIf Not .UpdateResourceExistInstaller() AndAlso .UpdateResourceExistTaniMstHyoJun() AndAlso Not .UpdateResourceExistTaniMst() Then
                If Not astrUpdateResourceDisp Is Nothing Then
                    ' Standard-master-only case. As above, the last kind 11 or 12 resource listed
                    ' sets the text.
                    For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo
                        Select Case cls.ResourceKbn
                            Case AssetsKbn11, AssetsKbn12
                                astrUpdateResourceDisp = UpdateManager.AssetsNames(cls.ResourceKbn) & "の最新バージョンがリリースされております。"
                            Case Else
                        End Select
                    Next
                End If

            ElseIf Not .UpdateResourceExistInstaller() AndAlso Not .UpdateResourceExistTaniMstHyoJun() AndAlso .UpdateResourceExistTaniMst() Then
                ' 地域生活のみの場合

                astrUpdateResourceDisp = "以下の市町村の地域生活支援単位数表マスタの最新バージョンがリリースされております。" & vbNewLine

                ' Adds one bullet for each kind 13 resource, using the city name taken from
                ' astrCityName.
                For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo

                    Select Case cls.ResourceKbn
                        Case AssetsKbn13

                            ' astrCityCd and astrCityName are read in parallel. A city in the
                            ' response that is not in astrCityCd is left out of the list.
                            For j As Integer = 0 To astrCityCd.Length - 1
                                If cls.CityNo.Equals(astrCityCd(j)) Then
                                    astrUpdateResourceDisp = astrUpdateResourceDisp & "　・" & astrCityName(j) & "地域生活支援単位数表マスタ" & vbNewLine
                                    Exit For
                                End If
                            Next

                        Case Else

                    End Select

                Next

                ' Removes the last vbNewLine, which is two characters (CR LF). The header already
                ' ends in one, so the text always ends with a line break here.
                If _
                    astrUpdateResourceDisp.Substring(astrUpdateResourceDisp.Length - 2, 2).Equals(vbNewLine) Then

                    astrUpdateResourceDisp = _
                        astrUpdateResourceDisp.Substring(0, astrUpdateResourceDisp.Length - 2)

                End If

            Else

                Dim strResult As String = String.Empty
                Dim strResultT As String = String.Empty
                Dim strJigyoName As String = String.Empty
                Dim strTaniMstName As String = String.Empty
                Dim strJigyoVer As String = String.Empty

                ' 地域生活以外
                If Not .UpdateResourceExistTaniMst() Then
                    If Not astrUpdateResourceDisp Is Nothing Then

                        For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo

                            Select Case cls.ResourceKbn
                                ' Mix without city masters: the system name and version come from
                                ' kinds 01, 02, 04 and 05, and the master name from 11 or 12. The
                                ' last resource of each group listed wins.
                                Case AssetsKbn01, AssetsKbn02, AssetsKbn04, AssetsKbn05

                                    strJigyoName = UpdateManager.AssetsNames(cls.ResourceKbn)
                                    strJigyoVer = cls.Version

                                Case AssetsKbn11, AssetsKbn12

                                    strTaniMstName = UpdateManager.AssetsNames(cls.ResourceKbn)

                                Case Else

                            End Select

                        Next

                        ' Combines the system and standard-master names into one sentence.
                        strResult = strJigyoName & "の最新バージョン(Ver" & strJigyoVer & ")、及び" & _
                            strTaniMstName & "の最新バージョンがリリースされております。"

                        astrUpdateResourceDisp = strResult

                    End If
                Else
                    If Not astrUpdateResourceDisp Is Nothing Then

                        For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo

                            Select Case cls.ResourceKbn
                                ' Mix with city masters: the kind 03 version goes in the lead
                                ' sentence, and each kind 13 city becomes a bullet line.
                                Case AssetsKbn03

                                    strJigyoName = UpdateManager.AssetsNames(cls.ResourceKbn)
                                    strJigyoVer = cls.Version

                                Case AssetsKbn13

                                    For j As Integer = 0 To astrCityCd.Length - 1
                                        If cls.CityNo.Equals(astrCityCd(j)) Then
                                            strResultT = strResultT & "　・" & astrCityName(j) & "地域生活支援単位数表マスタ" & vbNewLine
                                            Exit For
                                        End If
                                    Next

                                Case Else

                                    ' 地域生活のみであるため無視

                            End Select

                        Next

                        ' Here strResultT can be empty when no city matched. Its length is checked
                        ' before the trailing CR LF is cut.
                        If strResultT.Length >= 2 AndAlso _
                                strResultT.Substring(strResultT.Length - 2, 2).Equals(vbNewLine) Then

                            strResultT = _
                                strResultT.Substring(0, strResultT.Length - 2)

                        End If

                        ' The bullets follow a line break after the lead sentence.
                        strResult = strJigyoName & "の最新バージョン(Ver" & _
                                    strJigyoVer & ")、及び以下の市町村の地域生活支援単位数表マスタの最新バージョンがリリースされております。" & vbNewLine & _
                                    strResultT


                        astrUpdateResourceDisp = strResult

                    End If
                End If
            End If

            ' -1 is the "not requested" marker taken from the optional default. Callers that want
            ' a count pass another starting value, usually 0.
            If Not aintFileNum = -1 Then
                ' ファイル数の取得
                Dim aintFileNum2 As Integer = 0

                For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo
                    ' The update tool is not counted, so a response with the tool and two
                    ' resources gives 2.
                    If Not cls.ResourceKbn.Equals(AssetsKbn00) AndAlso Not cls.ResourceKbn.Equals(AssetsKbn000) Then
                        aintFileNum2 = aintFileNum2 + 1
                    Else
                        '継続
                    End If
                Next

                ' The result goes to the ByRef argument only after the loop, so the caller's
                ' starting value is not used.
                aintFileNum = aintFileNum2
            End If

            ' Sizes are added in bytes, leaving out the tool, and then rounded up to whole KB. 0
            ' gives 0, 1 or 1024 gives 1, and 1025 gives 2.
            If Not alngSumFileSize = -1 Then
                ' ダウンロードファイルサイズの取得
                Dim alngSumFileSize2 As Long = 0

                For Each cls As clsTSRENKEI.clsUpdateResource In .GetUpdateResourceInfo
                    ' 自動アップデートツールを除外
                    If Not cls.ResourceKbn.Equals(AssetsKbn00) AndAlso Not cls.ResourceKbn.Equals(AssetsKbn000) Then
                        ' Adds each FileSize in a Long, so large totals do not overflow before the
                        ' conversion to KB.
                        alngSumFileSize2 = alngSumFileSize2 + cls.FileSize
                    Else
                        '継続
                    End If
                Next
                ' KB単位に変換
                alngSumFileSize = CLng(Math.Floor(((alngSumFileSize2 + 1023) / 1024)))
            End If

        End With

    End Sub

    '***************************************************************************
    '*　関数名　：psbUpdateResultToInstallInfoWrite()
    '*　機能　　：更新調査の結果をインストール情報へと書き込み
    '*　備考　　：
    '*　※サーバーから取得した情報をインストール情報へと書き込む
    '*　　すでに内容が書き込まれている場合は上書きする
    '*　　アップデートツールの場合は書き込みを行わない
    '***************************************************************************
    Friend Sub psbUpdateResultToInstallInfoWrite(ByVal aclsTSRENKEI As clsTSRENKEI, ByVal ablnMsgHideFlg As Boolean)
        Dim aintCount As Integer
        ' 非表示フラグが立っている場合はインストール一覧を作る

        If ablnMsgHideFlg Then

            ' With the hide flag set, the current targets are recorded, so pfnMsgDispCheck can
            ' later tell whether anything new arrived.
            UpdateManager.MsgHide = PCstrMsgHide_True

            ' インストール情報の新規ファイルの作成
            UpdateManager.psbInstallInfoNewFile(True)
            ' Holds the index of the row just added, which the indexed UpdateManager setters below
            ' use.
            aintCount = 0

            For Each cls As clsTSRENKEI.clsUpdateResource In aclsTSRENKEI.GetUpdateResourceInfo

                If Not cls.ResourceKbn.Equals(AssetsKbn00) AndAlso Not cls.ResourceKbn.Equals(AssetsKbn000) Then

                    ' pfnInstallInfoNewRow returns the index of a new row in the install info
                    ' table that was just reset.
                    aintCount = UpdateManager.pfnInstallInfoNewRow()
                    UpdateManager.AssetsKbn(aintCount) = cls.ResourceKbn

                    If cls.ResourceKbn.Equals(AssetsKbn13) Then
                        ' The city is written only for kind 13, matching the filter that
                        ' pfnMsgDispCheck builds for that kind.
                        UpdateManager.CityCode(aintCount) = cls.CityNo
                    End If

                    ' The version is written for every recorded resource, because both passes in
                    ' pfnMsgDispCheck compare on it.
                    UpdateManager.UpdateVersion(aintCount) = cls.Version

                End If

            Next

            ' インストール情報XMLファイルを更新する
            UpdateManager.psbInstallInfoToXmlWrite()

        Else

            ' Clearing MsgHide makes the next pfnMsgDispCheck show the message without comparing,
            ' and the install info file in the resource folder is deleted.
            UpdateManager.MsgHide = PCstrMsgHide_False
            gfnDeleteFile(UpdateManager.ResourcePath & PCstrInstallInfoFileName)

        End If

        ' アップデート情報XMLファイルを更新する
        UpdateManager.psbUpdateInfoToXmlWrite()

        Return

    End Sub

    '***************************************************************************
    '*　関数名　：pfnOSVersionCheck()
    '*　機能　　：OSVersionチェック処理
    '*　備考　　：アップデート可能な場合はTrueを返す
    '***************************************************************************
    Friend Function pfnOSVersionCheck(ByVal aclsTSRENKEI As clsTSRENKEI) As Boolean

        ' One flag for each rule kind. The whole resource list is scanned before either flag is
        ' acted on.
        Dim blnOSUpNo As Boolean = False
        Dim blnOSUpYes As Boolean = False

        pfnOSVersionCheck = True

        For Each cls As clsTSRENKEI.clsUpdateResource In aclsTSRENKEI.GetUpdateResourceInfo

            ' A single resource with kind 03 anywhere blocks the update, even when others carry
            ' 02. Kind 01 or other values set neither flag.
            Select Case cls.InstallTekiyoKbn
                Case InstallTekiyoKbn02
                    blnOSUpYes = True
                Case InstallTekiyoKbn03
                    blnOSUpNo = True
            End Select

        Next

        If blnOSUpNo Then
            ' The blocking case shows E0020 and returns False without asking the user.
            frmMessage.gfnShowWindow("E0020")
            pfnOSVersionCheck = False
        Else
            If blnOSUpYes Then
                ' W0010 lets the user decide. A result other than Ok or Cancel keeps the True set
                ' at the start.
                Select Case frmMessage.gfnShowWindow("W0010")
                    Case MsgBoxResult.Ok
                        pfnOSVersionCheck = True
                    Case MsgBoxResult.Cancel
                        pfnOSVersionCheck = False
                End Select
            Else
                pfnOSVersionCheck = True
            End If
        End If

        Return pfnOSVersionCheck

    End Function

    '*****************************************************************************************************************************************
    '*　関数名　：   pfnResourceDownload()
    '*　機能　　：   リソースのダウンロード処理
    '　備考　　：   ダウンロードしたリソースをインストール情報へ書き込む
    '*****************************************************************************************************************************************
    Friend Function pfnResourceDownload(ByVal aclsTSRENKEI As clsTSRENKEI, _
                                        ByVal astrSystemVersion As String, _
                                        Optional ByRef astrCityCd() As String = Nothing, _
                                        Optional ByRef astrCityName() As String = Nothing, _
                                        Optional ByRef astrMasterVersion() As String = Nothing) As Boolean

        ' Stays True unless the download reports failure or an exception is raised. Every
        ' exception is caught and returned as False.
        pfnResourceDownload = True
        Dim aryDownloadInfo As List(Of clsDownloadLogic.ShisanDownloadInfo) = New List(Of clsDownloadLogic.ShisanDownloadInfo)

        '
        ' インストール情報に設定する行数
        Dim intRow As Integer = 0

        Try

            '
            ' インストール情報は一意のシステムバージョンを基に作成される
            ' 従って一旦情報をクリアする
            ' インストール情報の新規ファイルの作成
            gfnDeleteAllFile(UpdateManager.ResourcePath)

            ' A fresh install info is started. The old resource files were removed just before, so
            ' files from an earlier check cannot be installed by mistake.
            UpdateManager.psbInstallInfoNewFile(True)

            ' リソース情報の取得

            For Each cls As clsTSRENKEI.clsUpdateResource In aclsTSRENKEI.GetUpdateResourceInfo
                Dim dis As clsDownloadLogic.ShisanDownloadInfo

                ' ダウンロードに必要な情報を設定する
                dis = New clsDownloadLogic.ShisanDownloadInfo

                ' Each target becomes one download entry, the tool included, carrying its kind,
                ' display and save names, and size.
                dis.ShisanKubun = cls.ResourceKbn

                If UpdateManager.SystemKbn.Equals(SystemKbn3) Then
                    ' Only kind 3 sends a city number. Other systems send an empty one even if the
                    ' resource carries a city.
                    dis.ShichosonBangou = cls.CityNo
                Else
                    dis.ShichosonBangou = String.Empty
                End If

                dis.DispFileName = cls.DispFileName
                dis.SaveFileName = cls.SaveFileName
                dis.FileSize = cls.FileSize

                ' ダウンロードリストにAdd
                aryDownloadInfo.Add(dis)

            Next

            '
            ' 全てのリソースはリソースフォルダ配下にダウンロードされる
            ' ダウンロード指令
            If Not New CM.clsCmUketsukeRenkei().gfnShisanDownload(UpdateManager.ResourcePath, aryDownloadInfo) Then
                ' A failed download returns False. The resource folder has already been emptied,
                ' and no install info XML is written.
                Return False
            End If

            ' ダウンロードした資産ファイルをアップデートリソースとしてインストール情報へ追加
            For Each cls As clsTSRENKEI.clsUpdateResource In aclsTSRENKEI.GetUpdateResourceInfo

                '
                ' 自動アップデートツールはファイル名のみ保持する
                If cls.ResourceKbn.Equals(AssetsKbn00) OrElse cls.ResourceKbn.Equals(AssetsKbn000) Then

                    ' The tool is found in the download list by kind alone, and the first entry of
                    ' that kind is taken.
                    For Each clsDl As clsDownloadLogic.ShisanDownloadInfo In aryDownloadInfo

                        If cls.ResourceKbn.Equals(clsDl.ShisanKubun) Then

                            ' Recorded in update info rather than install info.
                            ' pfnUpdateRunProcess and pfnUpdateRunWaitProcess build the path they
                            ' start from this name.
                            UpdateManager.AutoUpdateFileName = clsDl.SaveFileName
                            Exit For

                        End If

                    Next
                    ' The tool gets no install info row.
                    Continue For

                End If

                ' Every other target gets a new row, whose index is used for all the setters
                ' below.
                intRow = UpdateManager.pfnInstallInfoNewRow()

                Select Case cls.ResourceKbn

                    Case AssetsKbn01, AssetsKbn02, AssetsKbn03, AssetsKbn04, AssetsKbn05

                        ' System resources are marked kind 1 and get the system version current at
                        ' download time. pfnStartUpdateConfirmRun later compares that version at
                        ' start-up.
                        UpdateManager.InstallKbn(intRow) = InstallKbn1
                        UpdateManager.InstallInfo_MasterUpdatePath(intRow) = String.Empty
                        UpdateManager.AssetsName(intRow) = UpdateManager.AssetsNames(cls.ResourceKbn)
                        UpdateManager.CityCode(intRow) = String.Empty
                        UpdateManager.InstallVersion(intRow) = astrSystemVersion

                    Case AssetsKbn11, AssetsKbn12, AssetsKbn13

                        ' Master resources are marked kind 2. Their files are unpacked into the
                        ' CONVERT folder next to the application folder, one level up from it.
                        UpdateManager.InstallKbn(intRow) = InstallKbn2
                        ' リソースの展開先
                        UpdateManager.InstallInfo_MasterUpdatePath(intRow) = My.Application.Info.DirectoryPath & PCstrMasterFilePath

                        If cls.ResourceKbn.Equals(AssetsKbn13) Then
                            ' Finds the city by position in the parallel arrays and takes its name
                            ' and master version. A CityNo that is not found leaves the row's
                            ' name, city and version unset.
                            For i As Integer = 0 To astrCityCd.Length - 1
                                If astrCityCd(i).Equals(cls.CityNo) Then
                                    UpdateManager.AssetsName(intRow) = astrCityName(i) & UpdateManager.AssetsNames(cls.ResourceKbn)
                                    UpdateManager.CityCode(intRow) = astrCityCd(i)
                                    UpdateManager.InstallVersion(intRow) = astrMasterVersion(i)
                                    Exit For
                                End If
                            Next
                        Else
                            UpdateManager.AssetsName(intRow) = UpdateManager.AssetsNames(cls.ResourceKbn)
                            UpdateManager.CityCode(intRow) = String.Empty
                            ' Standard masters use the single master version passed in element 0.
                            UpdateManager.InstallVersion(intRow) = astrMasterVersion(0)
                        End If

                    Case Else

                End Select

                ' ダウンロードしたリソースのファイル名をダウンロード情報から探して設定する
                For Each clsDl As clsDownloadLogic.ShisanDownloadInfo In aryDownloadInfo

                    ' Several kind 13 downloads share one kind, so the city number must match too.
                    ' For other kinds, the first download of the same kind is taken.
                    If cls.ResourceKbn.Equals(clsDl.ShisanKubun) _
                             AndAlso ((Not clsDl.ShisanKubun.Equals(AssetsKbn13)) OrElse cls.CityNo.Equals(clsDl.ShichosonBangou)) Then

                        UpdateManager.ResourceFileName(intRow) = clsDl.SaveFileName
                        Exit For

                    End If

                Next

                ' The kind and the server version are set for every row, including rows whose kind
                ' matched no Case above.
                UpdateManager.AssetsKbn(intRow) = cls.ResourceKbn
                UpdateManager.UpdateVersion(intRow) = cls.Version

            Next

            ' ダウンロードした情報をXMLファイルへ書き出し
            UpdateManager.psbInstallInfoToXmlWrite()

            ' アップデート情報にアップデート確認種別を書き込み
            Select Case penmCurUpdateConfirmMode

                ' Saves which mode produced these resources, using the code with the same number
                ' as the mode.
                Case enmUpdateConfirmMode.enmAutoUpdateConfirmMode
                    UpdateManager.UpdateCheckKbn = UpdateCheckKbn1

                Case enmUpdateConfirmMode.enmManualUpdateConfirmMode
                    UpdateManager.UpdateCheckKbn = UpdateCheckKbn2

                Case enmUpdateConfirmMode.enmSeikyuInfoSendUpdateConfirmMode
                    UpdateManager.UpdateCheckKbn = UpdateCheckKbn3

                Case enmUpdateConfirmMode.enmMasterChangeUpdateConfirmMode
                    UpdateManager.UpdateCheckKbn = UpdateCheckKbn4

            End Select
            ' アップデート情報の内容を書き込むために呼び出す
            UpdateManager.psbUpdateInfoToXmlWrite()

        Catch ex As Exception

            ' Any exception during clearing, download or recording is turned into False. Files
            ' already downloaded stay in the resource folder.
            Return False

        End Try

    End Function

    '***************************************************************************
    '*　メソッド名　：Function pfnUpdateRunProcess()
    '*　機能　    　：ダウンロードした自動アップデートツールの実行を行う（管理者権限）
    '*　備考　　　　：
    '***************************************************************************
    Friend Function pfnUpdateRunProcess(ByVal astrInstallInfoPass As String, _
                                        ByVal astrAutoUpdateKbn As String, _
                                        ByVal astrAppExecuteDirectory As String, _
                                        ByVal astrResourcePass As String, _
                                        ByVal astrLogFilePass As String) As Boolean

        ' The tool is started from the resource folder with five space-separated arguments, and
        ' every backslash is replaced by the platform separator.
        Dim psiFileProcess As New ProcessStartInfo
        Dim pProcess As New Process
        Dim blnSucceed As Boolean

        ' Set to True only after Start returns without throwing.
        blnSucceed = False

        Try

            'アプリケーションのパス　+　アプリケーション名
            psiFileProcess.FileName = _
                (UpdateManager.ResourcePath & UpdateManager.AutoUpdateFileName).Replace("\", IO.Path.DirectorySeparatorChar)

            'アプリケーションの起動パラメータ
            psiFileProcess.Arguments = _
                (astrInstallInfoPass & " " & _
                astrAutoUpdateKbn & " " & _
                astrAppExecuteDirectory & " " & _
                astrResourcePass & " " & _
                astrLogFilePass).Replace("\", IO.Path.DirectorySeparatorChar)

            'プロセスの起動　　※管理者権限起動
            psiFileProcess.Verb = "RunAs"

            '実行するプロセスにスタートオブジェクトを割り当て
            pProcess.StartInfo = psiFileProcess

            'プロセスの開始
            pProcess.Start()

            ' Success means only that the process started. This method does not wait for it to
            ' exit.
            blnSucceed = True

        Catch ex As Exception

            ' On failure the Process object is disposed. Start with the RunAs verb throws when the
            ' elevation prompt is declined, so that case also ends here as False.
            If Not pProcess Is Nothing Then
                pProcess.Dispose()
                pProcess = Nothing
            End If

            blnSucceed = False

        End Try

        Return blnSucceed

    End Function

    '***************************************************************************
    '*　メソッド名　：Function pfnUpdateRunWaitProcess()
    '*　機能　    　：ダウンロードした自動アップデートツールの実行を行う（終了待ち実行）
    '*　備考　　　　：
    '***************************************************************************
    Friend Function pfnUpdateRunWaitProcess(ByVal astrInstallInfoPass As String, _
                                            ByVal astrAutoUpdateKbn As String, _
                                            ByVal astrAppExecuteDirectory As String, _
                                            ByVal astrResourcePass As String, _
                                            ByVal astrLogFilePass As String) As Boolean

        ' Same launch as pfnUpdateRunProcess, except that no RunAs verb is set and the caller
        ' waits for the tool to finish.
        Dim psiFileProcess As New ProcessStartInfo
        Dim pProcess As New Process
        Dim blnSucceed As Boolean

        blnSucceed = False

        Try

            'アプリケーションのパス　+　アプリケーション名
            psiFileProcess.FileName = _
                (UpdateManager.ResourcePath & UpdateManager.AutoUpdateFileName).Replace("\", IO.Path.DirectorySeparatorChar)

            'アプリケーションの起動パラメータ
            psiFileProcess.Arguments = _
                (astrInstallInfoPass & " " & _
                astrAutoUpdateKbn & " " & _
                astrAppExecuteDirectory & " " & _
                astrResourcePass & " " & _
                astrLogFilePass).Replace("\", IO.Path.DirectorySeparatorChar)

            '実行するプロセスにスタートオブジェクトを割り当て
            pProcess.StartInfo = psiFileProcess

            'プロセスの開始
            pProcess.Start()
            ' Blocks the calling thread until the tool exits. Without RunAs the tool runs with the
            ' caller's own rights.
            pProcess.WaitForExit()

            blnSucceed = True

        Catch ex As Exception

            If Not pProcess Is Nothing Then
                pProcess.Dispose()
                pProcess = Nothing
            End If

            blnSucceed = False

        End Try

        Return blnSucceed

    End Function

    '***************************************************************************
    '*　関数名　：pfnCheckSystemProcess()
    '*　機能　　：操作主体システム以外は起動していないかチェック
    '*　備考　　：
    '***************************************************************************
    Friend Function pfnCheckSystemProcess(ByVal astrUpdSystemName As String, ByVal astrRelationSystemName() As String, ByVal astrRelationSystemPath() As String, ByVal astrMsgId As String) As Boolean

        ' Collects the display names of related systems that are running, so that a single message
        ' can list them all.
        Dim dst As Diagnostics.Process = Nothing
        Dim dsts() As Diagnostics.Process
        Dim strSystemName() As String = New String() {}

        ' False is returned after the message is shown. True is returned when no paths are given
        ' or none of them is running.
        pfnCheckSystemProcess = False

        If Not astrRelationSystemPath Is Nothing AndAlso astrRelationSystemPath.Length > 0 Then

            For i As Integer = 0 To astrRelationSystemPath.Length - 1

                ' Finds processes by executable name without the extension, then matches each one
                ' on its full path, so a program of the same name in another folder is not
                ' counted.
                dsts = Diagnostics.Process.GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(astrRelationSystemPath(i)))

                For Each dst In dsts
                    ' Reading MainModule can throw for processes the caller may not inspect. Such
                    ' processes are skipped and not counted as running.
                    Try
                        ' String.Equals is case-sensitive, so the path passed must match the
                        ' process's module path in letter case as well.
                        If dst.MainModule.FileName.Equals(astrRelationSystemPath(i)) Then
                            ' Grows the list by one element. The name is taken from
                            ' astrRelationSystemName at the same index, so that array must be
                            ' parallel to the paths.
                            ReDim Preserve strSystemName(strSystemName.Length)
                            strSystemName(strSystemName.Length - 1) = astrRelationSystemName(i)
                            ' One matching process is enough to mark the system as running.
                            Exit For
                        End If
                    Catch ex As Exception
                    End Try
                Next

            Next

            If Not strSystemName Is Nothing AndAlso strSystemName.Length > 0 Then
                ' Shows the given message with two arguments: the running systems as bullet lines,
                ' and the name of the system being updated.
                frmMessage.gfnShowWindow(astrMsgId, New String() {pfnGetLineBreakString(strSystemName), astrUpdSystemName})
            Else
                Return True
            End If

        Else
            Return True
        End If

    End Function

    '***************************************************************************
    '*　関数名　：ReplaceNull
    '*　機能　　：Null対応変換処理
    '*　備考　　：
    '***************************************************************************
    Friend Function ReplaceNull(ByVal aobjValue As Object, Optional ByVal aobjOptionValue As Object = Nothing) As Object

        ' Returns the option value, which is Nothing by default, for DBNull, Nothing, empty or
        ' whitespace-only input. Otherwise it returns the original object unchanged.
        ReplaceNull = aobjOptionValue

        Try

            ' CStr(Nothing) yields an empty string, so Nothing takes the first branch. A value
            ' CStr cannot convert throws, and the catch leaves the option value as the result.
            If IsDBNull(aobjValue) OrElse Trim(CStr(aobjValue)) = String.Empty Then

                ReplaceNull = aobjOptionValue

            Else

                ReplaceNull = aobjValue

            End If

        Catch ex As Exception

        End Try

    End Function

    '***************************************************************************
    '*　関数名　：gfnCDate
    '*　機能　　：日付形式への変換処理
    '*　備考　　：
    '***************************************************************************
    Friend Function gfnCDate(ByVal aobjValue As Object) As DateTime

        Try

            Dim strCDate As String = String.Empty
            ' MinValue is the "no date" result, returned for every input that cannot be read as a
            ' date.
            gfnCDate = DateTime.MinValue

            ' A DBNull or empty input ends here. A Nothing input raises inside ToString and is
            ' caught, which also gives MinValue.
            If (IsDBNull(aobjValue)) Or (String.IsNullOrEmpty(aobjValue.ToString)) Then Exit Function


            If Not IsDate(aobjValue) Then

                ' Text that is not already a date is read by its length. Six characters such as
                ' yyyyMM become yyyy/MM, and eight such as yyyyMMdd become yyyy/MM/dd.
                Select Case aobjValue.ToString.Length

                    Case 6
                        '// YYYYMM形式への変換
                        strCDate = Left(CStr(aobjValue), 4) & "/" & Right(CStr(aobjValue), 2)

                    Case 8
                        '// YYYYMMDD形式への変換
                        strCDate = Left(CStr(aobjValue), 4) & "/" & Mid(CStr(aobjValue), 5, 2) & "/" & Right(CStr(aobjValue), 2)

                    Case Else

                        ' Any other length cannot be rebuilt, so MinValue is returned.
                        Exit Function

                End Select

                ' A rebuilt string that still does not parse, such as 20241399 giving 2024/13/99,
                ' leaves MinValue.
                If IsDate(strCDate) Then

                    gfnCDate = CDate(strCDate)

                End If

            Else

                gfnCDate = CDate(aobjValue)

            End If

        Catch ex As Exception

        End Try

    End Function

    '***************************************************************************
    '*　機能　　：ファイル削除メソッド
    '*　備考　　：該当パス上にあるファイルを全て削除する
    '***************************************************************************
    Friend Function gfnDeleteAllFile(ByVal astrPath As String) As Boolean

        Dim strCurDirectory As String = String.Empty

        Try

            gfnDeleteAllFile = False

            ' 作業フォルダ
            strCurDirectory = astrPath

            ' A folder that does not exist returns False without raising an error.
            If Not System.IO.Directory.Exists(strCurDirectory) Then Return False

            ' Only the files directly inside the folder are listed. Subfolders and their contents
            ' are not touched.
            Dim strFiles As String() = System.IO.Directory.GetFiles(strCurDirectory, "*.*")

            '更新ファイル削除処理
            For iLoopIdx As Integer = LBound(strFiles) To UBound(strFiles)

                Try

                    gfnDeleteFile(strFiles(iLoopIdx))

                Catch ex As Exception
                    ' gfnDeleteFile rethrows its errors. The first file that cannot be deleted
                    ' therefore stops the loop and returns False, leaving the later files in
                    ' place.
                    Return gfnDeleteAllFile

                End Try

            Next

            gfnDeleteAllFile = True

        Catch ex As Exception

            ' Errors from listing the folder pass on to the caller.
            Throw ex
        End Try

    End Function

    '***************************************************************************
    '*　機能　　：ファイル削除メソッド
    '*　備考　　：System.IO.Fileインスタンスのメソッドではファイルが
    '　　　　　　読み取り専用だった場合、削除出来ないため、予め読み取り専用の
    '　　　　　　チェックは行う
    '***************************************************************************
    Friend Function gfnDeleteFile(ByVal astrPath As String) As Boolean

        Dim strFilePath As String = String.Empty
        Dim objFile As FileInfo = Nothing

        Try

            gfnDeleteFile = False

            strFilePath = astrPath

            ' A missing file returns False, so deleting something that is already gone does not
            ' raise an error.
            If Not System.IO.File.Exists(strFilePath) Then
                Return False
            End If

            objFile = New FileInfo(strFilePath)

            '// 読み取り属性
            If (objFile.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                ' Setting Normal also clears every other attribute, which has no effect because
                ' the file is deleted next.
                objFile.Attributes = IO.FileAttributes.Normal
            End If
            objFile.Delete()

            gfnDeleteFile = True

        Catch ex As Exception

            ' Errors such as a locked file or denied access pass on to the caller.
            ' gfnDeleteAllFile relies on this to stop its loop.
            Throw ex

        End Try

    End Function

    '***************************************************************************
    '*　メソッド名　：Function GetShiftJisByteCount()
    '*　機能    　：LenB関数の代替
    '*　備考　　　　：Shift_JISでのバイト数を取得する
    '***************************************************************************
    Friend Function GetShiftJisByteCount(ByVal astrValue As String) As Integer

        ' Counts bytes as Shift_JIS encodes them. An ASCII letter counts 1 and a full-width
        ' Japanese character counts 2, so "Aあ" gives 3.
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(astrValue)

    End Function

    '***************************************************************************
    '*　関数名　：pfnCheckInstallPath
    '*　機能　　：現在起動しているシステムのインストールパスとレジストリに
    '*　　　　　　記録されているインストールパスの整合性のチェックを行う
    '*　備考　　：
    '***************************************************************************
    Friend Function pfnCheckInstallPath(ByVal astrSystemKbn As String) As Boolean

        Dim blnResult As Boolean = False
        ' Gets the install roots recorded in the registry for this kind, one for each key read.
        Dim arrInstallPath() As String = pfnGetInstallPaths(astrSystemKbn)
        Dim strRunningInstallPath As String = String.Empty
        Dim strRunningPath As String

        Select Case astrSystemKbn

            ' 簡易入力（障害福祉）
            ' 簡易入力（障害児施設支援）
            ' 簡易入力（地域生活支援）
            ' サポートソフトウェアインストーラー
            Case SystemKbn1, SystemKbn2, SystemKbn3, SystemKbn5

                ' Kinds 1, 2, 3 and 5 run from the registry folder with "\BIN" appended.
                For count As Integer = 0 To arrInstallPath.Length - 1

                    strRunningInstallPath = arrInstallPath(count) & PCstrRunFilePath
                    arrInstallPath(count) = strRunningInstallPath

                Next


            Case SystemKbn4
                ' 取込送信の場合

                For count As Integer = 0 To arrInstallPath.Length - 1

                    ' Kind 4 adds the fixed subfolder and BIN to its base. A base of X\ gives X\
                    ' followed by PCstrTSInstallPath and then \BIN.
                    strRunningInstallPath = arrInstallPath(count) & PCstrTSInstallPath & "\" & "BIN"
                    arrInstallPath(count) = strRunningInstallPath

                Next

            Case Else

                arrInstallPath = Nothing

        End Select

        ' Slashes are turned into backslashes on both sides before comparing, so mixed separators
        ' alone do not cause a mismatch.
        strRunningPath = My.Application.Info.DirectoryPath.Replace("/", "\")

        ' Array.IndexOf uses exact, case-sensitive string equality. The running folder must match
        ' one recorded path character for character, with no trailing backslash.
        If Array.IndexOf(Array.ConvertAll(arrInstallPath, Function(p) p.Replace("/", "\")), strRunningPath) = -1 Then

            ' The message says the system may have been moved out of its install folder, and the
            ' update is refused.
            MsgBox("現在起動中の" & UpdateManager.SystemName & "は、インストール先のフォルダから移動されている可能性があるため、アップデートを行うことができません。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "注意")
            blnResult = False

        Else
            blnResult = True

        End If

        Return blnResult

    End Function

    '***************************************************************************
    '*　関数名　：pfnGetInstallPaths
    '*　機能　　：インストールパス取得処理
    '*　備考　　：
    '***************************************************************************
    Friend Function pfnGetInstallPaths(ByVal astrSystemType As String) As String()

        ' Returns Nothing for an unknown kind. Otherwise it returns one path for each registry
        ' key, in key order.
        Dim arrInstallPath() As String = Nothing
        Dim strSubKey() As String = Nothing
        Dim strValueName() As String = Nothing

        Select Case astrSystemType

            Case SystemKbn1

                ReDim strSubKey(0), strValueName(0)
                strSubKey(0) = PCstrINSTALLPATH_SF_SUBKEY
                strValueName(0) = PCstrINSTALLPATH_SF_VALUENAME

            Case SystemKbn2

                ReDim strSubKey(0), strValueName(0)
                strSubKey(0) = PCstrINSTALLPATH_SJ_SUBKEY
                strValueName(0) = PCstrINSTALLPATH_SJ_VALUENAME

            Case SystemKbn3

                ReDim strSubKey(0), strValueName(0)
                strSubKey(0) = PCstrINSTALLPATH_ST_SUBKEY
                strValueName(0) = PCstrINSTALLPATH_ST_VALUENAME

            Case SystemKbn4

                ReDim strSubKey(0), strValueName(0)
                strSubKey(0) = PCstrINSTALLPATH_TS_SUBKEY
                strValueName(0) = PCstrINSTALLPATH_TS_VALUENAME

            Case SystemKbn5

                ' Kind 5 has two keys, and either folder is accepted later.
                ReDim strSubKey(1), strValueName(1)
                'InstallPath（マニュアル）
                strSubKey(0) = PCstrINSTALLPATH_MV_SUBKEY
                strValueName(0) = PCstrINSTALLPATH_MV_VALUENAME
                'InstallPath（問合せ票作成ツール）
                strSubKey(1) = PCstrINSTALLPATH_MV_SUBKEY2
                strValueName(1) = PCstrINSTALLPATH_MV_VALUENAME2

        End Select

        '// 取得処理
        If Not strSubKey Is Nothing AndAlso strSubKey.Length > 0 AndAlso _
            Not strValueName Is Nothing AndAlso strValueName.Length > 0 Then

            ReDim arrInstallPath(strSubKey.Length - 1)
            For i As Integer = 0 To strSubKey.Length - 1
                ' A missing key or value becomes an empty string through pfnGetRegistryValue, so
                ' every slot holds text.
                arrInstallPath(i) = pfnGetRegistryValue(enmRegistryHkey.HKEY_LOCAL_MACHINE, strSubKey(i), strValueName(i))
            Next

        End If

        Return arrInstallPath

    End Function

    '***************************************************************************
    '*　関数名　：pfnGetRegistryValue
    '*　機能　　：レジストリからの値の取得を行う
    '*　備考　　：キーまたは値が存在しない場合は空文字を返す
    '***************************************************************************
    Friend Function pfnGetRegistryValue(ByVal aenmHKey As enmRegistryHkey, _
                                         ByVal astrRegistrySubKey As String, _
                                         ByVal astrRegistryValueName As String) As String

        Try

            ' Opened read-only, and only for reading a single value.
            Dim objRegistry As RegistryKey

            Select Case aenmHKey

                Case enmRegistryHkey.HKEY_CLASSES_ROOT
                    ' OpenSubKey returns Nothing when the key does not exist.
                    objRegistry = Registry.ClassesRoot.OpenSubKey(astrRegistrySubKey)

                Case enmRegistryHkey.HKEY_CURRENT_USER
                    objRegistry = Registry.CurrentUser.OpenSubKey(astrRegistrySubKey)

                Case enmRegistryHkey.HKEY_LOCAL_MACHINE
                    objRegistry = Registry.LocalMachine.OpenSubKey(astrRegistrySubKey)

                Case enmRegistryHkey.HKEY_USERS
                    objRegistry = Registry.Users.OpenSubKey(astrRegistrySubKey)

                Case enmRegistryHkey.HKEY_CURRENT_CONFIG
                    objRegistry = Registry.CurrentConfig.OpenSubKey(astrRegistrySubKey)

                Case enmRegistryHkey.HKEY_PERFORMANCE_DATA
                    objRegistry = Registry.PerformanceData.OpenSubKey(astrRegistrySubKey)
                Case Else
                    Return String.Empty
            End Select

            ' A missing key leaves objRegistry as Nothing, so GetValue raises
            ' NullReferenceException. A missing value makes ReplaceNull return Nothing, and
            ' ToString raises the same exception. Both are caught below as an empty string.
            pfnGetRegistryValue = ReplaceNull(objRegistry.GetValue(astrRegistryValueName)).ToString
            objRegistry.Close()

        Catch ex As NullReferenceException
            Return String.Empty
        Catch ex As Exception
            ' Other errors, such as denied access to the key, pass on to the caller.
            Throw ex
        End Try
    End Function

    '***************************************************************************
    '*　関数名　：pfnGetLineBreakString
    '*　機能　　：引数配列の文字列を改行コード付きで連結して返す
    '*　備考　　：
    '***************************************************************************
    Friend Function pfnGetLineBreakString(ByVal astrArray() As String) As String

        ' Joins the names as bullet lines: {"A","B"} gives "・A", a line break, then "・B". An empty
        ' array gives just "・".
        Return "・" & String.Join(vbNewLine & "・", astrArray)

    End Function

    '***************************************************************************
    '*　関数名　：psbGetOSVersion()
    '*　機能　　：OSバージョンの取得処理
    '*　備考　　：
    '***************************************************************************
    Friend Sub psbGetOSVersion(ByRef astrOSVersion As String, ByRef astrOSSP As String)

        Dim strOSVersion As String = String.Empty
        Dim strOSSP As String = String.Empty
        ' Queries WMI for the operating-system instances to read the version and service pack.
        Dim WmiOs As New ManagementClass("Win32_OperatingSystem")
        Dim os As ManagementObjectCollection = WmiOs.GetInstances()
        ' If several instances come back, the values of the last one are kept.
        For Each os_endValue As ManagementObject In os
            ' The WMI property is named "Version", the same text this tag-name constant holds. A
            ' missing value becomes an empty string.
            strOSVersion = ReplaceNull(os_endValue.Item(PCstrJigyosyoRenkei_TagName_Version), String.Empty).ToString
            ' CSDVersion is the service pack text. When no service pack is installed it is null,
            ' and ReplaceNull turns that into an empty string.
            strOSSP = ReplaceNull(os_endValue.Item("CSDVersion"), String.Empty).ToString
        Next
        os.Dispose()
        WmiOs.Dispose()
        Dim strVerSPSplit As String() = strOSVersion.Split(New Char() {"."c})
        astrOSVersion = String.Empty
        If strVerSPSplit.Length > 0 Then
            astrOSVersion = strVerSPSplit(0)
        End If
        If strVerSPSplit.Length > 1 Then
            astrOSVersion = astrOSVersion & "." & strVerSPSplit(1)
        End If
        If strVerSPSplit.Length > 2 Then
            astrOSVersion = astrOSVersion & "." & strVerSPSplit(2)
        End If
        ' The service pack text is passed back as read, without any reformatting.
        astrOSSP = strOSSP

    End Sub

#End Region

End Module
