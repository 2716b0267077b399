''' <summary>
''' ダウンロード画面の項目
''' </summary>
''' <remarks></remarks>
Public Enum DownloadFormItems
    ''' <summary>パーセント</summary>
    percent
    ''' <summary>受信中</summary>
    jushinchu
    ''' <summary>受信中(合計)</summary>
    jushinchuTotal
    ''' <summary>ファイル名</summary>
    fileName
    ''' <summary>受信済み</summary>
    jushinzumi
    ''' <summary>受信済み(合計)</summary>
    jushinzumiTotal
    ''' <summary>ファイル数</summary>
    fileNum
    ''' <summary>ファイル数(合計) </summary>
    fileNumTotal
    ''' <summary>転送速度</summary>
    transferRate
End Enum
