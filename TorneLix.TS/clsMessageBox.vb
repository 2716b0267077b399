Option Explicit On

''' <summary>
''' 本プログラムのメッセージ表示。文言は TS の列挙体のラベルから clsMessage と同じ規則（~CR は改行）で作ります。
''' </summary>
Public NotInheritable Partial Class clsMessageBox

    ''' <summary>
    ''' Marker in enum labels that pfnFormat turns into a real line break.
    ''' </summary>
    Private Const CRLF As String = "~CR"

    ''' <summary>
    ''' Private constructor: the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    Private Shared Function pfnFormat(ByVal eCode As [Enum], ByVal astrValueArray() As String) As String
        ' ~CR is replaced first, then placeholders are filled, so a label "A{0}~CRB" with value
        ' "x" becomes "Ax" and "B" on two lines. A label with more placeholders than supplied
        ' values throws FormatException.
        Return String.Format(clsLabeledEnumAttribute.GetLabel(eCode).Replace(CRLF, vbCrLf), astrValueArray)
    End Function

    ''' <summary>エラーメッセージを表示します。</summary>
    Public Shared Function gfnShowErrorMessage(ByVal eCode As ErrorMessage, ByVal ParamArray astrValueArray() As String) As DialogResult
        Return MessageBox.Show(pfnFormat(eCode, astrValueArray), "注意", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>エラーメッセージ（文言そのまま）を表示します。</summary>
    Public Shared Function gfnShowErrorMessage(ByVal astrMessage As String) As DialogResult
        ' Shows the text exactly as given, with no ~CR or placeholder handling.
        Return MessageBox.Show(astrMessage, "注意", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>情報メッセージを表示します。</summary>
    Public Shared Function gfnShowInfomationMessage(ByVal eCode As InfomationMessage, ByVal ParamArray astrValueArray() As String) As DialogResult
        Return MessageBox.Show(pfnFormat(eCode, astrValueArray), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Function

    ''' <summary>確認メッセージを表示します（OK／キャンセル）。</summary>
    Public Shared Function gfnShowQuestionMessage(ByVal eCode As QuestionMessage, ByVal ParamArray astrValueArray() As String) As DialogResult
        ' Returns OK or Cancel, so callers can branch on the user's choice.
        Return MessageBox.Show(pfnFormat(eCode, astrValueArray), "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
    End Function

    ''' <summary>警告付きの確認メッセージを表示します（OK／キャンセル）。</summary>
    Public Shared Function gfnShowWarningMessage(ByVal eCode As QuestionMessage, ByVal ParamArray astrValueArray() As String) As DialogResult
        ' Uses the same buttons as the question dialog; only the caption and icon differ.
        Return MessageBox.Show(pfnFormat(eCode, astrValueArray), "警告", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
    End Function

End Class
