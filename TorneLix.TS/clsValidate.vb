' Validation helpers for screen input, all shared and stateless, each returning True when a value
' is acceptable. Most checks return True for Nothing, empty or space-only input, so whether a
' field is required must be checked separately with gfnChkEmpty. Byte-width checks measure
' Shift_JIS byte counts through gfnGetByteCount. The symbol checks also hand back, through a ByRef
' argument, the Japanese label of what failed. gfnGetUnusableChars round-trips text through
' Shift_JIS to list the characters that encoding cannot hold.
Imports System.Text
Imports System.Globalization

Public Class clsValidate
    ''' <summary>
    ''' 指定された文字列が空かどうかを返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <param name="abIsSpace">空白文字をスペースと同様に扱うかどうか（初期値：false）</param>
    ''' <returns>true:空でない,false:空</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkEmpty(ByVal asValue As String, Optional ByVal abIsSpace As Boolean = False) As Boolean
        ' Returns True only when the string has content. Nothing and "" give False, and so does a
        ' space-only value like "  " unless abIsSpace is True.
        gfnChkEmpty = False
        If asValue Is Nothing Then
            gfnChkEmpty = False
        ElseIf asValue.Equals("") Then
            gfnChkEmpty = False
        ElseIf ((abIsSpace = False) AndAlso Trim(asValue).Equals("")) Then
            '空白文字を許容しない場合
            gfnChkEmpty = False
        Else
            gfnChkEmpty = True
        End If
    End Function

    '-------------------------展開元 clsTSFunction.clsUtil-------------------------
    ''' <summary>
    ''' 指定された文字列がnバイトであるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <param name="aiKeta">バイト数</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkKeta(ByVal asValue As String, ByVal aiKeta As Integer) As Boolean

        gfnChkKeta = False

        ' Empty input passes, so a blank optional field is never rejected for its length.
        If gfnChkEmpty(asValue) = False Then
            Return True
        End If

        ' The match must be exact, not a maximum. With aiKeta 4, "abcd" (4 bytes) and "あい" (2
        ' bytes each) pass, while "abc" fails.
        gfnChkKeta = (gfnGetByteCount(asValue) = aiKeta)

    End Function

    ''' <summary>
    ''' 指定された文字列を文字コード"Shift_JIS"にてバイト数を返します。
    ''' </summary>
    ''' <param name="asValue">検査対象の文字列</param>
    ''' <returns>バイト数</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetByteCount(ByVal asValue As String) As Integer
        Dim returnVal As Integer = 0

        ' A space-only string counts as empty here, so "   " gives 0 rather than 3.
        If gfnChkEmpty(asValue) = False Then
            Return 0
        End If
        Dim sjisEnc As Encoding = Encoding.GetEncoding("Shift_JIS")
        ' Shift_JIS spends one byte on ASCII and half-width katakana and two bytes on full-width
        ' characters. The count is therefore a display-width measure rather than a character
        ' count.
        returnVal = sjisEnc.GetByteCount(asValue)

        gfnGetByteCount = returnVal
    End Function

    ''' <summary>
    ''' 指定された文字列が半角数字であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkDigit(ByVal asValue As String) As Boolean

        gfnChkDigit = False

        If gfnChkEmpty(asValue) = False Then
            Return True
        End If

        ' The half-width test runs first, so full-width digits such as "１２" fail even though
        ' Char.IsDigit would accept them.
        If Not gfnChkHalf(asValue) Then
            Exit Function
        End If

        For i As Integer = 0 To asValue.Length - 1
            If Not Char.IsDigit(asValue, i) Then
                Exit Function
            End If
        Next

        gfnChkDigit = True
    End Function

    ''' <summary>
    ''' 指定された文字列が半角整数（負数を含む）であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    Public Shared Function gfnChkInteger(ByVal asValue As String) As Boolean
        ' Works on the value as returned by clsTSUtil.TrimRightHalf, and passes when that result
        ' is Nothing or "".
        Dim value = clsTSUtil.TrimRightHalf(asValue)
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        ' An optional leading minus is followed by at least one ASCII digit. "-12" passes; "+5",
        ' "-", "1-2" and "1.0" fail.
        Return System.Text.RegularExpressions.Regex.IsMatch(value, "^\-?[0-9]+$")
    End Function

    ''' <summary>
    ''' 指定された文字列が0であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    Public Shared Function gfnChkZero(ByVal asValue As String) As Boolean
        Dim value = clsTSUtil.TrimRightHalf(asValue)
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        ' Any run of zeros passes, such as "0" or "000". "-0" fails here; gfnChkZeroAllowMinus
        ' accepts it.
        Return System.Text.RegularExpressions.Regex.IsMatch(value, "^0+$")
    End Function

    ''' <summary>
    ''' 指定された文字列が0であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks>検査値にマイナスを許容する</remarks>
    Public Shared Function gfnChkZeroAllowMinus(ByVal asValue As String) As Boolean
        Dim value = clsTSUtil.TrimRightHalf(asValue)
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        Return System.Text.RegularExpressions.Regex.IsMatch(value, "^\-?0+$")
    End Function

    ''' <summary>
    ''' 指定された文字列が半角であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkHalf(ByVal asValue As String) As Boolean

        gfnChkHalf = False

        If gfnChkEmpty(asValue) = False Then
            Return True
        End If

        ' Half-width means one Shift_JIS byte per UTF-16 character. "abｱ" is 3 bytes for 3
        ' characters and passes; "aあ" is 3 bytes for 2 characters and fails.
        gfnChkHalf = (gfnGetByteCount(asValue) = asValue.Length)

    End Function

    ''' <summary>
    ''' 指定された文字列が全角であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkFull(ByVal asValue As String) As Boolean
        gfnChkFull = False

        If gfnChkEmpty(asValue) = False Then
            Return True
        End If
        ' Full-width means exactly two bytes per character. "あい" is 4 bytes for 2 characters and
        ' passes; "aあ" is 3 bytes against 4 and fails.
        gfnChkFull = (gfnGetByteCount(asValue) = asValue.Length * 2)
    End Function

    ''' <summary>
    ''' 指定された西暦の文字列が日付であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値（西暦の文字列）
    ''' 「yyyyMMdd/yyyy/MM/dd」形式の文字列なら、スラッシュの有無に関わらず受け付ける
    ''' </param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkDate(ByVal asValue As String) As Boolean

        Dim sWork As String = ""

        gfnChkDate = False

        ' Only Nothing passes outright. "" fails the numeric test below and returns False, unlike
        ' the other checks.
        If asValue Is Nothing Then
            gfnChkDate = True
        Else
            'チェックは文字列から数値への変換に準じる
            If IsNumeric(Replace(asValue, "/", String.Empty)) = True Then

                ' Reaching here means the text minus its slashes is numeric, for example
                ' "2024/1/5" becomes "202415".
                Dim sWk As String()

                sWk = Split(asValue, "/")

                '配列のサイズが1か3なら妥当（1かつ変換できるかどうかは後で調べる）
                If UBound(sWk) = 0 Or UBound(sWk) = 2 Then

                    If UBound(sWk) = 2 Then

                        ' An empty part, as in "2024//5", rejects the value.
                        If sWk(0) = "" OrElse sWk(1) = "" OrElse sWk(2) = "" Then Exit Function

                        ' Each part is zero-padded so the length test below sees at least 8
                        ' characters. "2024/1/5" becomes "20240105".
                        sWork = (Format(CInt(sWk(0)), "0000") & _
                                 Format(CInt(sWk(1)), "00") & _
                                 Format(CInt(sWk(2)), "00"))
                    Else

                        sWork = asValue

                    End If

                    ' Single-part input shorter than 5 characters, such as "1231", is never a
                    ' date.
                    If Len(sWork) >= 5 Then
                        'ユーザ入力が和暦の場合を考慮する
                        If UBound(sWk) = 0 Then
                            '西暦0001年は正しく検査してくれないようなので
                            'あらかじめ書式化文字列を通しておく
                            Select Case Len(sWork)
                                ' The last four digits are read as month and day, and the leading
                                ' digits become the year. "10131" becomes "1/01/31" and is
                                ' reformatted as yyyy/MM/dd only when IsDate accepts it.
                                Case 5
                                    sWork = Left(asValue, 1) & "/" & _
                                        Mid(asValue, 2, 2) & "/" & _
                                        Right(asValue, 2)
                                    If IsDate(sWork) Then sWork = Format(CDate(sWork), "yyyy/MM/dd")
                                Case 6
                                    sWork = Left(asValue, 2) & "/" & _
                                        Mid(asValue, 3, 2) & "/" & _
                                        Right(asValue, 2)
                                    If IsDate(sWork) Then sWork = Format(CDate(sWork), "yyyy/MM/dd")
                                Case 7
                                    sWork = Left(asValue, 3) & "/" & _
                                        Mid(asValue, 4, 2) & "/" & _
                                        Right(asValue, 2)
                                    If IsDate(sWork) Then sWork = Format(CDate(sWork), "yyyy/MM/dd")
                                ' Eight or more characters are read as yyyy, MM from position 5,
                                ' and the last two as dd. "20240131" becomes "2024/01/31".
                                Case Else
                                    sWork = Left(asValue, 4) & "/" & _
                                        Mid(asValue, 5, 2) & "/" & _
                                        Right(asValue, 2)
                            End Select

                        Else
                            ' Slashed input is rebuilt as padded yyyy/MM/dd, so "2024/1/5" is
                            ' tested as "2024/01/05".
                            sWork = Format(CInt(sWk(0)), "0000") & "/" & _
                                    Format(CInt(sWk(1)), "00") & "/" & _
                                    Format(CInt(sWk(2)), "00")
                        End If

                        ' The final IsDate on the rebuilt text decides the result.
                        If IsDate(sWork) Then gfnChkDate = True
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' 指定された和暦の文字列が日付であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asDate">入力値（和暦の文字列）</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Shared Function gfnChkDateJpn(
       ByVal asDate As String
        ) As Boolean
        ' A parse result equal to DateTime.MinValue is treated as not a date.
        Return clsDate.ParseWareki(asDate) <> DateTime.MinValue
    End Function

    ''' <summary>
    ''' 指定された文字列の中で文字コード"Shift_JIS"に変換できない文字を抽出します
    ''' </summary>
    ''' <param name="asStr">検査対象の文字列</param>
    ''' <returns>変換できない文字の配列</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetUnusableChars(ByVal asStr As String) As String()
        ' Unusable characters are gathered in a StringBuilder and split into text elements at the
        ' end.
        Dim arrChars As New ArrayList
        Dim strUnusableChars As New Text.StringBuilder()

        Dim encSJis As Encoding = Encoding.GetEncoding("Shift_JIS")
        ' The round-tripped copy is compared position by position with the input. A character that
        ' does not come back unchanged is reported.
        Dim strSJis As String = encSJis.GetString(encSJis.GetBytes(asStr))

        If clsTSUtil.IsAfterWindows8() Then
            'Windows8以降とそれより前のWindowsでは文字の区切りの認識方法が異なる
            'in.Length>out.Lengthになる場合の分割数を合わせるための制御を行う

            For i As Integer = 0 To asStr.Length - 1
                ' iOffset counts the extra UTF-16 units that belong to the current character: 1
                ' for a surrogate pair, plus 2 for a following ideographic variation selector.
                Dim iOffset As Integer = 0
                If Char.IsSurrogatePair(asStr, i) Then
                    iOffset += 1
                End If
                Dim str As String = asStr.Substring(i, 1 + iOffset)
                ' The bound ensures that both units of a possible selector pair after the current
                ' character exist before gfnIsVariationSelector reads them.
                If i + iOffset + 2 < asStr.Length Then
                    If gfnIsVariationSelector(asStr, i + iOffset + 1) Then
                        iOffset += 2
                    End If
                End If

                '文字列が複数に区切られている場合、文字単位での比較に変更してから判断
                If iOffset = 0 AndAlso str = strSJis.Substring(i, 1) Then
                    '正しく変換できているため何もしない
                    Continue For
                End If

                '重複なしで配列に格納
                If strUnusableChars.ToString.IndexOf(str) < 0 Then
                    ' The appended text includes any variation selector, but the duplicate test
                    ' above looks only for the base character.
                    strUnusableChars.Append(asStr.Substring(i, 1 + iOffset))
                End If
                ' Skips the units consumed here; Next then moves on to the following character.
                i += iOffset
            Next
        Else
            For i As Integer = 0 To asStr.Length - 1
                ' In this branch every surrogate pair is reported without being compared. Single
                ' units are compared with the round-tripped copy at the same index.
                If Char.IsSurrogatePair(asStr, i) Then
                    '重複なしで配列に格納
                    If strUnusableChars.ToString.IndexOf(asStr.Substring(i, 2)) < 0 Then
                        strUnusableChars.Append(asStr.Substring(i, 2))
                    End If
                Else
                    '文字列が複数に区切られている場合、文字単位での比較に変更してから判断
                    If asStr.Substring(i, 1) = strSJis.Substring(i, 1) Then
                        Continue For
                    End If
                    '重複なしで配列に格納
                    If strUnusableChars.ToString.IndexOf(asStr.Substring(i, 1)) < 0 Then
                        strUnusableChars.Append(asStr.Substring(i, 1))
                    End If
                End If
            Next
        End If

        ' Splitting by text element keeps a surrogate pair, or a base character with its selector,
        ' as one array entry.
        Dim ei As TextElementEnumerator = StringInfo.GetTextElementEnumerator(strUnusableChars.ToString)
        Do While ei.MoveNext
            arrChars.Add(ei.GetTextElement)
        Loop

        gfnGetUnusableChars = DirectCast(arrChars.ToArray(GetType(String)), String())
    End Function

    Public Shared Function gfnIsVariationSelector(ByVal s As String, ByVal index As Integer) As Boolean

        ' Reads the full code point at index, joining a surrogate pair when one starts there.
        Dim unicodeIndicator As Integer = Char.ConvertToUtf32(s, index)

        ' The range U+E0100 to U+E01EF is the Unicode block of ideographic variation selectors,
        ' each of which is stored as a surrogate pair.
        If (unicodeIndicator >= Convert.ToInt32("E0100", 16) And unicodeIndicator <= Convert.ToInt32("E01EF", 16)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' ユーザ定義記号(必須)チェック
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <param name="asPattern"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkIndispensableCharacter(ByVal astrValue As String, ByVal asPattern() As String) As Boolean

        ' Returns True when any single character of the value equals any element of asPattern.
        ' Pattern elements longer than one character can never match, and an empty pattern array
        ' makes every non-empty value fail.
        gfnChkIndispensableCharacter = False

        If gfnChkEmpty(astrValue) = False Then
            Return True
        End If

        Dim i As Integer, j As Integer

        For i = 0 To astrValue.Length - 1
            For j = asPattern.GetLowerBound(0) To asPattern.GetUpperBound(0)
                If astrValue.Substring(i, 1).Equals(asPattern(j)) Then
                    Return True
                End If
            Next
        Next

        Return False

    End Function

    ''' <summary>
    ''' 記号(禁則)チェック
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <param name="astrMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkProhibitionCharacter(ByVal astrValue As String, ByRef astrMessage As String) As Boolean

        gfnChkProhibitionCharacter = False

        If gfnChkEmpty(astrValue) = False Then
            Return True
        End If

        ' Checks run in a fixed order and stop at the first hit. "a:~" reports the tilde label,
        ' because the tilde is tested before the colon. astrMessage is left unchanged when the
        ' value passes.
        If astrValue.IndexOf("~") >= 0 Then   'チルダ
            astrMessage = "チルダ"
            Return False
        ElseIf astrValue.IndexOf(ControlChars.Quote) >= 0 Then   'ダブルコーテーション
            astrMessage = "ダブルコーテーション"
            Return False
        ElseIf astrValue.IndexOf(":") >= 0 Then   'コロン
            astrMessage = "コロン"
            Return False
        ElseIf astrValue.IndexOf(";") >= 0 Then   'セミコロン
            astrMessage = "セミコロン"
            Return False
        ElseIf astrValue.IndexOf("\") >= 0 Then   'エンサイン
            astrMessage = "エンサイン"
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 半角カナ(必須)記号チェック
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <param name="astrMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkHalfKana(ByVal astrValue As String, ByRef astrMessage As String) As Boolean

        gfnChkHalfKana = False

        If gfnChkEmpty(astrValue) = False Then
            Return True
        End If

        Dim i As Integer, intAsc As Integer

        For i = 1 To Len(astrValue)

            ' Asc gives each character's code in the current ANSI code page. Under Shift_JIS,
            ' half-width katakana fall in &HA0–&HDF, while full-width characters give double-byte
            ' codes that match no branch and fail.
            intAsc = Asc(Mid(astrValue, i, 1))

            If intAsc = &H20& Then   'スペース
            ElseIf intAsc >= &H28& And intAsc <= &H29& Then   '（）
            ElseIf intAsc = &H2D& Then   '－
            ElseIf intAsc >= &H30& And intAsc <= &H39& Then   '0～9
            ElseIf intAsc >= &H41& And intAsc <= &H5A& Then   'A～Z
            ElseIf intAsc >= &H61& And intAsc <= &H7A& Then   'a~z
            ElseIf intAsc >= &HA0& And intAsc <= &HDF& Then   '半角カナ
            Else
                astrMessage = "半角カナ文字、数値、アルファベット"
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' 半角英数(記号不許可)記号チェック
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <param name="astrMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkAlphaNumber(ByVal astrValue As String, ByRef astrMessage As String) As Boolean

        gfnChkAlphaNumber = False

        If gfnChkEmpty(astrValue) = False Then
            Return True
        End If

        Dim i As Integer, intAsc As Integer

        For i = 1 To Len(astrValue)

            ' Only ASCII digits and letters pass; a space, a hyphen or any full-width character
            ' sets the message and fails.
            intAsc = Asc(Mid(astrValue, i, 1))

            If intAsc >= &H30& And intAsc <= &H39& Then   '0～9
            ElseIf intAsc >= &H41& And intAsc <= &H5A& Then   'A～Z
            ElseIf intAsc >= &H61& And intAsc <= &H7A& Then   'a~z
            Else
                astrMessage = "数値、アルファベット"
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' 電話番号(記号チェック)
    ''' </summary>
    ''' <param name="astrValue"></param>
    ''' <param name="astrMessage"></param>
    ''' <returns></returns>
    ''' <remarks>数値とハイフンのみ許容</remarks>
    Public Shared Function gfnChkTel(ByVal astrValue As String, ByRef astrMessage As String) As Boolean

        gfnChkTel = False

        If gfnChkEmpty(astrValue) = False Then
            Return True
        End If

        Dim i As Integer, intAsc As Integer

        For i = 1 To Len(astrValue)

            intAsc = Asc(Mid(astrValue, i, 1))

            ' "03-1234-5678" passes; "(03)1234" and "03 1234" fail.
            If intAsc = &H2D& Then   'ハイフン
            ElseIf intAsc >= &H30& And intAsc <= &H39& Then   '0～9
            Else
                astrMessage = "数値とハイフン「 - 」"
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' 指定された文字列が半角数字であるかをチェックし、真偽値を返します。
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkHalfDigit(ByVal asValue As String) As Boolean

        ' This is gfnChkInteger without the minus sign: "-1" fails here.
        Dim value = clsTSUtil.TrimRightHalf(asValue)
        If String.IsNullOrEmpty(value) Then
            Return True
        End If
        Return System.Text.RegularExpressions.Regex.IsMatch(value, "^[0-9]+$")
    End Function

    ''' <summary>
    ''' 指定されたAttributeが数値系チェックを行うグループか判断します
    ''' </summary>
    ''' <param name="aAttribute">項目属性</param>
    ''' <returns>Trueの場合数値系チェックを行う</returns>
    ''' <remarks>数値、年月(日)</remarks>
    Public Shared Function gfnIsNumericGroupAttribute(ByVal aAttribute As Attribute) As Boolean

        gfnIsNumericGroupAttribute = False

        ' Only Numeric, YearMonth and YearMonthDay return True. Every other value falls through to
        ' the False set above.
        Select Case aAttribute
            Case Attribute.Numeric, Attribute.YearMonth, Attribute.YearMonthDay
                Return True
        End Select

    End Function

    ''' <summary>
    ''' 事業所整理番号のアルファベット部分の校正（２文字目）を行う
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkJigyoshoNo(ByVal asValue As String) As Boolean

        gfnChkJigyoshoNo = False

        ' Blank input passes. Otherwise the value needs at least three characters, or Substring(2,
        ' 1) throws ArgumentOutOfRangeException.
        If gfnChkEmpty(asValue) = False Then
            Return True
        End If

        'インデックス2の文字は英数字、それ以外は数字
        If gfnChkLargeAlphaNumber(asValue.Substring(2, 1)) = False Then
            Return False
        End If

        ' Position 2 (the third character) has already been checked, so it is skipped. "12A345"
        ' passes, and "12I345" fails at that position.
        For i As Integer = 0 To asValue.Length - 1
            If i <> 2 Then
                If Not Char.IsDigit(asValue, i) Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' 事業所整理番号のアルファベット部分の校正（２文字目）を行う
    ''' </summary>
    ''' <param name="asValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    Public Shared Function gfnChkJigyoshoNoTorikomiSoushin(ByVal asValue As String) As Boolean

        'インデックス2の文字は英数字、それ以外は数字
        If gfnChkLargeAlphaNumber(asValue.Substring(2, 1)) = False Then
            Return False
        End If

        ' With no empty check, Nothing or a value shorter than three characters raises an
        ' exception above instead of passing.
        For i As Integer = 0 To asValue.Length - 1
            If i <> 2 Then
                If Not Char.IsDigit(asValue, i) Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' 事業所整理番号のアルファベット部分の校正（２文字目）を行う
    ''' </summary>
    ''' <param name="astrValue">入力値</param>
    ''' <returns>true:許容 false:不許可</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnChkLargeAlphaNumber(ByVal astrValue As String) As Boolean

        Dim i As Integer, intAsc As Integer

        ' Each character must be a digit or an uppercase letter other than I, O and Q. An empty
        ' string or Nothing skips the loop and returns True.
        For i = 1 To Len(astrValue)

            intAsc = Asc(Mid(astrValue, i, 1))

            If intAsc >= &H30& And intAsc <= &H39& Then   '0～9
            ElseIf intAsc >= &H41& And intAsc <= &H48& Then   'A～H
            ElseIf intAsc >= &H4A& And intAsc <= &H4E& Then   'J～N
            ElseIf intAsc = &H50& Then   'P
            ElseIf intAsc >= &H52& And intAsc <= &H5A& Then   'R～Z
            Else
                '"I","O","Q"を除いた英大文字と数字のみ許容
                Return False
            End If
        Next

        Return True

    End Function

End Class
