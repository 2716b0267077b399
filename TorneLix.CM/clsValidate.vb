' String checks for input validation that treat null, empty and, by default, space-only values
' alike. gfnChkEmpty decides whether a value has content, and the byte, half-width, digit and list
' checks build on it. gfnChkDigit and gfnChkHalf answer True for values without content.
Option Explicit On

Public Class clsValidate

    ''' <summary>値が存在するかどうかをチェックする。</summary>
    ''' <param name="asValue">チェックする値</param>
    ''' <param name="abIsSpace">スペースのチェックが必要な場合はFalse </param>
    ''' <remarks></remarks>
    Public Shared Function gfnChkEmpty(ByVal asValue As String, _
                                       Optional ByVal abIsSpace As Boolean = False) As Boolean

        ' The result is True only when the value has content. Nothing, "" and, with abIsSpace
        ' False, a value that is blank after Trim all give False; with abIsSpace True, "  " gives
        ' True.
        Dim bOK As Boolean = False

        If asValue Is Nothing Then
            '# Nullの場合はチェックOKとする
            bOK = False

        ElseIf asValue.Equals("") Then
            '# 空文字列の場合はチェックOKとする
            bOK = False

        ElseIf Not abIsSpace AndAlso Trim(asValue).Equals("") Then
            '# スペースのチェックが必要な場合
            bOK = False

        Else
            bOK = True
        End If

        Return bOK

    End Function

    ''' <summary>文字列の長さをバイト数で返す。</summary>
    ''' <param name="asValue">チェックする値</param>
    ''' <remarks></remarks>
    Public Shared Function gfnGetByteCount(ByVal asValue As String) As Integer

        Dim intByteCount As Integer = 0

        If Not gfnChkEmpty(asValue, False) Then
            intByteCount = 0
        Else
            ' Shift_JIS counts one byte for a half-width character and two for a full-width one,
            ' e.g. "Aあ" gives 3.
            intByteCount = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(asValue)
        End If

        Return intByteCount

    End Function

    ''' <summary>数字かどうかをチェックする。</summary>
    ''' <param name="asValue">チェックする値</param>
    ''' <remarks></remarks>
    Public Shared Function gfnChkDigit(ByVal asValue As String) As Boolean

        Dim bOK As Boolean = False

        ' Empty values pass. Half-width is checked first, so full-width "１" fails before the loop.
        ' Inside the loop, Exit Function returns the default False, e.g. "12a" fails at index 2.
        If Not gfnChkEmpty(asValue, False) Then
            bOK = True
        ElseIf Not gfnChkHalf(asValue) Then
            bOK = False
        Else
            For i As Integer = 0 To asValue.Length - 1
                If Not Char.IsDigit(asValue, i) Then
                    Exit Function
                End If
            Next
            bOK = True
        End If

        Return bOK

    End Function

    ''' <summary>半角かどうかをチェック</summary>
    ''' <param name="asValue">チェックする値</param>
    ''' <remarks></remarks>
    Public Shared Function gfnChkHalf(ByVal asValue As String) As Boolean

        Dim bOK As Boolean = False

        If Not gfnChkEmpty(asValue, False) Then
            bOK = True
        Else
            ' Half-width means byte count equals character count: "ABC" gives 3 = 3 and passes,
            ' while "Aあ" gives 3 against 2 and fails.
            bOK = (gfnGetByteCount(asValue) = asValue.Length)
        End If

        Return bOK

    End Function


    ''' <summary>各要素に空白文字があるかどうかをチェックする</summary>
    ''' <param name="asValue">チェックする文字列リスト</param>
    ''' <remarks></remarks>
    Public Shared Function gfnChkListEmpty(ByVal asValue As System.Collections.Generic.List(Of String)) As Boolean

        Dim bOK As Boolean = False

        If asValue Is Nothing Then
            '# Nullの場合はチェックOKとする
            bOK = False

        ElseIf asValue.Count = 0 Then
            '# 要素数０の場合はチェックOKとする
            bOK = False

        Else
            ' Every element must have content. The first Nothing, empty or space-only entry ends
            ' the loop with False, and a null or empty list is False too.
            For i As Integer = 0 To asValue.Count - 1
                If Not gfnChkEmpty(asValue(i), False) Then
                    bOK = False
                    Exit Function
                End If
            Next
            bOK = True
        End If

        Return bOK

    End Function

End Class
