''' <summary>キャリアパス区分</summary>
Public Enum CareerPathKubun
    ''' <summary>非該当</summary>
    <clsLabeledEnum("非該当")>
    Higaitou

    ''' <summary>該当</summary>
    <clsLabeledEnum("該当")>
    Gaitou

End Enum
