' Builds the group/party summary from the rows of repDt in three forms: a grid layout, a printed
' or previewed page set, or an export. Report_PartyWisePreparePrint picks the output mode, then
' sets the shared state (rowPerPage, totalPage, curRow, curPage). report_PartyWisePrint reads and
' advances that state on each PrintPage event. Each pass draws the header and then up to 45 rows
' of repDt, starting at curRow. The last page draws the totals and resets the counters to 1.
Imports System.Drawing.Printing

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

#Region "DGV Part wise"
    ''' <summary>
    ''' Shows only the seven summary columns, in a fixed order, and assumes DGV has a column named
    ''' after each column of repDt.
    ''' </summary>
    Public Sub Report_PartyWiseDgvAlign()
        Dim i As DataColumn
        ' Hides every column first, so any column of repDt not named below stays out of view.
        For Each i In repDt.Columns
            DGV.Columns(i.ColumnName).Visible = False
        Next

        DGV.ColumnHeadersHeight = 50
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 1
        DGV.Columns("sno").HeaderText = "Sr.No."
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = 2
        DGV.Columns("lname").HeaderText = "Name"
        DGV.Columns("city").Visible = True
        DGV.Columns("city").DisplayIndex = 3
        DGV.Columns("city").HeaderText = "City"
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = 4
        DGV.Columns("qty").HeaderText = "Qty"
        ' Numeric columns are right-aligned in both the cells and the header, so the digits line
        ' up with their heading.
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").Visible = True
        DGV.Columns("cash").DisplayIndex = 5
        DGV.Columns("cash").HeaderText = "Sale"
        DGV.Columns("cash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("final").Visible = True
        DGV.Columns("final").DisplayIndex = 6
        DGV.Columns("final").HeaderText = "Return"
        DGV.Columns("final").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("final").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").Visible = True
        DGV.Columns("total").DisplayIndex = 7
        DGV.Columns("total").HeaderText = "Amount"
        DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The fixed widths add up to 760.
        DGV.Columns("total").Width = 160
        DGV.Columns("final").Width = 140
        DGV.Columns("cash").Width = 140
        DGV.Columns("qty").Width = 120
        DGV.Columns("city").Width = 100
        DGV.Columns("sno").Width = 100
        ' Name gets the form width left over after the other six columns, e.g. a form 1200 wide
        ' leaves 1200 - 760 = 440.
        DGV.Columns("lname").Width = Width - 100 - 100 - 120 - 140 - 140 - 160
    End Sub

#End Region

#Region "Preparing Data for Reports"
    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends to the default printer,
    ''' and any other value goes to ReportExport_PartyWise.
    ''' </summary>
    Public Sub Report_PartyWisePreparePrint(ByVal pp As String)
        Dim IndiPS As New PrintDocument
        ' The handler draws one page per call and relies on curRow and curPage between calls,
        ' which is why they are reset below before any output starts.
        AddHandler IndiPS.PrintPage, AddressOf report_PartyWisePrint
        ' Each row type counts as one printed row, including group, rule and subtotal rows, so
        ' this is a limit on lines, not on parties.
        rowPerPage = 45
        ' The page count rounds up. With 100 rows, 100 / 45 stored as a whole number is 2, and 2 *
        ' 45 = 90 < 100 adds one page, giving 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If
        totCash = 0
        totCr = 0
        ' curRow is 1-based; the print loop reads repDt.Rows(curRow - 1).
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' This form is disabled while the preview is open. Assigning the document to the
            ' preview control makes it render the pages through report_PartyWisePrint.
            If (pp = "view") Then
                Enabled = False
                ' totalPage is set on the preview form before it is shown.
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = IndiPS
            ElseIf pp = "print" Then
                IndiPS.DocumentName = "WAVES-GroupPartyWise"
                IndiPS.Print()
            Else
                ' Export receives the same mode string, so the export format is decided there.
                ReportExport_PartyWise(pp)
            End If
        Else
            ' With no rows nothing is printed or shown. The form is re-enabled and focus returns
            ' to the start date.
            MsgBox("No record found")
            Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' PrintPage handler that draws one page, then either asks for another page or ends the
    ''' document. Coordinates are in printer units (hundredths of an inch) across a band from x 50
    ''' to x 800.
    ''' </summary>
    Public Sub report_PartyWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim spcLine1 As String = String.Empty
        Dim posTP As Double
        posTP = 30

        Dim pgInfo As String = String.Empty
        ' The page counter appears only when the report spans more than one page. It is
        ' right-aligned so it ends at x 800, top edge y 10.
        If totalPage > 1 Then
            pgInfo = "Page : " & curPage & " of " & totalPage
            Dim font1 As New Font("Courier New", 10, FontStyle.Regular)
            Dim strSize1 As New SizeF()
            strSize1 = e.Graphics.MeasureString(pgInfo, font1)
            Dim bsh1 As New SolidBrush(Color.Black)
            Dim posp As New Point(50 + ((750 - strSize1.Width)), 10)
            e.Graphics.DrawString(pgInfo, font1, bsh1, posp)
        End If


        'company heading
        Dim font As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim strSize As New SizeF()
        strSize = e.Graphics.MeasureString(compname, font)
        Dim bsh As New SolidBrush(Color.Blue)
        ' Centred in the 750-wide band: a title 300 wide starts at 50 + (750 - 300) / 2 = 275. The
        ' Double result is converted to Integer for Point.
        Dim pos As New Point(50 + ((750 - strSize.Width) / 2), posTP)
        e.Graphics.DrawString(compname, font, bsh, pos)
        'company address
        font = New Font("Arial", 10, FontStyle.Regular)
        ' posTP is the running top edge of the next line. Each step below moves it down by that
        ' line's height.
        posTP = posTP + 40
        strSize = e.Graphics.MeasureString(companyadd, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(50 + ((750 - strSize.Width) / 2), posTP)
        e.Graphics.DrawString(companyadd, font, bsh, pos)
        'company address 1
        posTP = posTP + 20
        strSize = e.Graphics.MeasureString(companyAdd1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(50 + ((750 - strSize.Width) / 2), posTP)
        e.Graphics.DrawString(companyAdd1, font, bsh, pos)
        'company phones
        posTP = posTP + 20
        strSize = e.Graphics.MeasureString(compphon, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(50 + ((750 - strSize.Width) / 2), posTP)
        e.Graphics.DrawString(compphon, font, bsh, pos)
        'report Heading
        posTP = posTP + 30
        ' Any value of myReportFor other than "sale" prints the purchase title.
        If myReportFor = "sale" Then
            spcLine1 = "GROUP / PARTY SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            spcLine1 = "GROUP / PARTY PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        font = New Font("Courier New", 14, FontStyle.Bold)
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(50 + ((750 - strSize.Width) / 2), posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        Dim p1 As New Pen(Color.Black, 1)
        Dim p1p1 As New Point
        Dim p1p2 As New Point
        'Heading line
        posTP = posTP + 20
        p1p1 = New Point(50, posTP)
        p1p2 = New Point(800, posTP)
        e.Graphics.DrawLine(p1, p1p1, p1p2)
        posTP = posTP + 5
        'Heading -1
        font = New Font("Courier New", 12, FontStyle.Bold)
        spcLine1 = "S.NO."
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(50, posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'Heading - 2
        spcLine1 = "GROUP NAME"
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(120, posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'heading 3
        spcLine1 = "QTY."
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        ' Right-aligned headings use x = columnStart + (columnWidth - textWidth). For QTY, a text
        ' 30 wide is drawn at 480 + 40 = 520 and ends at 550. Data rows use the same columns.
        pos = New Point(480 + ((70 - strSize.Width)), posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'Heading - 4
        If myReportFor = "sale" Then
            spcLine1 = "SALE"
        Else
            spcLine1 = "PURCHASE"
        End If
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(555 + ((80 - strSize.Width)), posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'Heading - 5
        spcLine1 = "RETURN"
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(645 + ((60 - strSize.Width)), posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'Heading - 6
        spcLine1 = "AMOUNT"
        strSize = e.Graphics.MeasureString(spcLine1, font)
        bsh = New SolidBrush(Color.Black)
        pos = New Point(715 + ((80 - strSize.Width)), posTP)
        e.Graphics.DrawString(spcLine1, font, bsh, pos)
        'Heading Line
        posTP = posTP + 20
        p1p1 = New Point(50, posTP)
        p1p2 = New Point(800, posTP)
        e.Graphics.DrawLine(p1, p1p1, p1p2)
        'decrease POs By last heading 
        posTP = posTP - 10
        Dim rowCount As Integer = 0
        'Patry Names
        font = New Font("Arial", 12, FontStyle.Bold)
        ' Resumes at curRow, which the previous page left just after its last printed row.
        For run As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(run - 1)
            ' Group heading row: larger bold italic text, serial number right-aligned to x 100,
            ' name at x 120.
            If repDr("tp") = "main" Then
                font.Dispose()
                font = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
                rowCount = rowCount + 1
                posTP = posTP + 18
                spcLine1 = Mid(repDr("sno"), 1, 20)
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                ' Each branch disposes the previous font before creating its own, because row
                ' types alternate within a page.
                pos = New Point(50 + ((50 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                spcLine1 = Mid(repDr("lname"), 1, 30)
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(120, posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
            ElseIf repDr("tp") = "party" Then
                font.Dispose()
                font = New Font("Arial", 9, FontStyle.Regular)
                rowCount = rowCount + 1
                posTP = posTP + 18
                spcLine1 = Mid(repDr("sno"), 1, 20)
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(20 + ((50 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                spcLine1 = Mid(repDr("lname"), 1, 30)
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(80, posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                ' Appending an empty string turns the city field into text before Mid truncates
                ' it.
                spcLine1 = Mid(repDr("city") & "", 1, 10)
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(350, posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'Qty-----------------------------------
                spcLine1 = repDr("QTY") & String.Empty
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(480 + ((70 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'sale ---------------------------
                spcLine1 = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(555 + ((80 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'return ---------------------------
                spcLine1 = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(645 + ((60 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'amount-------------------------------------
                spcLine1 = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(715 + ((80 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
            ElseIf repDr("tp") = "line" Then
                rowCount = rowCount + 1
                posTP = posTP + 18
                p1p1 = New Point(450, posTP)
                p1p2 = New Point(800, posTP)
                e.Graphics.DrawLine(p1, p1p1, p1p2)

            ElseIf repDr("tp") = "total" Then
                font.Dispose()
                font = New Font("Arial", 9, FontStyle.Regular)
                rowCount = rowCount + 1
                posTP = posTP + 5
                spcLine1 = repDr("qty") & String.Empty
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(480 + ((70 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'sale ---------------------------
                spcLine1 = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(555 + ((80 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'return ---------------------------
                spcLine1 = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(645 + ((60 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                'amount-------------------------------------
                spcLine1 = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh.Color = Color.Black
                pos = New Point(715 + ((80 - strSize.Width)), posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
                posTP = posTP + 13
            End If
            ' Once 45 counted rows are drawn, the next row index is saved and the page ends. Rows
            ' with an unrecognised tp draw nothing and do not count.
            If rowCount >= rowPerPage Then
                curRow = run + 1
                Exit For

            End If
        Next
        ' Closing rule under the last row of every page.
        posTP = posTP + 25
        p1p1 = New Point(50, posTP)
        p1p2 = New Point(800, posTP)
        e.Graphics.DrawLine(p1, p1p1, p1p2)

        ' Whether another page follows depends on the page counter, not on rows left. With 100
        ' rows and 3 pages, the pages hold rows 1-45, 46-90 and 91-100.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            posTP = posTP + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            spcLine1 = "Continue on Page " & curPage
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(50 + ((750 - strSize.Width)), posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
        Else
            ' Last page only: grand totals from totSale and totRetu. The amount column shows their
            ' difference; quantity is not totalled.
            posTP = posTP + 10
            font = New Font("Arial", 10, FontStyle.Bold)
            spcLine1 = "Totals : "
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(400, posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
            spcLine1 = Format(totSale, "0." & New String("0", Setting.Deci))
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(555 + ((80 - strSize.Width)), posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
            spcLine1 = Format(totRetu, "0." & New String("0", Setting.Deci))
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(645 + ((60 - strSize.Width)), posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
            ' Same rule as each row's amount, sale minus return, e.g. 5000.00 - 250.00 gives
            ' 4750.00.
            spcLine1 = Format((totSale - totRetu), "0." & New String("0", Setting.Deci))
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(715 + ((80 - strSize.Width)), posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
            'line-------------------------------
            posTP = posTP + 19
            p1p1 = New Point(50, posTP)
            p1p2 = New Point(800, posTP)
            e.Graphics.DrawLine(p1, p1p1, p1p2)
            'End of document -------------------------------------
            posTP = posTP + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            spcLine1 = "**** End of document ****"
            strSize = e.Graphics.MeasureString(spcLine1, font)
            bsh = New SolidBrush(Color.Black)
            pos = New Point(50 + ((750 - strSize.Width)), posTP)
            e.Graphics.DrawString(spcLine1, font, bsh, pos)
            ' "D" prints the date only, "T" prints date and time, and "N" prints neither. The
            ' stamp sits on the left, on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    spcLine1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    spcLine1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                strSize = e.Graphics.MeasureString(spcLine1, font)
                bsh = New SolidBrush(Color.Black)
                pos = New Point(50, posTP)
                e.Graphics.DrawString(spcLine1, font, bsh, pos)
            End If

            ' Resetting the counters lets another pass over the same document start again from
            ' page 1, row 1.
            curPage = 1
            curRow = 1
            e.HasMorePages = False
        End If

    End Sub
#End Region

End Class
