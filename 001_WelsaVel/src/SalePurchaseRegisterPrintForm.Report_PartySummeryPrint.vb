' Draws one page of a party-wise summary report as a PrintPage handler, so PrintDocument calls it
' once per page until HasMorePages is left False. Each page repeats the company block, a title
' with the report type and date range, and a two-tier column header whose amount and tax columns
' come from the rows of sdt. Body rows are read from repDt starting at curRow, and each row's tp
' value chooses how it is drawn: section heading, party line, subtotal rule, subtotal or grand
' total. The form-level fields curRow and curPage carry the position between calls and are reset
' to 1 after the last page, so the next print starts over.
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The layout works in a band from x 50 to about 1130. x is the running left edge of the
    ''' right-aligned money columns, and y is the top of the current text line; y only moves down,
    ''' apart from one step back under the header rule.
    ''' </summary>
    Public Sub report_PARTYSUMMERYPRINT(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x = 0.0
        Dim hed As String = String.Empty

        Dim printstr As String = String.Empty
        Dim PrintFont As Font = Nothing
        Dim PrintSize As SizeF
        Dim PrintBrush As New System.Drawing.SolidBrush(Color.Black)
        Dim PrintLocation As Point

        ' The page counter appears only when the report spans more than one page. 50 + (1080 -
        ' width) puts its right edge at 1130, so text 130 wide is drawn at x 1000.
        If TotalPage > 1 Then
            printstr = "Page : " & curPage & " of " & TotalPage
            PrintFont = New Font("Courier New", 10, FontStyle.Regular)
            PrintSize = New SizeF(e.Graphics.MeasureString(printstr, PrintFont))
            PrintBrush.Color = Color.Black
            PrintLocation = New Point(50 + (1080 - PrintSize.Width), 10)
            e.Graphics.DrawString(printstr, PrintFont, PrintBrush, PrintLocation)
        End If
        Dim y = 30.0
        Dim printstr1 = CompanyModule.compname
        Dim PrintFont1 As Font = New Font("Times New Roman", 20, FontStyle.Bold)
        Dim PrintSize1 As SizeF = New SizeF(e.Graphics.MeasureString(printstr1, PrintFont1))
        Dim PrintBrush1 As System.Drawing.SolidBrush = New SolidBrush(Color.Blue)
        ' Company lines are centred with 50 + (1080 - width) / 2. A name 400 wide lands at 50 +
        ' 340 = 390, which leaves equal margins in the 1080-wide band.
        Dim PrintLocation1 As Point = New Point(50 + ((1080 - PrintSize1.Width) / 2), y)
        e.Graphics.DrawString(printstr1, PrintFont1, PrintBrush1, PrintLocation1)

        ' The 20-point title font is disposed before the smaller address font replaces it, because
        ' each Font holds a GDI handle.
        PrintFont1.Dispose()
        PrintFont1 = New Font("Arial", 10, FontStyle.Regular)
        y += 40.0
        ' The two address lines and the phone share one 10-point font, and each sits 20 below the
        ' line before it.
        PrintSize1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, PrintFont1))
        PrintBrush1.Color = Color.Black
        PrintLocation1 = New Point(50 + ((1080 - PrintSize1.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.companyadd, PrintFont1, PrintBrush1, PrintLocation1)

        y += 20.0
        PrintSize1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, PrintFont1))
        PrintBrush1.Color = Color.Black
        PrintLocation1 = New Point(50 + ((1080 - PrintSize1.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.companyAdd1, PrintFont1, PrintBrush1, PrintLocation1)

        y += 20.0
        PrintSize1 = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, PrintFont1))
        PrintBrush1.Color = Color.Black
        PrintLocation1 = New Point(50 + ((1080 - PrintSize1.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.compphon, PrintFont1, PrintBrush1, PrintLocation1)

        ' PrintFont is still Nothing here when the page counter was skipped, which is why the
        ' guard is needed.
        If PrintFont IsNot Nothing Then PrintFont.Dispose()
        PrintFont = New Font("Courier New", 12, FontStyle.Regular)

        y += 30.0

        ' myType is upper-cased to name the register, and repDateFrom and repDateTo are shown as
        ' day-month-year.
        hed = "PARTY WISE " + UCase(myType) + " SUMMERY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        'Print Report Heading
        PrintFont.Dispose()
        PrintFont = New Font("Courier New", 14, FontStyle.Bold)
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(50 + ((1080 - PrintSize.Width) / 2), y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
        ' This is a full-width rule under the title from 50 to 1120. linPen is reused for every
        ' rule on the page and disposed at the end.
        Dim linPen As New System.Drawing.Pen(Color.Black, 1)
        y += 20.0
        Dim pt1 As New Point(50, y)
        Dim pt2 As New Point(1120, y)

        e.Graphics.DrawLine(linPen, pt1, pt2)
        y += 15

        PrintFont.Dispose()
        PrintFont = New Font("Courier New", 8, FontStyle.Bold)

        'S.NO.
        hed = "S.No."
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        ' S.No. is right-aligned in a 50-wide column that ends at 100, the same way the serial
        ' numbers in line rows are drawn.
        PrintLocation = New Point(50 + (50 - PrintSize.Width), y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
        'NAME
        hed = "PARTY NAME"
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        ' The name, city and TIN headers are left-aligned at fixed x 110, 250 and 400, and line
        ' rows reuse the same positions, so a change to one must be made to both.
        PrintLocation = New Point(110, y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

        'City
        hed = "CITY"
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(250, y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)


        'TIN No.
        hed = "TIN No."
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(400, y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)


        ' Money columns start at x 500. Each is right-aligned with x + (width - text width), and x
        ' then advances by the width. With BILL VALUE 80 wide and text 52 wide, the text is drawn
        ' at 528, its right edge is at 580, and the next column starts at 580.
        x = 500
        'Print BILL VALUE

        hed = "BILL VALUE"
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(x + (80 - PrintSize.Width), y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
        x = x + 80


        ' Each row of sdt gets one column group: an 80-wide Amount column, plus a 60-wide Tax
        ' column when that row's tax is nonzero. The body reads repDt values by position from
        ' index 6, so sdt's order must match those columns.
        For Each rw As DataRow In sdt.Rows
            ' A nonzero tax widens the group to 140 = 80 + 60. The same test is repeated for every
            ' body row, which keeps the values under the right headers.
            If rw.Item("tax") <> 0 Then
                Try
                    ' The party name is padded with dashes on both sides to form a bracketed
                    ' banner over the Amount and Tax pair. The count is 6 - Len / 2 converted to
                    ' Integer, so a 6-character name gets 3 dashes each side. A name long enough
                    ' to make the count negative makes New String throw, and the Catch falls back
                    ' to the name in bare brackets.
                    hed = "[" & New String("-", 6 - Len(rw.Item("parnam")) / 2) & rw.Item("parnam") & New String("-", 6 - Len(rw.Item("parnam")) / 2) & "]"
                Catch ex As Exception
                    hed = "[" & rw.Item("parnam") & "]"
                End Try

                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                ' The group label sits 8 above the header line and the Amount and Tax sub-labels 8
                ' below it, which gives a two-tier header within one row.
                PrintLocation = New Point(x + (140 - PrintSize.Width), y - 8)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

            Else
                Try
                    ' Without tax the banner spans only the 80-wide Amount column, so padding
                    ' starts from 4; a 4-character name gets 2 dashes each side.
                    hed = "[" & New String("-", 4 - Len(rw.Item("parnam")) / 2) & rw.Item("parnam") & New String("-", 4 - Len(rw.Item("parnam")) / 2) & "]"

                Catch ex As Exception
                    hed = "[" & rw.Item("parnam") & "]"
                End Try
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y - 8)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

            End If

            'Print AMT
            hed = "Amount"
            PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
            PrintBrush.Color = Color.Black
            PrintLocation = New Point(x + (80 - PrintSize.Width), y + 8)
            e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
            ' x advances only after the sub-labels, so the next sdt row's group starts right after
            ' this one.
            x = x + 80
            If rw.Item("tax") <> 0 Then
                'Print TAXT
                hed = "Tax"
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (60 - PrintSize.Width), y + 8)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 60

            End If
        Next

        'OTHER


        hed = "OTHERS"
        ' OTHERS and R.OFF close the header row. R.OFF is 50 wide, so its right edge ends at x +
        ' 50.
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(x + (80 - PrintSize.Width), y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
        x = x + 80


        'Print ROF

        hed = "R.OFF"
        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
        PrintBrush.Color = Color.Black
        PrintLocation = New Point(x + (50 - PrintSize.Width), y)
        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

        ' A rule goes under the header, then y steps back 10 so the first body row, which adds 18,
        ' sits 8 below the rule.
        y += 30
        pt1 = New Point(50, y)
        pt2 = New Point(1120, y)

        e.Graphics.DrawLine(linPen, pt1, pt2)
        y -= 10

        Dim PrintFont2 As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim rowCount As Integer = 0
        ' i is 1-based and maps to row i - 1. It starts at curRow, which the previous page saved;
        ' if curRow is past the row count, the body does not run.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)


            ' tp selects the kind of row. A tp that matches none of the branches draws nothing and
            ' is not counted toward RowPerPage.
            If repDr("tp") & String.Empty = "head" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                rowCount = rowCount + 1
                y += 18
                ' A section heading shows the first 15 characters of status at the left margin in
                ' bold 10 point.
                hed = Mid(repDr("status"), 1, 15)
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(50, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
            ElseIf repDr("tp") & String.Empty = "head1" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                rowCount = rowCount + 1
                y += 18
            ElseIf repDr("tp") & String.Empty = "line" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 8, FontStyle.Regular)
                rowCount = rowCount + 1
                y += 18

                ' The serial number is i, the row's position in repDt, so heading and total rows
                ' also use up numbers and the printed serials skip over them.
                hed = i
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(50 + (50 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                'NAME
                hed = Mid(repDr("lname"), 1, 24)
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(110, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                'City
                hed = repDr("city")
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(250, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                'TIN
                hed = repDr("tin")
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(400, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                x = 500
                ' Line rows print stored values as they are, with no decimal formatting, unlike
                ' the total rows.
                hed = repDr("total") & String.Empty
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80

                ' k walks the repDt value columns from index 6 in step with sdt: one column for
                ' the amount, and one more for tax when that sdt row's tax is nonzero. If sdt's
                ' taxes are nonzero, zero, nonzero, k reads columns 6 and 7, then 8, then 9 and
                ' 10.
                Dim k = 6
                For Each rw As DataRow In sdt.Rows
                    ' A DBNull value, or one whose Val is zero, prints "-". Val reads the leading
                    ' number of the text, so "0.00" counts as zero.
                    If Not IsDBNull(repDr(k)) Then
                        If Val(repDr(k)) <> 0 Then
                            hed = repDr(k)
                        Else
                            hed = "-"
                        End If
                    Else
                        hed = "-"
                    End If

                    PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                    PrintBrush.Color = Color.Black
                    PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                    e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                    x = x + 80
                    k = k + 1
                    ' This is the same tax test as in the header, so a tax value is read and drawn
                    ' only for groups that got a Tax header.
                    If rw.Item("tax") <> 0 Then

                        If Not IsDBNull(repDr(k)) Then
                            If Val(repDr(k)) <> 0 Then
                                hed = repDr(k)
                            Else
                                hed = "-"
                            End If
                        Else
                            hed = "-"
                        End If

                        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                        PrintBrush.Color = Color.Black
                        PrintLocation = New Point(x + (60 - PrintSize.Width), y)
                        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                        x = x + 60
                        k = k + 1
                    End If
                Next
                'OTHER

                hed = repDr("others") & String.Empty
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80
                'Print ROF
                hed = repDr("roff") & String.Empty
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (50 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
            ElseIf repDr("tp") & String.Empty = "headtotal1Line" Then
                ' This subtotal rule runs from 250 to 1120 and sets x to 350. The following
                ' headtotal1 row starts from that x, because its branch does not reset x.
                rowCount = rowCount + 1
                x = 350
                y = y + 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)

                e.Graphics.DrawLine(linPen, pt1, pt2)
            ElseIf repDr("tp") & String.Empty = "headtotal1" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 8, FontStyle.Bold)
                rowCount = rowCount + 1
                ' "Totals :" is drawn at x - 100 and the values from the current x; after a
                ' headtotal1Line row these are 250 and 350.
                y += 10
                hed = "Totals : "
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x - 100, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                ' Totals use "0." followed by Deci zeros, so Deci = 2 turns 1234.5 into "1234.50".
                hed = Format(Val(repDr("total")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80

                ' This is the same positional walk as in line rows, but values are formatted to
                ' Deci places.
                Dim k = 6
                For Each rw As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(k)) Then
                        If Val(repDr(k)) <> 0 Then
                            hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                        Else
                            hed = "-"
                        End If
                    Else
                        hed = "-"
                    End If

                    PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                    PrintBrush.Color = Color.Black
                    PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                    e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                    x = x + 80
                    k = k + 1
                    If rw.Item("tax") <> 0 Then

                        If Not IsDBNull(repDr(k)) Then
                            If Val(repDr(k)) <> 0 Then
                                hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                            Else
                                hed = "-"
                            End If
                        Else
                            hed = "-"
                        End If

                        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                        PrintBrush.Color = Color.Black
                        PrintLocation = New Point(x + (60 - PrintSize.Width), y)
                        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                        x = x + 60
                        k = k + 1
                    End If
                Next
                'OTHER
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        hed = Format(Val(repDr("others")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If

                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80
                'Print ROF
                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        hed = Format(Val(repDr("roff")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If

                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (50 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

            ElseIf repDr("tp") & String.Empty = "headtotalLine" Then
                rowCount = rowCount + 1
                ' headtotalLine sets x as headtotal1Line does; the headtotal row that follows
                ' resets x to 500 itself.
                x = 350
                y = y + 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)

                e.Graphics.DrawLine(linPen, pt1, pt2)
            ElseIf repDr("tp") & String.Empty = "headtotal" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 8, FontStyle.Bold)
                rowCount = rowCount + 1
                ' headtotal draws its own rule from 400 to 1120 before the totals, then aligns its
                ' values under the header columns from 500.
                x = 500
                y = y + 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)

                e.Graphics.DrawLine(linPen, pt1, pt2)
                y += 10
                hed = "Totals : "
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x - 100, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                hed = Format(Val(repDr("total")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80

                Dim k = 6
                For Each rw As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(k)) Then
                        If Val(repDr(k)) <> 0 Then
                            hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                        Else
                            hed = "-"
                        End If
                    Else
                        hed = "-"
                    End If

                    PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                    PrintBrush.Color = Color.Black
                    PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                    e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                    x = x + 80
                    k = k + 1
                    If rw.Item("tax") <> 0 Then

                        If Not IsDBNull(repDr(k)) Then
                            If Val(repDr(k)) <> 0 Then
                                hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                            Else
                                hed = "-"
                            End If
                        Else
                            hed = "-"
                        End If

                        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                        PrintBrush.Color = Color.Black
                        PrintLocation = New Point(x + (60 - PrintSize.Width), y)
                        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                        x = x + 60
                        k = k + 1
                    End If
                Next
                ' OTHER
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        hed = Format(Val(repDr("others")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80
                ' ROFF
                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        hed = Format(Val(repDr("roff")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (50 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
            ElseIf repDr("tp") & String.Empty = "total" Then
                ' The grand total uses the same layout as headtotal but with the label "Grand
                ' Totals :".
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 8, FontStyle.Bold)
                rowCount = rowCount + 1
                x = 500
                y = y + 15
                pt1 = New Point(x - 100, y)
                pt2 = New Point(1120, y)

                e.Graphics.DrawLine(linPen, pt1, pt2)
                ' The grand total label also sits at 400, 100 left of the BILL VALUE column.
                y += 10
                hed = "Grand Totals : "
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x - 100, y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)

                hed = Format(Val(repDr("total")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80

                Dim k = 6
                For Each rw As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(k)) Then
                        If Val(repDr(k)) <> 0 Then
                            hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                        Else
                            hed = "-"
                        End If
                    Else
                        hed = "-"
                    End If

                    PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                    PrintBrush.Color = Color.Black
                    PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                    e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                    x = x + 80
                    k = k + 1
                    If rw.Item("tax") <> 0 Then

                        If Not IsDBNull(repDr(k)) Then
                            If Val(repDr(k)) <> 0 Then
                                hed = Format(Val(repDr(k)), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                            Else
                                hed = "-"
                            End If
                        Else
                            hed = "-"
                        End If
                        PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                        PrintBrush.Color = Color.Black
                        PrintLocation = New Point(x + (60 - PrintSize.Width), y)
                        e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                        x = x + 60
                        k = k + 1
                    End If
                Next
                ' OTHER
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) <> 0 Then
                        hed = Format(Val(repDr("others")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (80 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
                x = x + 80
                ' ROFF
                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) <> 0 Then
                        hed = Format(Val(repDr("roff")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    Else
                        hed = "-"
                    End If
                Else
                    hed = "-"
                End If
                PrintSize = New SizeF(e.Graphics.MeasureString(hed, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(x + (50 - PrintSize.Width), y)
                e.Graphics.DrawString(hed, PrintFont, PrintBrush, PrintLocation)
            End If

            ' When the page is full, curRow is set so the next call resumes at the following row.
            If rowCount >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' The closing rule is drawn 25 below the last row drawn.
        y = y + 25
        pt1 = New Point(50, y)
        pt2 = New Point(1120, y)

        e.Graphics.DrawLine(linPen, pt1, pt2)

        ' Whether another page follows depends on curPage against TotalPage, not on whether rows
        ' remain, so TotalPage has to agree with RowPerPage and the row count.
        If curPage < TotalPage Then

            ' Setting HasMorePages makes PrintDocument raise PrintPage again for the next page.
            e.HasMorePages = True
            curPage = curPage + 1
            y = y + 10
            ' The continuation note sits 10 below the closing rule in 10-point Arial.
            PrintFont.Dispose()
            PrintFont = New Font("Arial", 10, FontStyle.Regular)
            printstr = "Continue on Page " & curPage
            PrintSize = New SizeF(e.Graphics.MeasureString(printstr, PrintFont))
            PrintBrush.Color = Color.Black
            ' This note is right-aligned so it ends at 1120, the right end of the rules.
            PrintLocation = New Point(50 + ((1070 - PrintSize.Width)), y)
            e.Graphics.DrawString(printstr, PrintFont, PrintBrush, PrintLocation)


        Else
            ' The end marker sits 4 below the closing rule in 7-point type.
            y = y + 4
            PrintFont.Dispose()
            PrintFont = New Font("Arial", 7, FontStyle.Regular)
            printstr = "**** End of document ****"
            PrintSize = New SizeF(e.Graphics.MeasureString(printstr, PrintFont))
            PrintBrush.Color = Color.Black
            PrintLocation = New Point(50 + ((1070 - PrintSize.Width)), y)
            e.Graphics.DrawString(printstr, PrintFont, PrintBrush, PrintLocation)
            ' D prints today's date and T prints the date and time, at the left margin on the same
            ' line as the end marker; N prints nothing.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    printstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    printstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                PrintSize = New SizeF(e.Graphics.MeasureString(printstr, PrintFont))
                PrintBrush.Color = Color.Black
                PrintLocation = New Point(50, y)
                e.Graphics.DrawString(printstr, PrintFont, PrintBrush, PrintLocation)
            End If
            ' These resets make a later print or preview of the same document start from the first
            ' row and page.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        ' The fonts, brushes and pen are created on each call and disposed here, because each
        ' holds a GDI handle.
        PrintFont.Dispose()
        PrintFont1.Dispose()
        PrintFont2.Dispose()
        PrintBrush.Dispose()
        PrintBrush1.Dispose()
        linPen.Dispose()

    End Sub
End Class
