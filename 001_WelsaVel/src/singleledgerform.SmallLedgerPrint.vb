' Draws one page of a compact ledger statement for a print job, and is called once per page for as
' long as it sets HasMorePages. Each page gets a page number, the sender's details on the right
' and the party's details on the left, the date range, and the column headings. Grid rows from DGV
' follow, starting at curRow, until rowPerPage lines are used. The page ends with carried-over
' totals, or with grand totals on the last page. The running totals carrDebit and carrCredit and
' the positions curPage and curRow persist between calls, and only the last page resets them for
' the next run.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Microsoft.AspNetCore.SignalR.Client
Imports WavesWhatsApp

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that draws one page per call. Paging state lives in curPage, curRow and
    ''' the carr* fields between calls. The caller must set curPage and rowPerPage before printing
    ''' starts.
    ''' </summary>
    Public Sub Print_Ledger_SmallLedger(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim nextLine As String = String.Empty
        Dim YPos As Double
        ' Every horizontal position is an offset from XPosAdd, and the whole layout is 500 wide,
        ' spanning XPosAdd to XPosAdd + 500.
        Dim XPosAdd As Double = 170

        ' Val gives 0 for empty or non-numeric text, so only a positive margin replaces the
        ' default offset of 170.
        If Val(txtLeftMargin.Text) > 0 Then
            XPosAdd = Val(txtLeftMargin.Text)
        End If

        Dim pen As Pen
        Dim blackBrush As SolidBrush
        Dim nextPoint, toPoint As Point
        Dim RegularFont As Font

        Dim metrics As SizeF

        Const MaxRowHeight As Integer = 500
        Dim PrintText As String = String.Empty

        ' Print Page Number
        If totalPage > 0 Then
            ' When totalPage is zero or less, no page number is drawn. A typical line reads "Page
            ' : 2 of 5".
            PrintText = "Page : " & curPage & " of " & totalPage
            RegularFont = New Font("Courier New", 8, FontStyle.Bold)
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            ' Right-aligned within the 500-wide block. With the default offset and 60-wide text, x
            ' = 170 + 440 = 610.
            nextPoint = New Point(XPosAdd + (500 - metrics.Width), 10)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        End If

        ' The sender block sits 250 in from the left edge and steps down 15 per line: "From," at
        ' 30, the name at 45, the two address lines at 60 and 75, and the phone at 90.
        YPos = 30
        PrintText = "From,"
        RegularFont = New Font("Courier New", 7, FontStyle.Regular)
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 250, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        YPos = YPos + 15
        '
        RegularFont = New Font("Arial Narrow", 9, FontStyle.Bold)
        metrics = e.Graphics.MeasureString(compname, RegularFont)
        blackBrush = New SolidBrush(Color.Blue)
        nextPoint = New Point(XPosAdd + 250, YPos)
        e.Graphics.DrawString(compname, RegularFont, blackBrush, nextPoint)
        '
        RegularFont = New Font("Arial Narrow", 8, FontStyle.Regular)
        YPos = YPos + 15
        ' Appending "" makes VB treat an unset field as an empty string for the measurement.
        metrics = e.Graphics.MeasureString(companyadd + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 250, YPos)
        e.Graphics.DrawString(companyadd, RegularFont, blackBrush, nextPoint)
        '
        YPos = YPos + 15
        metrics = e.Graphics.MeasureString(companyAdd1 + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 250, YPos)
        e.Graphics.DrawString(companyAdd1, RegularFont, blackBrush, nextPoint)
        '
        YPos = YPos + 15
        PrintText = Trim(compphon)
        metrics = e.Graphics.MeasureString(PrintText + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 250, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        '
        YPos = 30
        PrintText = "To,"
        RegularFont = New Font("Arial", 7, FontStyle.Regular)
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        YPos = YPos + 15
        '
        PrintText = MyPartyName
        RegularFont = New Font("Arial", 9, FontStyle.Bold)
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)

        '
        If myGene1 IsNot Nothing Then
            If myGene1.Length > 0 Then
                YPos = YPos + 15
                PrintText = myGene1
                RegularFont = New Font("Arial", 9, FontStyle.Bold)
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd, YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
            End If
        End If


        '
        RegularFont = New Font("Arial", 8, FontStyle.Regular)
        YPos = YPos + 15
        PrintText = MyPartyAdd
        metrics = e.Graphics.MeasureString(PrintText + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        YPos = YPos + 15
        PrintText = MyPartyAdd2 & " " & MyPartyCity
        metrics = e.Graphics.MeasureString(PrintText + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        YPos = YPos + 15
        PrintText = MyPartyPhone1
        metrics = e.Graphics.MeasureString(PrintText + "", RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)

        '
        YPos = YPos + 20
        ' Centred in the 500-wide block: a 200-wide string starts 150 in.
        PrintText = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        RegularFont = New Font("Courier New", 8, FontStyle.Bold)
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        ' Here (500 - width) / 2 is usually fractional. Point takes integers, so VB rounds the
        ' coordinate to the nearest whole number, with halves going to even.
        nextPoint = New Point(XPosAdd + (500 - metrics.Width) / 2, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)

        '
        pen = New Pen(Color.Black, 1)
        YPos = YPos + 15
        nextPoint = New Point(XPosAdd, YPos)
        toPoint = New Point(XPosAdd + 500, YPos)
        e.Graphics.DrawLine(pen, nextPoint, toPoint)
        '
        YPos = YPos + 10
        RegularFont = New Font("Courier New", 8, FontStyle.Bold)
        PrintText = "DATE"
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd, YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
            PrintText = "TYPE"
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 50, YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            If txtPVch.Text = "Yes" Then
                PrintText = "VOUCHER"
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd + 90, YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            End If
            '
            If txtStyle.Text = "Only Narration" Then
                PrintText = "NARRATION"
            Else
                PrintText = "LEDGER / NARRATION"
            End If
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            If txtPVch.Text = "Yes" Then
                nextPoint = New Point(XPosAdd + 150, YPos)
            Else
                nextPoint = New Point(XPosAdd + 90, YPos)
            End If
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        End If
        '
        PrintText = "DEBIT"
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        ' Right-aligned in the 75-wide debit column spanning 260 to 335. Credit spans 335 to 410
        ' and balance 410 to 500, 90 wide.
        nextPoint = New Point(XPosAdd + 260 + (75 - metrics.Width), YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        PrintText = "CREDIT"
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 335 + (75 - metrics.Width), YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        PrintText = "BALANCE"
        metrics = e.Graphics.MeasureString(PrintText, RegularFont)
        blackBrush = New SolidBrush(Color.Black)
        nextPoint = New Point(XPosAdd + 410 + (90 - metrics.Width), YPos)
        e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        '
        YPos = YPos + 15
        nextPoint = New Point(XPosAdd, YPos)
        toPoint = New Point(XPosAdd + 500, YPos)
        e.Graphics.DrawLine(pen, nextPoint, toPoint)
        ' Step back 10 so the first row, placed 18 lower, sits 8 below the rule. When a carry line
        ' is printed first, rows start 15 lower.
        YPos = YPos - 10

        ' Sr counts lines drawn on this page, not grid rows. In "Head + Narration" style each row
        ' adds 2, so a rowPerPage of 40 fits 20 entries.
        Dim Sr As Integer
        Dim regFont As New Font("Arial", 9, FontStyle.Bold)
        Sr = 0

        ' From the second page on, repeat the totals carried from earlier pages before the first
        ' row. These are the same values printed in the previous page's footer.
        If curPage > 1 Then
            RegularFont = New Font("Arial", 8, FontStyle.Regular)
            YPos = YPos + 15
            PrintText = "Balance Carried Over : "
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 150, YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 260 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 335 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            carrBalance = carrDebit - carrCredit
            PrintText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 410 + (90 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
        End If

        '
        For rn As Integer = curRow To DGV.Rows.Count - 1
            ' And binds tighter than Or, so this reads (Visible And txtStar = "No") Or txtStar =
            ' "Yes". "Yes" prints every row, hidden ones included. "No" prints only visible rows.
            ' Any other value prints no rows at all.
            If DGV.Rows(rn).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Item rows get a small italic font. "Rcpt " must match with its trailing space to
                ' print bold.
                If DGV("LedType", rn).Value = "item" Then
                    RegularFont = New Font("Arial", 6, FontStyle.Italic)
                ElseIf DGV("colType", rn).Value = "Rcpt " Then
                    RegularFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                Else
                    RegularFont = New Font("Arial Narrow", 8, FontStyle.Regular)
                End If
                Sr = Sr + 1
                '
                YPos = YPos + 18
                ' Shading follows the grid row index, not the printed position. Skipped hidden
                ' rows can therefore leave two shaded or two plain rows together.
                If (rn Mod 2) = 0 Then
                    ' The band starts 3 above the text baseline and is 18 high, matching the 18
                    ' step between rows.
                    e.Graphics.FillRectangle(New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230))), New RectangleF(XPosAdd, YPos - 3, 500, 18))
                End If
                '
                PrintText = Mid(DGV("colDate", rn).Value, 1, 20)
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd, YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
                PrintText = Mid(DGV("colType", rn).Value, 1, 6)
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd + 50, YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
                If txtPVch.Text = "Yes" Then
                    PrintText = DGV("colVchNo", rn).Value
                    metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                    blackBrush = New SolidBrush(Color.Black)
                    nextPoint = New Point(XPosAdd + 90, YPos)
                    e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                End If
                '
                If txtStyle.Text = "Head + Narration" Then
                    PrintText = Mid(DGV("colPname1", rn).Value, 1, 30)
                    metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                    blackBrush = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        nextPoint = New Point(XPosAdd + 150, YPos)
                    Else
                        nextPoint = New Point(XPosAdd + 90, YPos)
                    End If
                    e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                Else
                    If txtPVch.Text = "Yes" Then
                        ' The voucher column pushes narration from 90 to 150, so it is cut to 25
                        ' characters instead of 35.
                        PrintText = Mid(DGV("colName", rn).Value, 1, 25)
                        nextPoint = New Point(XPosAdd + 150, YPos)
                    Else
                        PrintText = Mid(DGV("colName", rn).Value, 1, 35)
                        nextPoint = New Point(XPosAdd + 90, YPos)
                    End If
                    metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                    blackBrush = New SolidBrush(Color.Black)
                    e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                End If
                '
                PrintText = DGV("colDebit", rn).Value
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd + 260 + (75 - metrics.Width), YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
                PrintText = DGV("colCredit", rn).Value
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd + 335 + (75 - metrics.Width), YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
                PrintText = DGV("colbaltype", rn).Value
                metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                blackBrush = New SolidBrush(Color.Black)
                nextPoint = New Point(XPosAdd + 410 + (90 - metrics.Width), YPos)
                e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                '
                If txtStyle.Text = "Head + Narration" Then
                    ' The second line adds to Sr and YPos like a full row. It falls below the
                    ' 18-high shading band drawn for the first line, so it is never shaded.
                    Sr = Sr + 1
                    YPos = YPos + 18
                    PrintText = Mid(DGV("colName", rn).Value, 1, 30)
                    metrics = e.Graphics.MeasureString(PrintText, RegularFont)
                    blackBrush = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        nextPoint = New Point(XPosAdd + 150, YPos)
                    Else
                        nextPoint = New Point(XPosAdd + 90, YPos)
                    End If
                    e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
                End If

                ' Only rows flagged canExpanded "YES" or typed "Opng" feed the running totals.
                ' Other printed rows, such as item detail lines, are shown but never summed.
                If DGV("canExpanded", rn).Value = "YES" Or DGV("colType", rn).Value = "Opng" Then
                    ' Commas are stripped because Val stops at the first non-numeric character.
                    ' "1,250.00" would give 1, while "1250.00" gives 1250.
                    carrDebit = carrDebit + Val(Replace(DGV("colDebit", rn).Value, ",", ""))
                    carrCredit = carrCredit + Val(Replace(DGV("colCredit", rn).Value, ",", ""))
                End If
                '
                If Sr >= rowPerPage Then
                    ' Resume point for the next call. The next page starts at the row after the
                    ' last one drawn here.
                    curRow = rn + 1
                    Exit For
                End If
                ' This update runs for every printed row, so when the loop runs out of rows,
                ' curRow already points past the last one drawn.
                curRow = rn + 1
            End If
        Next
        '
        YPos = YPos + 25
        nextPoint = New Point(XPosAdd, YPos)
        toPoint = New Point(XPosAdd + 500, YPos)
        e.Graphics.DrawLine(pen, nextPoint, toPoint)
        '


        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer, so "Continue on Page" shows the number of the
            ' page that follows.
            curPage = curPage + 1
            '
            YPos = YPos + 10
            PrintText = "Totals Carried Over : "
            ' No font is set here, so this label uses the font of the last printed row. If no row
            ' printed, it uses the header's Courier New.
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 150, YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 260 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 335 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            carrBalance = carrDebit - carrCredit
            PrintText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 410 + (90 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            YPos = YPos + 19
            nextPoint = New Point(XPosAdd, YPos)
            toPoint = New Point(XPosAdd + 500, YPos)
            e.Graphics.DrawLine(pen, nextPoint, toPoint)
            '
            YPos = YPos + 10
            RegularFont = New Font("Arial", 9, FontStyle.Regular)
            PrintText = "Continue on Page " & curPage
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            ' Right-aligned to end at 450.
            nextPoint = New Point(XPosAdd + 150 + (300 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
        Else
            ' The last page prints the final totals in the same layout as the carried-over footer.
            ' They are the sum of every summed row across all pages.
            YPos = YPos + 10
            PrintText = "Grand Totals : "
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 150, YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 260 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            PrintText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 335 + (75 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            carrBalance = carrDebit - carrCredit
            PrintText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + 410 + (90 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            YPos = YPos + 19
            nextPoint = New Point(XPosAdd, YPos)
            toPoint = New Point(XPosAdd + 500, YPos)
            e.Graphics.DrawLine(pen, nextPoint, toPoint)
            YPos = YPos + 10
            ' The end marker is right-aligned at the 500 edge in a 6-point font.
            RegularFont = New Font("Arial", 6, FontStyle.Regular)
            PrintText = "*** End of Document"
            metrics = e.Graphics.MeasureString(PrintText, RegularFont)
            blackBrush = New SolidBrush(Color.Black)
            nextPoint = New Point(XPosAdd + (500 - metrics.Width), YPos)
            e.Graphics.DrawString(PrintText, RegularFont, blackBrush, nextPoint)
            '
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0
            ' Setting HasMorePages to False tells the print engine to stop calling this handler.
            e.HasMorePages = False
        End If
    End Sub

End Class
