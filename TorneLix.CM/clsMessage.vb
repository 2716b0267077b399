' Turns members of InfomationMessage, QuestionMessage and ErrorMessage into display text. Each
' function takes the label that clsLabeledEnumAttribute.GetLabel gives for the code, swaps every
' "~CR" marker for CRLF, and uses the result as the String.Format template for the passed values.
' Literal braces in a label must therefore be doubled, and a placeholder without a matching value
' throws FormatException.
Option Explicit On
Public NotInheritable Class clsMessage

    Private Const CRLF As String = "~CR"

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' 情報メッセージを取得します。
    ''' </summary>
    ''' <param name = "eCode" >情報メッセージのコード</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetInfomationMessage(ByVal eCode As InfomationMessage, _
                                                   ByVal ParamArray value() As String) As String

        Return String.Format(clsLabeledEnumAttribute.GetLabel(eCode).Replace(CRLF, vbCrLf), value)

    End Function

    ''' <summary>確認メッセージを取得します。</summary>
    ''' <param name="eCode">確認メッセージのコード</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetQuestionMessage(ByVal eCode As QuestionMessage, _
                                                 ByVal ParamArray value() As String) As String

        Return String.Format(clsLabeledEnumAttribute.GetLabel(eCode).Replace(CRLF, vbCrLf), value)

    End Function

    ''' <summary>エラーメッセージを取得します。</summary>
    ''' <param name="eCode">エラーメッセージのコード</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetErrorMessage(ByVal eCode As ErrorMessage, _
                                              ByVal ParamArray value() As String) As String

        Return String.Format(clsLabeledEnumAttribute.GetLabel(eCode).Replace(CRLF, vbCrLf), value)

    End Function

    ''' <summary>3桁ごとのカンマをいれる</summary>
    ''' <param name="lng">数値</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGroupingDigit(ByVal lng As Long) As String

        ' Groups digits by the current culture, so 1234567 gives "1,234,567" in comma-grouping
        ' cultures; the trailing 0 makes zero print as "0".
        Return String.Format("{0:#,0}", lng)

    End Function

End Class
