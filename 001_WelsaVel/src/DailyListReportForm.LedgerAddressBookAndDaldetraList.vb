' Prints paged ledger list reports with System.Drawing.Printing. A PrintPage handler lays out a
' ledger address book from the rows of repDt, and a builder method loads ledger records from the
' database into repDt and hands a PrintDocument to a preview form or the printer. The two share
' form-level state: repDt holds one row per printed line, with its "tp" column choosing the
' layout; rowPerPage caps the lines on each page; and curRow, curPage and totalPage carry the
' position from one PrintPage call to the next. A builder must fill repDt, set totalPage and set
' curRow and curPage to 1 before printing starts, and the handler puts curRow and curPage back to
' 1 after the last page.
Imports System.Drawing.Printing
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    'Daily List(Simple Report)




    Sub report_LEDGER_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        ' Runs once for each printed page. It draws the header and column titles, then the repDt
        ' rows from curRow onward until rowPerPage lines are used, then either asks for another
        ' page or prints the totals and footer. The layout spans x = 50 to 800, so centred text
        ' starts at 50 + (750 - width) / 2.
        Dim curX As Double = 0

        Dim reportName As String = ""

        'Page Number
        Dim printString As String = String.Empty
        ' The page counter appears only on output of more than one page, and it is right-aligned
        ' so its text ends at x = 800.
        If totalPage > 1 Then
            printString = "Page : " & curPage & " of " & totalPage
            Dim fontNo As New Font("Courier New", 10, FontStyle.Regular)
            Dim sizeNo As New SizeF(e.Graphics.MeasureString(printString, fontNo))
            Dim brushNo As New SolidBrush(System.Drawing.Color.Black)
            Dim pointNo As New Point(CInt(50 + (750 - sizeNo.Width)), 10)
            e.Graphics.DrawString(printString, fontNo, brushNo, pointNo)
        End If


        'company name
        Dim curY As Double = 30
        Dim Font As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim size As New SizeF(e.Graphics.MeasureString(compname, Font))
        Dim brushs As New SolidBrush(Color.Blue)
        ' Centring example: a name 300 wide starts at 50 + (750 - 300) / 2 = 275.
        Dim point As New Point(CInt(50 + (750 - size.Width) / 2), CInt(curY))
        e.Graphics.DrawString(compname, Font, brushs, point)


        'company address 
        Font = New Font("Arial", 10, FontStyle.Regular)
        curY += 40
        size = New SizeF(e.Graphics.MeasureString(companyadd, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyadd, Font, brushs, point)

        curY += 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyAdd1, Font, brushs, point)

        'phone
        curY += 20
        size = New SizeF(e.Graphics.MeasureString(compphon, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size.Width) / 2), CInt(curY))
        e.Graphics.DrawString(compphon, Font, brushs, point)

        'title

        curY += 30
        printString = "ADDRESS BOOK OF LEDGER"
        Font = New Font("Courier New", 14, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size.Width) / 2), CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)

        Dim penLine As New Pen(Color.Black, 1)

        curY += 25
        Dim startP As New Point(50, CInt(curY))
        Dim endP As New Point(800, CInt(curY))
        e.Graphics.DrawLine(penLine, startP, endP)

        curY += 10

        Font = New Font("Courier New", 12, FontStyle.Bold)
        printString = "S.NO."
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(50, CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)

        printString = "LEDGER NAME"
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(120, CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)

        curX = 420
        ' The TIN heading is drawn only for "BOTH" or "TIN ONLY". When it is shown, MOBILE and
        ' PHONE shift right by 100, the same shift the row loop applies, so the headings stay over
        ' their data.
        If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then

            printString = "TIN No."
            size = New SizeF(e.Graphics.MeasureString(printString, Font))
            brushs = New SolidBrush(Color.Black)
            point = New Point(CInt(curX), CInt(curY))
            e.Graphics.DrawString(printString, Font, brushs, point)
            curX += 100
        End If

        printString = "MOBILE"
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(curX), CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)
        curX += 100

        printString = "PHONE"
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        point = New Point(CInt(curX), CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)

        curY += 20
        startP = New Point(50, CInt(curY))
        endP = New Point(800, CInt(curY))
        e.Graphics.DrawLine(penLine, startP, endP)

        ' Steps back 15 because every row adds 18 before it draws, so the first row lands 3 below
        ' the heading rule.
        curY -= 15
        Dim printFont = New Font("Arial", 12, FontStyle.Bold)

        'start printing the detail 

        Dim curx1 As Double = 0
        ' totrows counts the lines drawn on this page. Every row type counts as one line, so a
        ' page holds rowPerPage lines whatever the mix of types.
        Dim totrows As Integer = 0

        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim labelFont As New Font("Courier New", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        Dim shadeBrush As New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
        ' curRow is 1-based, which is why the row is read as Rows(i - 1); the loop resumes at the
        ' row where the previous page stopped.
        For i As Integer = CInt(curRow) To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)

            If repDr("tp") = "group" Then

                Font = groupFont

                totrows += 1

                curY += 18

                printString = repDr("sno")
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                ' Right-aligns the group serial number to end at x = 90. For example, text 20 wide
                ' starts at 50 + (40 - 20) = 70.
                point = New Point(CInt(50 + (40 - size.Width)), CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


                ' Appending "" turns the field into text before Mid cuts it to at most 50
                ' characters.
                printString = Mid(repDr("parnam") & "", 1, 50)
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(120, CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


            ElseIf repDr("tp") = "ledger" Then

                Font = rowFont
                totrows += 1
                curY += 18

                ' curx1 counts ledger rows on this page only, and every second one gets a light
                ' band. The band starts 2 above the text and is 15 high, inside the 18-pixel row
                ' step, so neighbouring bands never touch.
                curx1 += 1
                If curx1 Mod 2 = 0 Then
                    Dim rctBgBrush As Brush
                    Dim myRectangle As New System.Drawing.RectangleF(50, CSng(curY - 2), 750, 15)
                    'Brush
                    rctBgBrush = shadeBrush
                    e.Graphics.FillRectangle(rctBgBrush, myRectangle)
                End If

                printString = repDr("sno")
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                ' Ledger serial numbers are right-aligned to end at x = 100, 10 further right than
                ' group numbers.
                point = New Point(CInt(50 + (50 - size.Width)), CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


                printString = Mid(repDr("lname") & "", 1, 50)
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(120, CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


                curX = 420
                ' Uses the same test as the heading, so a TIN value appears only when its column
                ' title does; the value is cut to 15 characters.
                If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then
                    printString = Mid(repDr("tin") & "", 1, 15)
                    size = New SizeF(e.Graphics.MeasureString(printString, Font))
                    brushs = rowBrush
                    point = New Point(CInt(curX), CInt(curY))
                    e.Graphics.DrawString(printString, Font, brushs, point)
                    curX += 100
                End If

                ' The mobile number is cut to 11 characters so it stays inside its 100-wide
                ' column.
                printString = Mid(repDr("mobile") & "", 1, 11)
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(CInt(curX), CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)
                curX += 100


                ' The non-empty numbers among the four are joined with ", ". Example: "111", "",
                ' "222", "" gives "111, 222". Null fields count as empty.
                printString = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1"))
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(CInt(curX), CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


            ElseIf repDr("tp") = "add" Then


                Font = rowFont
                totrows += 1

                curY += 18

                'add print
                printString = "Address : "
                ' Labels use the fixed-width Courier font, and "Address : ", "        : " and
                ' "City    : " have the same length, so their colons line up; the values all start
                ' at x = 200.
                size = New SizeF(e.Graphics.MeasureString(printString, labelFont))
                brushs = rowBrush
                point = New Point(120, CInt(curY))
                e.Graphics.DrawString(printString, labelFont, brushs, point)

                printString = repDr("add") & ""
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(200, CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)

            ElseIf repDr("tp") = "add1" Then


                Font = rowFont
                totrows += 1

                curY += 18

                'add print
                printString = "        : "
                ' An "add1" row continues the address, so its blank label keeps only the colon
                ' aligned under the "Address" label.
                size = New SizeF(e.Graphics.MeasureString(printString, labelFont))
                brushs = rowBrush
                point = New Point(120, CInt(curY))
                e.Graphics.DrawString(printString, labelFont, brushs, point)

                printString = repDr("add1") & ""
                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(200, CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


            ElseIf repDr("tp") = "city" Then

                Font = rowFont
                totrows += 1

                curY += 18

                'city print
                printString = "City    : "
                size = New SizeF(e.Graphics.MeasureString(printString, labelFont))
                brushs = rowBrush
                point = New Point(120, CInt(curY))
                e.Graphics.DrawString(printString, labelFont, brushs, point)


                printString = repDr("city") & ""
                ' The state is added in brackets only when it is present and not empty. For
                ' example, a city "Abc " with state "XY" prints as "Abc (XY)"; with an empty state
                ' the city prints untrimmed.
                If Not IsDBNull(repDr("state")) Then
                    If repDr("state").ToString.Length > 0 Then printString = Trim(printString) & " (" & repDr("state") & ")"
                End If


                size = New SizeF(e.Graphics.MeasureString(printString, Font))
                brushs = rowBrush
                point = New Point(200, CInt(curY))
                e.Graphics.DrawString(printString, Font, brushs, point)


            ElseIf repDr("tp") = "line" Then

                ' A "line" row draws a rule from x = 150 with no text and still counts as one line
                ' of the page.
                totrows += 1
                curY += 19
                startP = New Point(150, CInt(curY))
                endP = New Point(800, CInt(curY))
                e.Graphics.DrawLine(penLine, startP, endP)

            End If

            ' Once the page is full, the next page starts at the row after this one. The row that
            ' reaches the limit has already been drawn on this page.
            If totrows >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next
        ' The fonts and brushes shared by all rows are made once per page and released here after
        ' the loop.
        groupFont.Dispose()
        rowFont.Dispose()
        labelFont.Dispose()
        rowBrush.Dispose()
        shadeBrush.Dispose()

        curY += 25
        startP = New Point(50, CInt(curY))
        endP = New Point(800, CInt(curY))
        e.Graphics.DrawLine(penLine, startP, endP)


        ' totalPage, not the number of rows left, decides whether another page follows, so the
        ' builder's page count must match the way this loop fills pages.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1

            curY += 10

            Font = New Font("Arial", 10, FontStyle.Regular)
            printString = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(printString, Font))
            brushs = New SolidBrush(Color.Black)
            point = New Point(CInt(50 + (750 - size.Width)), CInt(curY))
            e.Graphics.DrawString(printString, Font, brushs, point)

            ' Leaving here keeps the totals and the end marker off every page but the last.
            Exit Sub

        End If

        curY += 10

        Font = New Font("Arial", 10, FontStyle.Bold)

        ' Group and ledger totals print only when the index is "AC.GROUP"; totalg and totall are
        ' set by the builder.
        If txtIndexOn.Text = "AC.GROUP" Then

            printString = "TOTAL GROUP : " & totalg
            size = New SizeF(e.Graphics.MeasureString(printString, Font))
            brushs = New SolidBrush(Color.Black)
            point = New Point(50, CInt(curY))
            e.Graphics.DrawString(printString, Font, brushs, point)

            printString = "TOTAL LEDGER : " & totall
            size = New SizeF(e.Graphics.MeasureString(printString, Font))
            brushs = New SolidBrush(Color.Black)
            point = New Point(400, CInt(curY))
            e.Graphics.DrawString(printString, Font, brushs, point)

            curY += 19
            startP = New Point(50, CInt(curY))
            endP = New Point(800, CInt(curY))
            e.Graphics.DrawLine(penLine, startP, endP)

        End If

        curY += 1

        Font = New Font("Arial", 7, FontStyle.Regular)
        printString = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(printString, Font))
        brushs = New SolidBrush(Color.Black)
        ' The end marker is right-aligned, and the optional print date shares its line at the
        ' left.
        point = New Point(CInt(50 + (750 - size.Width)), CInt(curY))
        e.Graphics.DrawString(printString, Font, brushs, point)

        'print date
        If Setting.PrintReportDateTime <> "N" Then
            ' "D" prints the date only and "T" prints the date and time; "N" prints neither.
            If Setting.PrintReportDateTime = "D" Then
                printString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                printString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF(e.Graphics.MeasureString(printString, Font)) 'Size of string
            brushs = New SolidBrush(Color.Black)
            point = New Point(50, CInt(curY))
            e.Graphics.DrawString(printString, Font, brushs, point)
        End If

        ' Resets the position so that a later print run of the same document starts again at row
        ' 1, page 1.
        curRow = 1
        curPage = 1

        e.HasMorePages = False
    End Sub

    Sub Report_DALDETRA_SIMPLELIST(pp As String)

        ' Loads the ledger rows into repDt, then previews or prints them. pp is "view" for the
        ' preview form or "print" to send the document straight to the printer; any other value
        ' loads the data but shows nothing.
        Dim prtDoc As New PrintDocument
        Dim reportName As String = ""

        AddHandler prtDoc.PrintPage, AddressOf report_DALDETRA_SIMPLELIST_Print
        ' The report_DALDETRA_SIMPLELIST_Print page handler compares its per-page line count
        ' against this limit.
        rowPerPage = 45


        ' repDt is rebuilt on every call, dropping the rows of earlier reports. The columns are
        ' added without a type, so they default to String and the numbers assigned to them are
        ' stored as text.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")
        repDt.Columns.Add("tp")

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand

        cmd.Connection = cn


        cmd.CommandText = "select l.*,a.parnam as parnam from ledgername as l,acgroup as a where a.ordno=l.ordno and l.ordno='D32' "

        'ledger
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                ' OleDb binds "?" placeholders by position, not by the name "@dt", so parameters
                ' must be added in the same order as their placeholders.
                cmd.CommandText = cmd.CommandText & " and l.edt>=? "
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If

        ' The ORDER BY is appended after the optional date filter so the clauses stay in valid
        ' order.
        cmd.CommandText = cmd.CommandText & " order by l.lname "

        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "ledger")

        ' The data set now holds the rows, so the connection is closed before the rows are copied.
        cn.Close()

        Dim dr As DataRow

        Dim groupNo As String = String.Empty

        Dim cReceipt As Double = 0
        ' Only totall grows here; totalg stays 0 because this list has no group rows.
        totalg = 0 : totall = 0
        For Each dr In ds.Tables("ledger").Rows

            totall += 1
            ' cReceipt numbers the rows 1, 2, 3 and so on, in ledger-name order.
            cReceipt += 1

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = cReceipt
            repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
            ' City and address get & "" so nulls are stored as empty text; the other fields are
            ' copied as they are.
            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city") & ""
            repDt.Rows(repDt.Rows.Count - 1)("add") = dr("add") & ""
            repDt.Rows(repDt.Rows.Count - 1)("add1") = dr("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = dr("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = dr("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = dr("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = dr("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = dr("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = dr("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = dr("parnam")
            ' Marks every row as a ledger line, which selects the ledger layout in the page
            ' handler.
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

        Next

        ' Example: 100 rows at 45 per page give 2.22; stored as the whole number 2, the check
        ' finds 2 * 45 = 90 < 100 and raises the count to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        totCash = 0
        totCr = 0

        ' Printing must start at the first row and page; the page handler advances these values as
        ' it goes.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview form is open, and the preview form is
                ' given this form and the date box to return focus to.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = prtDoc

            ElseIf pp = "print" Then
                prtDoc.Print()
            End If
        Else
            ' With no matching rows there is nothing to print, so the form is re-enabled and focus
            ' goes back to the date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub

End Class
