''' <summary>
''' TsConfig.ApplicationMode defaults to 1, which maps to StandAlone.
''' </summary>
Public Enum ApplicationMode
    <clsLabeledEnum("単独版")>
    StandAlone = 1
    <clsLabeledEnum("一体版")>
    Seamless = 2
    <clsLabeledEnum("通常")>
    Normal = 3
    <clsLabeledEnum("メンテナンス")>
    Maintenance = 4
    <clsLabeledEnum("クライアント")>
    Client = 5
    <clsLabeledEnum("サーバー")>
    Server = 6
    ' 以下は呼び出し側が使う別名
    Tandoku = StandAlone
    ''' <summary>
    ''' Aliases reuse the same numbers, so a value of 1 can't be told apart from StandAlone, and
    ''' ToString may return any name that has that value.
    ''' </summary>
    TS = StandAlone
    SEIKYU = StandAlone
    TorikomiSoshin = StandAlone
    HSgo = Seamless
    製品モード = Normal
End Enum
