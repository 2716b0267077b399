''' <summary>属性</summary>
Public Enum Attribute
    ''' <summary>数値</summary>
    Numeric = 0
    ''' <summary>英数</summary>
    AlphabetNumber = 1
    ''' <summary>年月</summary>
    YearMonth = 2
    ''' <summary>年月日</summary>
    YearMonthDay = 3
    ''' <summary>半角カナ</summary>
    HarfKana = 4
    ''' <summary>全角</summary>
    FullWidth = 5
    ''' <summary>事業所番号</summary>
    JigyoushoBangou = 6
    ''' <summary>サービス種類コード</summary>
    ServiceShuruiCode = 7
    ''' <summary>サービスコード</summary>
    ServiceCode = 8
    ''' <summary>請求金額</summary>
    Seikyuukingaku = 9
End Enum
