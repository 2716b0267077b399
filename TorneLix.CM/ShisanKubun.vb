''' <summary>
''' 資産区分クラス 
''' </summary>
''' <remarks></remarks>
Public Enum ShisanKubun
    ''' <summary>自動アップデータ</summary>
    jidouUpdate
    ''' <summary>介護入力システムインストーラJ</summary>
    kaninyuuryokuSystemInstallerJ
    ''' <summary>介護入力システムインストーラK</summary>
    kaninyuuryokuSystemInstallerK
    ''' <summary>介護入力システムインストーラL</summary>
    kaninyuuryokuSystemInstallerL
    ''' <summary>取込送信システムインストーラ</summary>
    torikomiSoushinSystemInstaller
    ''' <summary>サポートソフトウェアインストーラ</summary>
    supportSoftWareInstaller
    ''' <summary>障害福祉サービス単位数表標準マスタ</summary>
    shougaiFukushiServiceTanisuhyoHyoujunMaster = 11
    ''' <summary>障害児支援単位数表標準マスタ</summary>
    shougaijiShienTanisuhyoHyoujunMaster = 12
    ''' <summary>地域生活支援事業単位数表標準マスタ</summary>
    chiikiSeikatsuShienTanisuhyoMaster = 13
End Enum
