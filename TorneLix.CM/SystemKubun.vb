''' <summary>
''' システム区分クラス 
''' </summary>
''' <remarks></remarks>
Public Enum SystemKubun
    ''' <summary>J</summary>
    J = 1
    ''' <summary>K</summary>
    K = 2
    ''' <summary>L</summary>
    L = 3
    ''' <summary>TS</summary>
    TS = 4
    ''' <summary>MV</summary>
    MV = 5
End Enum
