' Exports, previews or prints the GSTR-1 draft summary shown in the DGV grid. The Excel label runs
' the export behind a wait overlay, and the View and Print labels both go through Report. Report
' builds a landscape PrintDocument, sets the page count at 20 rows per page and resets the shared
' row and page counters. It then hands the document to the preview form or prints it straight
' away. Print_GSTR1Draft runs once per page and uses curRow, curPage, TotalPage and RowPerPage
' between calls to know where to resume and when to stop.
Imports System.Drawing.Printing

Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    Private Sub LblExcel_Click(sender As Object, e As EventArgs) Handles LblExcel.Click
        ' The form is disabled so nothing else can be clicked while the export runs on the UI
        ' thread, and the explicit Refresh calls make the overlay and first message paint before
        ' ReportExport blocks.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        pleasewaitform.lblMsg2.Text = "Exporting to CSV/Excel"
        ReportExport("excel")
        ' Once the export returns, the overlay and wait form are closed, the form is re-enabled
        ' and focus goes back to the grid.
        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub LblView_Click(sender As Object, e As EventArgs) Handles LblView.Click
        Call Report("view")
    End Sub

    Private Sub LblPrint_Click(sender As Object, e As EventArgs) Handles LblPrint.Click
        Call Report("print")
    End Sub

    ''' <summary>
    ''' Any pp other than exactly "view" or "print" still computes the page count but neither shows
    ''' nor prints anything.
    ''' </summary>
    Sub Report(ByVal pp As String)
        Dim PD As New PrintDocument
        ' The document name joins the company name (special characters replaced, then trimmed),
        ' the year label and the period label, separated by underscores.
        PD.DocumentName = "GST_R1_" & Trim(ReplaceSpecialChar(compname)) & "_" & LblYear.Text & "_" & LblPeriod.Text
        RowPerPage = 20
        AddHandler PD.PrintPage, AddressOf Print_GSTR1Draft
        ' The page count is based on one fewer than the grid's row count. If TotalPage holds a
        ' whole number, 44 counted rows give 44/20 = 2.2 stored as 2, and the next line sees 2*20
        ' = 40 < 44 and raises it to 3.
        TotalPage = (DGV.Rows.Count() - 1) / RowPerPage

        If TotalPage * RowPerPage < (DGV.Rows.Count() - 1) Then TotalPage += 1
        ' The counters are reset before every run so that a new preview or print starts from the
        ' first grid row and page 1.
        curRow = 0
        curPage = 1
        ' An empty grid only shows the message and creates no preview or print job.
        If DGV.Rows.Count() > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                ' Assigning 1 to the Boolean Landscape property converts it to True.
                PD.DefaultPageSettings.Landscape = 1
                ' The preview form receives the page total, the form to return to and the control
                ' to refocus. The document is attached last, which is when the preview control
                ' starts raising PrintPage.
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "print" Then
                PD.DefaultPageSettings.Landscape = 1
                ' Print sends the job to the default printer and raises PrintPage repeatedly while
                ' the handler sets HasMorePages to True.
                PD.Print()
            End If
        Else
            MsgBox("No record found")
        End If


    End Sub

    ''' <summary>
    ''' Draws one page per call: header block, column titles, up to RowPerPage rows starting at
    ''' curRow, then either a continuation note or the end marker. It depends on curRow and curPage
    ''' surviving between calls.
    ''' </summary>
    Sub Print_GSTR1Draft(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim myPoint, pt3 As Point
        Dim myFont As Font
        Dim bSize As SizeF
        Dim ySpaceAftLetHead As Double
        Dim macStr As String = String.Empty
        ' The layout spans x = 50 to x = 1130 (left margin 50 plus this width), and every rule
        ' line uses those ends.
        Dim pageWidth As Double = 1080

        'PAGE NUMBER
        macStr = "Page : " & curPage & " of " & TotalPage
        myFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The page number is right-aligned so that it ends at x = 1080.
        myPoint = New Point(pageWidth - bSize.Width, 10)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        'START PRINTING

        ySpaceAftLetHead = 30
        myFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        bSize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = New SolidBrush(Color.Blue)
        ' Header lines use x = 50 + (1130 - width) / 2. For example, a name 400 units wide starts
        ' at 50 + 365 = 415.
        myPoint = New Point(50 + (pageWidth + 50 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)

        myFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        ' The vertical position grows step by step: 30 for the name, then +40, +20, +20 for the
        ' address and phone lines, and +23 for the title line.
        ySpaceAftLetHead = ySpaceAftLetHead + 40
        bSize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (pageWidth + 50 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        ySpaceAftLetHead = ySpaceAftLetHead + 20
        bSize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (pageWidth + 50 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)


        ySpaceAftLetHead = ySpaceAftLetHead + 20
        bSize = New SizeF(e.Graphics.MeasureString(compphon, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (pageWidth + 50 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(compphon, myFont, myBrush, myPoint)

        ySpaceAftLetHead = ySpaceAftLetHead + 23
        macStr = Me.LblTitle.Text & "    " & "GSTIN: " & Me.LblGstin.Text & "   Year: " & Me.LblYear.Text & "   Period: " & Me.LblPeriod.Text

        myFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (pageWidth + 50 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        ' One black 1-unit pen is shared by all three horizontal rules on the page.
        myPen = New Pen(Color.Black, 1)
        'DRAWING LINE AFTER HEADING
        ySpaceAftLetHead = ySpaceAftLetHead + 22
        myPoint = New Point(50, ySpaceAftLetHead)
        pt3 = New Point(pageWidth + 50, ySpaceAftLetHead)
        e.Graphics.DrawLine(myPen, myPoint, pt3)
        ySpaceAftLetHead = ySpaceAftLetHead + 5

        ' Column titles are placed as follows: S.No. at 50, the section name at 100, the invoice
        ' count centred in the 480–580 slot, and each money column right-aligned in a 100-wide
        ' slot ending at 680, 780, 880, 980 and 1080.
        myFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        macStr = "S.No."
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Section Name"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + 50, ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Number of"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' Centring within a slot uses 480 + (100 - width) / 2, so a title 60 wide starts at 500.
        myPoint = New Point(480 + (100 - bSize.Width) / 2, ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Invoices"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' Two-line titles put their second word 20 units lower at the same x rule.
        myPoint = New Point(480 + (100 - bSize.Width) / 2, ySpaceAftLetHead + 20)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Assesable"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' Right alignment uses slotStart + 100 - width, so the text ends at the slot's right edge,
        ' here 680.
        myPoint = New Point(580 + (100 - bSize.Width), ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Value"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(580 + (100 - bSize.Width), ySpaceAftLetHead + 20)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)


        macStr = "Integrated"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(680 + (100 - bSize.Width), ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Tax (IGST)"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(680 + (100 - bSize.Width), ySpaceAftLetHead + 20)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Central"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(780 + (100 - bSize.Width), ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Tax (CGST)"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(780 + (100 - bSize.Width), ySpaceAftLetHead + 20)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "State/UT"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(880 + (100 - bSize.Width), ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Tax (SGST)"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(880 + (100 - bSize.Width), ySpaceAftLetHead + 20)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        macStr = "Cess"
        bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(980 + (100 - bSize.Width), ySpaceAftLetHead)
        e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

        ' The 45-unit step clears the two-line titles before the rule is drawn. Backing up 10
        ' means the first row's +28 lands 18 below the rule.
        ySpaceAftLetHead = ySpaceAftLetHead + 45
        myPoint = New Point(50, ySpaceAftLetHead)
        pt3 = New Point(pageWidth + 50, ySpaceAftLetHead)
        e.Graphics.DrawLine(myPen, myPoint, pt3)
        ySpaceAftLetHead = ySpaceAftLetHead - 10

        'PRINT BODY PART
        Dim pCount As Integer = 0
        Dim nr As Integer
        Dim dr As DataGridViewRow = New DataGridViewRow()
        ' The loop resumes at curRow and can run to the last grid row, but the check at the bottom
        ' stops it after RowPerPage rows.
        For nr = curRow To DGV.Rows.Count - 1
            dr = DGV.Rows(nr)
            myFont = New System.Drawing.Font("Arial", 11, FontStyle.Bold)
            pCount += 1
            ySpaceAftLetHead = ySpaceAftLetHead + 28

            ' Shading is keyed to the grid index, not the position on the page, so the even/odd
            ' banding continues across page breaks. The band starts 6 above the text and is 28
            ' high, the same as the row pitch.
            If nr Mod 2 = 0 Then
                Dim bRect = New RectangleF(50, ySpaceAftLetHead - 6, 1080, 28)
                Dim b3 As System.Drawing.Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(b3, bRect)
            End If

            macStr = dr.Cells("sno").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            ' The brush is reset to black at the start of every row, so blue set for a total row
            ' lasts only until the next row.
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            macStr = dr.Cells("descp").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            ' Rows whose description contains "Total of" switch to a blue brush and indent to x =
            ' 200. The blue is then also used for every remaining cell in that row.
            If InStr(dr.Cells("descp").Value, "Total of") <> 0 Then
                myBrush = New SolidBrush(Color.Blue)
                myPoint = New Point(50 + 150, ySpaceAftLetHead)
            Else
                myPoint = New Point(50 + 50, ySpaceAftLetHead)
            End If

            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            ' A count cell containing "Number" is drawn in 9-point text raised 5 units. The
            ' 11-point font is restored before the money columns.
            If InStr(dr.Cells("nos").Value, "Number") > 0 Then
                myFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                macStr = dr.Cells("nos").Value
                bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
                myPoint = New Point(480 + (100 - bSize.Width) / 2, ySpaceAftLetHead - 5)
                e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)
            Else
                macStr = dr.Cells("nos").Value
                bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
                myPoint = New Point(480 + (100 - bSize.Width) / 2, ySpaceAftLetHead)
                e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)
            End If

            myFont = New System.Drawing.Font("Arial", 11, FontStyle.Bold)
            macStr = dr.Cells("taxable").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myPoint = New Point(580 + (100 - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            macStr = dr.Cells("igst").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myPoint = New Point(680 + (100 - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)


            macStr = dr.Cells("cgst").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myPoint = New Point(780 + (100 - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            macStr = dr.Cells("sgst").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myPoint = New Point(880 + (100 - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            macStr = dr.Cells("cess").Value
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myPoint = New Point(980 + (100 - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            ' After a full page of rows, the index of the next row is kept for the following call.
            ' If the grid runs out first, curRow is left as it was.
            If pCount >= RowPerPage Then
                curRow = nr + 1
                Exit For
            End If

        Next


        ' The closing rule sits 25 units below the last printed row.
        ySpaceAftLetHead = ySpaceAftLetHead + 25
        myPoint = New Point(50, ySpaceAftLetHead)
        pt3 = New Point(pageWidth + 50, ySpaceAftLetHead)
        e.Graphics.DrawLine(myPen, myPoint, pt3)
        ' Whether another page follows is decided only by curPage against TotalPage, not by
        ' whether grid rows remain.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ySpaceAftLetHead = ySpaceAftLetHead + 10
            myFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            macStr = "Continue on Page " & curPage
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at x = 1130 and names the page number
            ' already advanced.
            myPoint = New Point(50 + (pageWidth - bSize.Width), ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)
        Else
            'PRINT ENDING OF A DOCUMENT
            ySpaceAftLetHead = ySpaceAftLetHead + 1
            myFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            macStr = ("**** End of document ****")
            bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
            myBrush = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 1080, on the same line as the optional print
            ' stamp at the left.
            myPoint = New Point(pageWidth - bSize.Width, ySpaceAftLetHead)
            e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)

            ' A setting of "N" prints no stamp, "D" prints the date only and "T" prints the date
            ' and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    macStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    macStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                bSize = New SizeF(e.Graphics.MeasureString(macStr, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, ySpaceAftLetHead)
                e.Graphics.DrawString(macStr, myFont, myBrush, myPoint)
            End If

            ' After the last page the counters go back to row 0 and page 1, so a later print from
            ' the preview starts from the beginning.
            curRow = 0
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
