''' <summary>
''' 情報メッセージクラス 
''' </summary>
''' <remarks></remarks>
Public Enum InfomationMessage
    ''' <summary>
    ''' Each label holds numbered placeholders; I1009 needs four in order: two KB figures, then two
    ''' file counts.
    ''' </summary>
    <clsLabeledEnum("{0}しばらくお待ちください。")> I1002
    <clsLabeledEnum("{0}% / {1}")> I1007
    <clsLabeledEnum("{0}KB / {1}KB （{2}）")> I1008
    <clsLabeledEnum("{0}KB / {1}KB （{2}ファイル / {3}ファイル）")> I1009
    <clsLabeledEnum("{0}KB/秒")> I1010
End Enum
