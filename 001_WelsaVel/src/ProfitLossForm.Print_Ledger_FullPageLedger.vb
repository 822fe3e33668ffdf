Partial Friend Class ProfitLossForm

    ''' <summary>
    ''' PrintPage handler of the two-column profit and loss account that Report_DateWise builds in
    ''' prnDt: expenses ("To", the *_gp columns) on the left, incomes ("By", the *_gl columns) on
    ''' the right. tp_gp/tp_gl give each side's kind: main (group), led (ledger, indented), gross
    ''' (result and totals), line (a rule across) and blankline (an empty line). Each page takes
    ''' rowPerPage rows from curRow on; curPage and curRow carry over to the next page and are
    ''' reset after the last one.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim prnPen As New Pen(Color.Black, 1)
        Dim prnBrush As New SolidBrush(Color.Black)
        Dim topMargin As Single = 30
        Dim TextToPrint As String

        ' Text centred across the page (x 50 to 850).
        Dim centred = Sub(txt As String, fnt As Font, y As Single)
                          Dim sz As SizeF = g.MeasureString(txt, fnt)
                          g.DrawString(txt, fnt, prnBrush, 50 + (800 - sz.Width) / 2, y)
                      End Sub
        ' Text whose right edge is at x.
        Dim rightAt = Sub(txt As String, fnt As Font, x As Single, y As Single)
                          Dim sz As SizeF = g.MeasureString(txt, fnt)
                          g.DrawString(txt, fnt, prnBrush, x - sz.Width, y)
                      End Sub

        If totalPage > 0 Then
            rightAt("Page : " & curPage & " of " & totalPage, New Font("Courier New", 8, FontStyle.Bold), 800, 10)
        End If
        centred(CompanyModule.compname, New Font("Times New Roman", 20, FontStyle.Bold), topMargin)
        topMargin += 35
        centred(CompanyModule.companyadd, New Font("Arial", 12, FontStyle.Regular), topMargin)
        topMargin += 25
        centred(CompanyModule.companyAdd1, New Font("Arial", 12, FontStyle.Regular), topMargin)
        topMargin += 25
        centred("Profit & Loss Account", New Font("Arial", 12, FontStyle.Bold), topMargin)
        topMargin += 25
        centred("From " & txtDateFrom.Text & " To " & txtDateTo.Text, New Font("Arial", 10, FontStyle.Bold), topMargin)

        topMargin += 25
        g.DrawLine(prnPen, 50, topMargin, 800, topMargin)
        Dim startY As Single = topMargin
        topMargin += 5
        Dim headFont As New Font("Arial", 10, FontStyle.Bold)
        g.DrawString("PARTICULARS", headFont, prnBrush, 50, topMargin)
        rightAt("AMOUNT", headFont, 415, topMargin)
        g.DrawString("PARTICULARS", headFont, prnBrush, 435, topMargin)
        rightAt("AMOUNT", headFont, 800, topMargin)
        topMargin += 20
        g.DrawLine(prnPen, 50, topMargin, 800, topMargin)

        Dim printCounter As Integer = 0
        For i As Integer = curRow To prnDt.Rows.Count - 1
            Dim row As DataRow = prnDt.Rows(i)
            Dim tpGp As String = row("tp_gp") & String.Empty
            Dim tpGl As String = row("tp_gl") & String.Empty
            topMargin += 18
            printCounter += 1
            If tpGp = "line" Or tpGl = "line" Then
                g.DrawLine(prnPen, 50, topMargin + 8, 800, topMargin + 8)
            Else
                ' Each side: description from its left edge, amount ending at its amount column,
                ' sign after the amount.
                For Each sd As String In {"gp", "gl"}
                    Dim tp As String = If(sd = "gp", tpGp, tpGl)
                    If tp <> "main" And tp <> "led" And tp <> "gross" Then Continue For
                    Dim x As Single = If(sd = "gp", 50, 435)
                    Dim amtX As Single = If(sd = "gp", 385, 770)
                    Dim fnt As Font
                    If tp = "led" Then
                        fnt = New Font("Arial", 8, FontStyle.Italic)
                        x += 20
                        amtX -= 80
                    ElseIf tp = "main" Then
                        fnt = New Font("Arial Narrow", 9, FontStyle.Bold)
                    Else
                        fnt = New Font("Arial", 9, FontStyle.Bold)
                    End If
                    g.DrawString(Mid(row("desc_" & sd) & String.Empty, 1, 45), fnt, prnBrush, x, topMargin)
                    rightAt(row("amt_" & sd) & String.Empty, fnt, amtX, topMargin)
                    g.DrawString(row("sign_" & sd) & String.Empty, fnt, prnBrush, amtX, topMargin)
                Next
            End If
            curRow = i + 1
            If printCounter >= rowPerPage Then Exit For
        Next

        topMargin += 25
        g.DrawLine(prnPen, 425, startY, 425, topMargin)
        g.DrawLine(prnPen, 50, topMargin, 800, topMargin)
        Dim footFont As New Font("Arial", 8, FontStyle.Regular)
        If curRow < prnDt.Rows.Count Then
            curPage += 1
            rightAt("Continue on Page " & curPage, footFont, 800, topMargin + 5)
            e.HasMorePages = True
        Else
            rightAt("**** End of document ****", footFont, 800, topMargin + 5)
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                g.DrawString("Print On : " & Format(Today.Date, "dd-MMM-yyyy"), footFont, prnBrush, 50, topMargin + 5)
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                g.DrawString("Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss"), footFont, prnBrush, 50, topMargin + 5)
            End If
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If
    End Sub
End Class
