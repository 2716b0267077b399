''' <summary>
''' 処理名クラス 
''' </summary>
''' <remarks></remarks>
Public Enum ProcessName
    <clsLabeledEnum("アップデート確認")> updateKakunin = 10
    <clsLabeledEnum("資産ダウンロード")> shisanDownload = 11
End Enum
