' Static helpers that read and write CSV files in Shift_JIS; the private constructor keeps the
' class from being instantiated. gfnIsSiftJIS checks whether a file's bytes survive a Shift_JIS
' decode and re-encode unchanged. gfnGetCSVFileData splits each line on commas and rejoins pieces
' that belong to one double-quoted field. gsbOutputCSVFile writes a DataTable with every header
' and value quoted. Every file access failure is wrapped in clsDataAccessException, with one
' message for UnauthorizedAccessException and another for all other errors.
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' CSVファイルを対象とした処理を行うクラス
''' </summary>
Public NotInheritable Class clsCsv
    ''' <summary>
    ''' 新しいインスタンスを生成する
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' SHIFT_JISファイルかどうか判定する
    ''' </summary>
    ''' <paramref name="astrReadPath">読込みパス</paramref>
    ''' <returns>Shift_JISの場合True、そうでない場合False</returns>
    ''' <remarks>ファイルアクセスに失敗した場合、DataAccessExceptionをthrowする</remarks>
    Public Shared Function gfnIsSiftJIS(astrReadPath As String) As Boolean
        ' 戻り値
        Dim lblnResult As Boolean = True
        Dim lbytData() As Byte = {}
        Try
            ' ファイルをすべて読み込む
            lbytData = File.ReadAllBytes(astrReadPath)
        Catch ex As UnauthorizedAccessException
            ' This catch must come before the general Exception catch, or it would never be
            ' reached and access-denied errors would get the generic read message.
            Throw New clsDataAccessException(
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5208,
                    Path.GetFileName(astrReadPath),
                    clsFile.gfnGetTSDataPath(astrReadPath)), ex)
        Catch ex As Exception
            Throw New clsDataAccessException(
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5203,
                Path.GetFileName(astrReadPath)), ex)
        End Try

        ' Shift-JISコードでデータを読み取り、それをまたバイト配列にしてデータが等しいかを判定する
        Try
            ' Round-trip test: bytes that do not decode to characters which encode back to the
            ' same bytes make the two arrays differ in length or content. An empty file gives two
            ' empty arrays, so the result stays True.
            Dim lwinSjis As Encoding = Encoding.GetEncoding("SHIFT_JIS")
            Dim lstrData As String = lwinSjis.GetString(lbytData)
            Dim lbytData2() As Byte = lwinSjis.GetBytes(lstrData)
            If lbytData.Length = lbytData2.Length Then
                For i As Integer = 0 To lbytData.Length - 1
                    If Not (lbytData(i) = lbytData2(i)) Then
                        lblnResult = False
                        Exit For
                    End If
                Next
            Else
                lblnResult = False
            End If
            lbytData = Nothing
            lbytData2 = Nothing
        Catch ex As Exception
            ' Any encoding failure, including GetEncoding being unable to supply Shift_JIS, is
            ' reported as "not Shift_JIS" rather than thrown.
            lblnResult = False
        End Try

        Return lblnResult
    End Function

    ''' <summary>
    ''' CSVファイルのデータを読み込み、string配列のリストを返す
    ''' </summary>
    ''' <paramref name="astrReadPath">読込みパス</paramref>
    ''' <returns>CSV情報</returns>
    ''' <remarks>ファイルアクセスに失敗した場合、DataAccessExceptionをthrowする</remarks>
    Public Shared Function gfnGetCSVFileData(astrReadPath As String) As IList(Of String())
        Dim llstData As New List(Of String())
        Dim llstRow As List(Of String)
        ' Holds the fragments of one field while a quoted value that contains commas is rebuilt.
        ' Every branch below clears it once a field is added, so it never carries over into the
        ' next line.
        Dim lstrJoin As String = String.Empty

        Try
            ' The parser is used only for EndOfData and ReadLine, and encoding detection is turned
            ' off. Fields are split by hand below, not by the parser.
            Using lStream As New Microsoft.VisualBasic.FileIO.TextFieldParser(astrReadPath,
                Encoding.GetEncoding("SHIFT_JIS"), False)
                Do Until lStream.EndOfData
                    llstRow = New List(Of String)
                    Dim strData As String = lStream.ReadLine
                    Dim larySplit As String() = Split(strData, ",")
                    Dim llngIndex As Integer
                    ' Example: a,"b,c","" splits into a | "b | c" | "". The a is added as is. "b
                    ' has no closing quote, so it becomes "b, and joins c" to form "b,c", which
                    ' yields b,c. "" has length 2, so it yields an empty string.
                    For llngIndex = LBound(larySplit) To UBound(larySplit)
                        lstrJoin &= larySplit(llngIndex)
                        'ダブルクォートで囲まれている場合
                        If Left(lstrJoin, 1) = """" Then
                            '末尾にもダブルクォート＝１項目完了
                            If Right(lstrJoin, 1) = """" Then
                                '長さが2を超えている場合（値を持っている）
                                If Len(lstrJoin) > 2 Then
                                    ' Only the outer quotes are removed. Characters between them,
                                    ' including any quotes, are kept as read.
                                    llstRow.Add(Mid(lstrJoin, 2, Len(lstrJoin) - 2))
                                Else
                                    llstRow.Add(String.Empty)
                                End If
                                lstrJoin = String.Empty

                                '末尾の文字がダブルクォートでなく末尾項目＝改行項目、文字列の再連結
                            ElseIf llngIndex = UBound(larySplit) Then
                                ' A quoted field still open at the end of the line is added with
                                ' its leading quote kept.
                                llstRow.Add(lstrJoin)
                                lstrJoin = String.Empty
                                '末尾の文字がダブルクォートでない＝改行項目、文字列の再連結
                            Else
                                lstrJoin &= ","
                            End If
                        Else
                            llstRow.Add(lstrJoin)
                            lstrJoin = String.Empty
                        End If
                    Next
                    ' Rows are not padded, so each array's length equals the number of fields
                    ' found on its line.
                    llstData.Add(llstRow.ToArray)
                Loop
            End Using
        Catch ex As UnauthorizedAccessException
            Throw New clsDataAccessException(
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5208,
                    Path.GetFileName(astrReadPath),
                    clsFile.gfnGetTSDataPath(astrReadPath)), ex)
        Catch ex As Exception
            Throw New clsDataAccessException(
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5203,
                Path.GetFileName(astrReadPath)), ex)
        End Try
        Return llstData
    End Function

    ''' <summary>
    ''' DataTableをCSV形式のファイルとして出力する
    ''' </summary>
    ''' <param name="aDataTable">出力データ</param>
    ''' <param name="astrOutputPath">出力ファイルの絶対パス</param>
    ''' <remarks>
    ''' アクセス権がない場合等エラーが起きたらDataAccessExceptionをThrowする
    ''' </remarks>
    Public Shared Sub gsbOutputCSVFile(aDataTable As DataTable, astrOutputPath As String)
        Dim lEncode As Encoding
        Dim lStreamWriter As StreamWriter
        Dim lstr As String

        Try
            lEncode = Encoding.GetEncoding("SHIFT_JIS")
            ' If the StreamWriter constructor throws, Close in the Finally hits Nothing. The empty
            ' Catch swallows that error, so the original exception reaches the outer handlers.
            lStreamWriter = Nothing

            Try
                'Csvファイルを書き込めるように開く
                lStreamWriter = New StreamWriter(astrOutputPath, False, lEncode)

                'カラム行書き込み
                For i As Integer = 0 To aDataTable.Columns.Count - 1
                    ' Caption defaults to ColumnName when no caption has been set.
                    lstr = aDataTable.Columns(i).Caption
                    lstr = """" & lstr & """"
                    lStreamWriter.Write(lstr)
                    ' The comma is written only between columns, so no line ends with a trailing
                    ' comma.
                    If (aDataTable.Columns.Count - 1 > i) Then
                        lStreamWriter.Write(","c)
                    End If
                Next
                lStreamWriter.Write(vbCrLf)

                'データ書き込み
                For Each ldrData As DataRow In aDataTable.Rows
                    'データは他の文字列と識別できるように""で括る
                    For lintLoop As Integer = 0 To aDataTable.Columns.Count - 1
                        ' A DBNull value converts to an empty string and is written as "".
                        Dim lWriteString As String = ldrData(lintLoop).ToString
                        lWriteString = """" & lWriteString & """"
                        lStreamWriter.Write(lWriteString)
                        If (aDataTable.Columns.Count - 1 > lintLoop) Then
                            lStreamWriter.Write(","c)
                        End If
                    Next
                    lStreamWriter.Write(vbCrLf)
                Next
            Finally
                Try
                    lStreamWriter.Close()
                Catch ex As Exception
                End Try
            End Try
        Catch ex As UnauthorizedAccessException
            ' Write failures use their own message codes, distinct from the ones used when
            ' reading.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209,
                                                                            Path.GetFileName(astrOutputPath),
                                                                            clsFile.gfnGetTSDataPath(astrOutputPath)), ex)
        Catch ex As Exception
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204,
                                                                            Path.GetFileName(astrOutputPath)), ex)
        End Try
    End Sub

End Class
