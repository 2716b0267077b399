''' <summary>
''' Enumerates the kinds of billing data, in a J group, a K group and the single member L11. Each
''' member carries a clsLabeledEnum attribute with a full label and a one-character short label.
''' Short labels repeat across members, and J41 and K41 also share the same full label.
''' </summary>
Public Enum DataType
    ''' <summary>請求明細対象者情報</summary>
    <clsLabeledEnum("介護給付費等請求書・明細書情報", "請")>
    J11

    ''' <summary>特例請求明細対象者情報</summary>
    <clsLabeledEnum("特例介護給付費等請求書・明細書情報", "請")>
    J21

    ''' <summary>居宅計画請求明細対象者情報</summary>
    <clsLabeledEnum("計画相談支援給付費請求書・サービス利用計画作成費請求書情報", "計")>
    J31

    ''' <summary>利用者負担額管理結果票情報</summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報", "利")>
    J41

    ''' <summary>3月サービス提供実績記録票対象者情報</summary>
    <clsLabeledEnum("サービス提供実績記録票情報", "サ")>
    J61

    ''' <summary>請求明細対象者情報</summary>
    <clsLabeledEnum("障害児給付費等請求書・明細書情報", "請")>
    K11

    ''' <summary>特例請求明細対象者情報</summary>
    <clsLabeledEnum("特例障害児通所給付費等請求書・明細書情報", "請")>
    K21

    ''' <summary>居宅計画請求明細対象者情報</summary>
    <clsLabeledEnum("障害児相談支援給付費請求書情報", "計")>
    K31

    ''' <summary>利用者負担額管理結果票情報</summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報", "利")>
    K41

    ''' <summary>3月サービス提供実績記録票対象者情報</summary>
    <clsLabeledEnum("サービス提供実績記録票情報", "サ")>
    K61

    ''' <summary>地域生活支援事業請求書・明細書情報</summary>
    <clsLabeledEnum("地域生活支援事業請求書・明細書情報", "請")>
    L11

End Enum
