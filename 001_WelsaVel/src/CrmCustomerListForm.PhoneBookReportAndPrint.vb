' Builds a phone book of the customers in myDt and sends it to a preview, a printer or an export.
' Report_LEDGER_PHONEBOOK fills phDt, optionally with a date heading row before each group of rows
' that share an entry date. It then works out the page count and hands the PrintDocument to its
' chosen output. report_LEDGER_PHONEBOOK_Print draws one page per PrintPage event and uses the
' shared fields curRow, curPage, totalPage and rowPerPage to continue where the previous page
' stopped. Those fields must therefore be set by the first method before any page is drawn.
Imports System.Drawing.Printing
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value goes to Export_PHONEBOOK, followed by Email_send when it is "email".
    ''' </summary>
    Public Sub Report_LEDGER_PHONEBOOK(ByVal pp As String)
        Dim report As PrintDocument = New PrintDocument
        Dim str As String = String.Empty
        ' Pages are drawn only through this handler, which reads the fields set below, so they
        ' must be filled before Print or the preview triggers it.
        AddHandler report.PrintPage, AddressOf report_LEDGER_PHONEBOOK_Print
        ' Each page has 45 slots, and date heading rows take a slot just like customer entries.
        rowPerPage = 45
        reply = MsgBox("Entry Date Wise Report", MsgBoxStyle.YesNo, "Waves")
        If reply = vbYes Then

            phDt = New DataTable
            ' Clone copies only the columns, so phDt starts empty with myDt's schema and rows can
            ' be imported into it.
            phDt = myDt.Clone
            Dim edat As String = String.Empty
            For Each r As DataRow In myDt.Select("", "edate")
                ' Whenever a row's date differs from the previous row's date, a heading row is
                ' added with mf10 set to "date" and only edate filled. The print handler
                ' recognises such rows by that marker.
                If edat <> r("edate").ToString Then
                    phDt.Rows.Add()
                    With phDt.Rows(phDt.Rows.Count - 1)
                        .Item("mf10") = "date"
                        .Item("edate") = r("edate")
                    End With
                End If
                ' ImportRow keeps the row's values, so each customer row follows the heading of
                ' its date.
                phDt.ImportRow(r)

                edat = r("edate").ToString
            Next
        Else
            phDt = New DataTable
            ' Copy brings over both the schema and the data, with no heading rows.
            phDt = myDt.Copy
        End If
        ' When totalPage holds a whole number, the quotient is rounded and the next line raises it
        ' when it falls short. For example, 100 rows / 45 gives 2, and 2 * 45 = 90 < 100, so the
        ' count becomes 3.
        totalPage = phDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < phDt.Rows.Count Then totalPage += 1
        curRow = 1
        curPage = 1
        ' The emptiness test is on myDt; with no rows, the form is re-enabled and focus goes back
        ' to the grid instead of producing output.
        If myDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is open; the preview form receives
                ' this form and DGV so it can return control to them.
                Me.Enabled = False
                With PrintPriviewForm
                    .totalPage = totalPage
                    .Show()
                    .FromForm = Me
                    .FromFormFocus = DGV
                    .PrintPreviewControl1.Document = report
                End With

            ElseIf pp = "print" Then
                report.Print()

            Else
                Export_PHONEBOOK(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub


    Public Sub report_LEDGER_PHONEBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String = String.Empty
        ' The page number is right-aligned so its text ends at x = 800, the right edge of the
        ' 50–800 band used throughout.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            Dim printFont As New Font("Courier New", 10, FontStyle.Regular)
            Dim sizeOfString As New SizeF(e.Graphics.MeasureString(str, printFont))
            Dim printBrush As New SolidBrush(Color.Black)
            Dim printStart As New Point(CInt(50 + ((750 - sizeOfString.Width))), 10)
            e.Graphics.DrawString(str, printFont, printBrush, printStart)
        End If

        Dim Y As Double = 30
        Dim printFont1 As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim sizeOfString1 As New SizeF(e.Graphics.MeasureString(compname, printFont1))
        Dim printBrush1 As New SolidBrush(Color.Blue)
        ' Text is centred in the band: a name 300 wide starts at 50 + (750 - 300) / 2 = 275.
        Dim printStart1 As New Point(CInt((50 + ((750 - sizeOfString1.Width) / 2))), Y)
        e.Graphics.DrawString(compname, printFont1, printBrush1, printStart1)

        printFont1 = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(companyadd, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width) / 2))), Y)
        e.Graphics.DrawString(companyadd, printFont1, printBrush1, printStart1)

        Y = Y + 20
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width) / 2))), Y)
        e.Graphics.DrawString(companyAdd1, printFont1, printBrush1, printStart1)

        Y = Y + 20
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(compphon, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width) / 2))), Y)
        e.Graphics.DrawString(compphon, printFont1, printBrush1, printStart1)
        Y = Y + 30

        ' The heading reads STUDENT when comptype is "SCHOOL" and CUSTOMER otherwise.
        str = "PHONE BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont1 = New Font("Courier New", 14, FontStyle.Bold)
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width) / 2))), Y)
        e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

        Dim pen1 As New Pen(Color.Black, 1)
        Y = Y + 25

        Dim point1 As New Point(50, Y)
        Dim point2 As New Point(800, Y)
        e.Graphics.DrawLine(pen1, point1, point2)
        Y = Y + 10
        printFont1 = New Font("Courier New", 12, FontStyle.Bold)
        str = "S.NO."
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(50, Y)
        e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)
        str = "NAME"
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(120, Y)
        e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

        str = "MOBILE"
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(420, Y)
        e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)
        str = "PHONE"
        sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
        printBrush1 = New SolidBrush(Color.Black)
        printStart1 = New Point(550, Y)
        e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)
        Y = Y + 20
        point1 = New Point(50, Y)
        point2 = New Point(800, Y)
        e.Graphics.DrawLine(pen1, point1, point2)
        ' Y is 195 at the second rule; stepping back 15 means the first row, after its own +18, is
        ' drawn at 198, just under the rule.
        Y = Y - 15

        Dim printFont33 As New Font("Arial", 12, FontStyle.Bold)
        Dim dateFont As New Font("Arial", 11, FontStyle.Italic)
        Dim entryFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)

        Dim S As Integer = 0
        ' r is 1-based, so phDt row r - 1 is read. Starting at curRow resumes after the last row
        ' drawn on the previous page.
        For r As Integer = curRow To phDt.Rows.Count
            With phDt.Rows(r - 1)
                ' Heading rows print only the entry date, in italics. Appending String.Empty lets
                ' a null mf10 compare as an empty string.
                If .Item("mf10") & String.Empty = "date" Then
                    printFont1 = dateFont
                    S = S + 1
                    Y = Y + 18
                    str = (Format(Convert.ToDateTime(.Item("edate")), "dd-MMM-yyyy"))
                    sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                    printBrush1 = rowBrush
                    point1 = New Point(50, Y)
                    e.Graphics.DrawString(str, printFont1, printBrush1, point1)
                Else
                    printFont1 = entryFont
                    S = S + 1
                    Y = Y + 18
                    ' The serial is the row's position in phDt, so heading rows also advance it.
                    ' It is right-aligned to end at x = 100.
                    str = r
                    sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                    printBrush1 = rowBrush
                    printStart1 = New Point(CInt(50 + ((50 - (sizeOfString1.Width)))), Y)
                    e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

                    ' The name is cut to its first 25 characters before the mobile column at 420.
                    str = Mid(.Item("Cname") & "", 1, 25)
                    str = Mid(str, 1, 40)
                    sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                    printBrush1 = rowBrush
                    printStart1 = New Point(120, Y)
                    e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

                    str = .Item("mobile") & ""
                    sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                    printBrush1 = rowBrush
                    printStart1 = New Point(420, Y)
                    e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

                    str = .Item("phone") & ""
                    sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                    printBrush1 = rowBrush
                    printStart1 = New Point(550, Y)
                    e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

                End If
            End With
            ' S counts both kinds of row. Once it reaches 45, the next page resumes at r + 1. With
            ' rows 18 apart from 198, the 45th row sits at 990.
            If S >= rowPerPage Then
                curRow = r + 1
                Exit For
            End If
        Next
        dateFont.Dispose()
        entryFont.Dispose()
        rowBrush.Dispose()
        ' A closing rule is drawn 25 below the last row drawn.
        Y = Y + 25
        point1 = New Point(50, Y)
        point2 = New Point(800, Y)
        e.Graphics.DrawLine(pen1, point1, point2)

        ' Whether more pages follow is decided by the page count from the first method, not by how
        ' many rows remain.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            Y += 10
            printFont1 = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
            printBrush1 = New SolidBrush(Color.Black)
            printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width)))), Y)
            e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)
        Else
            Y += 10
            printFont1 = New Font("Arial", 10, FontStyle.Bold)
            Y += 1
            printFont1 = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
            printBrush1 = New SolidBrush(Color.Black)
            printStart1 = New Point(CInt((50 + ((750 - sizeOfString1.Width)))), Y)
            e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)
            ' A setting of "D" adds the date and "T" adds the date and time. Any other value
            ' except "N" redraws the text already in str at the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizeOfString1 = New SizeF(e.Graphics.MeasureString(str, printFont1))
                printBrush1 = New SolidBrush(Color.Black)
                printStart1 = New Point(50, Y)
                e.Graphics.DrawString(str, printFont1, printBrush1, printStart1)

            End If
            e.HasMorePages = False
            ' Resetting means a later print run of the same document starts again at the first row
            ' and first page.
            curRow = 1
            curPage = 1
        End If

    End Sub
End Class
