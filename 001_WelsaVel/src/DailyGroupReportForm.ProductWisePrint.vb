' Lays out the product-wise group report on the form's grid, and prints or previews the same rows
' of repDt page by page. Report_ProductWiseDgvAlign hides every column, then shows and orders only
' the ones this report needs. Report_ProductWisePreparePrint resets the paging fields curRow,
' curPage, totalPage and rowPerPage. The PrintPage handler report_ProductWisePrint reads and
' advances those fields on each call, so the reset must come before any page is drawn. Each row's
' tp column marks it as main, item, line or total, and each kind is drawn differently.
Imports System.Drawing.Printing

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns are shown in a fixed order by raising pos before each one. Which columns appear
    ''' depends on Setting.Itmcode and on whether txtItem reads BATCH WISE.
    ''' </summary>
    Public Sub Report_ProductWiseDgvAlign()
        ' Every column of repDt is hidden first, so only the columns switched on below stay
        ' visible. The grid must have a column for each table column name.
        For Each dc As DataColumn In repDt.Columns
            DGV.Columns(dc.ColumnName).Visible = False
        Next
        DGV.ColumnHeadersHeight = 50
        Dim pos As Integer = 0
        pos = pos + 1
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = pos
        DGV.Columns("sno").HeaderText = "Sr.No."
        ' With Itmcode A the code column comes before the name. Otherwise only the name is shown
        ' and the code column stays hidden.
        If Setting.Itmcode = "A" Then
            pos = pos + 1
            DGV.Columns("name").Visible = True
            DGV.Columns("name").DisplayIndex = pos
            DGV.Columns("name").HeaderText = "Code"
            pos = pos + 1
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = pos
            DGV.Columns("lname").HeaderText = "Name"
        Else
            pos = pos + 1
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = pos
            DGV.Columns("lname").HeaderText = "Name"
        End If
        ' Batch and packing share the third slot, and only one of them is shown.
        If txtItem.Text = "BATCH WISE" Then
            pos = pos + 1
            DGV.Columns("batch").Visible = True
            DGV.Columns("batch").DisplayIndex = pos
            DGV.Columns("batch").HeaderText = Setting.BatchHeading
            DGV.Columns("batch").Width = 60
        Else
            pos = pos + 1
            DGV.Columns("packing").Visible = True
            DGV.Columns("packing").DisplayIndex = pos
            DGV.Columns("packing").HeaderText = "Packing"
            DGV.Columns("packing").Width = 60
        End If

        pos = pos + 1
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = pos
        DGV.Columns("qty").HeaderText = "Qty"
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        pos = pos + 1
        DGV.Columns("unit").Visible = True
        DGV.Columns("unit").DisplayIndex = pos
        DGV.Columns("unit").HeaderText = "Unit"
        pos = pos + 1
        DGV.Columns("total").Visible = True
        DGV.Columns("total").DisplayIndex = pos
        DGV.Columns("total").HeaderText = "Amount"
        DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").Width = 160
        DGV.Columns("unit").Width = 50
        DGV.Columns("qty").Width = 120
        DGV.Columns("sno").Width = 100
        ' lname takes the width left after the fixed widths of the other visible columns. With a
        ' form width of 1000 and Itmcode A that is 1000 - 590 = 410; otherwise it is 1000 - 490 =
        ' 510.
        If Setting.Itmcode = "A" Then
            DGV.Columns("name").Width = 100
            DGV.Columns("lname").Width = Me.Width - 100 - 100 - 60 - 120 - 50 - 160
        Else
            ' The code column is hidden in this branch, so its width is set to zero and left out
            ' of the subtraction.
            DGV.Columns("name").Width = 0
            DGV.Columns("lname").Width = Me.Width - 100 - 60 - 120 - 50 - 160
        End If

        DGV.Width = Me.Width
    End Sub

    ''' <summary>
    ''' pp picks the output. view opens the preview form, print sends the document to the printer,
    ''' and any other value, such as email, is handed to ReportExport_ProductWise.
    ''' </summary>
    Public Sub Report_ProductWisePreparePrint(ByVal pp As String)
        Try
            Dim pd As New PrintDocument

            ' One handler draws every page, and it relies on the fields reset below.
            AddHandler pd.PrintPage, AddressOf report_ProductWisePrint
            rowPerPage = 45
            ' The page count is the row count divided by 45, raised by one when the whole pages do
            ' not cover every row. For 90 rows, 2 × 45 equals 90, so the count stays at 2. Every
            ' table row counts, whatever its tp, which matches the line counter in the page
            ' handler.
            totalPage = repDt.Rows.Count / rowPerPage
            If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
            totCash = 0
            totCr = 0
            ' curRow is 1-based, and the page handler reads repDt.Rows(curRow - 1) first.
            curRow = 1
            curPage = 1
            pd.PrinterSettings.MinimumPage = 1
            pd.PrinterSettings.MaximumPage = totalPage
            ' With no rows nothing is printed; the form is enabled again and focus goes back to
            ' the start date.
            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' This form stays disabled while the preview is open. The preview form is
                    ' given references to this form and to txtDateFrom.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    ' Assigning the document lets the preview control render it through
                    ' report_ProductWisePrint, one call per page.
                    PrintPriviewForm.PrintPreviewControl1.Document = pd
                ElseIf pp = "print" Then
                    pd.DocumentName = "WAVES-GroupProductWise"
                    pd.Print()
                Else
                    ReportExport_ProductWise(pp)
                    If pp = "email" Then
                    End If
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception
            ' Any failure is shown as the full exception text and is not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page per call: the header block, the column titles, then rows from curRow until 45
    ''' lines are used, then a continuation note or the grand totals. It advances curRow and curPage
    ''' itself, so calls must come in page order.
    ''' </summary>
    Public Sub report_ProductWisePrint(sender As Object, e As PrintPageEventArgs)
        Dim ypos As Double = 0
        Dim prStr As String = String.Empty
        Dim myPn As Pen
        Dim myBrush As SolidBrush
        Dim myPoint, myPoint1 As Point
        Dim myFont As Font
        Dim strWidth As SizeF
        Dim totLine As Integer
        Dim i As Integer
        ' The page counter appears only when there is more than one page. It is right-aligned so
        ' that its right edge sits at x = 800.
        If totalPage > 1 Then
            prStr = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - strWidth.Width)), 10)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        End If
        ypos = 30
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        strWidth = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, myFont))
        myBrush = New SolidBrush(Color.Blue)
        ' Text is centred in the band from 50 to 800. A heading 300 wide starts at 50 + (750 -
        ' 300) / 2 = 275, and the address and phone lines below use the same formula.
        myPoint = New Point(CInt(50 + (750 - strWidth.Width) / 2), ypos)
        e.Graphics.DrawString(CompanyModule.compname, myFont, myBrush, myPoint)
        myFont = New Font("Arial", 10, FontStyle.Regular)
        ypos = ypos + 40
        strWidth = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - strWidth.Width) / 2), ypos)
        e.Graphics.DrawString(CompanyModule.companyadd, myFont, myBrush, myPoint)
        ypos = ypos + 20
        strWidth = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - strWidth.Width) / 2), ypos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, myFont, myBrush, myPoint)
        ypos = ypos + 20
        strWidth = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - strWidth.Width) / 2), ypos)
        e.Graphics.DrawString(CompanyModule.compphon, myFont, myBrush, myPoint)
        ypos = ypos + 30

        ' Only the value sale gives the sale title; any other value of myReportFor prints the
        ' purchase title.
        If myReportFor = "sale" Then
            prStr = "GROUP / PRODUCT SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            prStr = "GROUP / PRODUCT PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (750 - strWidth.Width) / 2), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

        myPn = New Pen(Color.Black, 1)
        ypos = ypos + 20
        myPoint = New Point(CInt(50), ypos)
        myPoint1 = New Point(CInt(800), ypos)
        e.Graphics.DrawLine(myPn, myPoint, myPoint1)
        ypos = ypos + 5
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        prStr = "S.NO."
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        prStr = "GROUP NAME/PRODUCT"
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(120), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        ' The third column's title follows the same BATCH WISE test as the grid and the data rows.
        If txtItem.Text = "BATCH WISE" Then
            prStr = Setting.BatchHeading & String.Empty
        Else
            prStr = "PACKING"
        End If
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(450), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        prStr = "QUANTITY"
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The title is right-aligned to end at x = 645; the amount title below ends at 795 the
        ' same way.
        myPoint = New Point(CInt(555 + (90 - strWidth.Width)), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

        prStr = "UNIT"
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(650), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

        prStr = "AMOUNT"
        strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(705 + (90 - strWidth.Width)), ypos)
        e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        ypos = ypos + 20
        myPoint = New Point(CInt(50), ypos)
        myPoint1 = New Point(CInt(800), ypos)
        e.Graphics.DrawLine(myPn, myPoint, myPoint1)
        ' Moving up 10 places the first data row, which adds 18, 8 below the header rule.
        ypos = ypos - 10
        Dim myFont1 As Font = New Font("Arial", 12, FontStyle.Bold)
        totLine = 0
        ' Rows run from where the previous page stopped. i is 1-based, hence Rows(i - 1).
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' main rows are group headings, drawn in bold italic with the serial and name only and
            ' no quantity or amount.
            If repDr("tp") = "main" Then
                myFont = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
                totLine = totLine + 1
                ypos = ypos + 18
                ' Mid keeps at most the first 20 characters, and the serial is right-aligned to
                ' end at x = 100.
                prStr = Mid(repDr("sno"), 1, 20)
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(50 + (50 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                prStr = Mid(repDr("lname"), 1, 30)
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(120), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
            ElseIf repDr("tp") = "item" Then
                myFont = New Font("Arial", 9, FontStyle.Regular)
                totLine = totLine + 1
                ypos = ypos + 18
                prStr = Mid(repDr("sno"), 1, 20)
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                ' The item serial ends at x = 120, 20 to the right of group serials.
                myPoint = New Point(CInt(70 + (50 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                If setupmodule.Setting.Itmcode = "A" Then
                    prStr = Mid(repDr("name"), 1, 30)
                    strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(140), ypos)
                    e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                    prStr = Mid(repDr("lname"), 1, 30)
                    strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(240), ypos)
                    e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                Else
                    prStr = Mid(repDr("lname"), 1, 30)
                    strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(140), ypos)
                    e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    prStr = Mid(repDr("batch"), 1, 15)
                Else
                    prStr = Mid(repDr("packing"), 1, 15)
                End If

                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(450), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

                prStr = repDr("qty")
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                ' Quantity is drawn as stored and right-aligned to end at x = 640.
                myPoint = New Point(CInt(550 + (90 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                prStr = repDr("unit")
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(650), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                ' The amount gets Setting.Deci decimals. With Deci 2 the format is 0.00, so 12.5
                ' prints as 12.50.
                prStr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(705 + (90 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
            ElseIf repDr("tp") = "line" Then
                totLine = totLine + 1
                ypos = ypos + 18
                myPoint = New Point(CInt(450), ypos)
                myPoint1 = New Point(800, ypos)
                e.Graphics.DrawLine(myPn, myPoint, myPoint1)
            ElseIf repDr("tp") = "total" Then
                myFont = New Font("Arial", 9, FontStyle.Regular)
                totLine = totLine + 1
                ypos = ypos + 5

                prStr = repDr("qty")
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(550 + (90 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                prStr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(705 + (90 - strWidth.Width)), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
                ypos = ypos + 13
            End If

            ' When the page is full, curRow records the next row so the next call starts there.
            If totLine >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ypos = ypos + 25
        myPoint = New Point(CInt(50), ypos)
        myPoint1 = New Point(CInt(800), ypos)
        e.Graphics.DrawLine(myPn, myPoint, myPoint1)
        ' Whether another page follows depends on curPage against totalPage, not on how many table
        ' rows remain.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ypos = ypos + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            prStr = "Continue on Page " & curPage
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - strWidth.Width)), ypos)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
        Else
            ypos = ypos + 10
            myFont = New Font("Arial", 10, FontStyle.Bold)
            ' The grand totals come from the fields totSale and totRetu. totSale is printed as it
            ' stands, while totRetu is formatted with Setting.Deci decimals.
            prStr = "Totals : "
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(400), ypos)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
            prStr = totSale
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(550 + (90 - strWidth.Width)), ypos)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
            prStr = Format(totRetu, "0." & New String("0", Setting.Deci))
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(705 + (90 - strWidth.Width)), ypos)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

            ypos = ypos + 19
            myPoint = New Point(CInt(50), ypos)
            myPoint1 = New Point(CInt(800), ypos)
            e.Graphics.DrawLine(myPn, myPoint, myPoint1)
            ypos = ypos + 1
            myFont = New Font("Arial", 7, FontStyle.Regular)
            prStr = "**** End of document ****"
            strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (750 - strWidth.Width)), ypos)
            e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)

            ' N prints no stamp, D prints the date and T prints the date with the time. The stamp
            ' goes at the left of the same line as the end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    prStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    prStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                strWidth = New SizeF(e.Graphics.MeasureString(prStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(50), ypos)
                e.Graphics.DrawString(prStr, myFont, myBrush, myPoint)
            End If

            ' Paging state is reset after the last page, so a later print or a fresh preview of
            ' the same document starts again from row 1.
            curPage = 1
            curRow = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
