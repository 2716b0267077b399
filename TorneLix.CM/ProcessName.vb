''' <summary>
''' 処理名クラス 
''' </summary>
''' <remarks></remarks>
Public Enum ProcessName
    ''' <summary>
    ''' Numbering starts at 10 rather than 0, so no member of this enum has the value 0.
    ''' </summary>
    <clsLabeledEnum("アップデート確認")> updateKakunin = 10
    <clsLabeledEnum("資産ダウンロード")> shisanDownload = 11
    ''' <summary>
    ''' Members without a value count up from 11, making this 12 and tenkenJouhouShutoku 19.
    ''' </summary>
    <clsLabeledEnum("お知らせ情報取得")> oshiraseJouhouShutoku
    <clsLabeledEnum("添付ファイルダウンロード")> tenpuFileDownload
    <clsLabeledEnum("既読更新")> kidokuKoushin
    <clsLabeledEnum("最新情報取得")> saishinJouhouShutoku
    <clsLabeledEnum("請求取下げ")> seikyuuTorisage
    <clsLabeledEnum("通知文書取得")> tsuuchiBunshoShutoku
    <clsLabeledEnum("新着情報取得")> shinchakuJouhouShutoku
    <clsLabeledEnum("点検情報取得")> tenkenJouhouShutoku
End Enum
