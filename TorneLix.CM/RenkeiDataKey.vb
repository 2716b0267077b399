''' <summary>
''' 連携キー(ライブラリ参照元で設定するキー)
''' </summary>
''' <remarks></remarks>
Public Enum RenkeiDataKey
    ''' <summary>事業所番号</summary>
    jigyoushoBangou
    ''' <summary>システム区分</summary>
    systemKubun
    ''' <summary>インストールバージョン</summary>
    installVersion
    ''' <summary>OSバージョン</summary>
    osVersion
    ''' <summary>OS SPバージョン</summary>
    osSpVersion
    ''' <summary>前回確認日時</summary>
    zenkaiKakuninNichiji
    ''' <summary>単位数表標準マスタバージョン</summary>
    tanisuhyouHyoujunMasterVersion
    ''' <summary>地域生活支援事業マスタ情報取得日時</summary>
    chikiSeikatsuShienMasterInfo
    ''' <summary>事業所番号(複数)</summary>
    jigyoushoBangouList
    ''' <summary>市町村番号(複数)</summary>
    shichousonBangouList
    ''' <summary>資産区分</summary>
    shisanKubun
    ''' <summary>市町村番号</summary>
    shichosonBangou
End Enum
