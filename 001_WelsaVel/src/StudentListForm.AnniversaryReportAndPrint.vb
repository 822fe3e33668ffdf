' Builds a student anniversary list from the form's myDt table and sends it to a print preview,
' the printer, or an export that can be followed by an email. Report_LEDGER_ANNIVERSARY fills
' repDt, either with only the rows that have a readable fanni date or with every row. It then
' works out totalPage, resets the curRow and curPage cursors and picks the output from pp. For
' each page, the PrintPage handler draws the header and up to rowPerPage rows starting at curRow,
' then advances curRow and curPage. Those shared fields carry state between pages, so they must be
' reset before each new print run.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ionic.Zip
Imports Newtonsoft.Json.Linq
Imports WavesWhatsApp
Imports WavesWhatsApp.WhatsAppClass

Partial Class StudentListForm
    Inherits System.Windows.Forms.Form

    '///////////////ANIVERSARY////////////////////////////////////////
    Sub Report_LEDGER_ANNIVERSARY(ByVal pp As String)
        ' A new PrintDocument is made on each call, so the handler is attached only once to each
        ' document and earlier runs add no duplicate handlers.
        Dim prndoc As New PrintDocument()
        Dim printerName As String = String.Empty ' set printer name if you want custom print setting

        AddHandler prndoc.PrintPage, AddressOf report_LEDGER_ANNIVERSARY_Print
        ' rowPerPage sets how many rows the handler draws per page, and it also drives the page
        ' count below.
        rowPerPage = 45

        reply = MsgBox("Only Print Records Have Anniversary", MsgBoxStyle.YesNo)
        If reply = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If

        repDt = New DataTable
        ' Clone copies only the schema, which gives ImportRow an empty table with matching columns
        ' to fill.
        repDt = myDt.Clone

        If dtPrint = True Then
            For Each dRow As DataRow In myDt.Rows
                ' Rows whose fanni is DBNull or cannot be read as a date are left out of the
                ' report.
                If IsDate(dRow("fanni")) Then

                    repDt.ImportRow(dRow)

                End If
            Next

        Else
            repDt = New DataTable
            ' In the unfiltered case repDt refers to myDt itself, so the report reads the form's
            ' own table.
            repDt = myDt
        End If

        ' Math.Round can round down, so the check below adds a page when rows are left over. For
        ' example, 100 rows gives 2.22, rounded to 2; 2*45 = 90 is less than 100, so totalPage
        ' becomes 3.
        totalPage = Math.Round(repDt.Rows.Count / rowPerPage)

        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        ' curRow is 1-based, and the handler reads repDt.Rows(rowCount - 1).
        curRow = 1
        curPage = 1

        ' The emptiness test uses myDt. If the filter leaves repDt empty, totalPage is 0 and the
        ' handler draws only the header and the end marker.
        If myDt.Rows.Count > 0 Then


            If pp = "view" Then
                ' This form is disabled while the preview is open. The preview receives this form
                ' and DGV through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = prndoc
            ElseIf pp = "print" Then
                ' Print raises PrintPage repeatedly until the handler sets HasMorePages to False.
                prndoc.Print()
            Else

                ' Any pp other than "view" or "print" is passed to Export_ANNIVERSARIES. Only
                ' "email" also calls Email_send.
                Export_ANNIVERSARIES(pp)
                If pp = "email" Then
                    Email_send()
                End If

            End If
        Else
            MsgBox("No record found")
            ' When there are no records, the form is re-enabled and focus returns to the grid.
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs once per printed page. It draws the same header on each page, then continues the rows
    ''' from curRow, and decides from curPage against totalPage whether another page follows.
    ''' </summary>
    Sub report_LEDGER_ANNIVERSARY_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim printFont As Font

        Dim printAmnt As String
        Dim stringToPrint As String = String.Empty
        Dim stringToPrintInHindi As String = String.Empty
        Dim topMargin As Double = 30
        Dim bottomMargin As Double = topMargin
        Dim sideMargin As Single = 50
        Dim size1 As SizeF
        Dim printBrush As SolidBrush
        Dim printPoint As Point
        Dim myPen As Pen
        Dim printPointLine As Point

        ' The page counter appears only on reports with more than one page. It is right-aligned so
        ' that it ends at x = 50 + 750 = 800, the same right end as the rules.
        If totalPage > 1 Then
            stringToPrint = "Page : " & curPage & " of " & totalPage


            printFont = New Font("Courier New", 10, FontStyle.Regular)

            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(sideMargin + (750 - size1.Width), 10)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)
        End If

        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        size1 = New SizeF(e.Graphics.MeasureString(compname, printFont))
        printBrush = New SolidBrush(Color.Blue)
        ' Header text is centred between x = 50 and x = 800. For example, a 300-wide name starts
        ' at 50 + (750 - 300) / 2 = 275.
        printPoint = New Point(sideMargin + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(compname, printFont, printBrush, printPoint)

        printFont = New Font("Arial", 10, FontStyle.Regular)

        ' topMargin holds the running vertical position. The header lines land at 30, 70, 90, 110
        ' and 140, the rule at 165, the column headings at 175 and the second rule at 195.
        topMargin = topMargin + 40
        size1 = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(sideMargin + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(companyadd, printFont, printBrush, printPoint)

        topMargin = topMargin + 20
        size1 = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(sideMargin + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(companyAdd1, printFont, printBrush, printPoint)

        topMargin = topMargin + 20
        size1 = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(sideMargin + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(compphon, printFont, printBrush, printPoint)

        topMargin = topMargin + 30
        stringToPrint = "ANNIVERSARY OF STUDENT"
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(sideMargin + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)


        myPen = New Pen(Drawing.Color.Black, 1)
        topMargin = topMargin + 25
        printPoint = New Point(50, topMargin)
        printPointLine = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, printPoint, printPointLine)

        topMargin = topMargin + 10
        printFont = New Font("Courier New", 12, FontStyle.Bold)

        stringToPrint = "S.NO."
        size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
        printBrush = New SolidBrush(Color.Black)
        ' The x positions 50, 120, 400 and 500 are shared by the headings and the data rows, which
        ' keeps the columns aligned.
        printPoint = New Point(50, topMargin)
        e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

        stringToPrint = "STUDENT NAME"
        size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(120, topMargin)
        e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

        stringToPrint = "A.DATE"
        size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(400, topMargin)
        e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

        stringToPrint = "MOBILE/F.MOBILE"
        size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(500, topMargin)
        e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

        topMargin = topMargin + 20
        printPoint = New Point(50, topMargin)
        printPointLine = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, printPoint, printPointLine)



        ' Stepping back 15 to 180 means the first row's +18 places it at 198, just below the rule
        ' at 195. The 45th row then lands at 990.
        topMargin = topMargin - 15
        Dim Font As New Font("Arial", 12, System.Drawing.FontStyle.Bold)


        Dim cntRowPerPage As Integer = 0
        ' The loop resumes at curRow and counts this page's rows in cntRowPerPage.
        For rowCount As Integer = curRow To repDt.Rows.Count

            Dim drow As DataRow = repDt.Rows(rowCount - 1)
            printFont = New Font("Arial", 8, FontStyle.Regular)

            cntRowPerPage = cntRowPerPage + 1

            topMargin = topMargin + 18
            ' The serial number is the row's position in the whole report, not on the page. It is
            ' right-aligned to x = 100 (50 + 50 - width).
            stringToPrint = rowCount
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(sideMargin + (50 - size1.Width), topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

            ' Concatenating with "" turns DBNull into an empty string, and Mid keeps at most 50
            ' characters of the name.
            stringToPrint = Mid(drow("sname") & "", 1, 50)
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(120, topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

            ' In the unfiltered report, rows without a readable fanni date show an empty date
            ' column.
            If IsDate(drow("fanni")) Then
                stringToPrint = Format(Convert.ToDateTime(drow("fanni")), "dd-MMM-yyyy")
            Else
                stringToPrint = ""

            End If
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(400, topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

            ' Joining with three spaces, trimming and then replacing gives "98, 97" when both
            ' numbers exist. When fmobile is empty the trim removes the spaces, so "98" prints
            ' with no trailing comma.
            stringToPrint = Replace(Trim(drow("mobile") & "   " & drow("fmobile")), "   ", ", ")
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(500, topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

            ' When a page is full, the next start row is saved and the loop stops. On the last
            ' page the loop just runs out instead.
            If cntRowPerPage >= rowPerPage Then
                curRow = rowCount + 1
                Exit For
            End If


        Next


        ' With 45 rows the closing rule falls at 990 + 25 = 1015, and the continuation note below
        ' it at 1025.
        topMargin = topMargin + 25


        printPoint = New Point(50, topMargin)
        printPointLine = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, printPoint, printPointLine)

        ' curPage is advanced here, so the next PrintPage event draws the following page from the
        ' saved curRow.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            topMargin = topMargin + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)

            stringToPrint = "Continue on Page " & curPage
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(sideMargin + (750 - size1.Width), topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)


        Else
            topMargin = topMargin + 10
            printFont = New Font("Arial", 10, FontStyle.Bold)

            topMargin += 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned to x = 800, like the page counter.
            stringToPrint = "**** End of document ****"
            size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(sideMargin + (750 - size1.Width), topMargin)
            e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)

            ' PrintReportDateTime "N" prints no stamp, "D" prints the date only and "T" prints
            ' date and time. The stamp is drawn at the left margin on the same line as the end
            ' marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    stringToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")

                ElseIf Setting.PrintReportDateTime = "T" Then
                    stringToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size1 = New SizeF(e.Graphics.MeasureString(stringToPrint, printFont))
                printBrush = New SolidBrush(Color.Black)
                printPoint = New Point(sideMargin, topMargin)
                e.Graphics.DrawString(stringToPrint, printFont, printBrush, printPoint)
            End If

            ' False ends the print job after this final page.
            e.HasMorePages = False
        End If

    End Sub
End Class
