' Stand-in for the Crystal Reports runtime (CrystalDecisions.CrystalReports.Engine, .Shared and .ReportSource),
' a Windows-only renderer that no registry serves. Compiled into TorneLix.TS under Namespace Global.CrystalDecisions.
' A report class loads its embedded .rpt, which here is a plain text layout (see rptTorikomiError.rpt): header
' objects placed at Left/Top (points) whose text may name parameters as {?Name}, and the columns of one table.
' ExportToDisk lays the rows of the data source and the parameter values out on pages and writes them as a PDF
' (PdfWriter.vb); PrintToPrinter draws the same pages through System.Drawing.Printing. Only the members the
' program calls.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.CrystalDecisions.[Shared]

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

    Public Enum PaperSize
        PaperA4 = 9
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Interface IParameterField
        ReadOnly Property ParameterFieldName As String
    End Interface

    ''' <summary>
    ''' An empty class in this stub, whereas the Crystal Reports ExportOptions carries the export
    ''' format, destination and format options.
    ''' </summary>
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class Section
        Public Property Name As String
    End Class

    Public Class ObjectFormat
        Public Property EnableSuppress As Boolean
    End Class

    ''' <summary>A header object: its text (literal or with {?Parameter} references) drawn at Left/Top in points.</summary>
    Public Class ReportObject
        Public Property Name As String
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property FontSize As Single = 9
        Public Property Text As String
        Public ReadOnly Property ObjectFormat As New ObjectFormat
    End Class

    Public Class ParameterFieldDefinition
        Implements CrystalDecisions.Shared.IParameterField
        Public Property Name As String
        Public ReadOnly Property ParameterFieldName As String Implements CrystalDecisions.Shared.IParameterField.ParameterFieldName
            Get
                Return Name
            End Get
        End Property
        Public Property Value As Object
    End Class

    ''' <summary>A table column: its width in points, its heading (may name parameters) and the field it shows.</summary>
    Public Class ReportColumn
        Public Property Width As Integer
        Public Property Heading As String
        Public Property Field As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
        Public ReadOnly Property ReportObjects As New Dictionary(Of String, ReportObject)
        Public ReadOnly Property Columns As New List(Of ReportColumn)
        Public Property TableTop As Integer = 100
        Public Property FooterText As String = ""
        ''' <summary>A row whose value in this field is "1" starts a new page.</summary>
        Public Property NewPageField As String = ""
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New List(Of ParameterFieldDefinition)
    End Class

    Public Class PrintOptions
        Public Property PaperSize As CrystalDecisions.Shared.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
        Public Property PaperOrientation As CrystalDecisions.Shared.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
    End Class

    Public Class ReportDocument
        Inherits Component

        Private _definition As ReportDefinition
        Private _data As DataDefinition
        Private _rows As DataTable

        Public ReadOnly Property PrintOptions As New PrintOptions

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                EnsureLoaded()
                Return _definition
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                EnsureLoaded()
                Return _data
            End Get
        End Property

        ''' <summary>The embedded layout this report loads (overridden by the report classes).</summary>
        Public Overridable Property FullResourceName As String

        Private Sub EnsureLoaded()
            If _definition IsNot Nothing Then Return
            Dim stream As Stream = Me.GetType().Assembly.GetManifestResourceStream(FullResourceName)
            If stream Is Nothing Then Throw New LoadSaveReportException("Load report failed: " & FullResourceName)
            Dim def As New ReportDefinition, data As New DataDefinition
            Using reader As New StreamReader(stream, System.Text.Encoding.UTF8)
                Dim line As String = reader.ReadLine()
                While line IsNot Nothing
                    Dim f() As String = line.Split(ControlChars.Tab)
                    Select Case f(0)
                        Case "Section" : def.Sections.Add(New Section With {.Name = f(1)})
                        Case "Parameter" : data.ParameterFields.Add(New ParameterFieldDefinition With {.Name = f(1)})
                        Case "Object" : def.ReportObjects.Add(f(1), New ReportObject With {.Name = f(1), .Left = CInt(f(2)), .Top = CInt(f(3)), .FontSize = CSng(f(4)), .Text = f(5)})
                        Case "Table" : def.TableTop = CInt(f(1))
                        Case "Column" : def.Columns.Add(New ReportColumn With {.Width = CInt(f(1)), .Heading = f(2).Replace("\n", vbLf), .Field = f(3)})
                        Case "Footer" : def.FooterText = f(1)
                        Case "NewPage" : def.NewPageField = f(1)
                    End Select
                    line = reader.ReadLine()
                End While
            End Using
            _definition = def
            _data = data
        End Sub

        ''' <summary>Takes the report's rows from a DataSet (its first table), a DataTable or a DataView (in the view's order).</summary>
        Public Sub SetDataSource(dataSource As Object)
            EnsureLoaded()
            If TypeOf dataSource Is DataSet Then
                _rows = DirectCast(dataSource, DataSet).Tables(0)
            ElseIf TypeOf dataSource Is DataView Then
                _rows = DirectCast(dataSource, DataView).ToTable()
            ElseIf TypeOf dataSource Is DataTable Then
                _rows = DirectCast(dataSource, DataTable)
            Else
                ' Any other source, such as an IDataReader or an IEnumerable of objects, throws
                ' here, unlike Crystal Reports, whose SetDataSource has overloads that accept
                ' those.
                Throw New DataSourceException("Unsupported data source: " & If(dataSource Is Nothing, "Nothing", dataSource.GetType().Name))
            End If
        End Sub

        Public Sub SetParameterValue(name As String, val As Object)
            Dim field As ParameterFieldDefinition = DataDefinition.ParameterFields.Find(Function(p) p.Name = name)
            If field Is Nothing Then Throw New ArgumentException("Invalid parameter field name: " & name)
            field.Value = val
        End Sub

        Public Sub ExportToDisk(formatType As CrystalDecisions.Shared.ExportFormatType, fileName As String)
            ' The format argument is ignored and the file is always written as a PDF, unlike
            ' Crystal Reports, whose ExportToDisk writes the format that the ExportFormatType
            ' names.
            Dim pages = Layout()
            File.WriteAllBytes(fileName, PdfWriter.Write(pages, PageSize()))
        End Sub

        ''' <summary>Prints the laid-out pages on the default printer (startPageN/endPageN 0: all pages).</summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Dim pages = Layout()
            Dim first As Integer = If(startPageN > 0, startPageN - 1, 0)
            Dim last As Integer = If(endPageN > 0, Math.Min(endPageN, pages.Count), pages.Count) - 1
            Dim index As Integer = first
            ' Printing goes to the default printer, since this PrintOptions has no printer name,
            ' unlike Crystal Reports, where PrintOptions.PrinterName selects the printer.
            Using doc As New PrintDocument()
                doc.PrintController = New StandardPrintController()
                doc.PrinterSettings.Copies = CShort(nCopies)
                doc.PrinterSettings.Collate = collated
                doc.DefaultPageSettings.Landscape = (PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape)
                ' A4 is picked whenever the printer offers it, whatever PrintOptions.PaperSize
                ' holds, unlike Crystal Reports, which applies the PaperSize option.
                For Each size As Printing.PaperSize In doc.PrinterSettings.PaperSizes
                    If size.Kind = PaperKind.A4 Then doc.DefaultPageSettings.PaperSize = size
                Next
                AddHandler doc.PrintPage,
                    Sub(sender, e)
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
                        For Each item In pages(index)
                            If item.Text Is Nothing Then
                                e.Graphics.DrawLine(Pens.Black, item.X, item.Y, item.X2, item.Y2)
                            Else
                                Using font As New Font(PdfWriter.FontFamilyName, item.Size, GraphicsUnit.Point)
                                    e.Graphics.DrawString(item.Text, font, Brushes.Black, item.X, item.Y, StringFormat.GenericTypographic)
                                End Using
                            End If
                        Next
                        index += 1
                        e.HasMorePages = index <= last
                    End Sub
                doc.Print()
            End Using
        End Sub

        ''' <summary>
        ''' Only the data source rows are dropped here, and the loaded layout and parameter values
        ''' stay in place, unlike Crystal Reports, where Close releases the report document.
        ''' </summary>
        Public Sub Close()
            _rows = Nothing
        End Sub

        Private Function PageSize() As SizeF
            Return If(PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape, New SizeF(842, 595), New SizeF(595, 842))
        End Function

        ''' <summary>Replaces {?Name} with the parameter's value (empty where none was set).</summary>
        Private Function Fill(text As String) As String
            Return Regex.Replace(text, "\{\?(\w+)\}",
                Function(m)
                    Dim p = _data.ParameterFields.Find(Function(x) x.Name = m.Groups(1).Value)
                    Return If(p Is Nothing OrElse p.Value Is Nothing, "", p.Value.ToString())
                End Function).Replace(vbCrLf, vbLf)
        End Function

        ''' <summary>Lays the header objects, the column headings, the rows and the footer out on pages.</summary>
        Private Function Layout() As List(Of List(Of PdfWriter.Item))
            EnsureLoaded()
            Const margin As Single = 28, size As Single = 8, lineHeight As Single = 10
            Dim page As SizeF = PageSize()
            Dim pages As New List(Of List(Of PdfWriter.Item))
            Dim footer() As String = Fill(_definition.FooterText).Split(ControlChars.Lf)
            Dim bottom As Single = page.Height - margin - If(footer(0) = "", 0, footer.Length * lineHeight + 4)
            Dim current As List(Of PdfWriter.Item) = Nothing
            Dim y As Single
            Dim rowsOnPage As Integer = 0
            Dim newPage =
                Sub()
                    current = New List(Of PdfWriter.Item)
                    pages.Add(current)
                    For Each obj In _definition.ReportObjects.Values
                        If obj.ObjectFormat.EnableSuppress Then Continue For
                        Dim lines() As String = Fill(obj.Text).Split(ControlChars.Lf)
                        For i As Integer = 0 To lines.Length - 1
                            current.Add(New PdfWriter.Item With {.X = obj.Left, .Y = obj.Top + i * obj.FontSize * 1.2F, .Size = obj.FontSize, .Text = lines(i)})
                        Next
                    Next
                    If footer(0) <> "" Then
                        For i As Integer = 0 To footer.Length - 1
                            current.Add(New PdfWriter.Item With {.X = margin, .Y = bottom + 4 + i * lineHeight, .Size = size, .Text = footer(i)})
                        Next
                    End If
                    current.Add(New PdfWriter.Item With {.X = page.Width - margin - 40, .Y = page.Height - margin + 6, .Size = size, .Text = pages.Count.ToString() & " ページ"})
                    y = _definition.TableTop
                    y = AddRow(current, y, margin, size, lineHeight, Function(c) Fill(c.Heading))
                    rowsOnPage = 0
                End Sub
            newPage()
            If _rows IsNot Nothing Then
                For Each row As DataRow In _rows.Rows
                    Dim cells = Function(c As ReportColumn) If(_rows.Columns.Contains(c.Field), row(c.Field).ToString(), "")
                    Dim height As Single = RowHeight(cells, size, lineHeight)
                    Dim breakHere As Boolean = _definition.NewPageField <> "" AndAlso _rows.Columns.Contains(_definition.NewPageField) AndAlso row(_definition.NewPageField).ToString() = "1"
                    If rowsOnPage > 0 AndAlso (breakHere OrElse y + height > bottom) Then newPage()
                    y = AddRow(current, y, margin, size, lineHeight, cells)
                    rowsOnPage += 1
                Next
            End If
            Return pages
        End Function

        ''' <summary>Wraps a cell's text to its column width.</summary>
        Private Shared Function Wrap(text As String, width As Single, size As Single) As List(Of String)
            Dim lines As New List(Of String)
            For Each part In text.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
                Dim start As Integer = 0
                Do
                    Dim n As Integer = 0
                    While start + n < part.Length AndAlso PdfWriter.TextWidth(part.Substring(start, n + 1), size) <= width - 4
                        n += 1
                    End While
                    n = Math.Max(n, Math.Min(1, part.Length - start))
                    lines.Add(part.Substring(start, n))
                    start += n
                Loop While start < part.Length
            Next
            Return lines
        End Function

        Private Function RowHeight(cells As Func(Of ReportColumn, String), size As Single, lineHeight As Single) As Single
            Dim lines As Integer = 1
            For Each c In _definition.Columns
                lines = Math.Max(lines, Wrap(cells(c), c.Width, size).Count)
            Next
            Return lines * lineHeight + 4
        End Function

        ''' <summary>Draws one table row (the headings or a data row) at y and returns the y below it.</summary>
        Private Function AddRow(items As List(Of PdfWriter.Item), y As Single, x As Single, size As Single, lineHeight As Single, cells As Func(Of ReportColumn, String)) As Single
            Dim height As Single = RowHeight(cells, size, lineHeight)
            Dim left As Single = x
            For Each c In _definition.Columns
                Dim lines = Wrap(cells(c), c.Width, size)
                For i As Integer = 0 To lines.Count - 1
                    items.Add(New PdfWriter.Item With {.X = left + 2, .Y = y + 2 + i * lineHeight, .Size = size, .Text = lines(i)})
                Next
                left += c.Width
            Next
            items.Add(New PdfWriter.Item With {.X = x, .Y = y + height, .X2 = left, .Y2 = y + height})
            Return y + height
        End Function
    End Class

    ''' <summary>Base of the report classes, which name their embedded layout.</summary>
    Public Class ReportClass
        Inherits ReportDocument
        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
    End Class

    Public Class LoadSaveReportException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class DataSourceException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
