''' <summary>
''' TsConfig.ApplicationMode defaults to 1, which maps to StandAlone.
''' </summary>
Public Enum ApplicationMode
    <clsLabeledEnum("単独版")>
    StandAlone = 1
    <clsLabeledEnum("一体版")>
    Seamless = 2
End Enum
