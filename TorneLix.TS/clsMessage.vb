Public NotInheritable Class clsMessage

  Private Sub New()
    '新規インスタンス制御
  End Sub

  ''' <summary>
  ''' 改行文字の変換用。リソース文字列の改行はメッセージ表示できない事になってるので、改行をCRの英字シンボルにして
  ''' ラベルとして登録する。その改行コードの英字シンボルに置き換える。
  ''' </summary>
  ''' <remarks></remarks>
  Private Const CRLF As String = "~CR"

  ''' <summary>
  ''' メッセージに引数がない場合ただプログラムコードを指定しメッセージラベルを取得する
  ''' </summary>
  ''' <param name="eCode"></param>
  ''' <param name="value"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function gfnGetInfomationMessage(eCode As InfomationMessage, ParamArray value As String()) As String

    Dim message As String = clsLabeledEnumAttribute.GetLabel(eCode)

    Return String.Format(message.Replace(CRLF, vbCrLf), value)

  End Function

  ''' <summary>
  ''' エラーメッセージ取得
  ''' </summary>
  ''' <param name="eCode">プログラムコード</param>
  ''' <returns>メッセージ文字列</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnGetErrorMessage(eCode As ErrorMessage, ByVal ParamArray value As String()) As String

    Dim message As String = clsLabeledEnumAttribute.GetLabel(eCode)

    Return String.Format(message.Replace(CRLF, vbCrLf), value)

  End Function


End Class
