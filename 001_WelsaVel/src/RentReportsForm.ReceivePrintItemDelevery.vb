' Draws the receive statement one page at a time for a PrintDocument, and builds the data for an
' item summary of deliveries. Report_Receive fills repDt with rows tagged main, name, sub or line,
' then resets curRow, curPage and the four totals. On each PrintPage call, report_ReceivePrint
' reads those shared fields, resumes at curRow and stops after rowPerPage rows. It asks for
' another page until curPage reaches totalPage. Report_ItemSummeryDelevery queries the database,
' fills repDt with item rows, sets the same paging fields, and passes its document to the preview
' form or the printer.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header text sits in a 750-wide band that starts at x 50. Centred text goes at 50 + (750 -
    ''' width) / 2, and right-aligned text goes at 50 + (750 - width), so it ends at x 800.
    ''' </summary>
    Public Sub report_ReceivePrint(sender As Object, e As PrintPageEventArgs)
        Dim Printstr As String = String.Empty
        Dim ypos As Double
        Dim p As Pen
        Dim b As SolidBrush
        Dim p1, p2 As Point
        Dim f As Font
        Dim sz As SizeF
        Dim str As String = String.Empty

        ' The page counter appears only on reports with more than one page, and its right edge
        ' sits at x 800.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(str, f, b, p1)
        End If

        ' Header rows step down from y 30: company name at 30, address lines at 70 and 90, phone
        ' at 110, title at 140, rule at 165, column headings at 170 and the closing rule at 190.
        ypos = 30
        f = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, f))
        b = New SolidBrush(Color.Blue)
        ' For example, a name 300 wide starts at 50 + 225 = 275 and ends at 575, centred on 425,
        ' the middle of 50 to 800.
        p1 = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(compname, f, b, p1)

        f = New Font("Arial", 10, FontStyle.Regular)
        ypos = ypos + 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(companyadd, f, b, p1)

        ypos = ypos + 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(companyAdd1, f, b, p1)

        ypos = ypos + 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(compphon, f, b, p1)

        ypos = ypos + 30
        ' The range shown is the one in repDateFrom and repDateTo, formatted as day-month-year.
        str = "RECEIVE STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(str, f, b, p1)

        p = New Pen(Color.Black, 1)
        ypos = ypos + 25
        p1 = New Point(50, ypos)
        p2 = New Point(800, ypos)
        e.Graphics.DrawLine(p, p1, p2)

        ypos = ypos + 5
        f = New Font("Arial", 10, FontStyle.Regular)
        str = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(50, ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "ENTRY NO."
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(120, ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "DATE"
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(250, ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "AMOUNT"
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned in 100-wide slots ending at 500, 600, 700 and 800.
        ' The row values and totals below use the same slots, so figures line up under their
        ' headings.
        p1 = New Point(400 + (100 - sz.Width), ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "SECURITY"
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(500 + (100 - sz.Width), ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "ADVANCE"
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(600 + (100 - sz.Width), ypos)
        e.Graphics.DrawString(str, f, b, p1)

        str = "DUE"
        sz = New SizeF(e.Graphics.MeasureString(str, f))
        b = New SolidBrush(Color.Black)
        p1 = New Point(700 + (100 - sz.Width), ypos)
        e.Graphics.DrawString(str, f, b, p1)

        ypos = ypos + 20
        p1 = New Point(50, ypos)
        p2 = New Point(800, ypos)
        e.Graphics.DrawLine(p, p1, p2)

        ' Moves back 10 so the first data row, which adds 18, lands at 198, just below the rule at
        ' 190.
        ypos = ypos - 10
        Dim chkf As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        ' curRow is 1-based and holds the resume point between pages, hence Rows(j - 1). i counts
        ' the rows drawn on this page, and each of the four known tp values counts as one. A row
        ' with any other tp is skipped and not counted.
        For j As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)
            ' A main row prints the challan serial right-aligned to end at x 80, then its number,
            ' date and four amounts.
            If repDr("tp") = "main" Then
                f = New Font("Arial", 11, FontStyle.Bold)
                i = i + 1
                ypos = ypos + 18
                str = repDr("sno")
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(50 + (30 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                str = repDr("challan")
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(120, ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                str = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(250, ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                ' Setting.Deci sets the decimal places. With 2 the pattern is "0.00", so a stored
                ' 12.5 prints as 12.50; Val turns the stored text into a number first.
                str = Format(Val(repDr("amountp")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(400 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                str = Format(Val(repDr("othamt1")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(500 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                str = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(600 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                str = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(700 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()
                ' The totals are shared fields, so they keep growing across pages. Only main rows
                ' add to them, and the last page prints them and then sets them to zero.
                amt = amt + Val(repDr("amountp"))
                sqt = sqt + Val(repDr("othamt1"))
                adv = adv + Val(repDr("cash"))
                due = due + Val(repDr("final"))
                f.Dispose()

            ElseIf repDr("tp") = "name" Then
                f = New Font("Arial", 11, FontStyle.Bold)
                i = i + 1
                ypos = ypos + 18
                ' A name row shows the customer name with the contact text in parentheses,
                ' starting at the entry-number column.
                str = repDr("lname") & "  (" & repDr("mobile") & ")"
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(120, ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()
                f.Dispose()

            ElseIf repDr("tp") = "sub" Then
                ' A sub row is italic. Its item serial ends at x 100, right of the challan serial
                ' at 80, so items read as indented under their challan.
                f = New Font("Arial", 10, FontStyle.Italic)
                i = i + 1
                ypos = ypos + 18
                str = repDr("sno")
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(50 + (50 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()


                str = repDr("billname") & "  (" & repDr("batch") & ")"
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(120, ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()

                ' The delivery date and time are right-aligned to end at x 650, ahead of the
                ' receive time in the last column.
                str = Format(Convert.ToDateTime(repDr("deldate")), "dd-MM-yy  hh:mm tt")
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(550 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()
                f.Dispose()

                ' The receive time is switched to bold so it stands out from the rest of the
                ' italic item row.
                str = Format(Convert.ToDateTime(repDr("recdate")), "dd-MM-yy  hh:mm tt")
                f = New Font("Arial", 11, FontStyle.Bold)
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(700 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(str, f, b, p1)
                b.Dispose()
                f.Dispose()

            ElseIf repDr("tp") = "line" Then
                ' A line row draws a rule 15 below the previous row and leaves 3 more before the
                ' next one.
                i = i + 1
                ypos = ypos + 15
                p1 = New Point(50, ypos)
                p2 = New Point(800, ypos)
                e.Graphics.DrawLine(p, p1, p2)
                ypos = ypos + 3
            End If
            ' After rowPerPage counted rows, the next call resumes at the following row. For
            ' example, with 45 per page and curRow 1, the break comes at j = 45 and the next page
            ' starts at row 46. If the rows run out first, curRow is left unchanged.
            If i >= rowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next

        ypos = ypos + 25
        p1 = New Point(50, ypos)
        p2 = New Point(800, ypos)
        e.Graphics.DrawLine(p, p1, p2)
        ' Whether more pages follow depends on curPage against totalPage, not on the rows left.
        ' curPage is advanced here, ready for the next PrintPage call.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ypos = ypos + 10
            f = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)
            Exit Sub
        Else
            ' The last page adds a bold totals line, using the same right-aligned slots as the
            ' amount columns.
            ypos = ypos + 5
            f = New Font("Arial", 10, FontStyle.Bold)
            str = "Totals : "
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(250, ypos)
            e.Graphics.DrawString(str, f, b, p1)

            str = Format(amt, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(400 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)

            str = Format(sqt, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(500 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)

            str = Format(adv, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(600 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)

            str = Format(due, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(700 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)

            ' Setting the totals to zero lets the next rendering of the document start its sums
            ' from nothing.
            amt = 0
            sqt = 0
            adv = 0
            due = 0
            ypos = ypos + 19
            p1 = New Point(50, ypos)
            p2 = New Point(800, ypos)
            e.Graphics.DrawLine(p, p1, p2)
            ypos = ypos + 1

            f = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(str, f))
            b = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), ypos)
            e.Graphics.DrawString(str, f, b, p1)
            ' D stamps the print date, T stamps the date and time, and N prints no stamp. The
            ' stamp is left-aligned on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(str, f))
                b = New SolidBrush(Color.Black)
                p1 = New Point(50, ypos)
                e.Graphics.DrawString(str, f, b, p1)
            End If
            ' Tells the print engine that this page is the final one.
            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds repDt for the item summary, numbering the rows from 1. pp is "view" or "print"; with
    ''' any other value the table is built but nothing is shown or printed.
    ''' </summary>
    Sub Report_ItemSummeryDelevery(pp As String)
        Dim pd As PrintDocument = New PrintDocument()
        Dim qr As String = String.Empty
        ' The attached PrintPage handler draws the pages and reads the paging fields set below.
        AddHandler pd.PrintPage, AddressOf Report_ItemSummeryDeleveryPrint
        rowPerPage = 45

        ' Uses the same columns as Report_Receive plus qty, though only sno, billname, qty and tp
        ' are filled here.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("chdate")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("amountp")
        repDt.Columns.Add("othamt1")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("tp")

        repDt.Columns.Add("barcode")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("deldate")
        repDt.Columns.Add("recdate")

        ' The first query collects the vouchers of uncancelled type M entries. The two lists go
        ' into the SQL as written, so each must already be a comma-separated list of SQL values.
        qr = "select m.voucher from mdis as m where m.type='M' and M.Canc<>'CANCEL' "
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            qr = qr & " and m.mr in (" & myMrCodeList & ") "
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            qr = qr & " and m.ceby IN (" & myOperatorList & ")"
        End If
        qr = qr & " order by challan"

        Dim mcn As New OleDbConnection
        Dim mcm As OleDbCommand
        mcn.ConnectionString = connectionString

        Dim dtable As New DataTable
        mcn.Open()
        Try
        mcm = New OleDbCommand
        mcm.Connection = mcn
        mcm.CommandText = qr
        Dim mcd As New OleDbDataAdapter(mcm)
        Dim ds As New DataSet
        mcd.Fill(ds, "mdis")
        Dim vch As String = String.Empty
        ' Builds a list such as "12,15,20," and then strips the trailing comma. With no vouchers
        ' it becomes NULL, so IN (NULL) matches nothing and the report ends with "No record
        ' found".
        For Each x As DataRow In ds.Tables("mdis").Rows
            vch = vch & x("voucher") & ","
        Next
        If vch.Length > 0 Then
            vch = Mid(vch, 1, Len(vch) - 1)
        Else
            vch = "NULL"
        End If
        ' Sums the quantity per item over lines with clmqty '1' whose mfd falls in the range.
        ' Grouping by code and billname gives one row per item, however many vouchers it appears
        ' in.
        qr = "select sum(d.qty)as qty,i.billname from dis as d,items as i where i.code=d.code and d.voucher in(" & vch & ") and d.clmqty='1' and d.mfd>=? and d.mfd<=? group by d.code,i.billname"
        mcm = New OleDbCommand()
        mcm.Connection = mcn
        mcm.CommandText = qr
        ' OLE DB parameters are positional, so these two must stay in the same order as the ?
        ' marks. Together they cover whole days from 00:00 to 23:59.
        mcm.Parameters.AddWithValue("@df", Convert.ToDateTime(Format(repDateFrom, "dd-MM-yyyy") & " 00:00"))
        mcm.Parameters.AddWithValue("@dt", Convert.ToDateTime(Format(repDateTo, "dd-MM-yyyy") & " 23:59"))
        Dim da As New OleDbDataAdapter(mcm)
        da.Fill(dtable)
        Finally
        ' The connection is closed even if a query throws. A failure in Open happens before the
        ' Try, so it throws with nothing to close.
        mcn.Close()
        End Try
        Dim sno As Double = 0
        Dim pckrem As String = String.Empty
        ' Each summed item becomes one row tagged item, numbered from 1 in query order.
        For Each dr As DataRow In dtable.Rows
            sno = sno + 1
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("sno") = sno
                .Item("billname") = dr("billname")
                .Item("qty") = dr("qty")
                .Item("tp") = "item"
            End With
        Next

        ' Adds a page when whole pages would leave rows over.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        ' The print handler reads these shared fields, so they are reset before every preview or
        ' print.
        amt = 0
        sqt = 0
        adv = 0
        due = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is shown. The preview form gets the
                ' page count, this form and the date box through FromForm and FromFormFocus, and
                ' finally the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            End If
        Else
            ' With no rows, this form is re-enabled and focus returns to the start date so the
            ' user can change the range.
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If
    End Sub
End Class
