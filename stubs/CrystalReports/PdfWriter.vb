' Part of the Crystal Reports stand-in (see CrystalReports.vb): writes laid-out pages as a PDF. The text is set in
' IPA Gothic (fonts-ipafont), embedded as a TrueType subset of the glyphs used (Identity-H, with a ToUnicode map so
' the text can be searched and copied). Lines are drawn as strokes.
Imports System.Drawing
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Friend NotInheritable Class PdfWriter

        Public Const FontFamilyName As String = "IPAGothic"
        Private Shared ReadOnly FontPaths() As String = {"/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf", "/usr/share/fonts/truetype/fonts-japanese-gothic.ttf"}
        Private Shared _font As TrueType

        ''' <summary>A text (top-left at X, Y in points) or, where Text is Nothing, a line from X, Y to X2, Y2.</summary>
        Public Class Item
            Public X, Y, X2, Y2, Size As Single
            Public Text As String
        End Class

        Private Shared ReadOnly Property Font As TrueType
            Get
                If _font Is Nothing Then
                    Dim path As String = Array.Find(FontPaths, Function(p) File.Exists(p))
                    If path Is Nothing Then Throw New FileNotFoundException("IPA Gothic font not found (fonts-ipafont)")
                    _font = New TrueType(File.ReadAllBytes(path))
                End If
                Return _font
            End Get
        End Property

        Public Shared Function TextWidth(text As String, size As Single) As Single
            Dim w As Integer = 0
            For Each ch In text
                w += Font.Advance(Font.Glyph(ch))
            Next
            Return w * size / Font.UnitsPerEm
        End Function

        Public Shared Function Write(pages As List(Of List(Of Item)), page As SizeF) As Byte()
            Dim used As New SortedDictionary(Of Integer, Char) From {{0, " "c}}
            Dim out As New MemoryStream()
            Dim offsets As New List(Of Long)
            Dim w = Sub(s As String)
                        Dim b = Encoding.ASCII.GetBytes(s)
                        out.Write(b, 0, b.Length)
                    End Sub
            Dim obj = Sub(body As String, stream As Byte())
                          offsets.Add(out.Position)
                          w(offsets.Count & " 0 obj" & vbLf & body)
                          If stream IsNot Nothing Then
                              w("stream" & vbLf) : out.Write(stream, 0, stream.Length) : w(vbLf & "endstream")
                          End If
                          w(vbLf & "endobj" & vbLf)
                      End Sub
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim contents As New List(Of Byte())
            For Each items In pages
                Dim sb As New StringBuilder()
                For Each it In items
                    If it.Text Is Nothing Then
                        sb.AppendFormat(inv, "0.5 w {0:0.##} {1:0.##} m {2:0.##} {3:0.##} l S" & vbLf, it.X, page.Height - it.Y, it.X2, page.Height - it.Y2)
                    ElseIf it.Text <> "" Then
                        sb.AppendFormat(inv, "BT /F1 {0:0.##} Tf {1:0.##} {2:0.##} Td <", it.Size, it.X, page.Height - it.Y - it.Size * 0.88F)
                        For Each ch In it.Text
                            Dim g As Integer = Font.Glyph(ch)
                            If Not used.ContainsKey(g) Then used.Add(g, ch)
                            sb.Append(g.ToString("X4"))
                        Next
                        sb.Append("> Tj ET" & vbLf)
                    End If
                Next
                contents.Add(Deflate(Encoding.ASCII.GetBytes(sb.ToString())))
            Next
            Dim n As Integer = pages.Count
            ' 1 catalog, 2 pages, 3 font, 4 CID font, 5 descriptor, 6 font file, 7 ToUnicode, then a page and its content each.
            w("%PDF-1.4" & vbLf)
            obj("<< /Type /Catalog /Pages 2 0 R >>", Nothing)
            Dim kids As New StringBuilder()
            For i As Integer = 0 To n - 1
                kids.Append(8 + i * 2 & " 0 R ")
            Next
            obj("<< /Type /Pages /Count " & n & " /Kids [" & kids.ToString() & "] >>", Nothing)
            obj("<< /Type /Font /Subtype /Type0 /BaseFont /AAAAAA+IPAGothic /Encoding /Identity-H /DescendantFonts [4 0 R] /ToUnicode 7 0 R >>", Nothing)
            Dim widths As New StringBuilder()
            For Each g In used.Keys
                widths.Append(g & " [" & (Font.Advance(g) * 1000 \ Font.UnitsPerEm) & "] ")
            Next
            obj("<< /Type /Font /Subtype /CIDFontType2 /BaseFont /AAAAAA+IPAGothic /CIDSystemInfo << /Registry (Adobe) /Ordering (Identity) /Supplement 0 >> /FontDescriptor 5 0 R /CIDToGIDMap /Identity /DW 1000 /W [" & widths.ToString() & "] >>", Nothing)
            obj("<< /Type /FontDescriptor /FontName /AAAAAA+IPAGothic /Flags 4 /FontBBox [0 -141 1000 859] /ItalicAngle 0 /Ascent 859 /Descent -141 /CapHeight 700 /StemV 80 /FontFile2 6 0 R >>", Nothing)
            Dim subset As Byte() = Font.Subset(used.Keys)
            Dim packed As Byte() = Deflate(subset)
            obj("<< /Length " & packed.Length & " /Length1 " & subset.Length & " /Filter /FlateDecode >>", packed)
            Dim cmap As New StringBuilder("/CIDInit /ProcSet findresource begin 12 dict begin begincmap /CIDSystemInfo << /Registry (Adobe) /Ordering (UCS) /Supplement 0 >> def /CMapName /Adobe-Identity-UCS def /CMapType 2 def 1 begincodespacerange <0000> <FFFF> endcodespacerange" & vbLf)
            Dim pairs = used.ToList()
            For start As Integer = 0 To pairs.Count - 1 Step 100
                Dim count As Integer = Math.Min(100, pairs.Count - start)
                cmap.Append(count & " beginbfchar" & vbLf)
                For i As Integer = start To start + count - 1
                    cmap.Append("<" & pairs(i).Key.ToString("X4") & "> <" & AscW(pairs(i).Value).ToString("X4") & ">" & vbLf)
                Next
                cmap.Append("endbfchar" & vbLf)
            Next
            cmap.Append("endcmap CMapName currentdict /CMap defineresource pop end end")
            Dim cmapBytes As Byte() = Deflate(Encoding.ASCII.GetBytes(cmap.ToString()))
            obj("<< /Length " & cmapBytes.Length & " /Filter /FlateDecode >>", cmapBytes)
            For i As Integer = 0 To n - 1
                obj(String.Format(inv, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Resources << /Font << /F1 3 0 R >> >> /Contents {2} 0 R >>", page.Width, page.Height, 9 + i * 2), Nothing)
                obj("<< /Length " & contents(i).Length & " /Filter /FlateDecode >>", contents(i))
            Next
            Dim xref As Long = out.Position
            w("xref" & vbLf & "0 " & offsets.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                w(o.ToString("D10") & " 00000 n " & vbLf)
            Next
            w("trailer" & vbLf & "<< /Size " & offsets.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Return out.ToArray()
        End Function

        ''' <summary>zlib stream (FlateDecode): header, deflate data, Adler-32.</summary>
        Private Shared Function Deflate(data As Byte()) As Byte()
            Dim out As New MemoryStream()
            out.WriteByte(&H78) : out.WriteByte(&H9C)
            Using z As New DeflateStream(out, CompressionMode.Compress, True)
                z.Write(data, 0, data.Length)
            End Using
            Dim a As UInteger = 1, b As UInteger = 0
            For Each x In data
                a = (a + x) Mod 65521UI : b = (b + a) Mod 65521UI
            Next
            Dim adler As UInteger = (b << 16) Or a
            For shift As Integer = 24 To 0 Step -8
                out.WriteByte(CByte((adler >> shift) And &HFFUI))
            Next
            Return out.ToArray()
        End Function

        ''' <summary>Reads a TrueType font's glyph map and widths, and writes a subset holding only given glyphs.</summary>
        Private Class TrueType
            Private ReadOnly _data As Byte()
            Private ReadOnly _tables As New Dictionary(Of String, Integer())
            Private ReadOnly _glyphs As New Dictionary(Of Char, Integer)
            Public ReadOnly UnitsPerEm As Integer
            Private ReadOnly _numGlyphs, _numMetrics As Integer
            Private ReadOnly _longLoca As Boolean

            Public Sub New(data As Byte())
                _data = data
                For i As Integer = 0 To U16(4) - 1
                    _tables(Encoding.ASCII.GetString(data, 12 + 16 * i, 4)) = {CInt(U32(20 + 16 * i)), CInt(U32(24 + 16 * i))}
                Next
                UnitsPerEm = U16(Tbl("head") + 18)
                _longLoca = U16(Tbl("head") + 50) = 1
                _numGlyphs = U16(Tbl("maxp") + 4)
                _numMetrics = U16(Tbl("hhea") + 34)
                ' cmap: the Unicode BMP subtable (platform 3, encoding 1, format 4)
                Dim cmap As Integer = Tbl("cmap")
                For i As Integer = 0 To U16(cmap + 2) - 1
                    Dim sub4 As Integer = cmap + CInt(U32(cmap + 8 + 8 * i))
                    If U16(cmap + 4 + 8 * i) <> 3 OrElse U16(cmap + 6 + 8 * i) <> 1 OrElse U16(sub4) <> 4 Then Continue For
                    Dim segs As Integer = U16(sub4 + 6) \ 2
                    For s As Integer = 0 To segs - 1
                        Dim endCode = U16(sub4 + 14 + 2 * s), startCode = U16(sub4 + 16 + 2 * segs + 2 * s)
                        Dim delta = U16(sub4 + 16 + 4 * segs + 2 * s), rangePos = sub4 + 16 + 6 * segs + 2 * s
                        Dim range = U16(rangePos)
                        For c As Integer = startCode To Math.Min(endCode, &HFFFE)
                            Dim g As Integer = If(range = 0, c, U16(rangePos + range + 2 * (c - startCode)))
                            If range <> 0 AndAlso g = 0 Then Continue For
                            _glyphs(ChrW(c)) = (g + delta) And &HFFFF
                        Next
                    Next
                    Exit For
                Next
            End Sub

            Private Function Tbl(tag As String) As Integer
                Return _tables(tag)(0)
            End Function

            Private Function U16(p As Integer) As Integer
                Return (CInt(_data(p)) << 8) Or _data(p + 1)
            End Function

            Private Function U32(p As Integer) As UInteger
                Return (CUInt(U16(p)) << 16) Or CUInt(U16(p + 2))
            End Function

            Public Function Glyph(ch As Char) As Integer
                Dim g As Integer = 0
                _glyphs.TryGetValue(ch, g)
                Return g
            End Function

            Public Function Advance(g As Integer) As Integer
                Return U16(Tbl("hmtx") + 4 * Math.Min(g, _numMetrics - 1))
            End Function

            Private Function GlyphRange(g As Integer) As Integer()
                Dim loca As Integer = Tbl("loca")
                Dim a, b As Integer
                If _longLoca Then a = CInt(U32(loca + 4 * g)) : b = CInt(U32(loca + 4 * g + 4)) Else a = U16(loca + 2 * g) * 2 : b = U16(loca + 2 * g + 2) * 2
                Return {Tbl("glyf") + a, b - a}
            End Function

            ''' <summary>The font with every glyph but the given ones (and the parts of composite ones) emptied.</summary>
            Public Function Subset(glyphs As IEnumerable(Of Integer)) As Byte()
                Dim keep As New HashSet(Of Integer)(glyphs)
                Dim todo As New Stack(Of Integer)(keep)
                While todo.Count > 0
                    Dim r = GlyphRange(todo.Pop())
                    If r(1) = 0 OrElse U16(r(0)) < &H8000 Then Continue While
                    Dim p As Integer = r(0) + 10, flags As Integer
                    Do
                        flags = U16(p)
                        If keep.Add(U16(p + 2)) Then todo.Push(U16(p + 2))
                        p += 4 + If((flags And 1) <> 0, 4, 2) + If((flags And 8) <> 0, 2, If((flags And &H40) <> 0, 4, If((flags And &H80) <> 0, 8, 0)))
                    Loop While (flags And &H20) <> 0
                End While
                Dim glyf As New MemoryStream(), loca As New MemoryStream()
                For g As Integer = 0 To _numGlyphs
                    loca.Write(BE(CUInt(glyf.Length)), 0, 4)
                    If g = _numGlyphs OrElse Not keep.Contains(g) Then Continue For
                    Dim r = GlyphRange(g)
                    glyf.Write(_data, r(0), r(1))
                    While glyf.Length Mod 4 <> 0 : glyf.WriteByte(0) : End While
                Next
                Dim tables As New SortedDictionary(Of String, Byte())(StringComparer.Ordinal)
                For Each tag In {"cvt ", "fpgm", "prep", "hhea", "hmtx", "maxp", "head"}
                    If Not _tables.ContainsKey(tag) Then Continue For
                    Dim bytes(_tables(tag)(1) - 1) As Byte
                    Array.Copy(_data, Tbl(tag), bytes, 0, bytes.Length)
                    tables(tag) = bytes
                Next
                tables("head")(50) = 0 : tables("head")(51) = 1
                Array.Clear(tables("head"), 8, 4)
                tables("glyf") = glyf.ToArray()
                tables("loca") = loca.ToArray()
                Dim out As New MemoryStream()
                Dim pow As Integer = 1, log As Integer = 0
                While pow * 2 <= tables.Count : pow *= 2 : log += 1 : End While
                For Each v In {&H10000UI, CUInt(tables.Count << 16 Or pow * 16), CUInt(log << 16 Or (tables.Count - pow) * 16)}
                    out.Write(BE(v), 0, 4)
                Next
                Dim offset As Integer = 12 + 16 * tables.Count
                For Each t In tables
                    Dim sum As UInteger = 0
                    For i As Integer = 0 To t.Value.Length - 1 Step 4
                        Dim word As UInteger = 0
                        For j As Integer = 0 To 3
                            word = (word << 8) Or If(i + j < t.Value.Length, t.Value(i + j), 0UI)
                        Next
                        sum = CUInt((CULng(sum) + word) And &HFFFFFFFFUL)
                    Next
                    out.Write(Encoding.ASCII.GetBytes(t.Key), 0, 4)
                    For Each v In {sum, CUInt(offset), CUInt(t.Value.Length)}
                        out.Write(BE(v), 0, 4)
                    Next
                    offset += (t.Value.Length + 3) And Not 3
                Next
                For Each t In tables
                    out.Write(t.Value, 0, t.Value.Length)
                    While out.Length Mod 4 <> 0 : out.WriteByte(0) : End While
                Next
                Return out.ToArray()
            End Function

            Private Shared Function BE(v As UInteger) As Byte()
                Return {CByte(v >> 24), CByte((v >> 16) And &HFFUI), CByte((v >> 8) And &HFFUI), CByte(v And &HFFUI)}
            End Function
        End Class
    End Class

End Namespace
