' Stand-in for Excel's ExportAsFixedFormat(xlTypePDF): lays the sheets' used cells out on A4 pages as Excel prints
' them (column widths, row heights, merged cells, fonts, fills, alignment, borders; no gridlines) and writes the PDF
' with PDFsharp 6.2.4. Fonts come from the machine (DejaVu Sans or Liberation Sans on Linux, Arial on Windows).
Imports System.IO
Imports System.Runtime.InteropServices
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace Global.Microsoft.Office.Interop.Excel

    Friend Module PdfExport
        ''' <summary>
        ''' Every page is A4 with Excel's normal margins, whatever the sheet's PageSetup says; Excel
        ''' takes paper size, margins, headers and footers from PageSetup.
        ''' </summary>
        Private Const PortraitW As Double = 595, PortraitH As Double = 842
        Private Const MarginX As Double = 50.4, MarginY As Double = 54

        Friend Sub Export(sheets As List(Of ExcelWorksheet), type As XlFixedFormatType, filename As Object, bookName As String,
                          fromPage As Object, toPage As Object, openAfter As Object)
            ' XPS export throws here with Excel's generic error code, whereas Excel writes an XPS
            ' file for xlTypeXPS.
            If type <> XlFixedFormatType.xlTypePDF Then Throw New COMException("Only PDF is written by this Excel stand-in.", &H800A03EC)
            Dim target As String
            If TypeOf filename Is String AndAlso CStr(filename) <> "" Then
                target = CStr(filename)
            Else
                target = Path.ChangeExtension(bookName, Nothing)
            End If
            If Not target.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) Then target &= ".pdf"
            target = Path.GetFullPath(target)
            If Not Directory.Exists(Path.GetDirectoryName(target)) Then
                Throw New COMException("Document not saved. The folder of '" & target & "' does not exist.", &H800A03EC)
            End If
            FontFiles.Register()
            Try
                For Each ws In sheets
                    ws.Calculate()
                Next
            Catch ex As OfficeOpenXml.FormulaParsing.Exceptions.CircularReferenceException
            End Try
            Using doc As New PdfDocument()
                Dim pages As New List(Of PageDraw)
                For Each ws In sheets
                    pages.AddRange(Layout(ws))
                Next
                If pages.Count = 0 Then Throw New COMException("Document not saved. There is nothing to print.", &H800A03EC)
                Dim first = If(IsNumber(fromPage), Math.Max(1, CInt(fromPage)), 1)
                Dim last = If(IsNumber(toPage), Math.Min(pages.Count, CInt(toPage)), pages.Count)
                If first > last Then Throw New COMException("Document not saved. No page lies between From and To.", &H800A03EC)
                For i = first To last
                    pages(i - 1).Draw(doc)
                Next
                doc.Save(target)
            End Using
            If TypeOf openAfter Is Boolean AndAlso CBool(openAfter) Then Application.ShowFile(target)
        End Sub

        Private Function IsNumber(v As Object) As Boolean
            Return v IsNot Nothing AndAlso Not TypeOf v Is System.Reflection.Missing AndAlso IsNumeric(v)
        End Function

        ''' <summary>Column width in Excel's characters to points (7 px a character plus 5 px padding, at 96 dpi).</summary>
        Private Function WidthPt(chars As Double) As Double
            ' The 7 px character width is fixed here, while Excel derives it from the workbook's
            ' default font.
            Return Math.Truncate(chars * 7 + 5) * 0.75
        End Function

        Private Class PageDraw
            Public Ws As ExcelWorksheet
            Public Rows As List(Of Integer)
            Public Cols As List(Of Integer)
            Public Widths As Dictionary(Of Integer, Double)
            Public Heights As Dictionary(Of Integer, Double)
            Public Landscape As Boolean
            Public Scale As Double
            Public Merges As List(Of ExcelAddress)

            Public Sub Draw(doc As PdfDocument)
                Dim page = doc.AddPage()
                page.Size = PdfSharp.PageSize.A4
                If Landscape Then page.Orientation = PdfSharp.PageOrientation.Landscape
                Using g = XGraphics.FromPdfPage(page)
                    g.TranslateTransform(MarginX, MarginY)
                    g.ScaleTransform(Scale, Scale)
                    Dim ys As New Dictionary(Of Integer, Double), y = 0.0
                    For Each r In Rows
                        ys(r) = y : y += Heights(r)
                    Next
                    Dim xs As New Dictionary(Of Integer, Double), x = 0.0
                    For Each c In Cols
                        xs(c) = x : x += Widths(c)
                    Next
                    For Each r In Rows
                        For Each c In Cols
                            Dim m = Merges.FirstOrDefault(Function(a) a.Start.Row <= r AndAlso a.End.Row >= r AndAlso a.Start.Column <= c AndAlso a.End.Column >= c)
                            Dim w = Widths(c), h = Heights(r)
                            If m IsNot Nothing Then
                                If m.Start.Column <> c OrElse (m.Start.Row <> r AndAlso r <> Rows(0)) Then Continue For
                                w = Cols.Where(Function(k) k >= m.Start.Column AndAlso k <= m.End.Column).Sum(Function(k) Widths(k))
                                h = Rows.Where(Function(k) k >= r AndAlso k <= m.End.Row).Sum(Function(k) Heights(k))
                            End If
                            If w <= 0 OrElse h <= 0 Then Continue For
                            DrawCell(g, Ws.Cells(If(m Is Nothing, r, m.Start.Row), c), New XRect(xs(c), ys(r), w, h), r, c, xs, m)
                        Next
                    Next
                End Using
            End Sub

            Private Sub DrawCell(g As XGraphics, cell As ExcelRange, rect As XRect, r As Integer, c As Integer, xs As Dictionary(Of Integer, Double), m As ExcelAddress)
                Dim st = cell.Style
                ' Any pattern fill is painted as a solid block of its background colour, so the
                ' hatched or dotted patterns that Excel prints come out flat.
                If st.Fill.PatternType <> ExcelFillStyle.None Then
                    Dim fc = ToXColor(st.Fill.BackgroundColor.Rgb)
                    If fc.HasValue Then g.DrawRectangle(New XSolidBrush(fc.Value), rect)
                End If
                Dim text = cell.Text
                If Not String.IsNullOrEmpty(text) Then
                    Dim f = st.Font
                    Dim fs As XFontStyleEx = XFontStyleEx.Regular
                    If f.Bold Then fs = fs Or XFontStyleEx.Bold
                    If f.Italic Then fs = fs Or XFontStyleEx.Italic
                    If f.UnderLine Then fs = fs Or XFontStyleEx.Underline
                    Dim font = New XFont(If(String.IsNullOrEmpty(f.Name), "Calibri", f.Name), If(f.Size > 0, f.Size, 11), fs)
                    Dim brush = New XSolidBrush(If(ToXColor(f.Color.Rgb), XColors.Black))
                    Dim numeric = cell.Value IsNot Nothing AndAlso IsNumeric(cell.Value) AndAlso Not TypeOf cell.Value Is String
                    Dim align = st.HorizontalAlignment
                    If align = ExcelHorizontalAlignment.General Then align = If(numeric, ExcelHorizontalAlignment.Right, ExcelHorizontalAlignment.Left)
                    Dim lines As New List(Of String)
                    Dim box = rect
                    If st.WrapText Then
                        lines.AddRange(Wrap(g, text, font, rect.Width - 4))
                    Else
                        lines.Add(text)
                        ' Text that is wider than its cell runs on into the empty cells to its right, as Excel prints it
                        If m Is Nothing AndAlso align = ExcelHorizontalAlignment.Left Then
                            Dim need = g.MeasureString(text, font).Width + 4, cc = c + 1
                            While box.Width < need AndAlso Widths.ContainsKey(cc) AndAlso Ws.Cells(r, cc).Value Is Nothing
                                box.Width += Widths(cc) : cc += 1
                            End While
                        End If
                    End If
                    Dim lh = font.GetHeight()
                    Dim total = lh * lines.Count
                    Dim top As Double
                    Select Case st.VerticalAlignment
                        Case ExcelVerticalAlignment.Top : top = box.Y + 1
                        Case ExcelVerticalAlignment.Center : top = box.Y + (box.Height - total) / 2
                        Case Else : top = box.Bottom - total - 1
                    End Select
                    Dim state = g.Save()
                    g.IntersectClip(box)
                    For i = 0 To lines.Count - 1
                        Dim lr = New XRect(box.X + 2, top + i * lh, box.Width - 4, lh)
                        Dim fmt As XStringFormat
                        Select Case align
                            ' CenterContinuous centres only within the cell itself, unlike Excel,
                            ' which centres across the empty cells to its right.
                            Case ExcelHorizontalAlignment.Center, ExcelHorizontalAlignment.CenterContinuous : fmt = XStringFormats.TopCenter
                            Case ExcelHorizontalAlignment.Right : fmt = XStringFormats.TopRight
                            ' Justify, Fill and Distributed alignment fall back to left alignment
                            ' here, whereas Excel justifies, repeats or spreads the text.
                            Case Else : fmt = XStringFormats.TopLeft
                        End Select
                        g.DrawString(lines(i), font, brush, lr, fmt)
                    Next
                    g.Restore(state)
                End If
                Dim b = st.Border
                DrawEdge(g, b.Top, rect.TopLeft, rect.TopRight)
                DrawEdge(g, b.Bottom, rect.BottomLeft, rect.BottomRight)
                DrawEdge(g, b.Left, rect.TopLeft, rect.BottomLeft)
                DrawEdge(g, b.Right, rect.TopRight, rect.BottomRight)
            End Sub

            Private Shared Sub DrawEdge(g As XGraphics, item As ExcelBorderItem, p1 As XPoint, p2 As XPoint)
                If item.Style = ExcelBorderStyle.None Then Return
                Dim w As Double
                Select Case item.Style
                    Case ExcelBorderStyle.Hair : w = 0.25
                    Case ExcelBorderStyle.Medium, ExcelBorderStyle.MediumDashed, ExcelBorderStyle.MediumDashDot, ExcelBorderStyle.MediumDashDotDot : w = 1
                    ' A double border is drawn as one thicker line, where Excel prints two thin
                    ' parallel lines.
                    Case ExcelBorderStyle.Thick, ExcelBorderStyle.Double : w = 1.5
                    Case Else : w = 0.5
                End Select
                Dim pen = New XPen(If(ToXColor(item.Color.Rgb), XColors.Black), w)
                Select Case item.Style
                    Case ExcelBorderStyle.Dashed, ExcelBorderStyle.MediumDashed : pen.DashStyle = XDashStyle.Dash
                    Case ExcelBorderStyle.Dotted : pen.DashStyle = XDashStyle.Dot
                    Case ExcelBorderStyle.DashDot, ExcelBorderStyle.MediumDashDot : pen.DashStyle = XDashStyle.DashDot
                    Case ExcelBorderStyle.DashDotDot, ExcelBorderStyle.MediumDashDotDot : pen.DashStyle = XDashStyle.DashDotDot
                End Select
                g.DrawLine(pen, p1, p2)
            End Sub
        End Class

        Private Function Wrap(g As XGraphics, text As String, font As XFont, width As Double) As List(Of String)
            Dim lines As New List(Of String)
            For Each para In text.Replace(vbCrLf, vbLf).Split(ChrW(10))
                Dim line = ""
                For Each word In para.Split(" "c)
                    Dim tryLine = If(line = "", word, line & " " & word)
                    If line <> "" AndAlso g.MeasureString(tryLine, font).Width > width Then
                        lines.Add(line)
                        line = word
                    Else
                        line = tryLine
                    End If
                Next
                lines.Add(line)
            Next
            Return lines
        End Function

        Private Function ToXColor(argb As String) As XColor?
            ' Only explicit RGB colours count: a theme colour leaves Rgb empty, so such text
            ' prints black and such fills are skipped, unlike Excel.
            If String.IsNullOrEmpty(argb) OrElse argb.Length < 6 Then Return Nothing
            Dim n = Convert.ToUInt32(argb, 16)
            If argb.Length = 6 Then n = n Or &HFF000000UI
            If (n >> 24) = 0 Then Return Nothing
            Return XColor.FromArgb(CInt((n >> 16) And &HFF), CInt((n >> 8) And &HFF), CInt(n And &HFF))
        End Function

        ''' <summary>Splits a sheet's used range into pages: portrait A4 when the columns fit, else landscape, scaled down to the page width if still too wide.</summary>
        Private Function Layout(ws As ExcelWorksheet) As List(Of PageDraw)
            Dim pages As New List(Of PageDraw)
            ' Only the used range is printed; a PrintArea set on the sheet, which Excel prints
            ' instead, is ignored, as are print titles and gridline settings.
            Dim d = ws.Dimension
            If d Is Nothing Then Return pages
            Dim widths As New Dictionary(Of Integer, Double), heights As New Dictionary(Of Integer, Double)
            Dim cols As New List(Of Integer)
            For c = d.Start.Column To d.End.Column
                Dim col = ws.Column(c)
                widths(c) = If(col.Hidden, 0, WidthPt(col.Width))
                cols.Add(c)
            Next
            Dim merges = ws.MergedCells.Where(Function(a) a IsNot Nothing).Select(Function(a) New ExcelAddress(a)).ToList()
            Using measure = XGraphics.CreateMeasureContext(New XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards)
                For r = d.Start.Row To d.End.Row
                    Dim row = ws.Row(r)
                    Dim h = If(row.Hidden, 0, row.Height)
                    If Not row.Hidden AndAlso Not row.CustomHeight Then
                        For c = d.Start.Column To d.End.Column
                            Dim cell = ws.Cells(r, c)
                            If cell.Value Is Nothing Then Continue For
                            Dim f = cell.Style.Font
                            Dim fsize = If(f.Size > 0, f.Size, 11)
                            Dim lines = 1
                            If cell.Style.WrapText AndAlso widths(c) > 0 Then
                                Dim font = New XFont(If(String.IsNullOrEmpty(f.Name), "Calibri", f.Name), fsize, If(f.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
                                lines = Wrap(measure, cell.Text, font, widths(c) - 4).Count
                            End If
                            h = Math.Max(h, lines * fsize * 1.25 + 3)
                        Next
                    End If
                    heights(r) = h
                Next
            End Using
            Dim total = widths.Values.Sum()
            ' Orientation and scale are chosen here from the column widths, whereas Excel keeps
            ' the PageSetup orientation and zoom and carries extra columns onto further pages.
            Dim landscape = total > PortraitW - 2 * MarginX
            Dim availW = If(landscape, PortraitH, PortraitW) - 2 * MarginX
            Dim availH = If(landscape, PortraitW, PortraitH) - 2 * MarginY
            Dim scale = If(total > availW, availW / total, 1.0)
            Dim current As New List(Of Integer), used = 0.0
            For r = d.Start.Row To d.End.Row
                Dim h = heights(r) * scale
                ' Pages break only where the next row would overflow; manual page breaks that
                ' Excel honours are not read.
                If current.Count > 0 AndAlso used + h > availH Then
                    pages.Add(New PageDraw With {.Ws = ws, .Rows = current, .Cols = cols, .Widths = widths, .Heights = heights, .Landscape = landscape, .Scale = scale, .Merges = merges})
                    current = New List(Of Integer) : used = 0
                End If
                current.Add(r) : used += h
            Next
            If current.Count > 0 Then pages.Add(New PageDraw With {.Ws = ws, .Rows = current, .Cols = cols, .Widths = widths, .Heights = heights, .Landscape = landscape, .Scale = scale, .Merges = merges})
            Return pages
        End Function
    End Module

    ''' <summary>Gives PDFsharp the machine's fonts: every family is drawn with one sans-serif face in its four styles.</summary>
    Friend Class FontFiles
        Implements IFontResolver

        Private Shared registered As Boolean
        Private Shared ReadOnly faces As New Dictionary(Of String, String)

        Friend Shared Sub Register()
            SyncLock faces
                If registered Then Return
                registered = True
                Dim sets = {
                    ({"DejaVuSans.ttf", "DejaVuSans-Bold.ttf", "DejaVuSans-Oblique.ttf", "DejaVuSans-BoldOblique.ttf"}),
                    ({"LiberationSans-Regular.ttf", "LiberationSans-Bold.ttf", "LiberationSans-Italic.ttf", "LiberationSans-BoldItalic.ttf"}),
                    ({"arial.ttf", "arialbd.ttf", "ariali.ttf", "arialbi.ttf"})}
                Dim dirs = {"/usr/share/fonts", "/usr/local/share/fonts", Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}.
                    Where(Function(p) p <> "" AndAlso Directory.Exists(p)).ToList()
                For Each names In sets
                    Dim found = names.Select(Function(n) dirs.SelectMany(Function(dd) Directory.EnumerateFiles(dd, n, SearchOption.AllDirectories)).FirstOrDefault()).ToArray()
                    If found(0) IsNot Nothing Then
                        faces("R") = found(0)
                        faces("B") = If(found(1), found(0))
                        faces("I") = If(found(2), found(0))
                        faces("BI") = If(found(3), faces("B"))
                        Exit For
                    End If
                Next
                If faces.Count = 0 Then Return
                ' Another stand-in's resolver, set first, serves every family with the same faces (PDFsharp refuses a second one once used).
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontFiles()
            End SyncLock
        End Sub

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Every family gets the same face, so a serif or monospaced cell font prints in
            ' sans-serif, whereas Excel uses the cell's own font.
            Return New FontResolverInfo(If(bold, "B", "") & If(italic, "I", If(bold, "", "R")))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(faces(faceName))
        End Function
    End Class

End Namespace
