''' <summary>
''' 共通定数（データコンバート関連）
''' </summary>
''' <summary>
''' Each result is stored as a T06 row. The search string is a DataTable.Select filter with {0} for
''' a ConvertId, and a conversion counts as done only when an OK row exists, so NG rows let it run
''' again.
''' </summary>
Public Class clsConstConvert

    ''' <summary>事業所情報-[処理名]データコンバート</summary>    
    Public Const GCstrConvertProcessName As String = "データコンバート"

    ''' <summary>事業所情報-パスワード情報追加</summary>    
    Public Const GCstrConvertIdAddJigyoshoJohoPassword As String = "C001"

    ''' <summary>事業所情報-パスワード情報追加</summary>    
    Public Const GCstrConvertNameAddJigyoshoJohoPassword As String = "事業所情報-パスワード情報追加"

    ''' <summary>処遇改善情報-不正キャリアパス情報削除</summary>    
    Public Const GCstrConvertIdDeleteDisabledShoguKaizen As String = "C002"

    ''' <summary>処遇改善情報-不正キャリアパス情報削除</summary>    
    Public Const GCstrConvertNameDeleteDisabledShoguKaizen As String = "処遇改善情報-不正キャリアパス情報削除"

    ''' <summary>OK</summary>    
    Public Const GCstrConvertResultOK As String = "OK"

    ''' <summary>NG</summary>    
    Public Const GCstrConvertResultNG As String = "NG"

    ''' <summary>T_06[IDコードごとの実行結果]PK(ConvertId, ConvertResult)[検索文字列]</summary>
    Public Const GCstrConvertResultOKSearch As String = "ConvertId = '{0}' AND ConvertResult = '" & GCstrConvertResultOK & "'"

End Class
