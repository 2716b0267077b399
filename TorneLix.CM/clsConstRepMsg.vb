''-----------------------------------------------------------------------------------------
'''<Summary>帳票出力メッセージの定数定義クラス</Summary>
''-----------------------------------------------------------------------------------------
Public Class clsConstRepMsg

#Region "#I01"
    ''' <summary>
    ''' Replacement text for message I1002; frmCommunicate inserts the first one while the update
    ''' check runs.
    ''' </summary>
    Public Const GCstrReplaceI1002_1 As String = "最新バージョンをチェックしています。"
    Public Const GCstrReplaceI1002_2 As String = "ダウンロードしています。"
#End Region

#Region "#E06"

    ''' <summary>
    ''' Two fragments per message code, told apart by the _1 and _2 suffixes.
    ''' </summary>
    Public Const GCstrReplaceE6001_1 As String = "アップデートの確認が"
    Public Const GCstrReplaceE6001_2 As String = "アップデート資産をダウンロード"
    Public Const GCstrReplaceE6002_1 As String = "アップデートの確認を"
    Public Const GCstrReplaceE6002_2 As String = "資産をダウンロード"

#End Region

#Region "#Q01"
    ''' <summary>
    ''' Inserted into question Q1003 by frmCommunicate when it asks the user to confirm a cancel.
    ''' </summary>
    Public Const GCstrReplaceQ1003_1 As String = "アップデートの確認"
#End Region

End Class
