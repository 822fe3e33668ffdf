' Draws one page of the sale/purchase register each time the print document raises PrintPage,
' reading its rows from the DGVN grid. Every page gets the company block, the report title and
' date range, and a two-line column header; then grid rows are drawn from curRow until RowPerPage
' counted lines are used. The handler shares paging state with the rest of the form: curRow is the
' 1-based grid row to start from, curPage and TotalPage drive the page number and the HasMorePages
' decision, and RowPerPage caps each page. When the last page is drawn, curRow and curPage are
' reset to 1 so a later preview or print starts again from the first row.
Imports System.Drawing.Printing

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' PrintPage handler; every call draws one page at fixed coordinates in page units, with the
    ''' printable band running from x = 50 to x = 800. Each figure column is right-aligned inside
    ''' its own slot: 200–310, 310–410, 410–510, 510–590, 590–700 and 700–790. Coordinates are
    ''' computed as Double and converted to the Integer fields of Point, so fractional widths are
    ''' rounded.
    ''' </summary>
    Sub report_Register(sender As Object, ByVal e As PrintPageEventArgs)

        Dim y As Double
        Dim p As Pen
        Dim b1 As SolidBrush
        Dim bdl, bdl1 As Point

        Dim fnt As Font
        Dim sizef1 As SizeF

        Dim str As String = String.Empty
        ' The "Page : n of m" tag appears only on multi-page reports and is right-aligned so it
        ' ends at x = 800.
        If (TotalPage > 1) Then
            str = "Page : " & curPage & " of " & TotalPage

            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sizef1 = e.Graphics.MeasureString(str, fnt)
            b1 = New SolidBrush(Color.Black)
            ' 50 + (750 - width) puts the text's right edge at 800; a string 120 wide starts at x
            ' = 680.
            bdl = New Point(50 + (750 - sizef1.Width), 10)

            e.Graphics.DrawString(str, fnt, b1, bdl)

        End If

        ' y is the running vertical pen position; each block below moves it down before it draws.
        y = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)

        sizef1 = e.Graphics.MeasureString(compname, fnt)
        b1 = New SolidBrush(Color.Blue)
        ' Centred within an 800-wide span that starts at x = 50; a name 300 wide starts at 50 +
        ' (800 - 300) / 2 = 300.
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)

        e.Graphics.DrawString(compname, fnt, b1, bdl)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        y = y + 40
        sizef1 = e.Graphics.MeasureString(companyAddAll, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)
        e.Graphics.DrawString(companyAddAll, fnt, b1, bdl)

        y = y + 20

        ' The tax-number line depends on whether the on-screen title contains "GST", while the
        ' column captions further down depend on meLoadAs. These are separate tests, so a title
        ' and its captions can come from different modes.
        If InStr(Me.lblTitle.Text, "GST") > 0 Then
            str = "GSTIN : " & CompGSTno
        Else
            str = comptin
        End If

        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        y = y + 20
        str = compphon
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)


        ' Title and period lines use a 14-point bold monospaced font, with a 23-unit step before
        ' each line.
        y = y + 23
        str = Me.lblTitle.Text
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        y = y + 23
        str = "From " & Format(myDateFrom, "dd-MM-yyyy") & " To " & Format(myDateTo, "dd-MM-yyyy")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + ((800 - sizef1.Width) / 2), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        ' p is kept for the horizontal rules and the single underlines on "total" rows later in
        ' the method.
        p = New Pen(Color.Black, 1)
        y = y + 22
        bdl = New Point(50, y)
        bdl1 = New Point(800, y)
        e.Graphics.DrawLine(p, bdl, bdl1)
        y = y + 5

        fnt = New Font("Arial", 8, FontStyle.Bold)

        ' Header captions use two lines, at y and y + 15. PARTICULARS is drawn once at y + 8 so it
        ' sits roughly between them.
        str = "PARTICULARS"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50, y + 8)
        e.Graphics.DrawString(str, fnt, b1, bdl)


        str = "ASSESSABLE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        ' The caption is right-aligned to the slot's right edge, here 200 + 110 = 310, so it lines
        ' up with the figures drawn below it. A caption 50 wide starts at 260.
        bdl = New Point(200 + (110 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        str = "VALUE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(200 + (110 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        ' In "gst" mode the six figure columns are captioned assessable value, S-GST, C-GST,
        ' I-GST, total GST and cess. In any other mode they are captioned assessable value, tax,
        ' return, tax, assessable net value and tax. The grid columns drawn under them are the
        ' same in both modes.
        If meLoadAs = "gst" Then
            str = "S-GST"
        Else
            str = "TAX"
        End If
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(310 + (100 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        str = "VALUE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(310 + (100 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        If meLoadAs = "gst" Then
            str = "C-GST"
        Else
            str = "RETURN"
        End If

        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(410 + (100 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        str = "VALUE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(410 + (100 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        If meLoadAs = "gst" Then
            str = "I-GST"
        Else
            str = "TAX"
        End If

        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(510 + (80 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        str = "VALUE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(510 + (80 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        ' The fifth column is the only one whose second caption line also changes with the mode
        ' ("VALUE" or "NET VALUE").
        If meLoadAs = "gst" Then
            str = "TOTAL GST"
        Else
            str = "ASSESSABLE"
        End If
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(590 + (110 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        If meLoadAs = "gst" Then
            str = "VALUE"
        Else
            str = "NET VALUE"
        End If
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(590 + (110 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)


        If meLoadAs = "gst" Then
            str = "CESS"
        Else
            str = "TAX"
        End If
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(700 + (90 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)
        str = "VALUE"
        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(700 + (90 - sizef1.Width), y + 15)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        ' The 30-unit step clears both caption lines before the rule that closes the header.
        y = y + 30
        bdl = New Point(50, y)
        bdl1 = New Point(800, y)
        e.Graphics.DrawLine(p, bdl, bdl1)

        ' Counts the rows drawn on this page that take a line. Grid rows whose "typ" matches none
        ' of the branches below are skipped and not counted, so they use no space.
        Dim LineRowCount As Integer = 0

        fnt = New Font("Arial", 10, FontStyle.Bold)
        ' curRow is 1-based, so curRow - 1 is the grid index of the first row for this page. On
        ' the first page curRow = 1 and the loop starts at index 0.
        For i = curRow - 1 To DGVN.Rows.Count - 1

            ' The "typ" cell chooses how a row is drawn: headings, ledger lines, three kinds of
            ' total lines, or a blank spacer. Every branch except "blank" reads the "NAME" cell
            ' and draws it.
            If DGVN.Item("typ", i).Value = "head" Then

                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial", 12, FontStyle.Bold)
                y = y + 18
                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                ' Heading rows take their colour from the NAME cell's own style, so colouring done
                ' in the grid carries onto paper.
                b1 = New SolidBrush(DGVN.Rows(i).Cells("NAME").Style.ForeColor)
                bdl = New Point(50, y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

            ElseIf DGVN.Item("typ", i).Value = "head1" Then

                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial", 11, FontStyle.Regular)
                y = y + 18

                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(DGVN.Rows(i).Cells("NAME").Style.ForeColor)
                bdl = New Point(50, y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

            ElseIf DGVN.Item("typ", i).Value = "ledger" Or DGVN.Item("typ", i).Value = "ledgerq" Or DGVN.Item("typ", i).Value = "ledgery" Then

                ' Ledger rows advance 18 units and print all six figure columns. The grid cells
                ' amount, tax, ramount, rtax, namount and ntax go left to right into the slots set
                ' up by the header.
                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial Narrow", 8, FontStyle.Bold)

                y = y + 18

                ' Shading is chosen by the row's grid index, not by its position on the page. Rows
                ' with an even index get a light band 750 wide and 18 high, starting 3 units above
                ' the text baseline.
                If i Mod 2 = 0 Then
                    Dim fillRectangle As Brush
                    Dim imgRect = New RectangleF(50, y - 3, 750, 18)
                    fillRectangle = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(fillRectangle, imgRect)
                End If

                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(50, y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                ' The ledger name uses the narrow font, but the figures switch to regular-width
                ' Arial 8 bold. Each slot's right edge matches its header caption, e.g. 410 + (100
                ' - width) ends at 410 + 100 = 510.
                fnt = New Font("Arial", 8, FontStyle.Bold)
                str = DGVN.Item("amount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(200 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("tax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(310 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("ramount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(410 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("rtax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(510 + (80 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("namount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(590 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("ntax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(Color.Black)
                bdl = New Point(700 + (90 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

            ElseIf DGVN.Item("typ", i).Value = "total" Then

                ' Total rows step down 23 units but later move back up 5, so the next row is
                ' placed as though this one took 18. The extra 5 units leave room for the
                ' underline rule above the figures.
                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial Narrow", 8, FontStyle.Bold)
                y = y + 23


                If i Mod 2 = 0 Then
                    Dim fillRectangle As Brush
                    Dim imgRect = New RectangleF(50, y - 3, 750, 18)
                    fillRectangle = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(fillRectangle, imgRect)
                End If

                fnt = New Font("Arial", 8, FontStyle.Bold)

                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                ' b1 is set once from the row's default style colour. It is then reused for the
                ' label and all six figures of this row.
                b1 = New SolidBrush(DGVN.Rows(i).DefaultCellStyle.ForeColor)
                ' The label is right-aligned to x = 190 (50 + 140), so it ends just before the
                ' first figure slot begins at 200.
                bdl = New Point(50 + (140 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("amount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(200 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                ' Draws a single rule 5 units above the figure, exactly as wide as the measured
                ' text. A figure 40 wide at x = 270 gets a rule from 270 to 310.
                bdl = New Point(200 + (110 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)

                str = DGVN.Item("tax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(310 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(310 + (100 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)

                str = DGVN.Item("ramount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(410 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(410 + (100 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)

                str = DGVN.Item("rtax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(510 + (80 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(510 + (80 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)

                str = DGVN.Item("namount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(590 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(590 + (110 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)

                str = DGVN.Item("ntax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(700 + (90 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(700 + (90 - sizef1.Width), y - 5)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 5)
                e.Graphics.DrawLine(p, bdl, bdl1)
                ' Takes back the 5 extra units from the 23-unit step, so the next row starts 18
                ' below this one's baseline step.
                y = y - 5
            ElseIf DGVN.Item("typ", i).Value = "gtotal" Then

                ' Grand-total rows use a 10-point narrow font and draw a double rule over each
                ' figure. The rule is a 1-unit line at y - 7 with a 2-unit line at y - 2. New pens
                ' are made for these rules rather than reusing p.
                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial Narrow", 10, FontStyle.Bold)
                y = y + 23

                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(DGVN.Rows(i).DefaultCellStyle.ForeColor)
                bdl = New Point(50, y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("amount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(200 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(200 + (110 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(200 + (110 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                ' The thicker second line sits 5 units below the thin one, giving the double rule
                ' under which the grand total is printed.
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)

                str = DGVN.Item("tax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(310 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(310 + (100 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(310 + (100 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)

                str = DGVN.Item("ramount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(410 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(410 + (100 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(410 + (100 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)

                str = DGVN.Item("rtax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(510 + (80 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(510 + (80 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(510 + (80 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)

                str = DGVN.Item("namount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(590 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(590 + (110 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(590 + (110 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)


                str = DGVN.Item("ntax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(700 + (90 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)
                bdl = New Point(700 + (90 - sizef1.Width), y - 7)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 7)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 1), bdl, bdl1)
                bdl = New Point(700 + (90 - sizef1.Width), y - 2)
                bdl1 = New Point(bdl.X + sizef1.Width, y - 2)
                e.Graphics.DrawLine(New Pen(Brushes.Black, 2), bdl, bdl1)

                ' Same 5-unit take-back as for total rows, leaving a net advance of 18.
                y = y - 5

            ElseIf DGVN.Item("typ", i).Value = "stotal" Then

                ' Sub-total rows are laid out like total rows, with the same shading, label
                ' alignment and 23-then-minus-5 spacing, but they draw no rules over the figures.
                LineRowCount = LineRowCount + 1
                fnt = New Font("Arial Narrow", 8, FontStyle.Bold)
                y = y + 23

                If i Mod 2 = 0 Then
                    Dim fillRectangle As Brush
                    Dim imgRect = New RectangleF(50, y - 3, 750, 18)
                    fillRectangle = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(fillRectangle, imgRect)
                End If

                fnt = New Font("Arial", 8, FontStyle.Bold)

                str = DGVN.Item("NAME", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                b1 = New SolidBrush(DGVN.Rows(i).DefaultCellStyle.ForeColor)
                bdl = New Point(50 + (140 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("amount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(200 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("tax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(310 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("ramount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(410 + (100 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("rtax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(510 + (80 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)


                str = DGVN.Item("namount", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(590 + (110 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                str = DGVN.Item("ntax", i).Value
                sizef1 = e.Graphics.MeasureString(str, fnt)
                bdl = New Point(700 + (90 - sizef1.Width), y)
                e.Graphics.DrawString(str, fnt, b1, bdl)

                y = y - 5


            ElseIf DGVN.Item("typ", i).Value = "blank" Then

                ' A blank row draws nothing but still moves y and counts toward RowPerPage.
                LineRowCount = LineRowCount + 1

                y = y + 18

            End If

            ' After RowPerPage counted rows, the page stops. curRow is stored 1-based as i + 2, so
            ' the next page starts at grid index i + 1, the row after the last one drawn. With
            ' RowPerPage = 40 and a page starting at index 0, the page ends at i = 39 and curRow
            ' becomes 41.
            If LineRowCount >= RowPerPage Then
                curRow = i + 2

                Exit For
            End If
        Next

        ' Closes the body with a rule 25 units below the last row drawn.
        y = y + 25

        bdl = New Point(50, y)
        bdl1 = New Point(800, y)
        e.Graphics.DrawLine(p, bdl, bdl1)

        ' Whether another page follows depends only on curPage against TotalPage, not on whether
        ' grid rows remain. TotalPage therefore has to match the number of pages the rows fill at
        ' RowPerPage counted lines each.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is incremented before the footer is drawn, so "Continue on Page" shows the
            ' number of the page that follows. The Exit Sub keeps the end-of-document block and
            ' the state reset off every page but the last.
            curPage = curPage + 1

            y = y + 10

            fnt = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sizef1 = e.Graphics.MeasureString(str, fnt)
            b1 = New SolidBrush(Color.Black)
            bdl = New Point(50 + (750 - sizef1.Width), y)
            e.Graphics.DrawString(str, fnt, b1, bdl)

            Exit Sub
        End If

        ' On the last page a second rule is drawn 29 units below the first, boxing the footer
        ' line.
        y = y + 10
        y = y + 19

        bdl = New Point(50, y)
        bdl1 = New Point(800, y)
        e.Graphics.DrawLine(p, bdl, bdl1)

        y = y + 1
        fnt = New Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"

        sizef1 = e.Graphics.MeasureString(str, fnt)
        b1 = New SolidBrush(Color.Black)
        bdl = New Point(50 + (750 - sizef1.Width), y)
        e.Graphics.DrawString(str, fnt, b1, bdl)

        ' "N" suppresses the print stamp, "D" prints the date only, and "T" adds the time. Any
        ' other value leaves str holding the end-of-document text, which is then drawn a second
        ' time at the left margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If


            ' The stamp shares the end-of-document text's line and 7-point font. It is
            ' left-aligned at x = 50, while that text is right-aligned at 800.
            sizef1 = e.Graphics.MeasureString(str, fnt)
            b1 = New SolidBrush(Color.Black)
            bdl = New Point(50, y)
            e.Graphics.DrawString(str, fnt, b1, bdl)
        End If

        ' Resets the paging state so the next run of this document, such as a print after a
        ' preview, starts again from grid row 1 and page 1. HasMorePages = False ends the print
        ' job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False

    End Sub


End Class
