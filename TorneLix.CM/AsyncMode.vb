''' <summary>
''' 非同期の処理モード  
''' </summary>
''' <remarks></remarks>
Public Enum AsyncMode
    ''' <summary>ユーザーに問い合わせる</summary>
    Question
    ''' <summary>接続する</summary>
    Connect
    ''' <summary>ダウンロード画面を表示しない</summary>
    NotDisplay
End Enum
