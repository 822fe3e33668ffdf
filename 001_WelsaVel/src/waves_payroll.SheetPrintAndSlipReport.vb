' Prints the salary grid through System.Drawing.Printing. Print_SalarySheet is a PrintPage handler
' that draws a company banner, a boxed column header and up to 22 grid rows per page. It picks one
' of two column layouts from Setting.PayrolCalc. report_SalaeySlip builds a PrintDocument wired to
' Print_SalarySlip, resets the shared paging fields current_page, current_row and tot_page, works
' out the page count from DomainUpDown1, and sends the document to the preview form or the
' printer. Those three fields carry the position from one PrintPage call to the next, so they must
' be reset before each print job starts.
Imports System.Drawing.Printing

Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per page by the print engine. It resumes at current_row, which is 1-based and
    ''' names the next grid row to draw, and it needs tot_page to be set before printing starts.
    ''' Most value columns are right-aligned by drawing the text at columnLeft + columnWidth -
    ''' measuredWidth.
    ''' </summary>
    Private Sub Print_SalarySheet(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) 'Printing

        Dim prfont1 = New Font("Courier New", 10)
        Dim prfont2 = New Font("Courier New", 8)
        Dim prBrush As SolidBrush
        Dim prPoint As Point
        Dim prString As String = String.Empty
        Dim prSize As SizeF

        Dim strformat As New StringFormat()
        prfont1.Dispose()
        prfont1 = New Font("Arial", 14, FontStyle.Bold)
        prSize = e.Graphics.MeasureString(CompanyModule.compname, prfont1)
        prBrush = New SolidBrush(Color.Blue)
        ' Centres text across a 1050-wide band that starts at x 50. A name that measures 400 is
        ' drawn at 50 + (1050 - 400) / 2 = 375.
        prPoint = New Point(CInt(50 + (1050 - prSize.Width) / 2), 20)
        e.Graphics.DrawString(CompanyModule.compname, prfont1, prBrush, prPoint)

        prfont1.Dispose()
        prfont1 = New Font("Arial", 10, FontStyle.Bold)
        prSize = e.Graphics.MeasureString(CompanyModule.companyAddAll, prfont1)
        prBrush = New SolidBrush(Color.Black)
        prPoint = New Point(CInt(50 + (1050 - prSize.Width) / 2), 55)
        e.Graphics.DrawString(CompanyModule.companyAddAll, prfont1, prBrush, prPoint)

        ' Month and year are read from the combo box selections at the moment each page is drawn.
        prString = "Salary Sheet For the Month : " & cmb_mnth.SelectedItem & ", " & cmb_year.SelectedItem
        prfont1.Dispose()
        prfont1 = New Font("Arial", 10, FontStyle.Bold)
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(CInt(50 + (1050 - prSize.Width) / 2), 70)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        ' The header box spans y 100 to 150. The two-line headings sit at y 105 and 120 inside it,
        ' and the data rows begin at 160 below it.
        Dim ARect As New Drawing.Rectangle(50, 100, 1055, 50)
        e.Graphics.DrawRectangle(Pens.Black, ARect)

        prfont1.Dispose()
        prfont1 = New Font("Arial", 9, FontStyle.Regular)

        prString = "Name"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 5, 120)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Total"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        ' Right-aligns the heading in a 50-wide column that starts at 290. If "Total" measures 30,
        ' x = 290 + 20 = 310 and the text ends at 340. The data cells use the same left edge and
        ' width, so figures line up under their heading.
        prPoint = New Point(50 + 240 + (50 - prSize.Width), 105)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Days"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 240 + (50 - prSize.Width), 120)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Weekly"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 300 + (50 - prSize.Width), 105)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Off"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 300 + (50 - prSize.Width), 120)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Holiday"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 360 + (50 - prSize.Width), 120)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Working"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 420 + (50 - prSize.Width), 105)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

        prString = "Days"
        prSize = e.Graphics.MeasureString(prString, prfont1)
        prBrush = New SolidBrush(Color.DarkBlue)
        prPoint = New Point(50 + 420 + (50 - prSize.Width), 120)
        e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)


        ' "D" selects the detailed layout, with leave columns (CL, EL, HD, Late) and right-aligned
        ' money columns. Any other value draws fixed-position headings with no leave columns. The
        ' same test is repeated for each row, so headings and values stay matched.
        If Setting.PayrolCalc = "D" Then

            prString = "Days"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 470 + (50 - prSize.Width), 105)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Worked"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 470 + (50 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Total Leaves"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            ' "Total Leaves" is centred over the 180-wide span from 570, which covers the four
            ' 45-wide leave columns below it.
            prPoint = New Point(50 + 520 + (180 - prSize.Width) / 2, 105)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "CL"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 520 + (45 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "EL"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 565 + (45 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "HD"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 610 + (45 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Late"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 655 + (45 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)


            prString = "Gross"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 700 + (75 - prSize.Width), 105)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Salary"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 700 + (75 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Deduction"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 795 + (60 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Incentive"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 855 + (60 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Extra"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 915 + (60 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Net"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 975 + (75 - prSize.Width), 105)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            prString = "Salary"
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prBrush = New SolidBrush(Color.DarkBlue)
            prPoint = New Point(50 + 975 + (75 - prSize.Width), 120)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)
        Else
            ' This layout places headings at absolute x positions with a black brush instead of
            ' using the 50-based column offsets.
            e.Graphics.DrawString("Hour Worked", prfont1, Brushes.Black, 575, 110)
            e.Graphics.DrawString("Gross Salary", prfont1, Brushes.Black, 700, 110)
            e.Graphics.DrawString("Dedection", prfont1, Brushes.Black, 820, 110)
            e.Graphics.DrawString("Inten.", prfont1, Brushes.Black, 920, 110)
            e.Graphics.DrawString("Extra", prfont1, Brushes.Black, 1000, 110)
            e.Graphics.DrawString("Net Salary", prfont1, Brushes.Black, 1060, 110)
        End If
        Dim prSno = 1
        Dim prFrom As Integer = 160
        ' Converts the 1-based current_row into the 0-based grid index. The loop can run to the
        ' last grid row, but it normally stops early at a page boundary.
        Dim trow As Integer = current_row - 1
        For i As Integer = trow To DGV_SALARY.Rows.Count - 1

            ' Shading follows the parity of current_row, so the 2nd, 4th, 6th and later even rows
            ' of the whole sheet get a light band. The band is 28 high, the same as the row step,
            ' and starts 7 above the text position.
            Dim prgray = New SolidBrush(ColorTranslator.FromOle(RGB(255, 230, 200)))
            If current_row Mod 2 = 0 Then
                e.Graphics.FillRectangle(prgray, 50, prFrom - 7, 1055, 28)
            End If
            prgray.Dispose()

            prBrush.Dispose()
            prBrush = New SolidBrush(Color.Black)
            ' Names are passed through proper-case conversion, so an all-capitals name prints with
            ' only each word's first letter capitalised.
            prString = StrConv(DGV_SALARY.Rows(i).Cells("eNAME").Value, vbProperCase)
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prPoint = New Point(50 + 5, prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            'total days
            prString = DGV_SALARY.Rows(i).Cells("TOTDAY").Value
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prPoint = New Point(50 + 240 + (50 - prSize.Width), prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            'off
            prString = DGV_SALARY.Rows(i).Cells("OFF").Value
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prPoint = New Point(50 + 300 + (50 - prSize.Width), prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            'hld 
            prString = DGV_SALARY.Rows(i).Cells("HLD").Value
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prPoint = New Point(50 + 360 + (50 - prSize.Width), prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            'working days
            prString = DGV_SALARY.Rows(i).Cells("WDAY").Value
            prSize = e.Graphics.MeasureString(prString, prfont1)
            prPoint = New Point(50 + 420 + (50 - prSize.Width), prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            'dwrk days
            prString = DGV_SALARY.Rows(i).Cells("DWRK").Value
            prSize = e.Graphics.MeasureString(prString, prfont1)
            ' DWRK is drawn at column 520 before the layout test, so it appears in both layouts.
            prPoint = New Point(50 + 470 + (50 - prSize.Width), prFrom)
            e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

            ' The leave and money cells reuse the exact left edges and widths of their "D"
            ' headings, so each value ends at the same right edge as its heading.
            If Setting.PayrolCalc = "D" Then

                'cl
                prString = DGV_SALARY.Rows(i).Cells("CL").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 520 + (45 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                'el
                prString = DGV_SALARY.Rows(i).Cells("EL").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 565 + (45 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                'hd
                prString = DGV_SALARY.Rows(i).Cells("HD").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 610 + (45 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                'late
                prString = DGV_SALARY.Rows(i).Cells("Late").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 655 + (45 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                'gross
                prString = DGV_SALARY.Rows(i).Cells("GSAL").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 700 + (75 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)


                'DEDUCTION
                prString = DGV_SALARY.Rows(i).Cells("DED").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 795 + (60 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)


                'incentive
                prString = DGV_SALARY.Rows(i).Cells("INCEN").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 855 + (60 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                'extra
                prString = DGV_SALARY.Rows(i).Cells("EXTRA").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 915 + (60 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)

                prString = DGV_SALARY.Rows(i).Cells("SAL").Value
                prSize = e.Graphics.MeasureString(prString, prfont1)
                prPoint = New Point(50 + 975 + (75 - prSize.Width), prFrom)
                e.Graphics.DrawString(prString, prfont1, prBrush, prPoint)
            Else
                ' Values in the other layout go to fixed x positions and are left-aligned, except
                ' the net salary.
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("GSAL").Value, prfont1, Brushes.Black, 725, prFrom)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("DED").Value, prfont1, Brushes.Black, 850, prFrom)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("INCEN").Value, prfont1, Brushes.Black, 940, prFrom)
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("EXTRA").Value, prfont1, Brushes.Black, 1035, prFrom)

                Dim fcol10 As String = DGV_SALARY.Rows(i).Cells("SAL").Value
                Dim prSize5 As SizeF = e.Graphics.MeasureString(DGV_SALARY.Rows(i).Cells("SAL").Value, prfont1)
                ' Net salary is right-aligned against x 1145. A value that measures 60 starts at
                ' 995 + (150 - 60) = 1085.
                e.Graphics.DrawString(DGV_SALARY.Rows(i).Cells("SAL").Value, prfont1, Brushes.Black, 995 + (150 - (Convert.ToInt32(prSize5.Width))), prFrom)

            End If

            ' Rows are 28 apart. Twenty-two rows starting at 160 end at 776, which sets the height
            ' of the table on a full page.
            prFrom = prFrom + 28
            prSno = prSno + 1
            ' Page break. After the row whose 1-based number is a multiple of 22, current_row is
            ' moved past it and the loop exits. Page 1 therefore holds rows 1 to 22, and the next
            ' call starts at row 23 (index 22). The increment is needed here because Exit For
            ' skips the one at the bottom of the loop.
            If current_row Mod 22 = 0 Then
                current_row += 1
                Exit For
            End If
            current_row += 1
        Next

        ' Closes the table under the last drawn row. Vertical rules are drawn only in the "D"
        ' layout, from the header top down to this line.
        e.Graphics.DrawLine(Pens.Black, 50, prFrom, 1105, prFrom)
        prBrush.Dispose()
        prfont1.Dispose()
        prfont2.Dispose()
        strformat.Dispose()

        If Setting.PayrolCalc = "D" Then
            e.Graphics.DrawLine(Pens.Black, 50 + 240, 100, 50 + 240, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 292, 100, 50 + 292, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 352, 100, 50 + 352, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 415, 100, 50 + 415, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 472, 100, 50 + 472, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 522, 100, 50 + 522, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 705, 100, 50 + 705, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 780, 100, 50 + 780, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 855, 100, 50 + 855, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 915, 100, 50 + 915, prFrom)
            e.Graphics.DrawLine(Pens.Black, 50 + 975, 100, 50 + 975, prFrom)
        End If


        ' On the last page both counters go back to 1, so a later preview or print of the same
        ' document starts again at the first row. Otherwise the page number advances and
        ' HasMorePages makes the engine call this handler again.
        If current_page = tot_page Then
            e.HasMorePages = False
            current_page = 1
            current_row = 1
        Else
            current_page += 1
            e.HasMorePages = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up a print job for the grid, with Print_SalarySlip as its page handler. pp picks the
    ''' output: "view" sends it to the preview form and "print" prints it at once. "email" and any
    ''' other value produce no output.
    ''' </summary>
    Private Sub report_SalaeySlip(ByVal pp As String)

        Dim Print_Rep As New PrintDocument()

        ' The handler is attached before any output starts, so every page the engine requests is
        ' drawn by Print_SalarySlip.
        AddHandler Print_Rep.PrintPage, AddressOf Print_SalarySlip

        ' Resetting the shared paging fields makes the job begin at the first row and first page,
        ' whatever an earlier job left behind.
        current_page = 1
        current_row = 1
        tot_page = 0

        ' The form-level fnt and fnt_small fields are replaced with new fonts on every call.
        fnt = New Font("Courier New", 10)
        fnt_small = New Font("Courier New ", 8)

        ' Ceiling division of rows by rows-per-page. With 45 rows and 10 per page, Int(4.5) = 4,
        ' and because 45 > 40 one more page is added, giving 5. With exactly 40 rows it stays at
        ' 4. Val takes the leading number from the spinner text.
        tot_page = Int(DGV_SALARY.Rows.Count / Val(DomainUpDown1.Text))
        If DGV_SALARY.Rows.Count > tot_page * Val(DomainUpDown1.Text) Then
            tot_page += 1
        End If

        ' The row count is checked only after tot_page is computed, so an empty grid still passes
        ' through the page arithmetic before the message is shown.
        If DGV_SALARY.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview form is open. The preview form
                ' receives the page count, a reference to this form and btnSalPrintSheet, and then
                ' the document, which is assigned after Show.
                Me.Enabled = False
                PrintPriviewForm.totalPage = tot_page
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnSalPrintSheet

                PrintPriviewForm.PrintPreviewControl1.Document = Print_Rep
            ElseIf pp = "print" Then
                ' Landscape orientation and the document name are set only for direct printing.
                ' The preview path keeps the document's default page settings.
                Print_Rep.DefaultPageSettings.Landscape = True
                Print_Rep.DocumentName = "WAVES-ItemDiscSummary"

                Print_Rep.Print()
            ElseIf pp = "email" Then
            End If
        Else
            ' With no rows, no document is shown or printed. The form is re-enabled and focus goes
            ' back to btnSalPrintSheet.
            MsgBox("No record found")
            Me.Enabled = True
            btnSalPrintSheet.Focus()
        End If
    End Sub

End Class
