' Draws one page of a date-wise summary register each time the print engine raises PrintPage. It
' relies on state the form keeps between calls: curRow, curPage, TotalPage and RowPerPage drive
' paging, sdt supplies the variable set of amount and tax columns, and repDt supplies the rows,
' each tagged in its tp column as head, line, headtotal or total. Every page repeats the company
' banner, the title and the column headings, then prints rows from curRow until RowPerPage rows
' have been counted. The last page adds an end marker and an optional print stamp, then resets
' curRow and curPage to 1 so the next print run starts from the first row.
Imports System.Drawing.Printing
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler for a PrintDocument. While curPage is below TotalPage it returns with
    ''' e.HasMorePages True, so the framework calls it again for the next page. Drawing runs
    ''' horizontally from 50 to about 1130 units. Every right-aligned item is drawn at columnStart +
    ''' (columnWidth - measured text width).
    ''' </summary>
    Public Sub report_DATESUMMERYPRINT(ByVal sender As Object, ByVal e As PrintPageEventArgs)


        ' vamt is the running left edge of the next numeric column. It restarts at 350 for the
        ' heading row and for each data row, so headings and values line up.
        Dim vamt As Double = 0
        Dim hsp As String = String.Empty
        'A4 => W = 793 , H = 1122
        Dim Y As Double
        Dim PEN As Pen
        ' Pens and brushes come from the shared Pens and Brushes sets. Only the fonts are created
        ' here, and each font is disposed before F is reassigned.
        Dim brush As Brush
        Dim StartPoint As Point
        Dim endPoint As Point
        '---------------------------------------------- printing on top-----------------------------------------------------------
        Dim meter As String = String.Empty
        Dim mf As Font
        ' The page counter appears only on reports with more than one page. It is right-aligned so
        ' its right edge sits at 50 + 1080 = 1130.
        If TotalPage > 1 Then
            meter = "Page : " & curPage & " of " & TotalPage
            mf = New Font("Courier New", 10, FontStyle.Regular)
            Dim meterSize As New SizeF(e.Graphics.MeasureString(meter, mf))
            brush = Brushes.Black
            StartPoint = New Point(50 + (1080 - meterSize.Width), 10)
            e.Graphics.DrawString(meter, mf, brush, StartPoint)
            mf.Dispose()
        End If
        '------------------------------------------------------------------------------------------------------------------------------------
        Y = 30


        '------------------------------------------ Print Company Name ------------------------------------------------------------------
        Dim F As New Font("Times New Roman", 20, FontStyle.Bold)
        Dim CompanyNameSize As New SizeF(e.Graphics.MeasureString(compname, F))
        brush = Brushes.Blue
        ' Centred in the 50..1130 band: a title 400 wide starts at 50 + (1080 - 400) / 2 = 390.
        ' The Double result is rounded when it is converted to the Integer Point coordinates.
        StartPoint = New Point(50 + (1080 - CompanyNameSize.Width) / 2, Y)
        e.Graphics.DrawString(compname, F, brush, StartPoint)

        '------------------------------------------ Print company Address -------------------------------------------------------------------
        F.Dispose()
        F = New Font("Arial", 10, FontStyle.Regular)
        Dim detAddress As New SizeF()
        ' The two address lines and the phone line are centred one under another, 20 units apart,
        ' in the 10 pt font.
        Y = Y + 40
        detAddress = New SizeF(e.Graphics.MeasureString(companyadd, F))
        brush = Brushes.Black
        StartPoint = New Point(50 + (1080 - detAddress.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, F, brush, StartPoint)

        Y = Y + 20
        detAddress = New SizeF(e.Graphics.MeasureString(companyAdd1, F))
        brush = Brushes.Black
        StartPoint = New Point(50 + (1080 - detAddress.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, F, brush, StartPoint)

        Y = Y + 20
        detAddress = New SizeF(e.Graphics.MeasureString(compphon, F))
        brush = Brushes.Black
        StartPoint = New Point(50 + (1080 - detAddress.Width) / 2, Y)
        e.Graphics.DrawString(compphon, F, brush, StartPoint)
        '--------------------------------------------------------------------------------------------------------------------

        F.Dispose()
        F = New Font("Courier New", 12, FontStyle.Regular)
        Y = Y + 30


        ' myType is upper-cased, and both ends of the date range use the dd-MM-yyyy pattern.
        hsp = "DATE WISE " & UCase(myType) & " SUMMERY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        F.Dispose()
        F = New Font("Courier New", 14, FontStyle.Bold)
        Dim SummerySize As New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(50 + (1080 - SummerySize.Width) / 2, Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        ' The rule under the title spans 50..1120, like every full-width rule on the page.
        PEN = Pens.Black
        Y += 20
        StartPoint = New Point(50, Y)
        endPoint = New Point(1120, Y)
        e.Graphics.DrawLine(PEN, StartPoint, endPoint)

        ' In the heading row, single-line labels sit at Y. Two-line labels are split into a top
        ' line at Y - 8 and a bottom line at Y + 8.
        Y = Y + 15
        F.Dispose()
        F = New Font("Courier New", 8, FontStyle.Bold)
        ' Barcode only holds the measured size of each label, which is used for right alignment.
        Dim Barcode As New SizeF()
        hsp = "DATE"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(50, Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        hsp = "NUMBER"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(110, Y - 8)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        hsp = "FROM"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(110, Y + 8)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        hsp = "NUMBER"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(220, Y - 8)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        hsp = "TO"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(220, Y + 8)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        ' BILL VALUE is right-aligned in the 80-wide column 350..430. From here vamt advances by
        ' the same widths the data rows use: 80 per amount, 60 per tax, 80 for OTHERS and 50 for
        ' R.OFF.
        vamt = 350
        hsp = "BILL VALUE"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)
        vamt = vamt + 80

        ' One heading group is drawn per sdt row, in table order, and repDt must store its
        ' per-group columns in the same order. Example: sdt rows A (tax nonzero) then B (tax zero)
        ' give A Amount 430..510, A Tax 510..570, B Amount 570..650, then OTHERS 650..730 and
        ' R.OFF 730..780.
        For Each rowHeader As DataRow In sdt.Rows
            If rowHeader("tax") <> 0 Then
                Try
                    ' The name is padded with dashes so it brackets the 140-wide Amount+Tax pair:
                    ' a 4-character name gets 6 - 4/2 = 4 dashes on each side. Len/2 is a Double
                    ' and is converted to an Integer count. If a long name makes the count
                    ' negative, New String throws and the Catch prints the bare bracketed name.
                    hsp = "[" & New String("-", 6 - (Len(rowHeader("parnam")) / 2)) & rowHeader("parnam") & New String("-", 6 - (Len(rowHeader("parnam")) / 2)) & "]"
                Catch ex As Exception
                    hsp = "[" & rowHeader("parnam") & "]"
                End Try
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                ' The label is right-aligned over the whole 140-wide pair and raised to the upper
                ' heading line.
                StartPoint = New Point(vamt + (140 - Barcode.Width), Y - 8)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

            Else
                Try
                    ' A group without tax has only its 80-wide Amount column, so the padding base
                    ' is 4: a 4-character name gets 4 - 2 = 2 dashes on each side.
                    hsp = "[" & New String("-", 4 - (Len(rowHeader("parnam")) / 2)) & rowHeader("parnam") & New String("-", 4 - (Len(rowHeader("parnam")) / 2)) & "]"
                Catch ex As Exception
                    hsp = "[" & rowHeader("parnam") & "]"
                End Try
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y - 8)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

            End If

            ' On the lower heading line every group gets an Amount label. A Tax label follows only
            ' when that group's tax value is nonzero, mirroring the widths used for the data.
            hsp = "Amount"
            Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
            brush = Brushes.Black
            StartPoint = New Point(vamt + (80 - Barcode.Width), Y + 8)
            e.Graphics.DrawString(hsp, F, brush, StartPoint)
            vamt = vamt + 80
            If rowHeader("tax") <> 0 Then
                hsp = "Tax"
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (60 - Barcode.Width), Y + 8)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 60
            End If

        Next
        hsp = "OTHERS"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)
        vamt = vamt + 80

        hsp = "R.OFF"
        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        StartPoint = New Point(vamt + (50 - Barcode.Width), Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)


        ' This rule closes the heading band, 30 below the heading baseline.
        Y = Y + 30
        StartPoint = New Point(50, Y)
        endPoint = New Point(1120, Y)
        e.Graphics.DrawLine(PEN, StartPoint, endPoint)

        ' Y is pulled back 10 because each row adds 18 before drawing, so the first row lands 8
        ' below the rule.
        Y = Y - 10

        Dim PointF As New PointF
        ' Count treats every printed row kind equally, headings and totals included, and is
        ' compared with RowPerPage to end the page.
        Dim Count As Integer = 0
        F.Dispose()
        F = New Font("Arial", 12, FontStyle.Bold)
        ' curRow is 1-based, hence Rows(i - 1). The loop resumes where the previous page stopped
        ' and runs through the last row inclusive.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' tp selects the row layout. Appending String.Empty turns a null into an empty string
            ' so the comparison does not fail. A row whose tp matches none of the four kinds draws
            ' nothing and is not counted.
            If repDr("tp") & String.Empty = "head" Then
                F.Dispose()
                F = New Font("Arial", 10, FontStyle.Bold)
                Count += 1
                Y = Y + 18
                ' A group heading shows the status text, cut to 15 characters, in a larger bold
                ' font at the left margin.
                hsp = Mid(repDr("status"), 1, 15)
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(50, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
            ElseIf repDr("tp") & String.Empty = "line" Then  'collecting line info
                F.Dispose()
                F = New Font("Arial", 8, FontStyle.Regular)
                Count += 1
                Y = Y + 18
                ' A detail row puts date, vcn and lname in the first three columns. Its values are
                ' drawn as stored, with no number formatting.
                hsp = repDr("date")
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(50, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

                hsp = Mid(repDr("vcn"), 1, 15)
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(110, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

                ' The name is cut to 20 characters to fit the 130-wide space between 220 and the
                ' BILL VALUE column at 350.
                hsp = Mid(repDr("lname"), 1, 20)
                hsp = Mid(hsp, 1, 30)
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(220, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

                vamt = 350
                hsp = repDr("total")
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80

                ' Per-group values start at column index 6 and are read in the same sdt order as
                ' the headings. Each group has one amount column, plus one tax column when its tax
                ' is nonzero, so colInd advances once or twice per group. Null or zero cells print
                ' as '-'.
                Dim colInd As Integer
                colInd = 6
                For Each rowHeader As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colInd)) Then
                        If Val(repDr(colInd)) <> 0 Then
                            hsp = repDr(colInd)
                        Else
                            hsp = "-"
                        End If
                    Else
                        hsp = "-"
                    End If
                    Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                    brush = Brushes.Black
                    StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                    e.Graphics.DrawString(hsp, F, brush, StartPoint)
                    vamt = vamt + 80
                    colInd = colInd + 1
                    ' The tax cell uses the narrower 60-wide column, matching the Tax heading
                    ' above it.
                    If rowHeader("tax") <> 0 Then
                        If Not IsDBNull(repDr(colInd)) Then
                            If Val(repDr(colInd)) <> 0 Then
                                hsp = repDr(colInd)
                            Else
                                hsp = "-"
                            End If
                        Else
                            hsp = "-"
                        End If
                        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                        brush = Brushes.Black
                        StartPoint = New Point(vamt + (60 - Barcode.Width), Y)
                        e.Graphics.DrawString(hsp, F, brush, StartPoint)
                        vamt = vamt + 60
                        colInd = colInd + 1
                    End If
                Next

                ' others and roff are drawn as stored. Appending String.Empty makes a null show as
                ' blank instead of failing.
                hsp = repDr("others") & String.Empty
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80


                hsp = repDr("roff") & String.Empty
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (50 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

            ElseIf repDr("tp") & String.Empty = "headtotal" Then
                ' A group subtotal starts with a rule from 250 to 1120 over the figures, 15 below
                ' the previous row, and then its values 10 lower.
                F.Dispose()
                F = New Font("Arial", 8, FontStyle.Bold)
                Count += 1
                vamt = 350
                Y = Y + 15
                StartPoint = New Point(vamt - 100, Y)
                endPoint = New Point(1120, Y)
                e.Graphics.DrawLine(PEN, StartPoint, endPoint)
                Y = Y + 10

                hsp = "Totals : "
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt - 100, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

                ' The format string is '0.' followed by Setting.Deci zeros, so with Deci 2 a total
                ' of 1234.5 prints as '1234.50'.
                hsp = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80

                ' This is the same column walk as in the detail row, but each nonzero value is
                ' formatted to Setting.Deci decimals.
                Dim colInd As Integer
                colInd = 6
                For Each rowHeader As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colInd)) Then
                        If Val(repDr(colInd)) <> 0 Then
                            hsp = Format(Val(repDr(colInd)), "0." & New String("0", Setting.Deci))
                        Else
                            hsp = "-"
                        End If
                    Else
                        hsp = "-"
                    End If
                    Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                    brush = Brushes.Black
                    StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                    e.Graphics.DrawString(hsp, F, brush, StartPoint)
                    vamt = vamt + 80
                    colInd = colInd + 1
                    If rowHeader("tax") <> 0 Then
                        If Not IsDBNull(repDr(colInd)) Then
                            If Val(repDr(colInd)) <> 0 Then
                                hsp = Format(Val(repDr(colInd)), "0." & New String("0", Setting.Deci))
                            Else
                                hsp = "-"
                            End If
                        Else
                            hsp = "-"
                        End If
                        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                        brush = Brushes.Black
                        StartPoint = New Point(vamt + (60 - Barcode.Width), Y)
                        e.Graphics.DrawString(hsp, F, brush, StartPoint)
                        vamt = vamt + 60
                        colInd = colInd + 1
                    End If
                Next
                ' A zero or null others or roff total prints as '-', consistent with the per-group
                ' columns.
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        hsp = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci))
                    Else
                        hsp = "-"
                    End If
                Else
                    hsp = "-"
                End If
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80


                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        hsp = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci))
                    Else
                        hsp = "-"
                    End If
                Else
                    hsp = "-"
                End If
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (50 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

            ElseIf repDr("tp") & String.Empty = "total" Then
                ' The grand total row uses the same layout and formatting as the group subtotal,
                ' labelled 'Grand Totals : '.
                F.Dispose()
                F = New Font("Arial", 8, FontStyle.Bold)
                Count += 1
                vamt = 350
                Y = Y + 15
                StartPoint = New Point(vamt - 100, Y)
                endPoint = New Point(1120, Y)
                e.Graphics.DrawLine(PEN, StartPoint, endPoint)
                Y = Y + 10

                hsp = "Grand Totals : "
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt - 100, Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

                hsp = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80

                ' Column index 6 onward again follows sdt order, with an extra tax column only for
                ' groups whose tax is nonzero.
                Dim colInd As Integer
                colInd = 6
                For Each rowHeader As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colInd)) Then
                        If Val(repDr(colInd)) <> 0 Then
                            hsp = Format(Val(repDr(colInd)), "0." & New String("0", Setting.Deci))
                        Else
                            hsp = "-"
                        End If
                    Else
                        hsp = "-"
                    End If
                    Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                    brush = Brushes.Black
                    StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                    e.Graphics.DrawString(hsp, F, brush, StartPoint)
                    vamt = vamt + 80
                    colInd = colInd + 1
                    If rowHeader("tax") <> 0 Then
                        If Not IsDBNull(repDr(colInd)) Then
                            If Val(repDr(colInd)) <> 0 Then
                                hsp = Format(Val(repDr(colInd)), "0." & New String("0", Setting.Deci))
                            Else
                                hsp = "-"
                            End If
                        Else
                            hsp = "-"
                        End If
                        Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                        brush = Brushes.Black
                        StartPoint = New Point(vamt + (60 - Barcode.Width), Y)
                        e.Graphics.DrawString(hsp, F, brush, StartPoint)
                        vamt = vamt + 60
                        colInd = colInd + 1
                    End If
                Next
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        hsp = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci))
                    Else
                        hsp = "-"
                    End If
                Else
                    hsp = "-"
                End If
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (80 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)
                vamt = vamt + 80

                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        hsp = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci))
                    Else
                        hsp = "-"
                    End If
                Else
                    hsp = "-"
                End If
                Barcode = New SizeF(e.Graphics.MeasureString(hsp, F))
                brush = Brushes.Black
                StartPoint = New Point(vamt + (50 - Barcode.Width), Y)
                e.Graphics.DrawString(hsp, F, brush, StartPoint)

            End If
            ' Once RowPerPage rows are drawn, the next row index is stored for the following
            ' PrintPage call. If the rows run out first, curRow is left unchanged.
            If Count >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        Y = Y + 25
        StartPoint = New Point(50, Y)
        endPoint = New Point(1120, Y)
        e.Graphics.DrawLine(PEN, StartPoint, endPoint)

        ' Whether another page follows depends only on curPage versus TotalPage, not on rows left
        ' in repDt. TotalPage therefore has to agree with RowPerPage and the row count.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            Y = Y + 10
            F.Dispose()
            F = New Font("Arial", 10, FontStyle.Regular)
            hsp = "Continue on Page " & curPage
            Dim PrintDate As New SizeF(e.Graphics.MeasureString(hsp, F))
            brush = Brushes.Black
            ' The continuation note is right-aligned to 50 + 1070 = 1120, the right end of the
            ' rules.
            StartPoint = New Point(50 + (1070 - PrintDate.Width), Y)
            e.Graphics.DrawString(hsp, F, brush, StartPoint)
            F.Dispose()
            ' Returning here skips the end marker, the print stamp and the reset, which belong to
            ' the last page only.
            Exit Sub
        End If
        Y = Y + 4
        F.Dispose()
        F = New Font("Arial", 7, FontStyle.Regular)
        hsp = "**** End of document ****"
        Dim PaimtDate As New SizeF(e.Graphics.MeasureString(hsp, F))
        brush = Brushes.Black
        ' The end marker is right-aligned to 1120, just 4 below the closing rule.
        StartPoint = New Point(50 + (1070 - PaimtDate.Width), Y)
        e.Graphics.DrawString(hsp, F, brush, StartPoint)

        ' PrintReportDateTime 'N' suppresses the stamp, 'D' prints only the date and 'T' prints
        ' the date and time. The stamp goes at the left margin on the same line as the end marker.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                hsp = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                hsp = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            Dim PaimtDate1 As New SizeF(e.Graphics.MeasureString(hsp, F))
            brush = Brushes.Black
            StartPoint = New Point(50, Y)
            e.Graphics.DrawString(hsp, F, brush, StartPoint)
        End If
        ' The shared paging state is reset so a later print or preview from this form starts at
        ' row 1 and page 1. HasMorePages False ends the print job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
        F.Dispose()

    End Sub

End Class
