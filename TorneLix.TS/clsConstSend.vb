''' <summary>
''' Gathers the fixed values the sending side relies on: work-file names and name prefixes, numeric
''' return codes from the S1CLClient step, string result codes with their message-box captions, and
''' opening and closing tag literals for the login, proxy, DEFINE, duplication-check and parameter
''' documents. Nothing here holds state or runs code. Every member is a Const, so Visual Basic
''' compiles each value into the code that reads it, and a change reaches only code that is rebuilt.
''' The tags are raw text, so callers find or build elements by string matching, and every character
''' matters, including a missing closing bracket.
''' </summary>
Public Class clsConstSend

    ''' <remarks>
    ''' 請求連合会入力時に使用する
    ''' </remarks>
    Public Const GCstrVersionTS As String = "TS"

    '/*定数定義*******************************************************************
    ' *
    ' * クラス名    ：clsConstSend
    ' *
    ' * 機能        ：送信制御定数
    ' *
    ' * 作成日      ：2015/06/26
    ' * 更新日      ：2020/06/03
    ' *
    '/****************************************************************************

    ''' <summary>
    ''' S1CLCient処理結果ファイル名
    ''' </summary>
    Public Const GCstrS1CLClientResultFileName As String = "OfficeShinseiReturn.txt"
    ''' <summary>
    ''' The fixed name and the prefix share the ShomeiToolReturn stem. The prefix ends in an
    ''' underscore and has no extension, so callers must add their own suffix and extension.
    ''' </summary>
    Public Const GCstrS1CLClientResultShomeiToolFileName As String = "ShomeiToolReturnEnc.enc"
    Public Const GCstrS1CLClientResultShomeiToolFileNamePrefix As String = "ShomeiToolReturn_"
    ''' <summary>
    ''' Same pairing as the signing-tool names above: a fixed .enc name, plus an underscore-ended
    ''' prefix with no extension for the electronic claim acceptance result.
    ''' </summary>
    Public Const GCstrS1CLClientResultSeikyuUketsukeFileName As String = "DenshiSeikyuUketsukeReturnEnc.enc"
    Public Const GCstrS1CLClientResultSeikyuUketsukeFileNamePrefix As String = "DenshiSeikyuUketsukeReturn_"
    ''' <summary>
    ''' These four carry the str prefix but are Integer. Compare them with numeric return values,
    ''' and convert any text form of a code before comparing.
    ''' </summary>
    Public Const GCstrS1CLClientReturnTotatsu As Integer = 4096
    ''' <summary>
    ''' Two distinct codes, 513 and 514, both carry the LoginError name, so a test meant to catch
    ''' either login error has to check both values.
    ''' </summary>
    Public Const GCstrS1CLClientReturnLoginError1 As Integer = 513
    Public Const GCstrS1CLClientReturnLoginError2 As Integer = 514
    Public Const GCstrS1CLClientReturnForceLogin As Integer = 1282

    '処理結果:送信区分
    Public Const GCstrResultSoshinKubunReal As String = "1" '本番
    ''' <summary>
    ''' The send type is held as the characters "1" and "2", not numbers. A value read from a file
    ''' matches only if it is exactly one of these texts, with no padding or leading zero.
    ''' </summary>
    Public Const GCstrResultSoshinKubunTest As String = "2" 'テスト

    '処理結果:
    Public Const GCstrResultSoshin As String = "0"
    ''' <summary>
    ''' Result codes are compared as whole strings. "9" and "99" are different codes, so a check on
    ''' only the first character would treat an Error result as Other.
    ''' </summary>
    Public Const GCstrResultCancel As String = "1"
    Public Const GCstrResultFormError As String = "5"
    Public Const GCstrResultOther As String = "9"
    Public Const GCstrResultError As String = "99"
    '処理結果：メッセージボックスの文字列
    Public Const GCstrResultErrorCaption As String = "エラー"
    ''' <summary>
    ''' The captions with the New suffix sit beside older ones with the same meaning. Each result
    ''' therefore has two possible texts, and the caller decides which set to show.
    ''' </summary>
    Public Const GCstrResultErrorCaptionNew As String = "送信エラー"
    Public Const GCstrResultFormErrorCaption As String = "形式エラー"
    Public Const GCstrResultArriveCaption As String = "正常到達"
    Public Const GCstrResultArriveCaptionNew As String = "到達"
    Public Const GCstrResultCancelCaption As String = "キャンセル"
    ''' <summary>
    ''' Caption for a result that matches none of the known codes; the text means unknown.
    ''' </summary>
    Public Const GCstrResultIgnoranceCaption As String = "不明"

    '発送用ファイル名
    Public Const GCstrSyoruiNameKeiyaku As String = "契約情報"
    ''' <summary>
    ''' Document names serve as file-name stems. Appending GCstrExtensionXML or GCstrExtensionCSV
    ''' gives names such as 契約情報.XML.
    ''' </summary>
    Public Const GCstrSyoruiNameKaigoKyuhuhiMeisai As String = "介護給付費等明細書情報"
    ''' <summary>
    ''' Extensions include the leading dot and are upper case, so join them directly to a stem
    ''' without adding another dot.
    ''' </summary>
    Public Const GCstrExtensionXML As String = ".XML"
    Public Const GCstrExtensionCSV As String = ".CSV"

    'XMLファイル名
    Public Const GCXmlDefineXMLName As String = "DEFINE.XML"
    ''' <summary>
    ''' Fixed names of the XML work files. Each has a matching prefix below, where DEFINE.XML
    ''' becomes DEFINE_ followed by a caller-supplied part.
    ''' </summary>
    Public Const GCXmlTargetXMLName As String = "TARGET_LIST.XML"
    Public Const GCXmlLoginInfoXMLName As String = "LoginInfo.XML"
    Public Const GCXmlProxyInfoXMLName As String = "ProxyInfo.XML"

    'Xmlファイル名(接頭語)
    Public Const GCXmlDefineXMLNmaePrefix As String = "DEFINE_"
    ''' <summary>
    ''' The prefixes keep the case of their fixed names but drop the extension, so any name built
    ''' from them needs .XML added back.
    ''' </summary>
    Public Const GCXmlTargetXMLNmaePrefix As String = "TARGET_LIST_"
    Public Const GCXmlLoginInfoXMLNmaePrefix As String = "LoginInfo_"
    Public Const GCXmlProxyInfoXMLNmaePrefix As String = "ProxyInfo_"

    '重複チェックxmlファイル名（TSXプロジェクトで追加）
    Public Const GCXmlDuplicationCheckXMLName As String = "CheckInfo.XML"

    '構成管理情報No
    Public Const GCsConfManageInfoNo As String = "0001"

    '請求連合会番号に設定する値（114が正式な値だが、共通処理の請求連合会設定ロジックを通過するため999を渡しておく）
    Public Const GCintSeikyuRengokaiHuyo As Integer = 999

    '手続バージョン(画面で操作するバージョン九桁)
    Public Const GCstrProcedureVersion01 As String = "S001"
    '手続バージョン(中間情報のバージョン六桁)
    Public Const GCstrProcedureVersion02 As String = "0001"

    'DEFINE.XMLの構成管理の項目で使用する値
    Public Const GCstrPageNo As String = "1"                            'ページ番号：初期値は1
    ''' <summary>
    ''' Claim-division codes are one-character strings. Any other text, including a number converted
    ''' without care, matches neither constant.
    ''' </summary>
    Public Const GCstrClaimDivisionSyogaisha As String = "1"                'テスト請求有無：請求区分（1:障害者）
    Public Const GCstrClaimDivisionSyogaiji As String = "2"                 'テスト請求有無：請求区分（2:障害児）
    Public Const GCstrCountryName As String = "日本国"

    '連携種別（「01:中間サーバ」の場合、請求連合会の中間サーバに登録された署名値と照合される。）
    '２次開発（手続き識別子毎の単位数表）対応にて”10”から”01”に変更
    '請求連合会のみ使用し、国保中央会では使用しない定数。元々請求連合会で使っていた定数を移動している。
    Public Const GCstrRenkeiShubetsu As String = "01"

    'ダミーファイル名
    Public Const GCstrFileNameDummy As String = "Dummy.enc"

    '暗号化共通鍵ファイル名
    Public Const GCstrKeyFileName As String = "Key.dat"

    '起動パラメータファイル名
    Public Const GCstrParameterFileName As String = "OfficeShinseiParam.txt"

    'ErrorInfo.xml
    Friend Const GCstrErrorFileName As String = "ErrorInfo.xml"

    '(TargetXml)タグ　添付ファイル一覧
    Public Const GCstrTargetXmlTag01Start As String = "<添付ファイル一覧>"
    ''' <summary>
    ''' The list-element tags are complete and include the closing bracket, so they match only that
    ''' exact element name.
    ''' </summary>
    Public Const GCstrTargetXmlTag01End As String = "</添付ファイル一覧>"
    ''' <summary>
    ''' These file tags stop before the closing bracket so that attributes or a suffix can follow. A
    ''' plain search for &lt;ファイル therefore also hits any longer tag name that starts with ファイル.
    ''' </summary>
    Public Const GCstrTargetXmlTag02Start As String = "<ファイル"
    Public Const GCstrTargetXmlTag02End As String = "</ファイル"

    'ログイン情報
    Public Const GCstrLoginInfoUserId As String = "ユーザID"
    ''' <summary>
    ''' These are bare element names without angle brackets, unlike the tag pairs that follow. The
    ''' last-connect-time name has no bracketed tag pair in this class.
    ''' </summary>
    Public Const GCstrLoginInfoPassword As String = "パスワード"
    Public Const GCstrLoginInfoLastConnectTime As String = "ログイン後最終通信日時"
    Public Const GCstrLoginInfoXmlTag01Start As String = "<ログイン情報>"
    Public Const GCstrLoginInfoXmlTag01End As String = "</ログイン情報>"
    ''' <summary>
    ''' These user ID and password tags have exactly the same text as the Proxy ones below. A search
    ''' over text that holds both blocks finds whichever comes first, so narrow the search to the
    ''' enclosing element first.
    ''' </summary>
    Public Const GCstrLoginInfoXmlTag02Start As String = "<ユーザID>"
    Public Const GCstrLoginInfoXmlTag02End As String = "</ユーザID>"
    Public Const GCstrLoginInfoXmlTag03Start As String = "<パスワード>"
    Public Const GCstrLoginInfoXmlTag03End As String = "</パスワード>"
    Public Const GCstrLoginInfoXmlTag04Start As String = "<ユーザID編集不可フラグ>"
    Public Const GCstrLoginInfoXmlTag04End As String = "</ユーザID編集不可フラグ>"

    'Proxyログイン情報
    Friend Const GCstrProxyInfoXmlTag01Start As String = "<Proxy認証情報>"
    Friend Const GCstrProxyInfoXmlTag01End As String = "</Proxy認証情報>"
    ''' <summary>
    ''' Same text as the login-information user ID and password tags. Only the enclosing Proxy
    ''' element tells the two apart.
    ''' </summary>
    Friend Const GCstrProxyInfoXmlTag02Start As String = "<ユーザID>"
    Friend Const GCstrProxyInfoXmlTag02End As String = "</ユーザID>"
    Friend Const GCstrProxyInfoXmlTag03Start As String = "<パスワード>"
    Friend Const GCstrProxyInfoXmlTag03End As String = "</パスワード>"

    'DEFINE定数XML
    Public Const GCstrDefineXmlTag01Start As String = "<構成管理情報>"
    ''' <summary>
    ''' Each pair holds the opening and closing text of one element. The End value is always the
    ''' Start value with a slash inserted after the bracket; keep that pattern when adding a tag.
    ''' </summary>
    Public Const GCstrDefineXmlTag01End As String = "</構成管理情報>"
    Public Const GCstrDefineXmlTag02Start As String = "<構成管理>"
    Public Const GCstrDefineXmlTag02End As String = "</構成管理>"
    Public Const GCstrDefineXmlTag03Start As String = "<管理情報>"
    Public Const GCstrDefineXmlTag03End As String = "</管理情報>"
    Public Const GCstrDefineXmlTag04Start As String = "<構成管理情報版番号>"
    Public Const GCstrDefineXmlTag04End As String = "</構成管理情報版番号>"
    Public Const GCstrDefineXmlTag05Start As String = "<受付行政機関ID>"
    Public Const GCstrDefineXmlTag05End As String = "</受付行政機関ID>"
    Public Const GCstrDefineXmlTag06Start As String = "<手続名称>"
    Public Const GCstrDefineXmlTag06End As String = "</手続名称>"
    Public Const GCstrDefineXmlTag07Start As String = "<初回受付番号>"
    Public Const GCstrDefineXmlTag07End As String = "</初回受付番号>"
    Public Const GCstrDefineXmlTag08Start As String = "<申請書属性情報>"
    Public Const GCstrDefineXmlTag08End As String = "</申請書属性情報>"
    Public Const GCstrDefineXmlTag09Start As String = "<申請書様式ID>"
    Public Const GCstrDefineXmlTag09End As String = "</申請書様式ID>"
    Public Const GCstrDefineXmlTag10Start As String = "<申請書様式名称>"
    Public Const GCstrDefineXmlTag10End As String = "</申請書様式名称>"
    Public Const GCstrDefineXmlTag11Start As String = "<添付書類属性情報>"
    Public Const GCstrDefineXmlTag11End As String = "</添付書類属性情報>"
    ''' <summary>
    ''' The attachment-name and reference-information tags stop before the bracket so attributes can
    ''' follow. Tag71 below, &lt;添付書類名, is also a prefix of this &lt;添付書類名称 text.
    ''' </summary>
    Public Const GCstrDefineXmlTag12Start As String = "<添付書類名称"
    Public Const GCstrDefineXmlTag12End As String = "</添付書類名称"
    Public Const GCstrDefineXmlTag13Start As String = "<添付書類参照情報"
    Public Const GCstrDefineXmlTag13End As String = "</添付書類参照情報"
    ''' <summary>
    ''' &lt;申請書&gt; is closed with a bracket, so a search for it does not also hit &lt;申請書情報&gt; or
    ''' &lt;申請書様式ID&gt;. The open-ended tags elsewhere lack that guard.
    ''' </summary>
    Public Const GCstrDefineXmlTag14Start As String = "<申請書>"
    Public Const GCstrDefineXmlTag14End As String = "</申請書>"
    Public Const GCstrDefineXmlTag15Start As String = "<申請書情報>"
    Public Const GCstrDefineXmlTag15End As String = "</申請書情報>"
    Public Const GCstrDefineXmlTag16Start As String = "<手続識別子>"
    Public Const GCstrDefineXmlTag16End As String = "</手続識別子>"
    Public Const GCstrDefineXmlTag17Start As String = "<手続バージョン>"
    Public Const GCstrDefineXmlTag17End As String = "</手続バージョン>"
    Public Const GCstrDefineXmlTag18Start As String = "<申請種別>"
    Public Const GCstrDefineXmlTag18End As String = "</申請種別>"
    Public Const GCstrDefineXmlTag19Start As String = "<ページ番号>"
    Public Const GCstrDefineXmlTag19End As String = "</ページ番号>"
    Public Const GCstrDefineXmlTag20Start As String = "<申請年号>"
    Public Const GCstrDefineXmlTag20End As String = "</申請年号>"
    Public Const GCstrDefineXmlTag21Start As String = "<申請年>"
    Public Const GCstrDefineXmlTag21End As String = "</申請年>"
    Public Const GCstrDefineXmlTag22Start As String = "<申請月>"
    Public Const GCstrDefineXmlTag22End As String = "</申請月>"
    Public Const GCstrDefineXmlTag23Start As String = "<申請日>"
    Public Const GCstrDefineXmlTag23End As String = "</申請日>"
    Public Const GCstrDefineXmlTag24Start As String = "<キー情報>"
    Public Const GCstrDefineXmlTag24End As String = "</キー情報>"
    Public Const GCstrDefineXmlTag25Start As String = "<請求先連合会>"
    Public Const GCstrDefineXmlTag25End As String = "</請求先連合会>"
    ''' <summary>
    ''' Tag26 and Tag33 are the same text, so a string match alone cannot tell which one a caller
    ''' meant; the surrounding element has to decide.
    ''' </summary>
    Public Const GCstrDefineXmlTag26Start As String = "<事業所番号>"
    Public Const GCstrDefineXmlTag26End As String = "</事業所番号>"
    Public Const GCstrDefineXmlTag27Start As String = "<請求年月>"
    Public Const GCstrDefineXmlTag27End As String = "</請求年月>"
    Public Const GCstrDefineXmlTag28Start As String = "<テスト請求有無>"
    Public Const GCstrDefineXmlTag28End As String = "</テスト請求有無>"
    Public Const GCstrDefineXmlTag29Start As String = "<請求区分>"
    Public Const GCstrDefineXmlTag29End As String = "</請求区分>"
    Public Const GCstrDefineXmlTag30Start As String = "<基準該当事業所有無>"
    Public Const GCstrDefineXmlTag30End As String = "</基準該当事業所有無>"
    Public Const GCstrDefineXmlTag31Start As String = "<代理請求有無>"
    Public Const GCstrDefineXmlTag31End As String = "</代理請求有無>"
    Public Const GCstrDefineXmlTag32Start As String = "<事業所マスタチェック>"
    Public Const GCstrDefineXmlTag32End As String = "</事業所マスタチェック>"
    Public Const GCstrDefineXmlTag33Start As String = "<事業所番号>"
    Public Const GCstrDefineXmlTag33End As String = "</事業所番号>"
    Public Const GCstrDefineXmlTag34Start As String = "<事業所サービス提供年月>"
    Public Const GCstrDefineXmlTag34End As String = "</事業所サービス提供年月>"
    Public Const GCstrDefineXmlTag35Start As String = "<市町村マスタチェック>"
    Public Const GCstrDefineXmlTag35End As String = "</市町村マスタチェック>"
    Public Const GCstrDefineXmlTag36Start As String = "<市町村番号>"
    Public Const GCstrDefineXmlTag36End As String = "</市町村番号>"
    Public Const GCstrDefineXmlTag37Start As String = "<市町村サービス提供年月>"
    Public Const GCstrDefineXmlTag37End As String = "</市町村サービス提供年月>"
    Public Const GCstrDefineXmlTag38Start As String = "<本人性確認エラー情報>"
    Public Const GCstrDefineXmlTag38End As String = "</本人性確認エラー情報>"
    Public Const GCstrDefineXmlTag39Start As String = "<エラーコード>"
    Public Const GCstrDefineXmlTag39End As String = "</エラーコード>"
    Public Const GCstrDefineXmlTag40Start As String = "<エラーメッセージ>"
    Public Const GCstrDefineXmlTag40End As String = "</エラーメッセージ>"
    ''' <summary>
    ''' Tag42 follows Tag40 directly. No Tag41 pair exists, so the numbers are labels with a gap,
    ''' not a continuous sequence.
    ''' </summary>
    Public Const GCstrDefineXmlTag42Start As String = "<申請者情報>"
    Public Const GCstrDefineXmlTag42End As String = "</申請者情報>"
    Public Const GCstrDefineXmlTag43Start As String = "<申請者住所都道府県名>"
    Public Const GCstrDefineXmlTag43End As String = "</申請者住所都道府県名>"
    Public Const GCstrDefineXmlTag44Start As String = "<申請者住所>"
    Public Const GCstrDefineXmlTag44End As String = "</申請者住所>"
    Public Const GCstrDefineXmlTag45Start As String = "<申請者法人名>"
    Public Const GCstrDefineXmlTag45End As String = "</申請者法人名>"
    Public Const GCstrDefineXmlTag46Start As String = "<申請者役職名>"
    Public Const GCstrDefineXmlTag46End As String = "</申請者役職名>"
    Public Const GCstrDefineXmlTag47Start As String = "<申請者名>"
    Public Const GCstrDefineXmlTag47End As String = "</申請者名>"
    Public Const GCstrDefineXmlTag48Start As String = "<申請者電話番号>"
    Public Const GCstrDefineXmlTag48End As String = "</申請者電話番号>"
    Public Const GCstrDefineXmlTag49Start As String = "<連絡先情報>"
    Public Const GCstrDefineXmlTag49End As String = "</連絡先情報>"
    Public Const GCstrDefineXmlTag50Start As String = "<連絡先法人名>"
    Public Const GCstrDefineXmlTag50End As String = "</連絡先法人名>"
    Public Const GCstrDefineXmlTag51Start As String = "<連絡先役職名>"
    Public Const GCstrDefineXmlTag51End As String = "</連絡先役職名>"
    Public Const GCstrDefineXmlTag52Start As String = "<連絡先氏名>"
    Public Const GCstrDefineXmlTag52End As String = "</連絡先氏名>"
    Public Const GCstrDefineXmlTag53Start As String = "<連絡先電話番号>"
    Public Const GCstrDefineXmlTag53End As String = "</連絡先電話番号>"
    Public Const GCstrDefineXmlTag54Start As String = "<連絡先FAX番号>"
    Public Const GCstrDefineXmlTag54End As String = "</連絡先FAX番号>"
    Public Const GCstrDefineXmlTag55Start As String = "<連絡先メールアドレス>"
    Public Const GCstrDefineXmlTag55End As String = "</連絡先メールアドレス>"
    Public Const GCstrDefineXmlTag56Start As String = "<手続固有情報>"
    Public Const GCstrDefineXmlTag56End As String = "</手続固有情報>"
    Public Const GCstrDefineXmlTag57Start As String = "<本人性確認>"
    Public Const GCstrDefineXmlTag57End As String = "</本人性確認>"
    Public Const GCstrDefineXmlTag58Start As String = "<確認用代表者姓名>"
    Public Const GCstrDefineXmlTag58End As String = "</確認用代表者姓名>"
    Public Const GCstrDefineXmlTag59Start As String = "<確認用代表者資格>"
    Public Const GCstrDefineXmlTag59End As String = "</確認用代表者資格>"
    Public Const GCstrDefineXmlTag60Start As String = "<確認用商号組織名>"
    Public Const GCstrDefineXmlTag60End As String = "</確認用商号組織名>"
    Public Const GCstrDefineXmlTag61Start As String = "<確認用法人所在地>"
    Public Const GCstrDefineXmlTag61End As String = "</確認用法人所在地>"
    Public Const GCstrDefineXmlTag62Start As String = "<確認用国名>"
    Public Const GCstrDefineXmlTag62End As String = "</確認用国名>"
    Public Const GCstrDefineXmlTag63Start As String = "<確認用組織名>"
    Public Const GCstrDefineXmlTag63End As String = "</確認用組織名>"
    Public Const GCstrDefineXmlTag64Start As String = "<確認用組織ユニット名>"
    Public Const GCstrDefineXmlTag64End As String = "</確認用組織ユニット名>"
    Public Const GCstrDefineXmlTag65Start As String = "<確認用一般名>"
    Public Const GCstrDefineXmlTag65End As String = "</確認用一般名>"
    Public Const GCstrDefineXmlTag66Start As String = "<確認用都道府県名>"
    Public Const GCstrDefineXmlTag66End As String = "</確認用都道府県名>"
    Public Const GCstrDefineXmlTag67Start As String = "<確認用地方公共団体名>"
    Public Const GCstrDefineXmlTag67End As String = "</確認用地方公共団体名>"
    Public Const GCstrDefineXmlTag68Start As String = "<確認用所属部門名>"
    Public Const GCstrDefineXmlTag68End As String = "</確認用所属部門名>"
    Public Const GCstrDefineXmlTag69Start As String = "<確認用役職名等>"
    Public Const GCstrDefineXmlTag69End As String = "</確認用役職名等>"
    ''' <summary>
    ''' &lt;添付書類名&gt; differs from the open-ended Tag71 &lt;添付書類名 only by the bracket. A search with
    ''' Tag71 also matches this Tag70 element and Tag12's &lt;添付書類名称, so search for Tag70 first or
    ''' check the character after the match.
    ''' </summary>
    Public Const GCstrDefineXmlTag70Start As String = "<添付書類名>"
    Public Const GCstrDefineXmlTag70End As String = "</添付書類名>"
    Public Const GCstrDefineXmlTag71Start As String = "<添付書類名"
    Public Const GCstrDefineXmlTag71End As String = "</添付書類名"
    Public Const GCstrDefineXmlTag72Start As String = "<署名情報>"
    Public Const GCstrDefineXmlTag72End As String = "</署名情報>"
    Public Const GCstrDefineXmlTag73Start As String = "<署名方式>"
    Public Const GCstrDefineXmlTag73End As String = "</署名方式>"
    Public Const GCstrDefineXmlTag74Start As String = "<署名値>"
    Public Const GCstrDefineXmlTag74End As String = "</署名値>"
    Public Const GCstrDefineXmlTag75Start As String = "<手続ID>"
    Public Const GCstrDefineXmlTag75End As String = "</手続ID>"
    ''' <summary>
    ''' Same pattern as Tag70 and Tag71: Tag77's &lt;添付ファイル名 is a prefix of Tag76's complete
    ''' &lt;添付ファイル名&gt; tag.
    ''' </summary>
    Public Const GCstrDefineXmlTag76Start As String = "<添付ファイル名>"
    Public Const GCstrDefineXmlTag76End As String = "</添付ファイル名>"
    Public Const GCstrDefineXmlTag77Start As String = "<添付ファイル名"
    Public Const GCstrDefineXmlTag77End As String = "</添付ファイル名"
    Public Const GCstrDefineXmlTag78Start As String = "<作成区分>"
    Public Const GCstrDefineXmlTag78End As String = "</作成区分>"
    Public Const GCstrDefineXmlTag79Start As String = "<件数情報>"
    Public Const GCstrDefineXmlTag79End As String = "</件数情報>"
    Public Const GCstrDefineXmlTag80Start As String = "<請求書類名"
    Public Const GCstrDefineXmlTag80End As String = "</請求書類名"
    ''' <summary>
    ''' The open-ended &lt;サービス提供年月 also matches the complete Tag94 &lt;サービス提供年月&gt; and the
    ''' duplication-check Tag05 of the same text.
    ''' </summary>
    Public Const GCstrDefineXmlTag81Start As String = "<サービス提供年月"
    Public Const GCstrDefineXmlTag81End As String = "</サービス提供年月"
    ''' <summary>
    ''' &lt;件数 has no bracket, so it is also a prefix of Tag79's &lt;件数情報&gt;. A search for counts
    ''' can land on the count-information element instead.
    ''' </summary>
    Public Const GCstrDefineXmlTag82Start As String = "<件数"
    Public Const GCstrDefineXmlTag82End As String = "</件数"

    Public Const GCstrDefineXmlTag83Start As String = "<簡易入力バージョン>"
    Public Const GCstrDefineXmlTag83End As String = "</簡易入力バージョン>"
    Public Const GCstrDefineXmlTag84Start As String = "<請求サービス情報>"
    Public Const GCstrDefineXmlTag84End As String = "</請求サービス情報>"
    ''' <summary>
    ''' Same text as duplication-check Tag03. Either constant locates the same element name.
    ''' </summary>
    Public Const GCstrDefineXmlTag85Start As String = "<交換情報識別番号>"
    Public Const GCstrDefineXmlTag85End As String = "</交換情報識別番号>"
    Public Const GCstrDefineXmlTag86Start As String = "<提供情報>"
    Public Const GCstrDefineXmlTag86End As String = "</提供情報>"
    Public Const GCstrDefineXmlTag87Start As String = "<請求サービス提供年月>"
    Public Const GCstrDefineXmlTag87End As String = "</請求サービス提供年月>"
    Public Const GCstrDefineXmlTag88Start As String = "<請求サービス種別>"
    Public Const GCstrDefineXmlTag88End As String = "</請求サービス種別>"
    Public Const GCstrDefineXmlTag89Start As String = "<単位数表バージョン情報>"
    Public Const GCstrDefineXmlTag89End As String = "</単位数表バージョン情報>"
    ''' <summary>
    ''' This is the third constant with the text &lt;市町村番号&gt;, after Tag36 and duplication-check
    ''' Tag06. Matching by text cannot separate them.
    ''' </summary>
    Public Const GCstrDefineXmlTag90Start As String = "<市町村番号>"
    Public Const GCstrDefineXmlTag90End As String = "</市町村番号>"
    Public Const GCstrDefineXmlTag91Start As String = "<バージョン>"
    Public Const GCstrDefineXmlTag91End As String = "</バージョン>"
    '処遇改善加算等に伴う改修
    Public Const GCstrDefineXmlTag92Start As String = "<処遇改善情報>"
    Public Const GCstrDefineXmlTag92End As String = "</処遇改善情報>"

    Public Const GCstrDefineXmlTag93Start As String = "<都道府県番号>"
    Public Const GCstrDefineXmlTag93End As String = "</都道府県番号>"
    ''' <summary>
    ''' This complete tag is also matched by the open-ended Tag81, so search for it before Tag81
    ''' when both may appear.
    ''' </summary>
    Public Const GCstrDefineXmlTag94Start As String = "<サービス提供年月>"
    Public Const GCstrDefineXmlTag94End As String = "</サービス提供年月>"

    '2016/02 重複チェック　xmlファイル情報取得用（重複チェックxmlファイル用）
    '重複チェック用定数定義
    Friend Const GCstrDuplicationCheckXmlTag01Start As String = "<重複チェックキー情報>"
    ''' <summary>
    ''' These are Friend, so they are usable only inside this assembly, unlike the Public DEFINE
    ''' tags that share some of their text.
    ''' </summary>
    Friend Const GCstrDuplicationCheckXmlTag01End As String = "</重複チェックキー情報>"
    Friend Const GCstrDuplicationCheckXmlTag02Start As String = "<キー項目>"
    Friend Const GCstrDuplicationCheckXmlTag02End As String = "</キー項目>"
    Friend Const GCstrDuplicationCheckXmlTag03Start As String = "<交換情報識別番号>"
    Friend Const GCstrDuplicationCheckXmlTag03End As String = "</交換情報識別番号>"
    Friend Const GCstrDuplicationCheckXmlTag04Start As String = "<レコード種別コード>"
    Friend Const GCstrDuplicationCheckXmlTag04End As String = "</レコード種別コード>"
    Friend Const GCstrDuplicationCheckXmlTag05Start As String = "<サービス提供年月>"
    Friend Const GCstrDuplicationCheckXmlTag05End As String = "</サービス提供年月>"
    Friend Const GCstrDuplicationCheckXmlTag06Start As String = "<市町村番号>"
    Friend Const GCstrDuplicationCheckXmlTag06End As String = "</市町村番号>"
    ''' <summary>
    ''' Same text as DEFINE Tag26 and Tag33.
    ''' </summary>
    Friend Const GCstrDuplicationCheckXmlTag07Start As String = "<事業所番号>"
    Friend Const GCstrDuplicationCheckXmlTag07End As String = "</事業所番号>"
    Friend Const GCstrDuplicationCheckXmlTag08Start As String = "<上限額管理事業所番号>"
    Friend Const GCstrDuplicationCheckXmlTag08End As String = "</上限額管理事業所番号>"
    Friend Const GCstrDuplicationCheckXmlTag09Start As String = "<受給者証番号>"
    Friend Const GCstrDuplicationCheckXmlTag09End As String = "</受給者証番号>"
    Friend Const GCstrDuplicationCheckXmlTag10Start As String = "<様式種別番号>"
    Friend Const GCstrDuplicationCheckXmlTag10End As String = "</様式種別番号>"

    'パラメータファイルXML定數
    Public Const GCstrParameterXmlTag01Start As String = "<暗号化OFFICE申請ファイル名>"
    ''' <summary>
    ''' Every pair in the parameter set includes its closing bracket, so none of these tags is
    ''' open-ended the way some DEFINE tags are.
    ''' </summary>
    Public Const GCstrParameterXmlTag01End As String = "</暗号化OFFICE申請ファイル名>"
    Public Const GCstrParameterXmlTag02Start As String = "<暗号化XMLファイル名>"
    Public Const GCstrParameterXmlTag02End As String = "</暗号化XMLファイル名>"
    Public Const GCstrParameterXmlTag03Start As String = "<暗号化共通鍵ファイル名>"
    Public Const GCstrParameterXmlTag03End As String = "</暗号化共通鍵ファイル名>"
    Public Const GCstrParameterXmlTag04Start As String = "<暗号化添付ファイル一覧ファイル名>"
    Public Const GCstrParameterXmlTag04End As String = "</暗号化添付ファイル一覧ファイル名>"
    Public Const GCstrParameterXmlTag05Start As String = "<暗号化委任状登録証ファイル名>"
    Public Const GCstrParameterXmlTag05End As String = "</暗号化委任状登録証ファイル名>"
    Public Const GCstrParameterXmlTag06Start As String = "<到達番号>"
    Public Const GCstrParameterXmlTag06End As String = "</到達番号>"
    Public Const GCstrParameterXmlTag07Start As String = "<団体コード>"
    Public Const GCstrParameterXmlTag07End As String = "</団体コード>"
    ''' <summary>
    ''' Same text as DEFINE Tag16 and Tag17, so either set of constants finds the same elements.
    ''' </summary>
    Public Const GCstrParameterXmlTag08Start As String = "<手続識別子>"
    Public Const GCstrParameterXmlTag08End As String = "</手続識別子>"
    Public Const GCstrParameterXmlTag09Start As String = "<手続バージョン>"
    Public Const GCstrParameterXmlTag09End As String = "</手続バージョン>"
    Public Const GCstrParameterXmlTag10Start As String = "<OFFICE様式バージョン>"
    Public Const GCstrParameterXmlTag10End As String = "</OFFICE様式バージョン>"
    Public Const GCstrParameterXmlTag11Start As String = "<連携種別>"
    Public Const GCstrParameterXmlTag11End As String = "</連携種別>"
    Public Const GCstrParameterXmlTag12Start As String = "<処理結果出力先ファイル名>"
    Public Const GCstrParameterXmlTag12End As String = "</処理結果出力先ファイル名>"
    Public Const GCstrParameterXmlTag13Start As String = "<起動パラメタ>"
    Public Const GCstrParameterXmlTag13End As String = "</起動パラメタ>"
    Public Const GCstrParameterXmlTag14Start As String = "<暗号化ログイン情報ファイル名>"
    Public Const GCstrParameterXmlTag14End As String = "</暗号化ログイン情報ファイル名>"
    Public Const GCstrParameterXmlTag15Start As String = "<暗号化署名ツール処理結果出力先ファイル名>"
    Public Const GCstrParameterXmlTag15End As String = "</暗号化署名ツール処理結果出力先ファイル名>"
    Public Const GCstrParameterXmlTag16Start As String = "<暗号化電子請求受付システム処理結果出力先ファイル名>"
    Public Const GCstrParameterXmlTag16End As String = "</暗号化電子請求受付システム処理結果出力先ファイル名>"
    ''' <summary>
    ''' From Tag17 on, the pairs are Friend, so only code in this assembly can use the proxy,
    ''' server-URL and error-output tags.
    ''' </summary>
    Friend Const GCstrParameterXmlTag17Start As String = "<暗号化Proxy認証情報ファイル名>"
    Friend Const GCstrParameterXmlTag17End As String = "</暗号化Proxy認証情報ファイル名>"
    Friend Const GCstrParameterXmlTag18Start As String = "<サーバURL>"
    Friend Const GCstrParameterXmlTag18End As String = "</サーバURL>"
    Friend Const GCstrParameterXmlTag19Start As String = "<エラー情報出力先ファイル名>"
    Friend Const GCstrParameterXmlTag19End As String = "</エラー情報出力先ファイル名>"

End Class
