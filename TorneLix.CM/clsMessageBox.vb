' Shows modal error dialogs with one OK button and the error icon, each returning the DialogResult
' from MessageBox.Show. The code-based overload formats a message label the same way clsMessage
' does, including the "~CR" line-break marker. The network variants put clsConstNetwork.URL and a
' short code above the text and use "電子請求受付システム" as the title.
Option Explicit On

Imports System.Windows.Forms

Public NotInheritable Class clsMessageBox

    ''' <summary>
    ''' Same line-break marker as in clsMessage, replaced only in the code-based overload.
    ''' </summary>
    Private Const CRLF As String = "~CR"

    Private Sub New()
        MyBase.New()
    End Sub


    ''' <summary>バリデートエラーが発生した場合にエラーメッセージを表示します。</summary>
    ''' <param name="eCode">エラーメッセージコード</param>
    ''' <param name="astrValueArray">メッセージ引数がある場合は引数に値をセットする</param>
    ''' <remarks></remarks>
    Public Shared Function gfnShowErrorMessage(ByVal eCode As ErrorMessage, _
                                                    ByVal ParamArray astrValueArray() As String) As DialogResult
        'MessageBoxを実行する
        Return MessageBox.Show(String.Format(clsLabeledEnumAttribute.GetLabel(eCode).Replace(CRLF, vbCrLf), astrValueArray), _
                                                        "注意", _
                                                        System.Windows.Forms.MessageBoxButtons.OK, _
                                                        System.Windows.Forms.MessageBoxIcon.Error)
    End Function

    ''' <summary>エラーメッセージを表示します。</summary>
    ''' <param name="astrMessage">表示するメッセージ</param>
    ''' <remarks></remarks>
    Public Shared Function gfnShowErrorMessage(ByVal astrMessage As String) As DialogResult
        'MessageBoxを実行する
        Return MessageBox.Show(astrMessage, _
                                                       "注意", _
                                                       System.Windows.Forms.MessageBoxButtons.OK, _
                                                       System.Windows.Forms.MessageBoxIcon.Error)
    End Function

    Public Shared Function gfnShowErrorMessageOfNetwork(astrMessageId As String, astrMessage As String) As DialogResult
        ' astrMessage is passed as the {2} argument rather than as part of the template, so braces
        ' inside it are shown as they are.
        Return MessageBox.Show(String.Format(
            "URL　{0}" & vbNewLine & vbNewLine &
            "コード:{1}" & vbNewLine & vbNewLine &
            "{2}", clsConstNetwork.URL, astrMessageId, astrMessage), _
                                                       "電子請求受付システム", _
                                                       System.Windows.Forms.MessageBoxButtons.OK, _
                                                       System.Windows.Forms.MessageBoxIcon.Error)
    End Function

    Public Shared Function gfnShowErrorMessageOfNetworkMaintenance(astrMessage As String) As DialogResult
        'MessageBoxを実行する

        Dim astrMessageId = "ISF"
        ' Markers are tested in order and the first one found wins, so a message holding both
        ' "ISF-IWH" and "ISF-IWS" gets "ISF-IWH". When none is found, "ISF" is kept, and a null
        ' message throws here.
        If astrMessage.Contains("ISF-IAP(SHINSEI)") Then
            astrMessageId = "ISF-IAP(SHINSEI)"
        ElseIf astrMessage.Contains("ISF-IWH") Then
            astrMessageId = "ISF-IWH"
        ElseIf astrMessage.Contains("ISF-IWS") Then
            astrMessageId = "ISF-IWS"
        End If

        ' Only the code taken from astrMessage is shown; its text is replaced by a fixed notice
        ' asking the user to try again later.
        Return MessageBox.Show(String.Format(
            "URL　{0}" & vbNewLine & vbNewLine &
            "コード:{1}" & vbNewLine & vbNewLine &
            "ご迷惑をお掛けしています。" & vbNewLine &
            "現在大変込み合っているか、メンテナンス中です。" & vbNewLine &
            "しばらく経ってから、アクセスしてください。", clsConstNetwork.URL, astrMessageId), _
                                                       "電子請求受付システム", _
                                                       System.Windows.Forms.MessageBoxButtons.OK, _
                                                       System.Windows.Forms.MessageBoxIcon.Error)
    End Function
End Class
