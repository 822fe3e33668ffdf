' Renders one page of a price list onto a PrintPageEventArgs, so it runs once per PrintPage event
' of a print document. Each call draws a centred company heading and report title, then a header
' row. It then walks the form's DataTable from curRow, printing group rows as captions and item
' rows as fixed-width text columns chosen by the form's YES/NO fields. The form fields curRow and
' curPage carry progress between calls. The row loop stops after every RowPerPage-th table row and
' records where to resume, HasMorePages stays set until curPage reaches TotalPage, and then both
' counters return to 1.
Imports System.Drawing.Printing
Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Layout uses a left margin of 50 and a content width cwidth, so the right edge is 50 +
    ''' cwidth; centred text uses x = 50 + (cwidth + 50 - textWidth) / 2.
    ''' </summary>
    Sub priceList_Format4(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim Ypoint As Double
        Ypoint = 0
        Dim PName As String = String.Empty
        Dim txt As String = String.Empty
        Dim cwidth As Double
        cwidth = 750
        ' Landscape widens the printable band from 750 to 1080, moving the right edge from 800 to
        ' 1130.
        If lndScap Then cwidth = 1080
        ' The page number appears only on multi-page output and is right-aligned: with cwidth 750
        ' and a text width of 120 it starts at x = 680 and ends at 800.
        If TotalPage > 1 Then
            PName = "Page : " & curPage & " of " & TotalPage
            Dim Pnamefont As New Font("Courier New", 10, FontStyle.Regular)
            Dim PnameSize As New SizeF(e.Graphics.MeasureString(PName, Pnamefont))
            Dim brush2 As New SolidBrush(Color.Black)
            Dim p2 As New Point(50 + (cwidth - PnameSize.Width), 10)
            e.Graphics.DrawString(PName, Pnamefont, brush2, p2)
            Pnamefont.Dispose()
            brush2.Dispose()
        End If
        Ypoint = 30
        Dim Companyfont As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim compnameW As New SizeF(e.Graphics.MeasureString(compname, Companyfont))
        Dim brush As New SolidBrush(Color.Blue)
        ' Centring example: a company name 300 wide in portrait starts at 50 + (800 - 300) / 2 =
        ' 300; the Double result is rounded to whole numbers for Point.
        Dim p As New Point(50 + (cwidth + 50 - compnameW.Width) / 2, Ypoint)
        e.Graphics.DrawString(compname, Companyfont, brush, p)
        Companyfont.Dispose()

        '----------------------  company Address  -------------------% 
        Companyfont = New Font("Arial", 10, FontStyle.Regular)
        Ypoint += 40
        compnameW = New SizeF(e.Graphics.MeasureString(companyadd, Companyfont))
        ' The same brush is reused for every later string, and only its colour changes, from blue
        ' for the company name to black.
        brush.Color = Color.Black
        p = New Point(50 + (cwidth + 50 - compnameW.Width) / 2, Ypoint)
        e.Graphics.DrawString(companyadd, Companyfont, brush, p)

        Ypoint += 20
        compnameW = New SizeF(e.Graphics.MeasureString(companyAdd1, Companyfont))
        brush.Color = Color.Black
        p = New Point(50 + (cwidth + 50 - compnameW.Width) / 2, Ypoint)
        e.Graphics.DrawString(companyAdd1, Companyfont, brush, p)

        Ypoint += 20
        compnameW = New SizeF(e.Graphics.MeasureString(compphon, Companyfont))
        brush.Color = Color.Black
        p = New Point(50 + (cwidth + 50 - compnameW.Width) / 2, Ypoint)
        e.Graphics.DrawString(compphon, Companyfont, brush, p)
        Companyfont.Dispose()
        '----------------------  END  -------------------% 

        Ypoint += 30

        '----------------------  Report Name  -------------------% 
        Dim ReportName As String = "P R I C E  L I S T"
        Companyfont = New Font("Courier New", 14, FontStyle.Bold)
        compnameW = New SizeF(e.Graphics.MeasureString(ReportName, Companyfont))
        brush.Color = Color.Black
        p = New Point(50 + (cwidth + 50 - compnameW.Width) / 2, Ypoint)
        e.Graphics.DrawString(ReportName, Companyfont, brush, p)
        Companyfont.Dispose()
        '----------------------  END  -------------------% 

        Dim pen As New Pen(Color.Black, 1)

        ' The first horizontal rule sits 20 below the report title and spans the full content
        ' width.
        Ypoint += 20
        Dim p1 As New Point(50, Ypoint)
        Dim p11 As New Point(50 + cwidth, Ypoint)
        e.Graphics.DrawLine(pen, p1, p11)


        Ypoint += 10
        ' The header font shrinks as the header string gets longer so that the fixed-width Courier
        ' New line stays within cwidth, and landscape allows a longer header at each size; for
        ' example a 100-character header prints at 9 pt in portrait and 10 pt in landscape.
        If Not lndScap Then
            If header.Length < 90 Then
                Companyfont = New Font("Courier New", 10, FontStyle.Bold)
            ElseIf header.Length <= 107 Then
                Companyfont = New Font("Courier New", 9, FontStyle.Bold)
            ElseIf header.Length <= 124 Then
                Companyfont = New Font("Courier New", 8, FontStyle.Bold)
            ElseIf header.Length <= 141 Then
                Companyfont = New Font("Courier New", 7.0, FontStyle.Bold)
            ElseIf header.Length <= 158 Then
                Companyfont = New Font("Courier New", 6, FontStyle.Bold)
            ElseIf header.Length <= 175 Then
                Companyfont = New Font("Courier New", 5, FontStyle.Bold)
            ElseIf header.Length <= 192 Then
                Companyfont = New Font("Courier New", 5, FontStyle.Bold)
            ElseIf header.Length <= 209 Then
                Companyfont = New Font("Courier New", 4, FontStyle.Bold)
            Else
                Companyfont = New Font("Courier New", 3, FontStyle.Bold)
            End If
        Else
            If header.Length <= 124 Then
                Companyfont = New Font("Courier New", 10, FontStyle.Bold)
            ElseIf header.Length <= 141 Then
                Companyfont = New Font("Courier New", 9, FontStyle.Bold)
            ElseIf header.Length <= 158 Then
                Companyfont = New Font("Courier New", 8, FontStyle.Bold)
            ElseIf header.Length <= 175 Then
                Companyfont = New Font("Courier New", 7, FontStyle.Bold)
            ElseIf header.Length <= 192 Then
                Companyfont = New Font("Courier New", 6, FontStyle.Bold)
            ElseIf header.Length <= 209 Then
                Companyfont = New Font("Courier New", 5, FontStyle.Bold)
            Else
                Companyfont = New Font("Courier New", 4, FontStyle.Bold)
            End If
        End If
        ' This header font stays in Companyfont and is reused for every item row, so item columns
        ' built with the same padding line up under the header text.
        txt = header
        compnameW = New SizeF(e.Graphics.MeasureString(txt, Companyfont))
        brush.Color = Color.Black
        p = New Point(50, Ypoint)
        e.Graphics.DrawString(txt, Companyfont, brush, p)


        Ypoint += 25
        p1 = New Point(50, Ypoint)
        p11 = New Point(50 + cwidth, Ypoint)
        e.Graphics.DrawLine(pen, p1, p11)

        ' Stepping back 10 means the first row, which adds 18, lands 8 below the rule just drawn.
        Ypoint -= 10

        ' r is 1-based, so table row r is dt.Rows(r - 1); the loop resumes at the curRow left by
        ' the previous page.
        For r As Integer = curRow To dt.Rows.Count
            Dim dr As DataRow = dt.Rows(r - 1)
            ' The tp column decides the row kind; rows with any other value draw nothing but still
            ' count toward the page break below.
            If dr("tp") = "group" Then
                ' A group caption gets a separating rule 18 below the previous row, except at
                ' table rows 1 and 2; the caption goes another 18 lower and is cut to 40
                ' characters.
                If r > 2 Then
                    Ypoint += 18
                    p1 = New Point(50, Ypoint)
                    p11 = New Point(50 + cwidth, Ypoint)
                    e.Graphics.DrawLine(pen, p1, p11)
                End If
                Ypoint += 18
                txt = Mid(dr("Cname") & "", 1, 40)
                Using groupfont As New Font("Arial", 10, FontStyle.Regular)
                    compnameW = New SizeF(e.Graphics.MeasureString(txt, groupfont))
                    brush.Color = Color.Black
                    p = New Point(50, Ypoint)
                    e.Graphics.DrawString(txt, groupfont, brush, p)
                End Using

            ElseIf dr("tp") = "item" Then
                Ypoint += 18
                ' The serial number is right-aligned in five characters and followed by a space,
                ' so sno "7" becomes four spaces, "7", then a space.
                txt = Space(5 - Len(Trim(dr("sno")))) & dr("sno") & " "
                ' With item codes on, the first 13 characters of name are padded to 13, and the
                ' item name width from txtPrintNameChr shrinks by 14 to pay for the code and its
                ' leading space; a width of 30 leaves 16 characters for the name.
                If Setting.Itmcode = "A" Then
                    txt += " " & Trim(Microsoft.VisualBasic.Mid(dr("name"), 1, 13)) & Space(13 - (Len(Trim(Microsoft.VisualBasic.Mid(dr("name"), 1, 13)))))
                    txt += " " & Trim(Mid(dr("Iname"), 1, Val(txtPrintNameChr.Text) - 14)) & Space((Val(txtPrintNameChr.Text) - 14) - Len(Trim(Mid(dr("Iname"), 1, Val(txtPrintNameChr.Text) - 14))))
                Else
                    ' Without codes, the name is trimmed and padded to exactly txtPrintNameChr
                    ' characters.
                    txt += " " & Trim(Mid(dr("Iname"), 1, Val(txtPrintNameChr.Text))) & Space(Val(txtPrintNameChr.Text) - Len(Trim(Microsoft.VisualBasic.Mid(dr("Iname"), 1, Val(txtPrintNameChr.Text)))))
                End If
                ' Each enabled price column is formatted with Setting.Deci decimals, cut to
                ' txtPrintRateChr characters and left-padded to that width, so the numbers
                ' right-align. For example, mrp 12.5 with Deci 2 and width 10 gives five spaces
                ' then "12.50". The & "" turns the column value into text before Val, and empty
                ' text gives 0. Column order is fixed: mrp, prate, lprate, then ratea through
                ' ratei.
                If txtPrintMrp.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("mrp") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("mrp") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintPurRate.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("prate") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("prate") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintCost.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("lprate") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("lprate") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateA.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("ratea") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("ratea") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateB.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("rateb") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("rateb") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateC.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("ratec") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("ratec") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateD.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("rated") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("rated") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateE.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("ratee") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("ratee") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateF.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("ratef") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("ratef") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateG.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("rateg") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("rateg") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateH.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("rateh") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("rateh") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                If txtPrintRateI.Text = "YES" Then
                    txt += Space(Val(txtPrintRateChr.Text) - Len(Trim(Mid(Format(Val(dr("ratei") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text)))))
                    txt += Mid(Format(Val(dr("ratei") & ""), "0." & New String("0"c, Setting.Deci)), 1, Val(txtPrintRateChr.Text))
                End If
                ' The row is drawn with the header's font so its character positions match the
                ' header columns.
                compnameW = New SizeF(e.Graphics.MeasureString(txt, Companyfont))
                brush.Color = Color.Black
                p = New Point(50, Ypoint)
                e.Graphics.DrawString(txt, Companyfont, brush, p)

            End If
            ' Page breaks count table rows, not printed height, and group and item rows count
            ' alike: with RowPerPage 40, the first page stops after row 40 and the next resumes at
            ' row 41 and stops after row 80.
            If r Mod RowPerPage = 0 Then
                curRow = r + 1
                Exit For
            End If
        Next


        ' A closing rule is drawn 25 below the last printed row.
        Ypoint += 25
        p1 = New Point(50, Ypoint)
        p11 = New Point(50 + cwidth, Ypoint)
        e.Graphics.DrawLine(pen, p1, p11)


        ' TotalPage, not whether rows remain, decides whether another page is requested; curPage
        ' is advanced here so the footer already names the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            Ypoint = Ypoint + 10
            ' The header font is released before Companyfont is reassigned, since the final
            ' Dispose below reaches only the newest font.
            Companyfont.Dispose()
            Companyfont = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            compnameW = New SizeF(e.Graphics.MeasureString(txt, Companyfont))
            brush.Color = Color.Black
            p = New Point(50 + (cwidth - compnameW.Width), Ypoint)
            e.Graphics.DrawString(txt, Companyfont, brush, p)
        Else
            ' On the last page, an end marker is right-aligned. Unless Setting.PrintReportDateTime
            ' is "N", a print stamp goes at the left of the same line: "D" gives the date and "T"
            ' gives the date and time.
            Ypoint += 10
            Dim endfont As New Font("Arial", 7, FontStyle.Regular)
            Dim mystr As String = "**** End of document ****"
            Dim mystrSize As New SizeF(e.Graphics.MeasureString(mystr, endfont))
            Dim mybrush As New SolidBrush(Color.Black)
            Dim myp As New Point(50 + (cwidth - mystrSize.Width), Ypoint)
            e.Graphics.DrawString(mystr, endfont, mybrush, myp)

            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    mystr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    mystr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mystrSize = New SizeF(e.Graphics.MeasureString(mystr, endfont))
                brush.Color = Color.Black
                p = New Point(50, Ypoint)
                e.Graphics.DrawString(mystr, endfont, brush, p)
            End If
            ' Resetting the counters lets the same handler print the list again from the first row
            ' and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            endfont.Dispose()
            mybrush.Dispose()

        End If
        ' At this point Companyfont holds the header font on the last page, or the Arial footer
        ' font otherwise.
        pen.Dispose()
        Companyfont.Dispose()
        brush.Dispose()
    End Sub


End Class
