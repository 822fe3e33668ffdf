' Builds and draws two rent reports out of shared form state. Report_Delevery fills repDt from the
' uncancelled type 'M' entries in mdis that have detail lines in dis inside the date range. It
' then sets rowPerPage and totalPage, resets curRow, curPage and the totals amt, sqt, adv and due,
' and passes a PrintDocument to the preview form or the printer. report_BookingPrint is a
' PrintPage handler that draws one page of a rent entry summary from repDt on each call. It
' resumes at curRow and carries the totals forward, so those fields must be reset before any
' document built on repDt starts printing.
Imports System.Management
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the heading block, then rows from curRow until rowPerPage rows are drawn or repDt runs
    ''' out. The grand totals appear only on the page where curPage reaches totalPage.
    ''' </summary>
    Sub report_BookingPrint(sender As Object, e As PrintPageEventArgs)
        Dim Bestoftime As String = String.Empty
        Dim CurrentY As Double


        Dim MyPen As Pen
        Dim MyBrush As SolidBrush
        Dim MyPoint As Point
        Dim ToPoint As Point
        Dim MyFont As Font
        Dim MySize As SizeF
        Dim MyValue As String = String.Empty

        ' The page number is drawn only when the report spans more than one page.
        If totalPage > 1 Then
            MyValue = "Page : " & curPage & " of " & totalPage
            MyFont = New Font("Courier New", 10, FontStyle.Regular)
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            ' Right-aligns the text so that it ends at x = 800. Text 150 wide starts at 50 + 600 =
            ' 650.
            MyPoint = New Point(50 + (750 - MySize.Width), 10)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        End If

        CurrentY = 30
        MyFont = New Font("Times New Roman", 24, FontStyle.Bold)
        MySize = New SizeF(e.Graphics.MeasureString(compname, MyFont))
        MyBrush = New SolidBrush(Color.Blue)
        ' Centres the name in the 50 to 800 band. A name 300 wide starts at 50 + (750 - 300) / 2 =
        ' 275.
        MyPoint = New Point(50 + (750 - MySize.Width) / 2, CurrentY)
        e.Graphics.DrawString(compname, MyFont, MyBrush, MyPoint)

        MyFont = New Font("Arial", 10, FontStyle.Regular)
        CurrentY = CurrentY + 40
        MySize = New SizeF(e.Graphics.MeasureString(companyadd, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(50 + (750 - MySize.Width) / 2, CurrentY)
        e.Graphics.DrawString(companyadd, MyFont, MyBrush, MyPoint)
        CurrentY = CurrentY + 20

        MySize = New SizeF(e.Graphics.MeasureString(companyAdd1, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(50 + (750 - MySize.Width) / 2, CurrentY)
        e.Graphics.DrawString(companyAdd1, MyFont, MyBrush, MyPoint)
        CurrentY = CurrentY + 20

        MySize = New SizeF(e.Graphics.MeasureString(compphon, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(50 + (750 - MySize.Width) / 2, CurrentY)
        e.Graphics.DrawString(compphon, MyFont, MyBrush, MyPoint)

        CurrentY = CurrentY + 30

        MyValue = "RENT ENTRY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        MyFont = New Font("Courier New", 14, FontStyle.Bold)
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(50 + (750 - MySize.Width) / 2, CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

        MyPen = New Pen(Color.Black, 1)
        CurrentY = CurrentY + 25
        MyPoint = New Point(50, CurrentY)
        ToPoint = New Point(800, CurrentY)
        e.Graphics.DrawLine(MyPen, MyPoint, ToPoint)

        CurrentY = CurrentY + 5
        MyFont = New Font("Arial", 10, FontStyle.Regular)
        MyValue = "S.NO."
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(50, CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "ENTRY NO."
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(120, CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "DATE"
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(250, CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "AMOUNT"
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        ' Amount headings and values are right-aligned in 100-wide columns that end at 500, 600,
        ' 700 and 800.
        MyPoint = New Point(400 + (100 - MySize.Width), CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "SECURITY"
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(500 + (100 - MySize.Width), CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "ADVANCE"
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(600 + (100 - MySize.Width), CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        MyValue = "DUE"
        MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
        MyBrush = New SolidBrush(Color.Black)
        MyPoint = New Point(700 + (100 - MySize.Width), CurrentY)
        e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

        CurrentY = CurrentY + 20
        MyPoint = New Point(50, CurrentY)
        ToPoint = New Point(800, CurrentY)
        e.Graphics.DrawLine(MyPen, MyPoint, ToPoint)

        ' Steps back 10 so that the first row, after its +18, sits 8 below the header rule.
        CurrentY = CurrentY - 10
        Dim MyFontBold As New Font("Arial", 12, FontStyle.Bold)
        Dim cnt As Integer = 0
        ' curRow is 1-based, hence I - 1. Every row counts toward rowPerPage whatever its tp
        ' value, and each row is drawn with the same columns.
        For I As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(I - 1)

            MyFont.Dispose()
            MyFont = New Font("Arial", 10, FontStyle.Regular)
            cnt = cnt + 1
            CurrentY = CurrentY + 18

            MyValue = repDr("sno")
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            ' Brushes.Black is the shared stock brush, and the cast succeeds because that brush is
            ' a SolidBrush.
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(50, CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

            MyValue = repDr("challan")
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(120, CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

            ' Entry dates print with a two-digit year.
            MyValue = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(250, CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

            ' With Deci = 2 the pattern is "0.00", so the text "1234.5" prints as 1234.50. Val
            ' turns the stored text back into a number.
            MyValue = Format(Val(repDr("amountp")), "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(400 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(Val(repDr("othamt1")), "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(500 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

            MyValue = Format(Val(repDr("cash")), "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(600 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(Val(repDr("final")), "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = DirectCast(Brushes.Black, SolidBrush)
            MyPoint = New Point(700 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)

            ' These sums are form fields, so they build up across pages. They are cleared only
            ' after the totals line and in Report_Delevery.
            amt += Val(repDr("amountp"))
            sqt += Val(repDr("othamt1"))
            adv += Val(repDr("cash"))
            due += Val(repDr("final"))

            ' The page is full, so the next call resumes at the following row. If the rows run out
            ' first, curRow is left unchanged.
            If cnt >= rowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next
        MyFont.Dispose()
        CurrentY = CurrentY + 25
        MyPoint = New Point(50, CurrentY)
        ToPoint = New Point(800, CurrentY)
        e.Graphics.DrawLine(MyPen, MyPoint, ToPoint)


        ' Whether more pages follow depends on the page counter, not on the rows left, so
        ' totalPage must agree with the row count and rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            CurrentY = CurrentY + 10
            MyFont = New Font("Arial", 10, FontStyle.Regular)
            MyValue = "Continue on Page " & curPage
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(50 + (750 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
        Else

            CurrentY = CurrentY + 5
            MyFont = New Font("Arial", 10, FontStyle.Bold)
            MyValue = "Totals : "
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(250, CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(amt, "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(400 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(sqt, "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(500 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(adv, "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(600 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            MyValue = Format(due, "0." & New String("0"c, Setting.Deci))
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(700 + (100 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            ' Cleared so that printing the same document again starts the totals from zero.
            amt = 0
            sqt = 0
            adv = 0
            due = 0
            CurrentY = CurrentY + 19
            MyPoint = New Point(50, CurrentY)
            ToPoint = New Point(800, CurrentY)
            e.Graphics.DrawLine(MyPen, MyPoint, ToPoint)

            CurrentY = CurrentY + 1
            MyFont = New Font("Arial", 7, FontStyle.Regular)
            MyValue = "**** End of document ****"
            MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
            MyBrush = New SolidBrush(Color.Black)
            MyPoint = New Point(50 + (750 - MySize.Width), CurrentY)
            e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)


            ' N prints no stamp, D prints the date and T prints the date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    MyValue = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    MyValue = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                MySize = New SizeF(e.Graphics.MeasureString(MyValue, MyFont))
                MyBrush = New SolidBrush(Color.Black)
                MyPoint = New Point(50, CurrentY)
                e.Graphics.DrawString(MyValue, MyFont, MyBrush, MyPoint)
            End If


            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds repDt for the delivery report, then previews it when pp is "view" or prints it when
    ''' pp is "print". Any other value builds the table but shows nothing.
    ''' </summary>
    Sub Report_Delevery(pp As String)
        Dim pdoc As New PrintDocument()
        Dim q As String = String.Empty
        ' report_DeleveryPrint draws the pages of this document from the repDt rows built below.
        AddHandler pdoc.PrintPage, AddressOf report_DeleveryPrint
        rowPerPage = 45
        ' Columns added without a type are String, so dates and amounts are stored as text.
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
        repDt.Columns.Add("deldate")
        repDt.Columns.Add("recdate")

        ' The left join keeps entries that match no customer; cname is then null. The customer is
        ' matched numerically through val(m.ccode).
        q = "select m.*,c.cname,c.mobile as mb,c.phone as phn from mdis as m left join customer as c on c.cid=val(m.ccode) where m.type='M' and M.Canc<>'CANCEL' "

        ' The MR and operator filters are optional, and their lists are inserted into the SQL as
        ' text inside IN (...).
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            q = q & " and m.mr in (" & myMrCodeList & ") "
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            q = q & " and m.ceby IN (" & myOperatorList & ")"
        End If
        ' This order fixes the sequence of entries and their serial numbers.
        q = q & " order by challan"
        Dim MyConnection As New OleDbConnection
        MyConnection.ConnectionString = connectionString
        MyConnection.Open()
        ' Finally closes the connection even if a fill throws.
        Try
        Dim MyCommand As New OleDbCommand()
        MyCommand.Connection = MyConnection
        MyCommand.CommandText = q
        Dim da As New OleDbDataAdapter(MyCommand)
        Dim ds As New DataSet
        da.Fill(ds, "mdis")
        Dim lcnt As Double = 0
        Dim dcnt As Double = 0
        For Each dr As DataRow In ds.Tables("mdis").Rows
            ' Selects the item lines of one voucher that have clmqty '1' and an mfd inside the
            ' range, with the bill name taken from items.
            q = "select d.*,i.billname from dis as d,items as i where i.code=d.code and d.voucher=? and d.clmqty='1' and d.mfd>=? and d.mfd<=? "

            MyCommand = New OleDbCommand()
            MyCommand.Connection = MyConnection
            MyCommand.CommandText = q
            ' OleDb binds ? placeholders by position and ignores the parameter names, so these
            ' calls must stay in the order voucher, from, to.
            MyCommand.Parameters.AddWithValue("@vno", dr("voucher"))
            ' The range runs from 00:00 on the first day to 23:59 on the last day, so both ends
            ' cover whole days.
            MyCommand.Parameters.AddWithValue("@df", Convert.ToDateTime(Format(repDateFrom, "dd-MM-yyyy") & " 00:00"))
            MyCommand.Parameters.AddWithValue("@dt", Convert.ToDateTime(Format(repDateTo, "dd-MM-yyyy") & " 23:59"))
            Dim dam As New OleDbDataAdapter(MyCommand)
            Dim dtl As New DataTable
            dam.Fill(dtl)
            ' Entries with no lines in range are left out, so lcnt numbers only the entries that
            ' appear.
            If dtl.Rows.Count > 0 Then
                lcnt += 1
                ' Each entry gets an "amo" row holding its amounts, then a "main" row holding the
                ' party name and phone.
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("sno") = lcnt
                    .Item("challan") = dr("challan")
                    .Item("chdate") = dr("chdate")
                    .Item("amountp") = dr("amountp")
                    .Item("othamt1") = dr("othamt1")
                    .Item("cash") = dr("cash")
                    .Item("final") = dr("final")
                    .Item("tp") = "amo"
                End With
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    If Not IsDBNull(dr("cname")) Then
                        .Item("lname") = dr("cname")
                        .Item("mobile") = dr("mb") & "   " & dr("phn")
                        ' For mb "111" and phn "222" this gives "111,222". When one of them is
                        ' empty, Trim removes the gap and no comma appears.
                        .Item("mobile") = Replace(Trim(.Item("mobile")), "   ", ",")
                    Else
                        ' With no matching customer, the name and phone come from the entry's own
                        ' gene1 and gene2.
                        .Item("lname") = dr("gene1")
                        .Item("mobile") = dr("gene2")
                    End If
                    .Item("tp") = "main"
                End With
                ' Line serial numbers restart at 1 for each entry.
                dcnt = 0
                For Each drl As DataRow In dtl.Rows
                    dcnt += 1
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = dcnt
                        .Item("billname") = drl("billname")
                        .Item("batch") = drl("batch")
                        ' mfd is stored as the delivery date and exp as the receive date.
                        .Item("deldate") = drl("mfd")
                        .Item("recdate") = drl("exp")
                        .Item("tp") = "sub"
                    End With
                Next
                ' The "line" row marks the end of an entry. An entry with n lines therefore adds n
                ' + 3 rows to repDt.
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("tp") = "line"
                End With
            End If
        Next
        Finally
        MyConnection.Close()
        End Try
        ' When totalPage holds whole numbers this rounds up. For example, 100 rows at 45 per page
        ' gives 2, and since 90 < 100 it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage = totalPage + 1
        amt = 0
        sqt = 0
        adv = 0
        due = 0
        ' Reset before every run so that the page handler starts at row 1, on page 1, with zero
        ' totals.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is shown. The preview receives this
                ' form and the control to focus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pdoc
            ElseIf pp = "print" Then
                pdoc.Print()
            End If
        Else
            MsgBox("No record found")
            ' Re-enabled here because no preview opens in this case.
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
