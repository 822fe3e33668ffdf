' Builds the phone book report for the personal directory list and sends it to preview, printer or
' export. Do_Report shows a wait screen and picks a report routine by myReportType, passing the
' output mode held in mePrint. Report_LEDGER_PHONEBOOK copies the form's table into phDt,
' optionally adding a date heading row before each group of entries, and works out the page count.
' The PrintPage handler then draws one page per call, sharing curRow, curPage, totalPage and
' rowPerPage with that routine so that each page resumes where the last one stopped.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.StartPanel
Imports Ionic.Zip
Imports WelsaVel.RptItemStockRegisterForm
Imports CaldaTro

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the report options panel and its overlay, then gives input back to the grid and the
    ''' footer.
    ''' </summary>
    Private Sub btnRptCancel_Click(sender As Object, e As EventArgs) Handles btnRptCancel.Click
        panelShadow.Visible = False
        panelMenu.Visible = False
        panelRptPrint.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Disables the form and shows the wait dialog while the chosen report runs.
    ''' </summary>
    Public Sub Do_Report()
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"

        pleasewaitform.Refresh()
        Refresh()

        ' A report type that matches none of these branches produces nothing, but the wait forms
        ' are still closed below.
        If myReportType = "phonebook" Then
            Call Report_LEDGER_PHONEBOOK(mePrint)
        ElseIf myReportType = "addressbook" Then
            Call Report_LEDGER_ADDRESSBOOK(mePrint)
        ElseIf myReportType = "birthday" Then
            Call Report_LEDGER_BIRTHDAY(mePrint)
        ElseIf myReportType = "anniversary" Then
            Call Report_LEDGER_ANNIVERSARY(mePrint)
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        ' Only excel and print modes re-enable the form here. In view mode the form stays
        ' disabled, and the preview form is handed this form and the grid through FromForm and
        ' FromFormFocus. When no rows exist, the report routine re-enables the form itself.
        If mePrint = "excel" Or mePrint = "print" Then
            Me.Focus()
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Public Sub Report_LEDGER_PHONEBOOK(pp As String)
        Dim printFont As System.Drawing.Font
        Dim myPD As PrintDocument = New PrintDocument()
        Dim narr As String = String.Empty
        AddHandler myPD.PrintPage, AddressOf report_LEDGER_PHONEBOOK_Print

        ' Each date heading row counts toward this limit as well, because the print handler
        ' increments rowCnt for every line it draws.
        rowPerPage = 45

        ' A reply of 6 is Yes in the MsgBox result values, and it selects grouping by entry date.
        reply = MsgBox("Entry Date Wise Report", vbYesNo, "Waves")
        If reply = 6 Then
            phDt = New DataTable
            phDt = myDt.Clone
            Dim ldate As String = String.Empty
            ' The empty filter with sort "edate" returns every row ordered by entry date. Clone
            ' copies only the schema, so ImportRow keeps the same columns. Whenever edate changes,
            ' a marker row with mf10 = "date" is appended first. For example, edates 1, 1, 2 give
            ' the rows marker 1, row, row, marker 2, row, which is five rows.
            For Each mr As DataRow In myDt.Select("", "edate")
                If ldate <> mr("edate").ToString Then
                    phDt.Rows.Add()
                    Dim drow = phDt.Rows(phDt.Rows.Count - 1)
                    drow("mf10") = "date"
                    drow("edate") = mr("edate")
                End If
                phDt.ImportRow(mr)
                ldate = mr("edate").ToString
            Next
        Else
            phDt = New DataTable
            ' Without grouping, phDt is a full copy in the original order and has no marker rows.
            phDt = myDt.Copy
        End If

        ' Round may round down, so the next line adds a page when rows remain. For example, 100
        ' rows give 2.22, which rounds to 2; since 2 × 45 = 90 is less than 100, totalPage becomes
        ' 3.
        totalPage = Math.Round(phDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < phDt.Rows.Count Then totalPage = totalPage + 1
        ' curRow is a 1-based index into phDt. Both counters must start at 1 before the first page
        ' is drawn.
        curRow = 1
        curPage = 1
        ' phDt holds the same person rows as myDt plus any markers, so an empty myDt means there
        ' is nothing to print.
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' Assigning the document to the preview control makes it render the pages through
                ' the PrintPage handler, which needs totalPage to be set beforehand.
                PrintPriviewForm.PrintPreviewControl1.Document = myPD
            ElseIf pp = "print" Then
                myPD.Print()
            Else
                ' Every other mode goes through the export. Email mode also sends the exported
                ' result afterwards.
                Call Export_PHONEBOOK(pp)

                If pp = "email" Then
                    Call Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Called once per page. It draws the company header, the title and the column captions, then
    ''' up to rowPerPage lines starting at curRow, and finally either a continuation note or the
    ''' end-of-document footer.
    ''' </summary>
    Public Sub report_LEDGER_PHONEBOOK_Print(sender As Object, ev As PrintPageEventArgs)
        Dim narr As String = String.Empty
        Dim ypos As Double
        Dim printFont As Font
        Dim brush As SolidBrush
        Dim Pen As Pen
        Dim myPoint As Point, myPoint2 As Point
        Dim mySize As SizeF
        Dim pageNo As String = String.Empty

        ' The page number appears only on multi-page reports. It is right-aligned at x = 800,
        ' because the printable band runs from 50 to 800.
        If totalPage > 1 Then
            pageNo = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            mySize = ev.Graphics.MeasureString(pageNo, printFont)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - mySize.Width), 10)
            ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)
            printFont.Dispose()
            brush.Dispose()
        End If

        ypos = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        mySize = ev.Graphics.MeasureString(compname, printFont)
        brush = New SolidBrush(Color.Blue)
        ' Centres the text in that band: x = 50 + (750 − width) / 2.
        myPoint = New Point(50 + (750 - mySize.Width) / 2, ypos)
        ev.Graphics.DrawString(compname, printFont, brush, myPoint)


        printFont.Dispose()
        printFont = New Font("Arial", 10, FontStyle.Regular)
        ypos = ypos + 40
        mySize = ev.Graphics.MeasureString(companyadd, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, ypos)
        ev.Graphics.DrawString(companyadd, printFont, brush, myPoint)
        ypos = ypos + 20
        mySize = ev.Graphics.MeasureString(companyAdd1, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, ypos)
        ev.Graphics.DrawString(companyAdd1, printFont, brush, myPoint)
        ypos = ypos + 20
        mySize = ev.Graphics.MeasureString(compphon, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, ypos)
        ev.Graphics.DrawString(compphon, printFont, brush, myPoint)

        ypos = ypos + 30
        ' The title reads STUDENT when comptype is SCHOOL, and CUSTOMER otherwise.
        pageNo = "PHONE BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont.Dispose()
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        mySize = ev.Graphics.MeasureString(pageNo, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, ypos)
        ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

        Pen = New Pen(Color.Black, 1)
        ypos = ypos + 25
        myPoint = New Point(50, ypos)
        myPoint2 = New Point(800, ypos)
        ev.Graphics.DrawLine(Pen, myPoint, myPoint2)
        ypos = ypos + 10
        Dim cnt As Integer = 0
        printFont.Dispose()
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        pageNo = "S.NO."
        mySize = ev.Graphics.MeasureString(pageNo, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)

        myPoint = New Point(50, ypos)
        ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

        pageNo = "NAME"
        mySize = ev.Graphics.MeasureString(pageNo, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(120, ypos)
        ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

        pageNo = "MOBILE"
        mySize = ev.Graphics.MeasureString(pageNo, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(420, ypos)
        ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

        pageNo = "PHONE"
        mySize = ev.Graphics.MeasureString(pageNo, printFont)
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(550, ypos)
        ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

        ypos = ypos + 20
        myPoint = New Point(50, ypos)
        myPoint2 = New Point(800, ypos)
        ev.Graphics.DrawLine(Pen, myPoint, myPoint2)

        ' Steps back 15 so that the first row, which adds 18, sits 3 units below the caption rule.
        ypos = ypos - 15

        printFont.Dispose()
        printFont = New Font("Arial", 12, FontStyle.Bold)
        Dim lsum As Double = 0, tsum As Double = 0, rowCnt As Integer = 0
        Dim i As Integer = 0

        ' i is 1-based, so row i − 1 is read. The loop runs to the end of the table unless the
        ' page fills first.
        For i = curRow To phDt.Rows.Count
            Dim dRow As DataRow = phDt.Rows(i - 1)

            ' Appending an empty string turns a DBNull mf10 on ordinary rows into "", so only
            ' marker rows match "date".
            If dRow("mf10") & String.Empty = "date" Then
                printFont.Dispose()
                printFont = New Font("Arial", 11, FontStyle.Italic)
                rowCnt = rowCnt + 1

                ypos = ypos + 18
                ' Marker rows always carry an edate, copied from the first row of their group, and
                ' it is converted to a date for the heading.
                pageNo = Format(Convert.ToDateTime(dRow("edate")), "dd-MMM-yyyy")
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(50, ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)
            Else
                printFont.Dispose()
                printFont = New Font("Arial", 8, FontStyle.Regular)
                rowCnt = rowCnt + 1

                ypos = ypos + 18

                ' The serial number is the row's position in phDt, so date markers also use up
                ' numbers. With grouping, the first person is numbered 2. The number is
                ' right-aligned to end at x = 100.
                pageNo = i
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(50 + (50 - mySize.Width), ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

                ' The name is cut to 25 characters, so the 40-character Mid that follows changes
                ' nothing.
                pageNo = Mid(dRow("Cname") & "", 1, 25)
                pageNo = Mid(pageNo, 1, 40)
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(120, ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

                pageNo = dRow("mobile") & ""
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(420, ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

                pageNo = dRow("phone") & ""
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(550, ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

            End If
            ' Once a page holds rowPerPage lines, the next page resumes at i + 1. The last page
            ' simply runs out of rows.
            If rowCnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ypos = ypos + 25
        myPoint = New Point(50, ypos)
        myPoint2 = New Point(800, ypos)
        ev.Graphics.DrawLine(Pen, myPoint, myPoint2)

        ' HasMorePages makes PrintDocument raise PrintPage again for the following page.
        If curPage < totalPage Then
            ev.HasMorePages = True
            curPage = curPage + 1

            ypos = ypos + 10
            printFont.Dispose()
            printFont = New Font("Arial", 10, FontStyle.Regular)
            pageNo = "Continue on Page " & curPage
            mySize = ev.Graphics.MeasureString(pageNo, printFont)
            brush.Dispose()
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - mySize.Width), ypos)
            ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)
        Else
            ypos = ypos + 10
            printFont.Dispose()
            printFont = New Font("Arial", 10, FontStyle.Bold)
            ypos = ypos + 1
            printFont.Dispose()
            printFont = New Font("Arial", 7, FontStyle.Regular)
            pageNo = "**** End of document ****"
            mySize = ev.Graphics.MeasureString(pageNo, printFont)
            brush.Dispose()
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - mySize.Width), ypos)
            ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)

            ' Setting D prints the date of printing and T prints the date and time, while N prints
            ' neither.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pageNo = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pageNo = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = ev.Graphics.MeasureString(pageNo, printFont)
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(50, ypos)
                ev.Graphics.DrawString(pageNo, printFont, brush, myPoint)
            End If

            ' Resetting the counters lets the same document be rendered again from page 1, for
            ' example when the preview is printed.
            ev.HasMorePages = False
            curRow = 1
            curPage = 1
        End If
        ' The font, brush and pen are created anew for each page and released here.
        printFont.Dispose()
        brush.Dispose()
        Pen.Dispose()
    End Sub
End Class
