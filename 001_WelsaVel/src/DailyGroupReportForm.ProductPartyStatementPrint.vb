' Draws one printed page of a product/party sale or purchase statement from the form's report
' table `repDt`, starting at the row held in `curRow`. Each page gets a centred company header, a
' title with the date range and column captions, then rows drawn according to each row's `tp` kind
' until `rowPerPage` lines are used. The form fields `curPage`, `totalPage`, `curRow` and
' `rowPerPage` must be set before printing starts, and they carry state from one page call to the
' next. The last page adds grand totals and resets the paging fields.
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The print framework calls this once per page and keeps calling while `e.HasMorePages` is
    ''' left True. The pages are therefore drawn strictly in order, each one continuing from the
    ''' `curRow` and `curPage` values left by the previous call.
    ''' </summary>
    Public Sub report_ProductPartyStatementPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim cla As String = String.Empty
        Dim yPos As Double
        Dim pn As Pen
        Dim br As SolidBrush
        Dim pt1 As Point, pt2 As Point
        Dim myfont As Font
        Dim sizef As SizeF
        Dim ln As Integer
        Dim str As String = String.Empty
        ' The page counter is drawn only for multi-page reports and is right-aligned so that it
        ' ends at x=750. For example, a text 100 wide is drawn at 50+(700-100)=650.
        If totalPage > 1 Then
            str = "Page : " & CStr(curPage) & " of " & CStr(totalPage)
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim newpt As New Point(50 + (700 - sizef.Width), 10)
            e.Graphics.DrawString(str, myfont, br, newpt)
        End If
        yPos = 30
        myfont = New Font("Times New Roman", 20, FontStyle.Bold)
        sizef = New SizeF(e.Graphics.MeasureString(compname, myfont))
        br = New SolidBrush(Color.Blue)
        ' Header lines are centred in the 750-wide band running from x=50 to x=800. For example, a
        ' name 300 wide starts at 50+(750-300)/2=275.
        Dim newpt1 As New Point(50 + (750 - sizef.Width) / 2, yPos)
        e.Graphics.DrawString(compname, myfont, br, newpt1)

        myfont = New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        sizef = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        br = New SolidBrush(Color.Black)
        newpt1 = New Point(50 + (750 - sizef.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, myfont, br, newpt1)

        yPos += 15
        sizef = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        br = New SolidBrush(Color.Black)
        newpt1 = New Point(50 + (750 - sizef.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, myfont, br, newpt1)

        yPos += 15
        sizef = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        br = New SolidBrush(Color.Black)
        newpt1 = New Point(50 + (750 - sizef.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, myfont, br, newpt1)

        yPos += 20
        ' The sale title is used only when `myReportFor` is exactly "sale". Any other value
        ' produces the purchase title.
        If myReportFor = "sale" Then
            str = "PRODUCT / PARTY SALE STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            str = "PRODUCT / PARTY PURCHASE STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        myfont = New Font("Arial", 12, FontStyle.Bold)
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt1 = New Point(50 + (750 - sizef.Width) / 2, yPos)
        e.Graphics.DrawString(str, myfont, br, newpt1)

        pn = New Pen(Color.Black, 1)

        yPos += 20
        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)

        yPos += 5

        myfont = New Font("Arial", 8, FontStyle.Regular)
        str = "S.NO."
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        ' S.NO. is right-aligned so that it ends at x=90. QUANTITY, RATE and AMOUNT below use the
        ' same pattern, ending at 645, 710 and 790, and the data cells reuse these edges so their
        ' numbers line up under the captions.
        Dim newpt2 As New Point(50 + (40 - sizef.Width), yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "NUMBER"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(95, yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "DATE"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(170, yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "PARTY"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(250, yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "QUANTITY"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(555 + (90 - sizef.Width), yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "RATE"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(650 + (60 - sizef.Width), yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        str = "AMOUNT"
        sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
        br = New SolidBrush(Color.Black)
        newpt2 = New Point(710 + (80 - sizef.Width), yPos)
        e.Graphics.DrawString(str, myfont, br, newpt2)

        yPos += 20
        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' The position steps back 10 because every row type advances `yPos` before drawing. The
        ' first row therefore lands just under the caption rule instead of a full row lower.
        yPos -= 10

        myfont = New Font("Arial", 12, FontStyle.Bold)

        ln = 0
        Dim rc As Int32 = 0
        ' `curRow` is 1-based and each row is read at index i-1. If `curRow` is already past the
        ' row count, the loop does not run and only the footer is drawn.
        For i As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A "main" row is a group heading. It is drawn in bold italic at x=120, and its
            ' `billname` is cut to 30 characters.
            If repDr("tp") = "main" Then
                ' The font from the previous row, or the placeholder created before the loop, is
                ' disposed before each replacement. Each row type then sets its own font.
                myfont.Dispose()
                myfont = New Font("Arial", 11, FontStyle.Italic Or FontStyle.Bold)
                ln += 1
                yPos += 18
                str = Mid(repDr("billname"), 1, 30)
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                newpt2 = New Point(120, yPos)
                e.Graphics.DrawString(str, myfont, br, newpt2)

            ElseIf repDr("tp") = "item" Then
                myfont.Dispose()
                myfont = New Font("Arial", 8, FontStyle.Regular)
                ln += 1
                yPos += 15
                rc += 1
                ' `rc` counts only item rows and is local to this call, so on every page the 2nd,
                ' 4th and later item rows get the shaded band. The band starts 2 above the text
                ' and is 15 high, matching the item row step.
                If rc Mod 2 = 0 Then
                    Dim brrec As Brush
                    Dim rect As New RectangleF(50, yPos - 2, 750, 15)
                    brrec = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brrec, rect)
                    brrec.Dispose()
                End If

                str = Mid(repDr("sno"), 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim sNoPt As New Point(50 + (40 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, sNoPt)

                str = Mid(repDr("vcn"), 1, 30)
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim vcPt As New Point(95, yPos)
                e.Graphics.DrawString(str, myfont, br, vcPt)

                ' Appending an empty string turns a DBNull date or bill name into empty text
                ' instead of failing the string assignment.
                str = repDr("date") & String.Empty
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim dPt As New Point(170, yPos)
                e.Graphics.DrawString(str, myfont, br, dPt)

                str = repDr("billname") & String.Empty
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim billPt As New Point(250, yPos)
                e.Graphics.DrawString(str, myfont, br, billPt)

                str = repDr("qty")
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim qPtR As New Point(555 + (90 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, qPtR)

                str = repDr("rate")
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim ratePt As New Point(650 + (60 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, ratePt)

                ' The number of decimals comes from `Setting.Deci`. For example, with Deci=2 the
                ' format is "0.00" and a total of 12.5 prints as "12.50". `Val` reads only leading
                ' numeric text, so a non-numeric value prints as zero.
                str = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim tPtR As New Point(710 + (80 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, tPtR)

            ElseIf repDr("tp") = "line" Then
                ln += 1
                yPos += 18
                pt1 = New Point(450, yPos)
                pt2 = New Point(800, yPos)
                e.Graphics.DrawLine(pn, pt1, pt2)

            ElseIf repDr("tp") = "total" Then
                myfont.Dispose()
                myfont = New Font("Arial", 9, FontStyle.Regular)
                ln += 1
                yPos += 5

                str = repDr("qty")
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim qPtR As New Point(555 + (90 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, qPtR)

                str = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = CType(Brushes.Black, SolidBrush)
                Dim tPtR As New Point(710 + (80 - sizef.Width), yPos)
                e.Graphics.DrawString(str, myfont, br, tPtR)

                yPos += 13
            End If

            ' Every row type counts as one line, whatever its height. When the page is full,
            ' `curRow` is set to the next unread row so that the following call resumes there.
            If ln >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        yPos += 25
        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' Whether another page follows depends only on `curPage` versus `totalPage`, not on rows
        ' remaining. `totalPage` must therefore agree with the row count and `rowPerPage`.
        ' `curPage` is advanced here so that the next call's header shows the new number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            yPos += 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & CStr(curPage)
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim newpt3 As New Point(50 + (700 - sizef.Width), yPos)
            e.Graphics.DrawString(str, myfont, br, newpt3)
        Else
            yPos += 10
            myfont = New Font("Arial", 10, FontStyle.Bold)
            str = "Totals : "
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim totltPt As New Point(400, yPos)
            e.Graphics.DrawString(str, myfont, br, totltPt)

            ' The grand totals come from the form fields `totSale` and `totRetu`, not from the
            ' rows printed here. They sit under the quantity and amount columns. Only the amount
            ' is formatted with `Setting.Deci` decimals.
            str = CStr(totSale)
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim qPtR As New Point(555 + (90 - sizef.Width), yPos)
            e.Graphics.DrawString(str, myfont, br, qPtR)

            str = Format(totRetu, "0." & New String("0"c, Setting.Deci))
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim tPtR As New Point(710 + (80 - sizef.Width), yPos)
            e.Graphics.DrawString(str, myfont, br, tPtR)

            yPos += 19
            pt1 = New Point(50, yPos)
            pt2 = New Point(800, yPos)
            e.Graphics.DrawLine(pn, pt1, pt2)

            yPos += 1
            myfont = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
            br = New SolidBrush(Color.Black)
            Dim newpt3 As New Point(50 + (700 - sizef.Width), yPos)
            e.Graphics.DrawString(str, myfont, br, newpt3)

            ' "N" suppresses the print stamp, "D" prints today's date and "T" adds the time. The
            ' stamp is left-aligned on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizef = New SizeF(e.Graphics.MeasureString(str, myfont))
                br = New SolidBrush(Color.Black)
                Dim prtdPt As New Point(50, yPos)
                e.Graphics.DrawString(str, myfont, br, prtdPt)
            End If

            ' The paging fields are reset so that a later print or preview of the same report
            ' starts again at page 1, row 1.
            curPage = 1
            curRow = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
