''' <summary>データ比較結果</summary>
Public Enum ComparisonResult
    ''' <summary>より小さい</summary>
    LessThan = -1
    ''' <summary>等しい</summary>
    Equal = 0
    ''' <summary>より大きい</summary>
    GreaterThan = 1
    ''' <summary>数値ではない</summary>
    NotNumeric = 9
End Enum
