' Builds a phone-book report from the rows in myDt and sends it to print preview, to the printer,
' or to an export routine. Report_LEDGER_PHONEBOOK prepares phDt, can group its rows by entry date
' with inserted header rows, works out the page count, and picks the output from its pp argument.
' report_LEDGER_PHONEBOOK_Print is the PrintPage handler and draws one page per call. It relies on
' the form-level fields phDt, curRow, curPage, totalPage and rowPerPage, which the first method
' must set before printing starts. The handler advances curRow and curPage between pages and
' resets both after the last page.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports MaterialSkin
Imports Newtonsoft.Json
Imports System.Net.Http
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Data.SqlClient
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Services

Imports System.Security.Cryptography
Imports WelsaVel.AI

Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the report straight to
    ''' the default printer, and any other value goes to Export_PHONEBOOK, with "email" also mailing
    ''' it afterwards.
    ''' </summary>
    Sub Report_LEDGER_PHONEBOOK(pp As String)
        Dim pd As New PrintDocument
        Dim sn As String = String.Empty
        ' Settings for pagewise print
        AddHandler pd.PrintPage, AddressOf report_LEDGER_PHONEBOOK_Print ' Set a reference to the print document module	
        ' rowPerPage counts printed lines, so date header lines use up this limit just as data
        ' rows do.
        rowPerPage = 45         ' Total Row Per Page

        reply = MsgBox("Entry Date Wise Report", vbYesNo, "Waves")
        If reply = vbYes Then

            phDt = New DataTable
            ' Clone copies only the columns, so phDt starts empty with myDt's schema. While
            ' walking the rows in edate order, a header row with mf10 set to "date" is added each
            ' time the edate text changes. For example, rows dated A, A, B give header A, row,
            ' row, header B, row.
            phDt = myDt.Clone
            Dim dt As String = String.Empty
            For Each drow As DataRow In myDt.Select("", "edate")
                If dt <> drow("edate").ToString() Then
                    phDt.Rows.Add()

                    With phDt.Rows(phDt.Rows.Count - 1)
                        .Item("mf10") = "date"
                        .Item("edate") = drow("edate")
                    End With
                End If
                phDt.ImportRow(drow)
                dt = drow("edate").ToString()
            Next
        Else
            phDt = New DataTable
            ' Copy keeps both schema and rows, so the plain report lists rows in myDt's existing
            ' order with no date headers.
            phDt = myDt.Copy
        End If

        ' Pages are counted from phDt, so date header rows take up page space. The next line adds
        ' a page whenever totalPage times rowPerPage still falls short of the row count.
        totalPage = phDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < phDt.Rows.Count Then totalPage = totalPage + 1

        ' The PrintPage handler reads both counters and starts from the first row of phDt on page
        ' 1.
        curRow = 1
        curPage = 1
        ' The empty check is made on myDt, so an empty source shows a message and hands focus back
        ' to the grid instead of producing a blank report.
        If myDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form stays disabled while the preview form is open. The preview control
                ' renders the pages through the PrintPage handler once it is given pd.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd ' Use the default printPreviewControl1
            ElseIf pp = "print" Then
                pd.Print()
            Else
                ' The export and email paths never use pd. Email_send runs only after
                ' Export_PHONEBOOK returns.
                Export_PHONEBOOK(pp)
                If pp = "email" Then Email_send()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Called once per page by the PrintDocument. Each call redraws the company header and column
    ''' titles, then prints up to rowPerPage lines of phDt starting at curRow.
    ''' </summary>
    Sub report_LEDGER_PHONEBOOK_Print(sender As Object, e As PrintPageEventArgs)

        Dim printFont As Font
        Dim myBrush As SolidBrush
        Dim myPoint As Point, myPoint1 As Point
        Dim sizeSum As SizeF
        Dim totalWidth As Double = 0
        Dim tnMrg As Double = 0
        Dim leftMrg As Double = 30
        Dim rightMrg As Double = 50
        Dim sn As String = String.Empty
        Dim myPen = New Pen(Color.Black, 1)
        Dim tabSpace As Integer = 0
        ' ''---------------------------please do not change begning part-------------
        Dim TopMargin As Double

        ' The page counter is drawn only for multi-page reports. It is right-aligned so that it
        ' ends at x = 800, the same right edge as the ruled lines.
        If totalPage > 1 Then
            sn = "Page : " + curPage.ToString + " of " + totalPage.ToString
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - sizeSum.Width)), 10)
            e.Graphics.DrawString(sn, printFont, myBrush, myPoint)
        End If
        TopMargin = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)

        Dim titleSize As New SizeF(e.Graphics.MeasureString(compname, printFont)) 'get with
        ' '' '' '' ''---------------------------please do not change end part-------------
        '' '' ''Title
        myBrush = New SolidBrush(Color.Blue)
        ' Centring works within the 50 to 800 band: a 300-wide title starts at 50 + (750 - 300) /
        ' 2 = 275.
        myPoint = New Point(CInt(50 + (750 - titleSize.Width) / 2), CInt(TopMargin))
        e.Graphics.DrawString(compname, printFont, myBrush, myPoint)
        printFont = New Font("Arial", 10, FontStyle.Regular)

        TopMargin += 40
        Dim titleSize1 As New SizeF(e.Graphics.MeasureString(companyadd, printFont)) 'get with
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - titleSize1.Width) / 2), CInt(TopMargin))
        e.Graphics.DrawString(companyadd, printFont, myBrush, myPoint)

        TopMargin += 20
        Dim titleSize2 As New SizeF(e.Graphics.MeasureString(companyAdd1, printFont)) 'get with
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - titleSize2.Width) / 2), CInt(TopMargin))
        e.Graphics.DrawString(companyAdd1, printFont, myBrush, myPoint)

        TopMargin += 20
        Dim titleSize3 As New SizeF(e.Graphics.MeasureString(compphon, printFont)) 'get with
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - titleSize3.Width) / 2), CInt(TopMargin))
        e.Graphics.DrawString(compphon, printFont, myBrush, myPoint)

        TopMargin += 30

        ' The subject word depends on comptype: STUDENT for a school and CUSTOMER otherwise.
        sn = "PHONE BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        Dim sizeSum1 As New SizeF(e.Graphics.MeasureString(sn, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - sizeSum1.Width) / 2), CInt(TopMargin))
        e.Graphics.DrawString(sn, printFont, myBrush, myPoint)
        ''------------------------------1st underline

        TopMargin += 25
        myPoint = New Point(50, CInt(TopMargin))
        myPoint1 = New Point(800, CInt(TopMargin))
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        TopMargin += 10

        printFont = New Font("Courier New", 12, FontStyle.Bold)
        sn = "S.NO."
        sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, CInt(TopMargin))
        e.Graphics.DrawString(sn, printFont, myBrush, myPoint)

        sn = "NAME"
        sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
        myBrush = New SolidBrush(Color.Black)
        ' The column x positions 50, 120, 420 and 550 are repeated in the detail loop below, so
        ' changing one here means changing its match there too.
        myPoint = New Point(120, CInt(TopMargin))
        e.Graphics.DrawString(sn, printFont, myBrush, myPoint)

        sn = "MOBILE"
        sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(420, CInt(TopMargin))
        e.Graphics.DrawString(sn, printFont, myBrush, myPoint)

        sn = "PHONE"
        sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(550, CInt(TopMargin))
        e.Graphics.DrawString(sn, printFont, myBrush, myPoint)

        TopMargin += 20
        myPoint = New Point(50, CInt(TopMargin))
        myPoint1 = New Point(800, CInt(TopMargin))
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' Backing up 15 means the first row, after its own += 18, sits 3 units below the header
        ' rule.
        TopMargin -= 15
        Dim printFontDtl As New Font("Arial", 12, FontStyle.Bold)
        '-----------------------------details
        Dim nRowPrinted As Integer = 0

        ' J is 1-based while Rows is 0-based, hence J - 1. With 100 rows and 45 per page, page 1
        ' prints J 1 to 45 and stores curRow 46, page 2 prints 46 to 90, and page 3 prints 91 to
        ' 100.
        For J As Integer = curRow To phDt.Rows.Count
            Dim dr As DataRow = phDt.Rows(J - 1)

            ' Header rows made by the date grouping carry only mf10 and edate. Appending
            ' String.Empty lets a DBNull mf10 compare as text.
            If dr("mf10") & String.Empty = "date" Then
                printFontDtl = New Font("Arial", 11, FontStyle.Italic)
                nRowPrinted = nRowPrinted + 1
                TopMargin += 18
                ' Convert.ToDateTime needs edate to hold a date value, which is printed in
                ' day-month-year form.
                sn = Format(Convert.ToDateTime(dr("edate")), "dd-MMM-yyyy")
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFontDtl))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, CInt(TopMargin))
                e.Graphics.DrawString(sn, printFontDtl, myBrush, myPoint)
            Else
                printFontDtl = New Font("Arial", 8, FontStyle.Regular)
                nRowPrinted = nRowPrinted + 1
                TopMargin += 18
                ' The serial is J, the row's position in phDt, so in the date-wise layout the
                ' header rows also use up serial numbers.
                sn = J
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFontDtl))
                myBrush = New SolidBrush(Color.Black)
                ' Right-aligns the serial so it ends at x = 100, just before the NAME column at
                ' 120.
                myPoint = New Point(CInt(50 + (50 - sizeSum.Width)), CInt(TopMargin))
                e.Graphics.DrawString(sn, printFontDtl, myBrush, myPoint)

                ' Names are cut to 25 characters to fit before the MOBILE column.
                sn = Mid(dr("Cname") & "", 1, 25)
                sn = Mid(sn, 1, 40)
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFontDtl))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(120, CInt(TopMargin))
                e.Graphics.DrawString(sn, printFontDtl, myBrush, myPoint)

                sn = dr("mobile") & ""
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFontDtl))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(420, CInt(TopMargin))
                e.Graphics.DrawString(sn, printFontDtl, myBrush, myPoint)

                sn = dr("phone") & ""
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFontDtl))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(550, CInt(TopMargin))
                e.Graphics.DrawString(sn, printFontDtl, myBrush, myPoint)
            End If
            ' Every printed line, header or data, counts toward rowPerPage. On a full page, curRow
            ' is set to the next unprinted row so the following call resumes there.
            If nRowPrinted >= rowPerPage Then
                curRow = J + 1
                Exit For
            End If
        Next
        '' end det
        TopMargin += 25
        myPoint = New Point(50, CInt(TopMargin))
        myPoint1 = New Point(800, CInt(TopMargin))
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ''check page end
        If curPage < totalPage Then
            ' Setting HasMorePages makes the PrintDocument call this handler again. curPage is
            ' advanced here, after the top of this page has already shown the current number.
            e.HasMorePages = True
            curPage = curPage + 1
            TopMargin += 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            sn = "Continue on Page " + curPage.ToString
            sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - sizeSum.Width)), CInt(TopMargin))
            e.Graphics.DrawString(sn, printFont, myBrush, myPoint)
            Exit Sub
        Else
            TopMargin += 10
            printFont = New Font("Arial", 10, FontStyle.Bold)
            TopMargin += 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            sn = "**** End of document ****"
            sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - sizeSum.Width)), CInt(TopMargin))
            e.Graphics.DrawString(sn, printFont, myBrush, myPoint)
            ' The footer date depends on Setting.PrintReportDateTime: "D" prints today's date, "T"
            ' prints the date and time, and "N" skips it.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    sn = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    sn = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizeSum = New SizeF(e.Graphics.MeasureString(sn, printFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, CInt(TopMargin))
                e.Graphics.DrawString(sn, printFont, myBrush, myPoint)
            End If
            e.HasMorePages = False
            ' Resetting both counters after the last page lets the same document be rendered again
            ' from row 1, for example when printing from the preview.
            curRow = 1
            curPage = 1

        End If


    End Sub
End Class
