' Renders the student birthday list held in the form's repDt table in two ways: as a paged
' printout and as an Excel export. The print handler runs once per page and relies on the
' form-level curRow, curPage, totalPage and rowPerPage values, which must be set before printing
' starts; it advances curRow and curPage itself. The export walks every row of the same table into
' a new workbook, then saves and shows it, saves and closes Excel, or writes a PDF, depending on
' its argument. Both paths format the date of birth as dd-MMM-yyyy and leave it blank when the
' value is not a date.
Imports Microsoft.Office.Interop

Partial Class StudentListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PrintPage handler: each call draws the company header, the column headings and up to
    ''' rowPerPage rows starting at the 1-based curRow, then a footer. All content is laid out in
    ''' the band from x=50 to x=800.
    ''' </summary>
    Sub report_LEDGER_BIRTHDAY_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim cash_tran As String = String.Empty
        Dim font As Font
        Dim bal As Double
        Dim blankPen As Pen
        Dim solidClr As SolidBrush
        Dim sz As SizeF
        Dim loc As Point
        Dim line_pt As Point
        Dim Str As String = String.Empty

        ' The page counter appears only on multi-page output. It is right-aligned so its right
        ' edge lands at x=800, because 50 + (750 - width) leaves exactly width units before 800.
        If totalPage > 1 Then
            Str = "Page : " & curPage & " of " & totalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(50 + ((750 - sz.Width)), 10)
            e.Graphics.DrawString(Str, font, solidClr, loc)

        End If

        ' bal is the running vertical position; each block below adds its own line height before
        ' drawing.
        bal = 30
        font = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, font))
        solidClr = New SolidBrush(Color.Blue)
        ' Centring formula used for every header line: left = 50 + (750 - width) / 2. For example,
        ' a 300-unit-wide name starts at 275 and ends at 575, centred in the 50..800 band. The
        ' fractional result is converted to an integer coordinate.
        loc = New Point(50 + (750 - sz.Width) / 2, bal)
        e.Graphics.DrawString(CompanyModule.compname, font, solidClr, loc)
        font = New Font("Arial", 10, FontStyle.Regular)

        bal = bal + 40
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(50 + (750 - sz.Width) / 2, bal)
        e.Graphics.DrawString(CompanyModule.companyadd, font, solidClr, loc)

        bal = bal + 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(50 + (750 - sz.Width) / 2, bal)
        e.Graphics.DrawString(CompanyModule.companyAdd1, font, solidClr, loc)

        bal = bal + 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(50 + (750 - sz.Width) / 2, bal)
        e.Graphics.DrawString(CompanyModule.compphon, font, solidClr, loc)

        bal = bal + 30
        Str = "BIRTHDAYS OF STUDENT"
        font = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(Str, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(50 + (750 - sz.Width) / 2, bal)
        e.Graphics.DrawString(Str, font, solidClr, loc)

        ' One 1-unit black pen is reused for every horizontal rule on the page.
        blankPen = New Pen(System.Drawing.Color.Black, 1)

        bal = bal + 25
        line_pt = New Point(50, bal)
        Dim line_pt1 As New Point(800, bal)
        e.Graphics.DrawLine(blankPen, line_pt, line_pt1)

        bal = bal + 10
        font = New Font("Courier New", 12, FontStyle.Bold)
        Str = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(Str, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(50, bal)
        e.Graphics.DrawString(Str, font, solidClr, loc)

        Str = "STUDENT NAME"
        sz = New SizeF(e.Graphics.MeasureString(Str, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(120, bal)
        e.Graphics.DrawString(Str, font, solidClr, loc)

        Str = "D.O.B."
        sz = New SizeF(e.Graphics.MeasureString(Str, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(400, bal)
        e.Graphics.DrawString(Str, font, solidClr, loc)

        Str = "MOBILE/F.MOBILE"
        sz = New SizeF(e.Graphics.MeasureString(Str, font))
        solidClr = New SolidBrush(Color.Black)
        loc = New Point(500, bal)
        e.Graphics.DrawString(Str, font, solidClr, loc)

        bal = bal + 20
        line_pt = New Point(50, bal)
        line_pt1 = New Point(800, bal)
        e.Graphics.DrawLine(blankPen, line_pt, line_pt1)

        ' Moves back up 15 so that the first row, after its +18 step, sits 3 units below the
        ' heading rule.
        bal = bal - 15
        Dim BOLDFONT = New Font("Arial", 12, FontStyle.Bold)

        Dim loopCount As Integer = 0
        ' i is the 1-based row number and is also printed as S.NO., so numbering carries on across
        ' pages. If curRow is past the last row, the loop body never runs.
        For i As Integer = curRow To repDt.Rows.Count

            Dim row As DataRow = repDt.Rows(i - 1)
            font = New Font("Arial", 8, FontStyle.Regular)
            loopCount += 1
            bal = bal + 18
            Str = i
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            ' Right-aligns serial numbers so they end at x=100.
            loc = New Point(50 + (50 - sz.Width), bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)

            ' Appending "" turns a DBNull name into an empty string; Mid keeps at most the first
            ' 50 characters.
            Str = Mid(row("sname") & "", 1, 50)
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(120, bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)

            If IsDate(row("dob")) Then
                Str = Format(Convert.ToDateTime(row("dob")), "dd-MMM-yyyy")
            Else
                Str = ""
            End If
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(400, bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)

            ' Joins the two numbers with three spaces, trims, then turns the gap into a comma.
            ' Both present gives "m   f" -> "m, f"; an empty fmobile leaves "m   ", which Trim
            ' reduces to "m"; an empty mobile gives just "f".
            Str = Replace(Trim(row("mobile") & "   " & row("fmobile")), "   ", ", ")
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(500, bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)

            ' After rowPerPage rows, curRow is pointed at the next unprinted row for the following
            ' call. On the last page the loop runs out naturally and curRow is left unchanged.
            If loopCount >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        bal = bal + 25
        line_pt = New Point(50, bal)
        line_pt1 = New Point(800, bal)
        e.Graphics.DrawLine(blankPen, line_pt, line_pt1)

        ' SETTING FOR NEXT PAGE

        If curPage < totalPage Then
            ' Whether another page follows depends only on curPage versus totalPage, not on
            ' whether rows remain, so totalPage must agree with the row count and rowPerPage.
            ' Setting HasMorePages makes the print system call this handler again, and Exit Sub
            ' skips the final reset below.
            e.HasMorePages = True
            curPage = curPage + 1

            bal = bal + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            Str = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(50 + (750 - sz.Width), bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)
            Exit Sub
        Else
            bal = bal + 10
            font = New Font("Arial", 10, FontStyle.Bold)
            bal = bal + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            ' Last page only: the end marker is right-aligned to x=800.
            Str = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(Str, font))
            solidClr = New SolidBrush(Color.Black)
            loc = New Point(50 + (750 - sz.Width), bal)
            e.Graphics.DrawString(Str, font, solidClr, loc)

            ' "N" suppresses the print stamp, "D" prints the date only and "T" prints date and
            ' time. The stamp goes at the left edge, on the same line as the end marker.
            If Not Setting.PrintReportDateTime = "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If

                sz = New SizeF(e.Graphics.MeasureString(Str, font))
                solidClr = New SolidBrush(Color.Black)
                loc = New Point(50, bal)
                e.Graphics.DrawString(Str, font, solidClr, loc)
            End If
        End If
        ' Reached only on the last page, which ends the print job.
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Excel export of every row in repDt. With Open set to "excel", the workbook is saved and
    ''' Excel is left visible; with "pdf", only a PDF is written; with any other value, the workbook
    ''' is saved and Excel is closed.
    ''' </summary>
    Sub Export_BIRTHDAYS(ByVal Open As String)

        Dim category As String = String.Empty

        ' The wait overlay is closed before being shown again so it appears freshly on top while
        ' the export runs.
        WaitShadow.Close() : WaitShadow.Show() : WaitShadow.Refresh() : WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report" : pleasewaitform.lblMsg2.Text = "to Excel file" : pleasewaitform.Refresh()

        '*************** LEDGER STARTS ***************
        Dim excelApp As Excel.Application = New Excel.Application
        Dim wB As Excel.Workbook = Nothing
        Dim wS As Excel.Worksheet = Nothing

        Dim R As Integer = 0
        Dim C As Integer = 1

        Dim oldfile As String
        Dim filename As String

        ' The file name includes the date and the hour, minute and second, so repeated exports
        ' land in separate files under the application's reports folder.
        filename = "Birthdays_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        ' The same base name without an extension is the target passed to the PDF export.
        oldfile = My.Application.Info.DirectoryPath & "\reports\" & filename

        Dim matchLine As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            wB = excelApp.Workbooks.Add
            wS = CType(wB.ActiveSheet, Excel.Worksheet)
            Dim Total_Col As Integer = 5
            R = 1
            C = 1

            ' Each of the four title rows places its text in column 2 and is styled by
            ' SharedExport.FormatRow across Total_Col (5) columns in navy and white. Only the
            ' company name row passes 13 as the last argument.
            wS.Cells(R, Total_Col).MergeCells = True
            wS.Cells(R, 2).Value = compname
            SharedExport.FormatRow(R, Total_Col, wS, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            R = R + 1

            wS.Cells(R, Total_Col).MergeCells = True
            wS.Cells(R, 2).Value = companyadd
            SharedExport.FormatRow(R, Total_Col, wS, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            R = R + 1

            wS.Cells(R, Total_Col).MergeCells = True
            wS.Cells(R, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(R, Total_Col, wS, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            R = R + 1

            wS.Cells(R, Total_Col).MergeCells = True
            matchLine = "BIRTHDAY OF STUDENT"
            wS.Cells(R, 2).Value = matchLine
            SharedExport.FormatRow(R, Total_Col, wS, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            wS.Range(wS.Cells(R, C), wS.Cells(R, 1)).EntireColumn.AutoFit()

            ' Heading row: each of the five headings is written to its own column and styled one
            ' cell at a time, with C giving that cell's column.
            C = 0
            R = R + 1
            C = C + 1
            wS.Cells(R, C).Value = "S.NO."
            SharedExport.FormatRow(R, C, wS, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            wS.Cells(R, C).Value = "STUDENT NAME"
            SharedExport.FormatRow(R, C, wS, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            wS.Cells(R, C).Value = "D.O.B."
            SharedExport.FormatRow(R, C, wS, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            wS.Cells(R, C).Value = "MOBILE"
            SharedExport.FormatRow(R, C, wS, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            C = C + 1
            wS.Cells(R, C).Value = "F.MOBILE"
            SharedExport.FormatRow(R, C, wS, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' sno counts from 1 on its own, matching the S.NO. numbering of the printout. Unlike
            ' the printout, mobile and father's mobile go into separate columns 4 and 5.
            Dim sno As Integer = 1
            For Each row As DataRow In repDt.Rows
                R = R + 1
                C = 1
                matchLine = sno
                wS.Cells(R, C).Value = matchLine

                matchLine = row("sname") & ""
                C = C + 1
                wS.Cells(R, C).Value = matchLine


                ' Same date rule as the printout: non-date values become an empty cell.
                If IsDate(row("dob")) Then
                    matchLine = Format(Convert.ToDateTime(row("dob")), "dd-MMM-yyyy")
                Else
                    matchLine = ""
                End If
                C = C + 1
                wS.Cells(R, C).Value = matchLine

                matchLine = row("mobile") & ""
                C = C + 1
                wS.Cells(R, C).Value = matchLine

                matchLine = row("fmobile") & ""
                C = C + 1
                wS.Cells(R, C).Value = matchLine
                sno = sno + 1
            Next

            R = R + 1
            C = 0

            C = C + 1

            C = C + 1

            C = C + 1

            ' Autofit runs after all data is written so that column widths cover the longest
            ' values.
            wS.Columns.AutoFit()

            ' R was already one past the last data row, so the footer lands four rows below it.
            R = R + 3
            C = 0

            C = C + 1
            wS.Cells(R, 1).FONT.Name = "Courier New"
            wS.Cells(R, 1).Value = "Our software: Sample Soft 0123456789"
            SharedExport.FormatRow_Merge(R, 1, wS, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                wB.SaveAs(ExcelFilename)
                excelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF includes document properties, ignores print areas, covers pages 1
                ' through 10 at minimum quality and opens after publishing. The workbook itself is
                ' not saved on this path.
                wS.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, oldfile, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                wB.SaveAs(ExcelFilename)
                excelApp.Quit()
            End If
            ' COM references are released only when the export succeeds; the Finally block then
            ' clears the local variables.
            releaseObject(excelApp) : releaseObject(wB) : releaseObject(wS)
        Catch ex As Exception
            ' Any failure is shown as the full exception text; the cursor reset and the wait-form
            ' cleanup below still run.
            MsgBox(ex.ToString)
        Finally

            excelApp = Nothing : wB = Nothing : wS = Nothing : R = 0 : C = 0
            Me.Cursor = Cursors.Default

        End Try

        ' The wait forms are closed on both the success and failure paths, since this runs after
        ' the Try block.
        pleasewaitform.Close() : WaitShadow.Close()

    End Sub

End Class
