' Prints, previews or exports a group-wise stock statement built from the rows of the form's grid
' DGV. Stock_StatementGroupWise resets the shared paging fields (RowPerPage, TotalPage, curRow,
' curPage) and the running totals balQ and balV. It then gives a PrintDocument to the preview
' form, prints it directly, or passes the mode on to the export routine. The PrintDocument raises
' Stock_StatementGroupWise_Print once per page, and each call draws the header, headings and up to
' 45 grid rows from curRow. Each call then either continues to another page or prints the grand
' totals and resets the shared fields, so the handler relies on the first method having set them.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

#Region "Stock Statement GroupWise"

#Region "Stock Statement GroupWise Variables"
#End Region

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value is passed unchanged to Export_Stock_Statement_GroupWise.
    ''' </summary>
    Public Sub Stock_StatementGroupWise(ByVal pp As String)
        Dim PD1 As New System.Drawing.Printing.PrintDocument
        Dim pname As String = String.Empty
        ' The handler is attached before any output so that both the preview control and the Print
        ' call draw pages through Stock_StatementGroupWise_Print.
        AddHandler PD1.PrintPage, AddressOf Stock_StatementGroupWise_Print
        RowPerPage = 45
        TotalPage = DGV.Rows.Count / RowPerPage
        ' Adds one page when TotalPage pages of 45 rows would not cover every row; for example
        ' with 100 rows, a whole-number TotalPage of 2 covers only 90 rows, so it becomes 3.
        If TotalPage * RowPerPage < DGV.Rows.Count Then
            TotalPage += 1
        End If
        ' Paging position and running totals are fields shared with the print handler, so they are
        ' reset before each run; leftover values would otherwise start mid-grid or carry earlier
        ' totals.
        curRow = 1
        curPage = 1
        balQ = 0
        balV = 0
        If DGV.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is shown; the preview form is given
                ' this form and the grid through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' Assigning the document is what makes the preview control draw its pages through
                ' the print handler.
                PrintPriviewForm.PrintPreviewControl1.Document = PD1
            ElseIf pp = "print" Then
                PD1.Print()
            Else
                Export_Stock_Statement_GroupWise(pp)
            End If
        Else
            ' An empty grid produces only this message; nothing is printed, shown or exported.
            MsgBox("No record found")
        End If

    End Sub

    ''' <summary>
    ''' Runs once per printed page, reading curRow, curPage, TotalPage and RowPerPage and advancing
    ''' them, so pages must be requested in order starting from the first.
    ''' </summary>
    Public Sub Stock_StatementGroupWise_Print(sender As Object, e As Printing.PrintPageEventArgs)
        Dim pname As String = String.Empty
        Dim pagenostr As String = String.Empty
        Dim font44 As Font
        ' The page counter appears only on multi-page output, right-aligned so its text ends at x
        ' = 800 (50 + 750 - width).
        If TotalPage > 1 Then
            pagenostr = "Page : " & curPage & " of " & TotalPage
            font44 = New Font("Courier New", 10, FontStyle.Regular)
            Dim FontWidth44 As New SizeF(e.Graphics.MeasureString(pagenostr, font44))
            Dim brush44 As New SolidBrush(Color.Black)
            Dim Point44 As New Point(50 + (750 - FontWidth44.Width), 10)
            e.Graphics.DrawString(pagenostr, font44, brush44, Point44)
        End If

        Dim y As Double = 30
        Dim font As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim FontWidth As New SizeF(e.Graphics.MeasureString(CompName, font))
        Dim brush As New SolidBrush(Color.Blue)
        ' Centres the line by adding to the left margin of 50 half of what an 800-unit width
        ' leaves after the text; text 300 wide starts at 50 + 250 = 300.
        Dim Point As New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
        e.Graphics.DrawString(CompName, font, brush, Point)

        font = New Font("Arial", 10, FontStyle.Regular)
        y += 40
        FontWidth = New SizeF(e.Graphics.MeasureString(Companyadd, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
        e.Graphics.DrawString(Companyadd, font, brush, Point)

        y += 20
        FontWidth = New SizeF(e.Graphics.MeasureString(CompanyAdd1, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
        e.Graphics.DrawString(CompanyAdd1, font, brush, Point)

        y += 20
        FontWidth = New SizeF(e.Graphics.MeasureString(compphon, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
        e.Graphics.DrawString(compphon, font, brush, Point)


        y += 20
        pname = "STOCK STATEMENT GROUP WISE"
        font = New Font("Courier New", 14, FontStyle.Bold)
        FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
        e.Graphics.DrawString(pname, font, brush, Point)

        ' The store line is drawn only when a store name is set; otherwise the rule below sits 20
        ' units higher.
        If Not myStoreName Is Nothing AndAlso myStoreName.Length > 0 Then
            y += 20
            pname = "Store : " & myStoreName
            font = New Font("Courier New", 12, FontStyle.Bold)
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(50 + ((800 - FontWidth.Width) / 2)), CInt(y))
            e.Graphics.DrawString(pname, font, brush, Point)
        End If

        Dim pen As New Pen(Color.Black, 1)
        y += 25
        Dim Pointst1 As New Point(50, y)
        Dim Pointst2 As New Point(800, y)
        e.Graphics.DrawLine(pen, Pointst1, Pointst2)

        'Print Heading
        y += 5
        font = New Font("Courier New", 12, FontStyle.Bold)
        pname = "S.No."
        FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50, y)
        e.Graphics.DrawString(pname, font, brush, Point)

        pname = "Description"
        FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(125, y)
        e.Graphics.DrawString(pname, font, brush, Point)

        ' When myLoadList starts with "value", both a quantity column (right edge 560) and an
        ' amount column (right edge 795) are printed; otherwise only quantity, in the rightmost
        ' column.
        If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
            pname = "Stock"
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            ' Right-aligns by starting at the column's left + (90 - width), so every value in the
            ' column ends at left + 90.
            Point = New Point(CInt(470 + (90 - FontWidth.Width)), y)
            e.Graphics.DrawString(pname, font, brush, Point)

            pname = "Amount"
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
            e.Graphics.DrawString(pname, font, brush, Point)
        Else
            pname = "Stock"
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
            e.Graphics.DrawString(pname, font, brush, Point)
        End If

        y += 20
        Pointst1 = New Point(50, y)
        Pointst2 = New Point(800, y)
        e.Graphics.DrawLine(pen, Pointst1, Pointst2)
        ' Steps back 10 so the first row, after its 18-unit advance, starts 8 units under the
        ' heading rule.
        y -= 10

        font = New Font("Arial", 11, FontStyle.Bold)

        Dim iI As Integer = 0
        Dim brush1 As Brush
        Dim Ab1 As New RectangleF

        ' Continues from the first row not yet printed; intCnt is the 1-based serial number, so
        ' the grid row index is intCnt - 1.
        For intCnt As Integer = curRow To DGV.Rows.Count
            Dim DR As DataGridViewRow = DGV.Rows(intCnt - 1)
            font44 = New Font("Arial", 9, FontStyle.Regular)
            iI += 1

            y += 18
            ' Rows with even serial numbers get a shaded band 18 units tall, the same as the row
            ' step, so bands line up with the text rows.
            If intCnt Mod 2 = 0 Then
                Ab1 = New RectangleF(50, y - 3, 750, 18)
                brush1 = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(brush1, Ab1)
                brush1.Dispose()
            End If

            pname = CStr(intCnt)
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(40 + (60 - FontWidth.Width)), y)
            e.Graphics.DrawString(pname, font44, brush, Point)
            brush.Dispose()

            ' Only the first 20 characters of billname are printed; shorter values are printed
            ' whole.
            pname = Mid(DR.Cells("billname").Value, 1, 20)
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
            brush = New SolidBrush(Color.Black)
            Point = New Point(125, y)
            e.Graphics.DrawString(pname, font44, brush, Point)
            brush.Dispose()

            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                pname = DR.Cells("balance").Value & ""
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(470 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
                brush.Dispose()
                ' balQ and balV are running totals over all pages printed so far, not per page;
                ' concatenating an empty string before Val turns a blank or null cell into 0.
                balQ = balQ + Val(DR.Cells("balance").Value & String.Empty)

                If Val(DR.Cells("amount").Value & String.Empty) <> 0 Then
                    ' Amounts use setupmodule.Setting.Deci decimal places, e.g. Deci 2 gives the
                    ' pattern "0.00" and 1234.5 prints as 1234.50; a zero amount prints as a dash
                    ' and adds nothing to balV.
                    pname = Format(Val(DR.Cells("amount").Value), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    pname = "-"
                End If

                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
                brush.Dispose()
                balV = balV + Val(DR.Cells("amount").Value & String.Empty)
            Else
                pname = DR.Cells("balance").Value & ""
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
                brush.Dispose()
                balQ = balQ + Val(DR.Cells("balance").Value & String.Empty)
            End If
            font44.Dispose()


            ' iI counts rows on this page only; once 45 are drawn, curRow records the next row so
            ' the following call resumes there.
            If iI >= RowPerPage Then
                curRow = intCnt + 1
                Exit For
            End If
        Next

        ' Pages before the last show the cumulative totals so far, e.g. page 2 of 3 shows the
        ' totals of rows 1 to 90, then ask for another page.
        If curPage < TotalPage Then
            y += 25
            Pointst1 = New Point(50, y)
            Pointst2 = New Point(800, y)
            e.Graphics.DrawLine(pen, Pointst1, Pointst2)

            y += 10
            font44 = New Font("Arial", 10, FontStyle.Regular)
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                pname = balQ
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(470 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)

                pname = balV
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
            Else
                pname = balQ
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
            End If
            y += 25
            Pointst1 = New Point(50, y)
            Pointst2 = New Point(800, y)
            e.Graphics.DrawLine(pen, Pointst1, Pointst2)

            ' Setting HasMorePages makes the PrintDocument call this handler again; curPage is
            ' increased first so the continuation note names the next page.
            e.HasMorePages = True
            curPage += 1

            y += 10
            font = New Font("Arial", 10, FontStyle.Regular)
            pname = "Continue on Page " & curPage
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(50 + ((750 - FontWidth.Width))), CInt(y))
            e.Graphics.DrawString(pname, font, brush, Point)

        Else
            y += 25
            Pointst1 = New Point(50, y)
            Pointst2 = New Point(800, y)
            e.Graphics.DrawLine(pen, Pointst1, Pointst2)

            y += 10
            ' The last page shows the grand totals in bold and then clears both totals.
            font44 = New Font("Arial", 10, FontStyle.Bold)
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                pname = balQ
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(470 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)

                pname = balV
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
                balQ = 0
                balV = 0
            Else
                pname = balQ
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font44))
                brush = New SolidBrush(Color.Black)
                Point = New Point(CInt(705 + (90 - FontWidth.Width)), y)
                e.Graphics.DrawString(pname, font44, brush, Point)
                balV = 0
                balQ = 0
            End If
            y += 25
            Pointst1 = New Point(50, y)
            Pointst2 = New Point(800, y)
            e.Graphics.DrawLine(pen, Pointst1, Pointst2)

            y += 1
            font = New Font("Arial", 7, FontStyle.Regular)
            pname = "**** End of document ****"
            FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
            brush = New SolidBrush(Color.Black)
            Point = New Point(CInt(50 + ((750 - FontWidth.Width))), CInt(y))
            e.Graphics.DrawString(pname, font, brush, Point)

            ' PrintReportDateTime controls the print stamp: "N" omits it, "D" prints today's date
            ' and "T" the date and time, drawn at the left on the same line as the end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    pname = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    pname = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                FontWidth = New SizeF(e.Graphics.MeasureString(pname, font))
                brush = New SolidBrush(Color.Black)
                Point = New Point(50, CInt(y))
                e.Graphics.DrawString(pname, font, brush, Point)
            End If

            ' Resetting the paging fields and balQ lets the same PrintDocument start again from
            ' row 1 if it is rendered a second time.
            curRow = 1
            curPage = 1
            balQ = 0
            e.HasMorePages = False
        End If
        ' Per-row brushes and fonts were already disposed inside the loop; these calls release the
        ' pen, fonts and brush still held at the end of the page.
        pen.Dispose()
        font.Dispose()
        font44.Dispose()
        brush.Dispose()
    End Sub
#End Region

End Class
