''' <summary>キャリアパス区分（新）</summary>
Public Enum CareerPathKubunNew
    ''' <summary>減算なし</summary>
    <clsLabeledEnum("減算なし")>
    GenzanNashi
    ''' <summary>20%減算(キャリアパス要件、定量的要件)</summary>
    <clsLabeledEnum("20%減算(キャリアパス要件、定量的要件)")>
    GenzanAri_20
    ''' <summary>10%減算(キャリアパス要件)</summary>
    <clsLabeledEnum("10%減算(キャリアパス要件)")>
    GenzanAri_10_CareerPathYouken
    ''' <summary>10%減算(定量的要件)</summary>
    <clsLabeledEnum("10%減算(定量的要件)")>
    GenzanAri_10_TeiryotekiYouken

End Enum
