Option Explicit On

Partial Class clsMessageBox

    ''' <summary>通信エラー（URL・コード・文言）を表示します。</summary>
    Public Shared Function gfnShowErrorMessageOfNetwork(ByVal astrMessageId As String, ByVal astrMessage As String) As DialogResult
        ' Shows the URL constant, the code and the text, separated by blank lines, with an OK
        ' button only.
        Return MessageBox.Show(String.Format("URL　{0}" & vbNewLine & vbNewLine & "コード:{1}" & vbNewLine & vbNewLine & "{2}",
                                             clsConstNetwork.URL, astrMessageId, astrMessage),
                               "電子請求受付システム", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>混雑・メンテナンス中のエラーを、文言に含まれるコードで表示します。</summary>
    Public Shared Function gfnShowErrorMessageOfNetworkMaintenance(ByVal astrMessage As String) As DialogResult
        ' Falls back to the generic ISF code when none of the listed codes appears. If several
        ' appear, the earliest in this list wins.
        Dim strId As String = "ISF"
        For Each strCode As String In {"ISF-IAP(SHINSEI)", "ISF-IWH", "ISF-IWS"}
            If astrMessage.Contains(strCode) Then
                strId = strCode
                Exit For
            End If
        Next
        ' Every maintenance or congestion case shows the same fixed text; only the code differs.
        Return gfnShowErrorMessageOfNetwork(strId, "ご迷惑をお掛けしています。" & vbNewLine & "現在大変込み合っているか、メンテナンス中です。" & vbNewLine & "しばらく経ってから、アクセスしてください。")
    End Function

End Class
