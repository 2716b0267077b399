''' <summary>
''' ダウンロード共通定数定義クラス
''' </summary>
Public Class clsDownloadConst
    'フォームの最大長を算出するためのサイズ
    '受信中 :{0}  / {1}   {2}  (十分安全)
    Public Const GCstrShoriName As String = "ダウンロード" '処理名
    ''' <summary>
    ''' Form width is six pixels per Shift_JIS byte of the longest status line plus this value.
    ''' </summary>
    Public Const GCintJushinChuWidthForForm As Integer = 85 'ラベル「受信中 :」の長さ(75)＋ブロードバンドとみなされる幅(10)
    Public Const GCintJushinChuWidthForLabel As Integer = 75 'ラベル「受信中 :」の長さ(75)
End Class
