''' <summary>
''' テキストボックスに入力された文字列のフリガナ（半角カナ）を取得するクラスです。
''' </summary>
''' <remarks>
''' IMEの変換前の読みを取得できない環境のため、入力された文字列のうちかな（ひらがな・カタカナ）と
''' 空白を半角カナに変換したものをフリガナとします。
''' </remarks>
Public Class clsFurigana

    Private ReadOnly _textBox As TextBox

    Public Sub New(ByVal aTextBox As TextBox)
        _textBox = aTextBox
    End Sub

    ''' <summary>
    ''' 現在入力されている文字列のフリガナを取得します。
    ''' </summary>
    Public ReadOnly Property Furigana As String
        Get
            Dim sb As New System.Text.StringBuilder
            ' LCID 0x411 is Japanese. StrConv turns hiragana into katakana and narrows full-width
            ' text, and the filter below then drops kanji, letters and digits. For example, "山田
            ' たろう" gives " ﾀﾛｳ".
            For Each c As Char In StrConv(_textBox.Text, VbStrConv.Katakana Or VbStrConv.Narrow, &H411)
                ' 半角カナ（U+FF61～U+FF9F）と空白のみ残す
                If (c >= ChrW(&HFF61) AndAlso c <= ChrW(&HFF9F)) OrElse c = " "c Then
                    sb.Append(c)
                End If
            Next
            Return sb.ToString()
        End Get
    End Property

End Class
