' Renders one page of a summary report from the table repDt: a centred company header, a title
' with its date range, column headings, a run of rows, and then either a continuation note or the
' grand totals. Rows are typed by their "tp" column. "job" rows print number, date, party,
' station, cash and credit, plus either a remark or two extra amount columns. "item" rows print
' product lines when item detail is on, and "total" rows print subtotals when totals are on.
' Paging state is kept in form fields shared between calls: curRow is the 1-based table row to
' resume from, curPage and TotalPage decide whether another page follows, and RowPerPage caps the
' lines drawn per page. Running totals build up across pages and are printed and cleared only on
' the last page, which also resets curRow and curPage to 1 so the next print starts over.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the PrintPage event signature, so the printing framework calls it once per page and
    ''' keeps calling while e.HasMorePages is True. For that reason, everything it needs from one
    ''' page to the next is held in form fields rather than locals.
    ''' </summary>
    Public Sub report_Summery(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim rFormatName As String = String.Empty

        Dim pn1 As New Pen(Drawing.Color.LightGray, 0.01)
        Dim mLeft As Double, ln1 As System.Drawing.Pen
        Dim bnk As System.Drawing.SolidBrush
        Dim topLabel As System.Drawing.Font
        Dim topLabel1 As System.Drawing.Point
        Dim topLabel2 As System.Drawing.Point
        Dim topLabelFont As System.Drawing.Font
        Dim topLabelFont9 As System.Drawing.Font, val1 As System.Drawing.SizeF
        Dim pgNo As String = String.Empty
        ' Page width in drawing units is 750 for the narrow layout. It widens to 1080 when the
        ' remark setting is anything but "Not Req." or MultiAdjustmentCashReceived is "Y". Rules
        ' run from x=50 to pWidth+50, and centred text uses this width.
        Dim pWidth As Double = 750
        If txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then pWidth = 1080
        ' The page number appears only on multi-page runs and is right-aligned so its right edge
        ' sits at pWidth. For example, text 150 wide on the 750 layout starts at x=600.
        If TotalPage > 1 Then
            pgNo = "Page : " + CStr(curPage) + " of " + CStr(TotalPage)
            topLabel = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(pWidth - val1.Width, 10)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        End If
        ' mLeft holds the running vertical position, and each block adds its own gap before
        ' drawing. The name sits at 30, the address lines at 70 and 90, the phone at 110, the
        ' title at 140, the rule at 160 and the headings at 170.
        mLeft = 30
        topLabel = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        val1 = e.Graphics.MeasureString(compname, topLabel)
        bnk = New SolidBrush(Drawing.Color.Blue)
        ' The centring formula is x = 50 + (pWidth + 50 - width)/2, so a name 300 wide on the 750
        ' layout starts at 50 + 500/2 = 300.
        topLabel1 = New Point(50 + ((pWidth + 50 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(compname, topLabel, bnk, topLabel1)
        topLabel = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        mLeft += 40
        val1 = e.Graphics.MeasureString(companyadd, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(50 + ((pWidth + 50 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(companyadd, topLabel, bnk, topLabel1)
        mLeft += 20
        val1 = e.Graphics.MeasureString(companyAdd1, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(50 + ((pWidth + 50 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(companyAdd1, topLabel, bnk, topLabel1)
        mLeft += 20
        val1 = e.Graphics.MeasureString(compphon, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(50 + ((pWidth + 50 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(compphon, topLabel, bnk, topLabel1)
        topLabel = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)
        mLeft += 30
        ' The title joins repFormat with the report's from and to dates in dd-MM-yyyy, measured in
        ' 14-point bold and centred like the header lines.
        pgNo = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        topLabel = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(50 + ((pWidth + 50 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        ' ln1 is the 1-unit black pen reused for every horizontal rule on the page, including the
        ' subtotal rules drawn inside the row loop.
        ln1 = New Pen(Drawing.Color.Black, 1)
        mLeft += 20
        topLabel1 = New Point(50, mLeft)
        topLabel2 = New Point(pWidth + 50, mLeft)
        e.Graphics.DrawLine(ln1, topLabel1, topLabel2)
        mLeft += 10
        topLabel = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        pgNo = "Number"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(50, mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        pgNo = "Date"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        ' The Date heading is centred in an 80-wide slot starting at x=125.
        topLabel1 = New Point(125 + ((80 - val1.Width) / 2), mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        pgNo = "Party Name"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(205, mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        pgNo = "Station"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(480, mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        pgNo = "Cash"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        ' Amount headings are right-aligned with x = start + (90 - width), so the Cash column ends
        ' at 685 and Credit at 785, matching the values drawn in each row.
        topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        pgNo = "Credit"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(695 + ((90 - val1.Width)), mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        ' Remark and the two extra amount columns share the area right of Credit. Remark is used
        ' when txtRemarkCond is neither "Not Req." nor "Item Rem"; otherwise the extra columns
        ' appear only when MultiAdjustmentCashReceived is "Y".
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
            pgNo = "Remark"
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(800, mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            ' Each heading is the first six characters of what Get_LnameFrom_LedgerName returns
            ' for the given key, right-aligned to end at 885 and, for the second, at 985.
            pgNo = Mid$(Get_LnameFrom_LedgerName("181", ""), 1, 6)
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(795 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            pgNo = Mid$(Get_LnameFrom_LedgerName("182", ""), 1, 6)
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(895 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        End If
        ' This is the second heading line for item detail. Without item detail the same 20-unit
        ' gap is still added, so the rule below lands at the same height either way.
        If repItem = "Yes" Then
            mLeft += 20
            topLabel = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
            ' Itmcode "A" puts a Code column at 50 and moves the description to 150; otherwise the
            ' description starts at 80, matching where item rows draw billname.
            If setupmodule.Setting.Itmcode = "A" Then
                pgNo = "Code"
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(50, mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                pgNo = "Product Description"
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(150, mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            Else
                pgNo = "Product Description"
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(80, mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            End If
            ' Optical companies get a composite heading that matches the batch/sph/cyl/axis/addi
            ' text built for item rows; all others use the configured batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                pgNo = "Eye/Sph/Cyl/Axis/Add"
            Else
                pgNo = setupmodule.Setting.BatchHeading
            End If
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(380, mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            pgNo = "Qty"
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(540 + ((60 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            pgNo = "Rate"
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            pgNo = "Amount"
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(695 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        Else
            mLeft += 20
        End If
        ' After the rule under the headings, mLeft backs off 10 because each printed row adds 18
        ' before drawing. With the positions above, the rule is at 205 and the first row lands at
        ' 205 - 10 + 18 = 213.
        mLeft += 15
        topLabel1 = New Point(50, mLeft)
        topLabel2 = New Point(pWidth + 50, mLeft)
        e.Graphics.DrawLine(ln1, topLabel1, topLabel2)
        Dim t As Integer
        Dim pn As Integer
        mLeft -= 10
        ' The bold 12-point font for subtotal and grand total lines is created once, outside the
        ' loop.
        topLabelFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
        ' pn counts lines drawn on this page. Only job rows, item rows shown under repItem "Yes"
        ' and total rows shown under repTotal "Yes" increase it, so rows that are not drawn take
        ' no page space.
        pn = 0
        ' t is the 1-based row number, hence Rows(t - 1). Starting at curRow resumes where the
        ' previous page stopped, and if curRow is past the last row the loop body does not run.
        For t = curRow To repDt.Rows.Count
            repDr = repDt.Rows(t - 1)
            If repDr.Item("tp") = "job" Then
                topLabel = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                pn += 1
                mLeft += 18
                ' Shading follows the table row number t, not a count of jobs: jobs at t=2 and t=4
                ' are shaded and a job at t=3 is not, whatever item rows lie between them. The
                ' band starts 3 above the text and is 18 tall, one row step.
                If t Mod 2 = 0 Then
                    Dim brush As Brush
                    Dim mybrush As SolidBrush
                    Dim v As Color
                    Dim thatRectuce As New RectangleF(50, mLeft - 3, pWidth, 18)
                    v = ColorTranslator.FromOle(RGB(240, 240, 230))
                    mybrush = New SolidBrush(v)
                    brush = mybrush
                    e.Graphics.FillRectangle(brush, thatRectuce)
                End If
                ' When meChallan is True, " *" marks any job whose account field is not "N". The
                ' number is cut to 20 characters and right-aligned to end at x=130.
                If meChallan = True Then
                    If repDr.Item("account") <> "N" Then
                        pgNo = Mid(repDr.Item("challan"), 1, 20) & " *"
                    Else
                        pgNo = Mid(repDr.Item("challan"), 1, 20)
                    End If
                Else
                    pgNo = Mid(repDr.Item("challan"), 1, 20)
                End If
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(50 + ((80 - val1.Width)), mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                ' Numbers longer than 12 characters once trimmed get the shorter dd-MMM date at
                ' 145; otherwise dd-MM-yy is drawn at 140. The date is parsed with DateCulture, so
                ' the stored text has to fit that culture.
                If Len(Trim(repDr.Item("challan"))) > 12 Then
                    pgNo = Format(Convert.ToDateTime(repDr.Item("date"), DateCulture), "dd-MMM")
                    val1 = e.Graphics.MeasureString(pgNo, topLabel)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(145, mLeft)
                    e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                Else
                    pgNo = Format(Convert.ToDateTime(repDr.Item("date"), DateCulture), "dd-MM-yy")
                    val1 = e.Graphics.MeasureString(pgNo, topLabel)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(140, mLeft)
                    e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                End If
                ' With AskPatient "Y" the party cell is lname followed by up to 15 characters of
                ' gene1 in brackets, cut to 35 overall. A 25-character name plus " (" leaves room
                ' for only 8 characters of gene1. Otherwise lname is cut to 30.
                If setupmodule.Setting.AskPatient = "Y" Then
                    pgNo = Mid(repDr.Item("lname") & " (" & Mid(repDr.Item("gene1"), 1, 15) & ") ", 1, 35)
                Else
                    pgNo = Mid(repDr.Item("lname"), 1, 30)
                End If
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(205, mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                ' A null city prints as an empty string, and the column shows at most 12
                ' characters.
                If Not IsDBNull(repDr.Item("city")) Then
                    pgNo = Mid(repDr.Item("city"), 1, 12)
                Else
                    pgNo = ""
                End If
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(480, mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                ' Zero or non-numeric cash shows as "-", yet Val still adds it to totCash and
                ' SubCash as 0. The pattern is "0." plus Deci zeros, so with Deci 2 the value
                ' 1234.5 prints as 1234.50.
                If Val(repDr.Item("cash")) <> 0 Then
                    pgNo = Format(Val(repDr.Item("cash")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                Else
                    pgNo = "-"
                End If
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                totCash += Val(repDr.Item("cash"))
                SubCash += Val(repDr.Item("cash"))
                ' A credit of exactly "** CANCEL **" is printed as text. Val of that string is 0,
                ' so cancelled entries add nothing to totCr and SubCr below.
                If repDr.Item("final") = "** CANCEL **" Then
                    pgNo = repDr.Item("FINAL")
                ElseIf Val(repDr.Item("final")) <> 0 Then
                    pgNo = Format(Val(repDr.Item("final")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                Else
                    pgNo = "-"
                End If
                val1 = e.Graphics.MeasureString(pgNo, topLabel)
                bnk = New SolidBrush(Drawing.Color.Black)
                topLabel1 = New Point(695 + ((90 - val1.Width)), mLeft)
                e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                ' The column choice is the same as in the headings: remark text is drawn uncut
                ' from x=800, or the two extra amounts are right-aligned to end at 885 and 985.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
                    pgNo = repDr.Item("remark")
                    val1 = e.Graphics.MeasureString(pgNo, topLabel)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(800, mLeft)
                    e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    ' Appending String.Empty turns a DBNull field into an empty string, so Val
                    ' yields 0 instead of failing. The same value feeds totCard1Net.
                    If Val(repDr.Item("Card1") & String.Empty) <> 0 Then
                        pgNo = Format(Val(repDr.Item("Card1")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        pgNo = "-"
                    End If
                    val1 = e.Graphics.MeasureString(pgNo, topLabel)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(795 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                    totCard1Net += Val(repDr.Item("Card1") & String.Empty)
                    If Val(repDr.Item("Card2") & String.Empty) <> 0 Then
                        pgNo = Format(Val(repDr.Item("Card2")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        pgNo = "-"
                    End If
                    val1 = e.Graphics.MeasureString(pgNo, topLabel)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(895 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                    totCard2Net += Val(repDr.Item("Card2") & String.Empty)
                End If
                totCr += Val(repDr.Item("final"))
                SubCr += Val(repDr.Item("final"))
            ElseIf repDr.Item("tp") = "item" Then
                ' When repItem is not "Yes", item rows are read but neither drawn nor counted.
                ' They still advance t, so they still affect the shading of later jobs.
                If repItem = "Yes" Then
                    topLabelFont9 = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                    pn += 1
                    mLeft += 18
                    ' The layout matches the item headings. With Itmcode "A", name (cut to 20)
                    ' sits under Code and billname (cut to 30) at 150. With "Item Rem", the first
                    ' slot shows rem1 cut to 10 and billname cut to 20. Otherwise only billname is
                    ' drawn, at 80.
                    If setupmodule.Setting.Itmcode = "A" Then
                        pgNo = Mid(repDr.Item("name"), 1, 20)
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(50, mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                        pgNo = Mid(repDr.Item("billname"), 1, 30)
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(150, mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    ElseIf txtRemarkCond.Text = "Item Rem" Then
                        pgNo = Mid(repDr.Item("rem1"), 1, 10)
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(50, mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                        pgNo = Mid(repDr.Item("billname"), 1, 20)
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(150, mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    Else
                        pgNo = Mid(repDr.Item("billname"), 1, 20)
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(80, mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    End If
                    If InStr(comptype, "OPTICAL") > 0 Then
                        pgNo = repDr.Item("batch") & " / " & repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi")
                    Else
                        pgNo = repDr.Item("batch") & String.Empty
                    End If
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(380, mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    ' Multi-unit mode splits qty into whole packs and a remainder. For qty 25 with
                    ' pack 12, it prints 2 ending at x=560 and 25 - 2*12 = 1 as 1.000 ending at
                    ' 600. Without multi-unit mode, qty uses the Deci pattern.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        pgNo = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(500 + ((60 - val1.Width)), mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    End If
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        pgNo = Format(repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack")), "0.000")
                    Else
                        pgNo = Format(Val(repDr.Item("qty")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    End If
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(540 + ((60 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    pgNo = Format(Val(repDr.Item("rate")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                    pgNo = Format(Val(repDr.Item("amount")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont9)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(695 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont9, bnk, topLabel1)
                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' Subtotal rows are drawn only when repTotal is "Yes". A short rule from 450 to
                ' 800 sits above the label, which is billname printed at 350 in the bold total
                ' font.
                If repTotal = "Yes" Then
                    pn += 1
                    mLeft += 19
                    topLabel1 = New Point(450, mLeft)
                    topLabel2 = New Point(800, mLeft)
                    e.Graphics.DrawLine(ln1, topLabel1, topLabel2)
                    mLeft += 1
                    pgNo = repDr.Item("billname")
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(350, (mLeft))
                    e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)

                    If repItem = "Yes" Then
                        pgNo = Format(Val(repDr.Item("qty")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                        val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(540 + ((60 - val1.Width)), mLeft)
                        e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)

                    End If
                    ' Subtotal cash and credit are printed exactly as stored in the row, without
                    ' the Deci format, and are not added to the grand totals.
                    pgNo = repDr.Item("cash")
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
                    pgNo = repDr.Item("final")
                    val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
                    bnk = New SolidBrush(Drawing.Color.Black)
                    topLabel1 = New Point(695 + ((90 - val1.Width)), mLeft)
                    e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
                    ' Extra amounts on subtotal rows follow the same rule as the job columns,
                    ' stated the other way round: the remark setting is "Not Req." or "Item Rem"
                    ' and MultiAdjustmentCashReceived is "Y".
                    If (txtRemarkCond.Text = "Not Req." Or txtRemarkCond.Text = "Item Rem") And setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                        If Val(repDr.Item("Card1")) <> 0 Then
                            pgNo = Format(Val(repDr.Item("Card1")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                        Else
                            pgNo = "-"
                        End If
                        val1 = e.Graphics.MeasureString(pgNo, topLabel)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(795 + ((90 - val1.Width)), mLeft)
                        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                        If Val(repDr.Item("Card2")) <> 0 Then
                            pgNo = Format(Val(repDr.Item("Card2")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                        Else
                            pgNo = "-"
                        End If
                        val1 = e.Graphics.MeasureString(pgNo, topLabel)
                        bnk = New SolidBrush(Drawing.Color.Black)
                        topLabel1 = New Point(895 + ((90 - val1.Width)), mLeft)
                        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
                    End If
                End If
            End If
            ' Once pn reaches RowPerPage, the next page resumes at t + 1. For example, with
            ' RowPerPage 40 starting at row 1, if the 40th counted line is table row 47, curRow
            ' becomes 48. If the loop ends without a break, curRow keeps its value.
            If pn >= RowPerPage Then
                curRow = t + 1
                Exit For
            End If
        Next

        ' The closing rule is drawn 25 below the last row on every page.
        mLeft += 25
        topLabel1 = New Point(50, mLeft)
        topLabel2 = New Point(pWidth + 50, mLeft)
        e.Graphics.DrawLine(ln1, topLabel1, topLabel2)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows
        ' remaining, so TotalPage has to agree with RowPerPage before printing starts. The note is
        ' right-aligned to end at pWidth + 50, and the totals are skipped so they keep building
        ' up.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            mLeft += 10
            topLabel = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            pgNo = "Continue on Page " & curPage
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(50 + ((pWidth - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
            Return
        End If
        ' On the last page only, the grand totals of every job row printed across all pages are
        ' drawn. Each field is cleared right after use so a reprint starts from zero.
        mLeft += 10
        pgNo = "Grand Totals : "
        val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(450, mLeft)
        e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)

        pgNo = Format(totCash, "0." + StrDup(setupmodule.Setting.Deci, "0"))
        val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(595 + ((90 - val1.Width)), mLeft)
        e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
        totCash = 0
        pgNo = Format(totCr, "0." + StrDup(setupmodule.Setting.Deci, "0"))
        val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(696 + ((90 - val1.Width)), mLeft)
        e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
        totCr = 0
        ' Extra-amount grand totals print whenever MultiAdjustmentCashReceived is "Y", showing "-"
        ' for zero and right-aligned to end at 885 and 985.
        If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            If totCard1Net <> 0 Then
                pgNo = Format(totCard1Net, "0." + StrDup(setupmodule.Setting.Deci, "0"))
            Else
                pgNo = "-"
            End If
            val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(795 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
            totCard1Net = 0
            If totCard2Net <> 0 Then
                pgNo = Format(totCard2Net, "0." + StrDup(setupmodule.Setting.Deci, "0"))
            Else
                pgNo = "-"
            End If
            val1 = e.Graphics.MeasureString(pgNo, topLabelFont)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(895 + ((90 - val1.Width)), mLeft)
            e.Graphics.DrawString(pgNo, topLabelFont, bnk, topLabel1)
            totCard2Net = 0
        End If
        mLeft += 19
        topLabel1 = New Point(50, mLeft)
        topLabel2 = New Point(pWidth + 50, mLeft)
        e.Graphics.DrawLine(ln1, topLabel1, topLabel2)
        mLeft += 1
        ' The footer is one line in 7-point Arial: the end marker right-aligned to end near
        ' x=40+pWidth, with the optional print stamp at the left.
        topLabel = New Font("Arial", 7, FontStyle.Regular)
        pgNo = "**** End of document ****"
        val1 = e.Graphics.MeasureString(pgNo, topLabel)
        bnk = New SolidBrush(Drawing.Color.Black)
        topLabel1 = New Point(40 + ((pWidth - val1.Width)), mLeft)
        e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)

        ' PrintReportDateTime "D" stamps today's date and "T" the date and time; "N" prints no
        ' stamp.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                pgNo = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                pgNo = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            val1 = e.Graphics.MeasureString(pgNo, topLabel)
            bnk = New SolidBrush(Drawing.Color.Black)
            topLabel1 = New Point(50, mLeft)
            e.Graphics.DrawString(pgNo, topLabel, bnk, topLabel1)
        End If

        ' Resetting the paging state lets the same form start a fresh print or preview from the
        ' first row and page; SubCash and SubCr are not touched here.
        curRow = 1
        curPage = 1

        e.HasMorePages = False
        Exit Sub
    End Sub

End Class
