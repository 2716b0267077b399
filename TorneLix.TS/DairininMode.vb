''' <summary>代理人入力モード</summary>
Public Enum DairininMode
    ''' <summary>有効</summary>
    Enabled = 1
    ''' <summary>無効</summary>
    Disabled = 2
End Enum
