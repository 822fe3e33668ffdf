' Builds a GST R1 draft report from the rows of the DGV grid and either previews it, prints it, or
' exports it through ReportExport. Report prepares a PrintDocument, sets the shared paging fields
' RowPerPage, TotalPage, curRow and curPage, and wires Print_GSTR1Draft as its page handler. The
' printing system then calls that handler once per page. Each call draws the company header and
' column titles, and then up to RowPerPage grid rows starting at curRow. It advances curRow and
' curPage between pages and resets both after the last page, so the next preview or print starts
' again from row zero.
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

#Region "Events"
    Private Sub LblExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblExcel.Click
        ' The form stays disabled while the export runs, so no other button can start a second
        ' report. The wait overlay is aligned to the wait form and refreshed before the export
        ' starts, so it is painted before the UI thread blocks.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        pleasewaitform.lblMsg2.Text = "Exporting to CSV/Excel"

        ' The export runs on the UI thread. Only after it returns are the wait windows closed and
        ' the form re-enabled.
        Call ReportExport("excel")
        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        DGV.Focus()

    End Sub

    Private Sub LblView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblView.Click
        Call Report("view")
    End Sub

    Private Sub LblPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblPrint.Click
        Call Report("print")
    End Sub
#End Region

#Region "Report"
    Public Sub Report(ByVal pp As String)
        Dim printdoc As New Printing.PrintDocument
        ' The document name joins the company name with its special characters replaced, plus the
        ' year and period labels. It is the name the spooler or preview shows for this job.
        printdoc.DocumentName = "GST_R1_" & Trim(ReplaceSpecialChar(compname)) & "_" & LblYear.Text & "_" & LblPeriod.Text

        RowPerPage = 20

        AddHandler printdoc.PrintPage, AddressOf Print_GSTR1Draft

        ' Page count is taken from one less than the grid row count. With 45 rows, 44/20 gives
        ' 2.2. If TotalPage holds a whole number, that is 2, and the next line sees 2*20 = 40 < 44
        ' and raises it to 3. With 41 rows, 40/20 = 2 exactly and no page is added.
        TotalPage = (DGV.Rows.Count - 1) / RowPerPage
        If TotalPage * RowPerPage < DGV.Rows.Count - 1 Then TotalPage += 1
        ' Paging starts at the first grid row and page 1. Print_GSTR1Draft reads and advances
        ' these shared fields on every page.
        curRow = 0
        curPage = 1
        If DGV.Rows.Count > 0 Then
            If pp = "view" Then
                ' The preview form is given the page total and the form to return focus to before
                ' the document is attached. Attaching the document is what makes the preview
                ' control run the page handler.
                Me.Enabled = False
                printdoc.DefaultPageSettings.Landscape = True
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = printdoc
            ElseIf pp = "print" Then
                printdoc.DefaultPageSettings.Landscape = True
                ' Print sends the job to the default printer settings and raises PrintPage
                ' repeatedly until the handler clears HasMorePages.
                printdoc.Print()
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

    ''' <summary>
    ''' Draws one landscape page of the report, using curRow as the first grid row and curPage as
    ''' the page number. The layout uses fixed coordinates: rules span x 50 to 1130. Numeric columns
    ''' are right-aligned to edges at 680, 780, 880, 980 and 1080. The invoice-count column is
    ''' centred in the 100-wide band starting at 480.
    ''' </summary>
    Sub Print_GSTR1Draft(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)

        Dim ty As Double

        Dim no_of_chars_per_line As Double = 1080
        Dim str As String = String.Empty
        str = "Page : " & curPage & " of " & TotalPage
        Dim fotter_font As New Font("Courier New", 10, FontStyle.Regular)
        Dim fotter_size As New SizeF(e.Graphics.MeasureString(str, fotter_font))
        Dim fotter_brush As New SolidBrush(Color.Black)
        ' The page counter is right-aligned so that its text ends at x 1080, 10 units from the
        ' top.
        Dim fotter_point As New Point(no_of_chars_per_line - fotter_size.Width, 10)
        e.Graphics.DrawString(str, fotter_font, fotter_brush, fotter_point)

        ty = 30
        Dim TF As Font
        Dim Fsize As SizeF
        Dim PrintBrush As SolidBrush
        Dim PrintPoint As Point
        'Perint Company Name
        TF = New Font("Times New Roman", 24, FontStyle.Bold)
        Fsize = New SizeF(e.Graphics.MeasureString(compname, TF))
        PrintBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred in the 1130-wide band and then shifted right by 50. A name
        ' measuring 330 wide is drawn at 50 + (1130 - 330)/2 = 450.
        PrintPoint = New Point(50 + (no_of_chars_per_line + 50 - Fsize.Width) / 2, ty)
        e.Graphics.DrawString(compname, TF, PrintBrush, PrintPoint)

        TF = New Font("Arial", 10, FontStyle.Regular)
        ty = ty + 40
        Fsize = New SizeF(e.Graphics.MeasureString(companyadd, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50 + (no_of_chars_per_line + 50 - Fsize.Width) / 2, ty)
        e.Graphics.DrawString(companyadd, TF, PrintBrush, PrintPoint)

        ty = ty + 20
        Fsize = New SizeF(e.Graphics.MeasureString(companyAdd1, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50 + (no_of_chars_per_line + 50 - Fsize.Width) / 2, ty)
        e.Graphics.DrawString(companyAdd1, TF, PrintBrush, PrintPoint)

        ty = ty + 20
        Fsize = New SizeF(e.Graphics.MeasureString(compphon, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50 + (no_of_chars_per_line + 50 - Fsize.Width) / 2, ty)
        e.Graphics.DrawString(compphon, TF, PrintBrush, PrintPoint)

        ty = ty + 23
        str = LblTitle.Text & "    GSTIN: " & LblGstin.Text & "   Year: " & LblYear.Text & "   Period: " & LblPeriod.Text
        TF = New Font("Courier New", 14, FontStyle.Bold)
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50 + (no_of_chars_per_line + 50 - Fsize.Width) / 2, ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

        Dim PenBlack As New Pen(Color.Black, 1)
        Dim Pointa, Pointb As Point
        ty = ty + 22
        Pointa = New Point(50, ty)
        Pointb = New Point(no_of_chars_per_line + 50, ty)
        e.Graphics.DrawLine(PenBlack, Pointa, Pointb)

        ty = ty + 5
        TF = New Font("Arial", 10, FontStyle.Bold)
        str = "S.No."
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50, ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

        str = "Section Name"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(50 + 50, ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

        str = "Number of"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        ' Two-line headings share the x of their column; the second line sits 20 lower. The
        ' invoice heading is centred in its 100-wide band, while the amount headings are
        ' right-aligned. "Value", measuring 40, starts at 580 + 60 = 640 and ends at 680.
        PrintPoint = New Point(40 + 440 + ((100 - Fsize.Width) / 2), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Invoices"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 440 + ((100 - Fsize.Width) / 2), ty + 20)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Assesable"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 540 + ((100 - Fsize.Width)), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Value"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 540 + ((100 - Fsize.Width)), ty + 20)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Integrated"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 640 + ((100 - Fsize.Width)), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Tax (IGST)"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 640 + ((100 - Fsize.Width)), ty + 20)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Central"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 740 + ((100 - Fsize.Width)), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Tax (CGST)"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 740 + ((100 - Fsize.Width)), ty + 20)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "State/UT"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 840 + ((100 - Fsize.Width)), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Tax (SGST)"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 840 + ((100 - Fsize.Width)), ty + 20)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        str = "Cess"
        Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
        PrintBrush = New SolidBrush(Color.Black)
        PrintPoint = New Point(40 + 940 + ((100 - Fsize.Width)), ty)
        e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)


        ' The rule below the headings sits 45 under them. Stepping back 10 before the loop means
        ' the first row's += 28 puts its text 18 below that rule.
        ty = ty + 45
        Pointa = New Point(50, ty)
        Pointb = New Point(no_of_chars_per_line + 50, ty)
        e.Graphics.DrawLine(PenBlack, Pointa, Pointb)

        ty = ty - 10
        Dim RowCounter As Integer = 0
        Dim drRow As New DataGridViewRow
        ' The loop starts where the previous page stopped. It stops early once RowPerPage rows are
        ' drawn, recording the next index in curRow. If it reaches the end of the grid, curRow is
        ' left unchanged.
        For i As Integer = curRow To DGV.Rows.Count - 1
            drRow = DGV.Rows(i)
            TF.Dispose()
            TF = New Font("Arial", 11, FontStyle.Bold)
            RowCounter += 1
            ty += 28
            ' Shading is keyed to the absolute grid index rather than the row's position on the
            ' page, so the banding continues across page breaks. The band starts 6 above the text
            ' and is 28 high, the same as the row pitch.
            If i Mod 2 = 0 Then
                Dim r As New RectangleF(50, ty - 6, 1080, 28)
                Dim brush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(brush, r)
                brush.Dispose()
            End If
            str = drRow.Cells("sno").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintBrush.Dispose()
            PrintBrush = New SolidBrush(Color.Black)
            PrintPoint = New Point(50, ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            str = drRow.Cells("descp").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            ' Rows whose description contains "Total of" are indented to x 200 and switched to a
            ' blue brush. That brush is not replaced until the next row begins, so all of that
            ' row's cells print in blue. Other rows print their description at x 100.
            If InStr(drRow.Cells("descp").Value, "Total of") Then
                PrintBrush.Dispose()
                PrintBrush = New SolidBrush(Color.Blue)
                PrintPoint = New Point(200, ty)
            Else
                PrintPoint = New Point(100, ty)
            End If
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            ' A count cell containing the word "Number" is drawn in a 9-point font, raised 5 and
            ' centred in the count column, while plain counts stay 11-point. The font is reset to
            ' 11-point right after, so the amount columns are unaffected.
            If InStr(drRow.Cells("nos").Value, "Number") > 0 Then
                TF.Dispose()
                TF = New Font("Arial", 09, FontStyle.Bold)
                str = drRow.Cells("nos").Value
                Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
                PrintPoint = New Point(40 + 440 + ((100 - Fsize.Width) / 2), ty - 5)
                e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            Else
                str = drRow.Cells("nos").Value
                Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
                PrintPoint = New Point(40 + 440 + ((100 - Fsize.Width) / 2), ty)
                e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            End If


            TF.Dispose()
            TF = New Font("Arial", 11, FontStyle.Bold)
            str = drRow.Cells("taxable").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintPoint = New Point(40 + 540 + ((100 - Fsize.Width)), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

            str = drRow.Cells("igst").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintPoint = New Point(40 + 640 + ((100 - Fsize.Width)), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

            str = drRow.Cells("cgst").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintPoint = New Point(40 + 740 + ((100 - Fsize.Width)), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

            str = drRow.Cells("sgst").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintPoint = New Point(40 + 840 + ((100 - Fsize.Width)), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

            str = drRow.Cells("cess").Value
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintPoint = New Point(40 + 940 + ((100 - Fsize.Width)), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)

            ' Stopping here caps the page at RowPerPage rows. Setting curRow to i + 1 makes the
            ' next PrintPage call resume at the first undrawn row.
            If RowCounter >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ' The closing rule is drawn 25 below the last row printed on this page, whatever the
        ' number of rows on it.
        ty = ty + 25
        Pointa = New Point(50, ty)
        Pointb = New Point(no_of_chars_per_line + 50, ty)
        e.Graphics.DrawLine(PenBlack, Pointa, Pointb)

        ' Pages before the last request another call and show a notice right-aligned to end at x
        ' 1130. curPage is incremented before the notice is built, so on page 1 it reads "Continue
        ' on Page 2".
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            ty += 10
            TF.Dispose()
            PrintBrush.Dispose()
            TF = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintBrush = New SolidBrush(Color.Black)
            PrintPoint = New Point(50 + (no_of_chars_per_line - Fsize.Width), ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
        Else
            ty += 1
            TF.Dispose()
            PrintBrush.Dispose()
            TF = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
            PrintBrush = New SolidBrush(Color.Black)
            ' On the final page, the end marker is right-aligned to x 1080 in a 7-point font.
            PrintPoint = New Point(no_of_chars_per_line - Fsize.Width, ty)
            e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            ' A print stamp is added at the left margin unless the setting is "N". "D" gives the
            ' date only and "T" adds the time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Fsize = New SizeF(e.Graphics.MeasureString(str, TF))
                PrintBrush.Dispose()
                PrintBrush = New SolidBrush(Color.Black)
                PrintPoint = New Point(50, ty)
                e.Graphics.DrawString(str, TF, PrintBrush, PrintPoint)
            End If

            ' Resetting the paging fields after the last page is needed because previewing and
            ' printing each run the handler again from the start. Without it, a later print of the
            ' same document would begin past the final row.
            curRow = 0
            curPage = 1
            e.HasMorePages = False

        End If
        TF.Dispose()
        PrintBrush.Dispose()
        PenBlack.Dispose()
        fotter_brush.Dispose()
        fotter_font.Dispose()
    End Sub

#End Region

End Class
