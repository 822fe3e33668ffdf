' Builds and prints one-page-or-more item quantity summaries for a date range.
' Report_ItemSummeryReceive queries the matching vouchers and the summed item quantities, loads
' them into the shared repDt table as "item" rows and sets totalPage, curRow, curPage and the
' running totals. It then either hands a PrintDocument to PrintPriviewForm or prints it directly.
' Each PrintPage handler draws a header, continues from curRow, draws at most rowPerPage item
' rows, and advances curPage. On the last page it prints the quantity total accumulated in amt, so
' these fields must be reset before a new run starts.
Imports WelsaVel.AI
Imports System.Data.OleDb
Imports System.ComponentModel
Imports MaterialSkin
Imports WavesControlsLib.WavesControls
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing

Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports MimeKit
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Services
Imports Google.Apis.Gmail.v1.Data
Imports System.Data.SqlClient

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    'ItemDelevedSummeryPrint----------------------------------
    Sub Report_ItemSummeryDeleveryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' PrintPage handler for the delivery summary; it reads repDt, curRow, curPage, totalPage,
        ' rowPerPage and amt, which are not declared here and keep their values between page
        ' calls, so whoever starts the print must fill repDt and reset these first.
        Dim TextToPrint As String = String.Empty
        Dim yPos As Double
        Dim pn As Pen
        Dim sb As SolidBrush
        Dim p1, p2 As Point
        Dim f As Font
        Dim drawSize As SizeF
        Dim InfoToPrint As String = String.Empty
        ' The "Page : x of y" marker is drawn only for multi-page reports, right-aligned so its
        ' right edge sits at STMarginLeft + PageWidth, near the top at y = 10.
        If totalPage > 1 Then
            InfoToPrint = "Page : " & curPage & " of " & totalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), 10)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        End If
        yPos = 30

        f = New Font("Times New Roman", 24, FontStyle.Bold)
        drawSize = e.Graphics.MeasureString(compname, f)
        sb = New SolidBrush(Color.Blue)
        ' Centred text: x = margin + (PageWidth - text width) / 2, e.g. PageWidth 700 and a
        ' 300-wide name give margin + 200.
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(compname, f, sb, p1)

        f = New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        drawSize = e.Graphics.MeasureString(companyadd, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyadd, f, sb, p1)
        yPos += 20
        drawSize = e.Graphics.MeasureString(companyAdd1, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyAdd1, f, sb, p1)
        yPos += 20
        drawSize = e.Graphics.MeasureString(compphon, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(compphon, f, sb, p1)
        yPos += 30
        ' The title shows the same repDateFrom/repDateTo range that the builder uses to filter
        ' rows, so both must be set before printing.
        InfoToPrint = "ITEM SUMMERY FOR DELEVERY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        pn = New Pen(Color.Black, 1)

        yPos += 25
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        yPos += 5
        f = New Font("Arial", 10, FontStyle.Regular)
        InfoToPrint = "S.NO."
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft, yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        InfoToPrint = "DESCRIPTION"
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + 70, yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        InfoToPrint = "QTY."
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        ' QTY is right-aligned inside a 100-unit column starting at margin + 500, e.g. a 30-wide
        ' label lands at margin + 570, so its right edge is at margin + 600, matching the quantity
        ' values below.
        p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        yPos += 20
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        ' Backing up 10 before the loop, which adds 18 per row, puts the first row 8 below the
        ' header rule.
        yPos -= 10
        f = New Font("Arial", 12, FontStyle.Bold)
        Dim crow As Integer = 0
        ' Rows are read from curRow, a 1-based position into repDt (hence innerRow - 1), so each
        ' page resumes where the previous PrintPage call stopped.
        For innerRow = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(innerRow - 1)
            ' Only rows tagged "item" are drawn and counted toward the page limit; rows with
            ' another tag are skipped without using space.
            If repDr("tp") = "item" Then
                f = New Font("Arial", 11, FontStyle.Bold)
                crow += 1
                yPos += 18
                InfoToPrint = repDr("sno")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                ' Serial numbers are right-aligned to end at margin + 30.
                p1 = New Point(STMarginLeft + (30 - drawSize.Width), yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()

                InfoToPrint = repDr("billname")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft + 70, yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()

                InfoToPrint = repDr("qty")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()
                f.Dispose()
                ' amt keeps growing across all pages of one print and is only printed and cleared
                ' on the last page, giving a grand total rather than a page total.
                amt += Val(repDr("qty"))
            End If
            ' Page break: with rowPerPage 45 and curRow 1, the 45th item at innerRow 45 sets
            ' curRow to 46 and stops, so the next page starts at row 46.
            If crow >= rowPerPage Then
                curRow = (innerRow + 1)
                Exit For
            End If
        Next
        yPos += 25
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        ' Setting HasMorePages makes the print engine call this handler again for the next page;
        ' curPage is advanced here so the next call numbers its header correctly.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            yPos += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            InfoToPrint = "Continue on Page " & curPage
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        Else
            yPos += 5
            f = New Font("Arial", 10, FontStyle.Bold)
            InfoToPrint = "Totals : "
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + 200, yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
            ' amt is converted to text implicitly for drawing and right-aligned in the same QTY
            ' column as the rows.
            InfoToPrint = amt
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)

            ' Clearing the shared totals here leaves them at zero for the next report run that
            ' uses this form.
            amt = 0 : sqt = 0 : adv = 0 : due = 0
            yPos += 19
            p1 = New Point(STMarginLeft, yPos)
            p2 = New Point(PageWidth + STMarginLeft, yPos)
            e.Graphics.DrawLine(pn, p1, p2)
            yPos += 1
            f = New Font("Arial", 7, FontStyle.Regular)
            InfoToPrint = "**** End of document ****"
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)

            ' Setting.PrintReportDateTime chooses the footer stamp: "N" prints none, "D" prints
            ' the date, "T" prints date and time. Any other value keeps the previous text in
            ' InfoToPrint and draws it at the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    InfoToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    InfoToPrint = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft, yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
            End If
            e.HasMorePages = False
        End If
    End Sub

    'ItemReceiveSummeryPrint----------------------------------
    Sub Report_ItemSummeryReceive(ByVal pp As String)
        ' Builds the receive summary data and starts output; pp selects "view" for preview or
        ' "print" for direct printing, and other values build the data without producing output.
        Dim EpsonPrint As New Printing.PrintDocument
        Dim str As String = String.Empty
        AddHandler EpsonPrint.PrintPage, AddressOf Report_ItemSummeryReceivePrint

        ' rowPerPage drives both the page-count calculation below and the page-break test in the
        ' PrintPage handler.
        rowPerPage = 45

        Dim cmd As OleDbCommand
        Dim dr As DataRow
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim con As OleDbConnection
        Dim csno As Double
        ' repDt is recreated on each call, so a previous report's rows never carry over. Only sno,
        ' billname, qty and tp are filled here; the other columns stay empty.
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
        ' The first query collects non-cancelled type 'M' vouchers from mdis, optionally narrowed
        ' by the myMrCodeList and myOperatorList values, which are inserted into the IN clauses as
        ' given.
        str = "select m.voucher from mdis as m where m.type='M' and M.Canc<>'CANCEL' "
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            str = str & " and m.mr in (" & myMrCodeList & ") "
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            str = str & " and m.ceby IN (" & myOperatorList & ")"
        End If
        str = str & " order by challan"
        con = New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = str
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "mdis")
        Dim strVoucher As String = String.Empty
        For Each dr In ds.Tables("mdis").Rows
            strVoucher = strVoucher & dr("voucher") & ","
        Next
        ' Drops the trailing comma left by the loop, e.g. "12,15," becomes "12,15".
        If strVoucher.Length > 0 Then strVoucher = Mid(strVoucher, 1, Len(strVoucher) - 1)
        ' With no vouchers found, "IN(NULL)" matches no rows, so the second query returns nothing
        ' and the "No record found" branch runs.
        If strVoucher.Length = 0 Then strVoucher = "NULL"
        ' Sums quantities of matching dis lines with clmqty '2' and exp in the range, one result
        ' row per item code and bill name.
        str = "select sum(d.qty)as qty,i.billname from dis as d,items as i where i.code=d.code and d.voucher in(" & strVoucher & ") and d.clmqty='2'" &
              " and d.exp>=? and d.exp<=? group by d.code,i.billname"
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = str
        ' OleDb binds the "?" placeholders by position, so the from-date must be added before the
        ' to-date. The range covers 00:00 on the first day to 23:59 on the last, and the
        ' dd-MM-yyyy text is parsed back with Convert.ToDateTime under the current culture.
        cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(Format(repDateFrom, "dd-MM-yyyy") & " 00:00"))
        cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(Format(repDateTo, "dd-MM-yyyy") & " 23:59"))
        da = New OleDbDataAdapter(cmd)
        Dim trdt As New DataTable
        da.Fill(trdt)
        con.Close()
        csno = 0
        Dim lastVoucher As String = String.Empty
        ' Each summed item becomes one numbered "item" row; csno gives 1, 2, 3 in the order the
        ' query returns them.
        For Each tr As DataRow In trdt.Rows
            csno += 1
            repDt.Rows.Add()
            Dim newRow As DataRow = repDt.Rows(repDt.Rows.Count - 1)
            newRow("sno") = csno
            newRow("billname") = tr("billname")
            newRow("qty") = tr("qty")
            newRow("tp") = "item"
        Next
        ' Page count, assuming totalPage holds a whole number: 50 rows / 45 = 1.11 rounds to 1,
        ' then 45 < 50 adds a page for 2; 70 rows / 45 = 1.56 rounds to 2, and 90 >= 70 leaves 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage += 1
        ' Totals, the start row and the page number are reset before any PrintPage call, because
        ' the handler depends on them starting at zero, 1 and 1.
        amt = 0 : sqt = 0 : adv = 0 : due = 0
        curRow = 1
        curPage = 1
        ' Output is attempted only when at least one row exists; otherwise the user gets a message
        ' and focus returns to the from-date box.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form is disabled while the preview is open. The preview form receives the
                ' page count and this form, and assigning Document makes its PrintPreviewControl
                ' render the pages through Report_ItemSummeryReceivePrint.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = EpsonPrint
            ElseIf pp = "print" Then
                ' Printing sends the pages to the default printer, calling the PrintPage handler
                ' once per page until HasMorePages is False.
                EpsonPrint.Print()
            End If
        Else
            ' Re-enabling the form covers the case where it was left disabled by an earlier
            ' preview.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler for the receive summary; its layout, pagination and totals match the
    ''' delivery handler above line for line except for the title, so changes to one usually belong
    ''' in both.
    ''' </summary>
    Sub Report_ItemSummeryReceivePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim TextToPrint As String = String.Empty
        Dim yPos As Double
        Dim pn As Pen
        Dim sb As SolidBrush
        Dim p1, p2 As Point
        Dim f As Font
        Dim drawSize As SizeF
        Dim InfoToPrint As String = String.Empty
        If totalPage > 1 Then
            InfoToPrint = "Page : " & curPage & " of " & totalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), 10)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        End If
        yPos = 30

        f = New Font("Times New Roman", 24, FontStyle.Bold)
        drawSize = e.Graphics.MeasureString(compname, f)
        sb = New SolidBrush(Color.Blue)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(compname, f, sb, p1)

        f = New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        drawSize = e.Graphics.MeasureString(companyadd, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyadd, f, sb, p1)
        yPos += 20
        drawSize = e.Graphics.MeasureString(companyAdd1, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyAdd1, f, sb, p1)
        yPos += 20
        drawSize = e.Graphics.MeasureString(compphon, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(compphon, f, sb, p1)
        yPos += 30
        ' The title names the receive report and shows the range used for the exp filter in
        ' Report_ItemSummeryReceive.
        InfoToPrint = "ITEM SUMMERY FOR RECEIVE From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + ((PageWidth - drawSize.Width) / 2), yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        pn = New Pen(Color.Black, 1)

        yPos += 25
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        yPos += 5
        f = New Font("Arial", 10, FontStyle.Regular)
        InfoToPrint = "S.NO."
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft, yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        InfoToPrint = "DESCRIPTION"
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + 70, yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        InfoToPrint = "QTY."
        drawSize = e.Graphics.MeasureString(InfoToPrint, f)
        sb = New SolidBrush(Color.Black)
        p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
        e.Graphics.DrawString(InfoToPrint, f, sb, p1)

        yPos += 20
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        yPos -= 10
        f = New Font("Arial", 12, FontStyle.Bold)
        Dim crow As Integer = 0
        ' Resumes from curRow as set by the previous page; on the first page the builder has set
        ' curRow to 1.
        For innerRow = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(innerRow - 1)
            If repDr("tp") = "item" Then
                f = New Font("Arial", 11, FontStyle.Bold)
                crow += 1
                yPos += 18
                InfoToPrint = repDr("sno")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft + (30 - drawSize.Width), yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()

                InfoToPrint = repDr("billname")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft + 70, yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()

                InfoToPrint = repDr("qty")
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
                sb.Dispose()
                f.Dispose()
                amt += Val(repDr("qty"))
            End If
            ' When the page fills, curRow is moved past the last drawn row. If the loop reaches
            ' the end of repDt instead, curRow is left unchanged, and the page count decides
            ' whether another page follows.
            If crow >= rowPerPage Then
                curRow = (innerRow + 1)
                Exit For
            End If
        Next
        yPos += 25
        p1 = New Point(STMarginLeft, yPos)
        p2 = New Point(PageWidth + STMarginLeft, yPos)
        e.Graphics.DrawLine(pn, p1, p2)
        ' More pages follow only while curPage is below totalPage, so the value computed by the
        ' builder decides how many times this handler runs.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            yPos += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            InfoToPrint = "Continue on Page " & curPage
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
        Else
            yPos += 5
            f = New Font("Arial", 10, FontStyle.Bold)
            InfoToPrint = "Totals : "
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + 200, yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)
            InfoToPrint = amt
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + 500 + (100 - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)

            ' Clearing amt here means the preview and a later print each start their sum from
            ' zero, as long as each run reaches its final page.
            amt = 0 : sqt = 0 : adv = 0 : due = 0
            yPos += 19
            p1 = New Point(STMarginLeft, yPos)
            p2 = New Point(PageWidth + STMarginLeft, yPos)
            e.Graphics.DrawLine(pn, p1, p2)
            yPos += 1
            f = New Font("Arial", 7, FontStyle.Regular)
            InfoToPrint = "**** End of document ****"
            drawSize = e.Graphics.MeasureString(InfoToPrint, f)
            sb = New SolidBrush(Color.Black)
            p1 = New Point(STMarginLeft + (PageWidth - drawSize.Width), yPos)
            e.Graphics.DrawString(InfoToPrint, f, sb, p1)

            ' The same footer setting as the delivery report: "D" stamps the date, "T" the date
            ' and time, and "N" stamps nothing.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    InfoToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    InfoToPrint = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                drawSize = e.Graphics.MeasureString(InfoToPrint, f)
                sb = New SolidBrush(Color.Black)
                p1 = New Point(STMarginLeft, yPos)
                e.Graphics.DrawString(InfoToPrint, f, sb, p1)
            End If
            e.HasMorePages = False
        End If
    End Sub

End Class
