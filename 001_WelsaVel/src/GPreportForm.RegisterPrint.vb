' Prints a month-by-month register of debit, credit, balance and monthly figures from the DGV grid
' over TotalPage pages, and shows overlay panels with a drop shadow. report_Register is a
' PrintPage handler. Each call draws the company header, the title and the period, then up to
' RowPerPage grid rows starting at curRow, and then either asks for another page or prints grand
' totals. Paging state (curPage, curRow) and running totals (totDebit, totCredit, totBal,
' totMonthly) are form fields shared between calls, so they carry from page to page, and the
' totals are reset only after the last page. Shadow places panelShadow behind a chosen panel.
Imports MaterialSkin
Imports WelsaVel.Global_Module
Imports WelsaVel.LocationModule
Imports WavesWhatsApp
Imports WavesWhatsApp.WhatsappModule
Imports WelsaVel_ImportExport

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    '-------------

    Public Sub report_Register(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Top lays out the header and Y tracks each row's baseline. Both are Doubles and are
        ' turned into whole pixels when each Point is built from them.
        Dim Top As Double = 0
        Dim myPen As Pen
        Dim textFont As Font
        Dim stringfont As Font
        Dim bmpFont As Font
        Dim drawFont As Font
        Dim textSize As SizeF
        Dim Y As Double
        Dim Y2 As Double
        Dim str As String = String.Empty
        '----------------------------------------------
        Dim strPageNo As String = String.Empty
        '1 - Page No
        If (TotalPage > 1) Then
            ' The page number prints only when there is more than one page. It is right-aligned so
            ' its right edge sits at x = 800, so a string 120 wide starts at 50 + 630 = 680.
            strPageNo = "Page : " & curPage & " of " & TotalPage
            stringfont = New Font("Courier New", 10, FontStyle.Regular)
            textSize = New SizeF(e.Graphics.MeasureString(strPageNo, stringfont))
            Dim brush As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
            Dim str2Location As New Point(CInt(50 + (750 - textSize.Width)), 10)
            e.Graphics.DrawString(strPageNo, stringfont, brush, str2Location)
            brush.Dispose()
            stringfont.Dispose()
            '-----
        End If

        ' The header restarts at Top = 30 on every call, so each printed page repeats the full
        ' header.
        Top = 30
        '---------------
        '2  - Name of the Company
        '-target position
        textFont = New Font("Times New Roman", 24, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(compname, textFont))
        Dim brush37 As System.Drawing.SolidBrush = New SolidBrush(Color.Blue)
        ' Centred by adding half the spare width of an 800-wide band to 50: a name 300 wide gives
        ' x = 50 + 250 = 300. The header lines below use the same formula.
        Dim stringlocation As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(compname, textFont, brush37, stringlocation)
        brush37.Dispose()
        textFont.Dispose()
        ''------------------------
        '3 - Company Address 1 
        textFont = New Font("Arial", 10, FontStyle.Regular)
        Top = Top + 40
        '-target position
        textSize = New SizeF(e.Graphics.MeasureString(companyadd, textFont))
        Dim brush38 As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        Dim stringlocation2 As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(companyadd, textFont, brush38, stringlocation2)
        brush38.Dispose()
        ''------------------------
        ''4 - Company Address 2 
        Top = Top + 20
        '-target position
        textSize = New SizeF(e.Graphics.MeasureString(companyAdd1, textFont))
        Dim brush21total As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        Dim stringlocation21total As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(companyAdd1, textFont, brush21total, stringlocation21total)
        brush21total.Dispose()
        ''------------------------
        ''5 - Company Phone 
        Top = Top + 20
        '-target position
        textSize = New SizeF(e.Graphics.MeasureString(compphon, textFont))
        Dim brush4 As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        Dim stringlocation4 As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(compphon, textFont, brush4, stringlocation4)
        brush4.Dispose()
        textFont.Dispose()
        '-----
        strPageNo = lblTitle.Text
        ''8 - report Title
        Top = Top + 23
        ' strPageNo is reused as a scratch string and now holds the title from lblTitle's current
        ' text.
        stringfont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(strPageNo, stringfont))
        Dim brushptpage As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        Dim str0psiocation As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(strPageNo, stringfont, brushptpage, str0psiocation)
        brushptpage.Dispose()
        stringfont.Dispose()

        'tiltle PERIODETC
        Top += 23
        ' The period comes from the two month combo boxes as they read when the page is printed,
        ' upper-cased.
        strPageNo = "From " & UCase(cmbMonthFrom.Text) & " To " & UCase(cmbMonthTo.Text)
        stringfont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(strPageNo, stringfont))
        Dim brushptpageb As System.Drawing.SolidBrush = New SolidBrush(Color.Black)
        Dim str0psiocationb As New Point((50 + (800 - textSize.Width) / 2), Top)
        e.Graphics.DrawString(strPageNo, stringfont, brushptpageb, str0psiocationb)
        brushptpageb.Dispose()
        stringfont.Dispose()
        '--------
        ' start
        'line 1
        myPen = New Pen(Drawing.Color.Black, 1)
        ' Every rule line spans x = 50 to 800 with this one pen, which is kept for the whole page
        ' and disposed at the end.
        Top = Top + 22
        Dim p7t As New Point(50, Top)
        Dim p8t As New Point(800, Top)
        e.Graphics.DrawLine(myPen, p7t, p8t)
        '----------
        Top = Top + 5
        textFont = New Font("Courier New", 10, FontStyle.Bold)
        str = "Month"
        textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
        brush21total = New SolidBrush(Color.Black)
        Dim str122 As New Point((50), Top)
        e.Graphics.DrawString(str, textFont, brush21total, str122)
        brush21total.Dispose()
        '-----------------------------------
        str = "Debit"
        textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
        brush21total = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned in 120-wide slots starting at 280, 410, 540 and 670,
        ' matching the data cells below. For example, "Debit" measuring 45 wide lands at 280 + 75
        ' = 355.
        str122 = New Point((50 + 230 + (120 - textSize.Width)), Top)
        e.Graphics.DrawString(str, textFont, brush21total, str122)
        brush21total.Dispose()
        '-------end--------
        str = "Credit"
        textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
        brush21total = New SolidBrush(Color.Black)
        str122 = New Point((50 + 360 + (120 - textSize.Width)), Top)
        e.Graphics.DrawString(str, textFont, brush21total, str122)
        brush21total.Dispose()
        '-------------  
        str = "Balance"
        textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
        brush21total = New SolidBrush(Color.Black)
        str122 = New Point((50 + 490 + (120 - textSize.Width)), Top)
        e.Graphics.DrawString(str, textFont, brush21total, str122)
        brush21total.Dispose()
        '-------------  
        str = "Monthly"
        textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
        brush21total = New SolidBrush(Color.Black)
        str122 = New Point((50 + 620 + (120 - textSize.Width)), Top)
        e.Graphics.DrawString(str, textFont, brush21total, str122)
        brush21total.Dispose()
        Top += 25
        '--line 
        p7t = New Point(50, Top)
        p8t = New Point(800, Top)
        e.Graphics.DrawLine(myPen, p7t, p8t)
        '---------------------------
        'print line from dgv1
        Y = Top
        ' bmpFont is used only for the footer (totals or continuation note). Rows use the bold
        ' Courier textFont from the headings.
        bmpFont = New Font("Arial", 10, FontStyle.Bold)
        ' z counts rows on this page only and is compared with RowPerPage.
        Dim z As Integer = 0 ' count row as per page
        ' curRow is 1-based, so the loop starts at grid index curRow - 1. For the first page to
        ' begin at the first grid row, curRow must be 1 when printing starts. The loop also stops
        ' at the grid's last row, so a short final page simply ends early.
        For i = curRow - 1 To DGV.Rows.Count - 1
            ' Y moves down 15 before each row is drawn, so the first row sits 15 below the heading
            ' rule.
            Y = Y + 15
            str = DGV.Item("month", i).Value
            textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
            brushptpage = New SolidBrush(Color.Black)
            stringlocation = New Point(50, Y)
            e.Graphics.DrawString(str, textFont, brushptpage, stringlocation)
            brushptpage.Dispose()
            ' Val turns blank or non-numeric cells into 0, and zero prints as "-". Other values
            ' get Setting.Deci decimals: with Deci = 2 the format is "0.00" and 1234.5 prints as
            ' 1234.50. Each numeric column below follows the same rule.
            str = IIf(Val(DGV.Item("debit", i).Value) <> 0, Format(Val(DGV.Item("debit", i).Value), "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
            brushptpage = New SolidBrush(Color.Black)
            stringlocation = New Point((280 + (120 - textSize.Width)), Y)
            e.Graphics.DrawString(str, textFont, brushptpage, stringlocation)
            brushptpage.Dispose()
            '-----------------
            str = IIf(Val(DGV.Item("credit", i).Value) <> 0, Format(Val(DGV.Item("credit", i).Value), "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
            brushptpage = New SolidBrush(Color.Black)
            stringlocation = New Point((410 + (120 - textSize.Width)), Y)
            e.Graphics.DrawString(str, textFont, brushptpage, stringlocation)
            brushptpage.Dispose()
            '-----------------
            str = IIf(Val(DGV.Item("balance", i).Value) <> 0, Format(Val(DGV.Item("balance", i).Value), "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
            brushptpage = New SolidBrush(Color.Black)
            stringlocation = New Point((540 + (120 - textSize.Width)), Y)
            e.Graphics.DrawString(str, textFont, brushptpage, stringlocation)
            brushptpage.Dispose()
            '-----------------
            str = IIf(Val(DGV.Item("monthly", i).Value) <> 0, Format(Val(DGV.Item("monthly", i).Value), "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, textFont))
            brushptpage = New SolidBrush(Color.Black)
            stringlocation = New Point((670 + (120 - textSize.Width)), Y)
            e.Graphics.DrawString(str, textFont, brushptpage, stringlocation)
            brushptpage.Dispose()
            ' The totals are fields, not locals, so they keep adding across pages until the last
            ' page prints and clears them.
            totDebit += Val(DGV.Item("debit", i).Value)
            totCredit += Val(DGV.Item("credit", i).Value)
            totBal += Val(DGV.Item("balance", i).Value)

            totMonthly += Val(DGV.Item("monthly", i).Value)
            z += 1
            ' When the page is full, curRow is set, 1-based, to the row after i. With RowPerPage =
            ' 30 and curRow = 1, this page holds indexes 0 to 29, curRow becomes 31, and the next
            ' call starts at index 30.
            If (z >= RowPerPage) = True Then
                curRow = i + 2
                GoTo 10
            End If
        Next
10:
        '----------------------------------
        '  line after item
        Top = Y + 25
        p7t = New Point(50, Top)
        p8t = New Point(800, Top)
        e.Graphics.DrawLine(myPen, p7t, p8t)
        Y2 = Top
        '---
        ''To check for more page use "e.HasMorePages"command.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1 'increment by 1 
            'continue on page 
            Y2 = Y2 + 10
            ' For the continuation note, bmpFont is swapped for a regular-weight font. The new
            ' font is the one disposed at the end of the method.
            bmpFont.Dispose()
            bmpFont = New Font("Arial", 10, FontStyle.Regular)
            strPageNo = "Continue on Page " & curPage
            textSize = New SizeF(e.Graphics.MeasureString(strPageNo, bmpFont))
            brushptpage = New SolidBrush(Color.Black)
            str0psiocation = New Point(50 + (750 - textSize.Width), Y2)
            e.Graphics.DrawString(strPageNo, bmpFont, brushptpage, str0psiocation)
            brushptpage.Dispose()
        Else
            'Grand totals : 
            Y2 = Y2 + 10
            str = "Grand Totals : "
            textSize = New SizeF(e.Graphics.MeasureString(str, bmpFont))
            brush21total = New SolidBrush(Color.Black)
            str122 = New Point(170, Y2)
            e.Graphics.DrawString(str, bmpFont, brush21total, str122)
            brush21total.Dispose()
            '-----------------------------------
            str = IIf(totDebit > 0, Format(totDebit, "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, bmpFont))
            brush21total = New SolidBrush(Color.Black)
            str122 = New Point((280 + (120 - textSize.Width)), Y2)
            e.Graphics.DrawString(str, bmpFont, brush21total, str122)
            brush21total.Dispose()
            totDebit = 0
            '-------------------------
            str = IIf(totCredit > 0, Format(totCredit, "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, bmpFont))
            brush21total = New SolidBrush(Color.Black)
            str122 = New Point((410 + (120 - textSize.Width)), Y2)
            e.Graphics.DrawString(str, bmpFont, brush21total, str122)
            brush21total.Dispose()
            totCredit = 0
            '-------------
            str = IIf(totBal <> 0, Format(totBal, "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, bmpFont))
            brush21total = New SolidBrush(Color.Black)
            str122 = New Point((540 + (120 - textSize.Width)), Y2)
            e.Graphics.DrawString(str, bmpFont, brush21total, str122)
            brush21total.Dispose()
            totBal = 0
            '----- total monthly 
            str = IIf(totMonthly <> 0, Format(totMonthly, "0." & New String("0", CInt(Setting.Deci))), "-")
            textSize = New SizeF(e.Graphics.MeasureString(str, bmpFont))
            brush21total = New SolidBrush(Color.Black)
            str122 = New Point((670 + (120 - textSize.Width)), Y2)
            e.Graphics.DrawString(str, bmpFont, brush21total, str122)
            brush21total.Dispose()
            totMonthly = 0
            ' The closing rule under the totals sits 19 below their baseline.
            Y2 = Y2 + 19
            'line 
            p7t = New Point(50, Y2)
            p8t = New Point(800, Y2)
            e.Graphics.DrawLine(myPen, p7t, p8t)
            Y2 += 1
            '-- end of document
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            brush21total = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 800 on the same line where the optional print
            ' date appears at the left.
            str122 = New Point((50 + (750 - textSize.Width)), Y2)
            e.Graphics.DrawString(str, drawFont, brush21total, str122)
            brush21total.Dispose()
            ''--------------date and time
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                brush21total = New SolidBrush(Color.Black)
                str122 = New Point(50, Y2)
                e.Graphics.DrawString(str, drawFont, brush21total, str122)
                brush21total.Dispose()
            End If
            drawFont.Dispose()
            ' HasMorePages False tells the print framework this is the last page.
            e.HasMorePages = False
        End If
        ' textFont, bmpFont and myPen exist on both the continuation and last-page paths, so they
        ' are disposed once here.
        textFont.Dispose()
        bmpFont.Dispose()
        myPen.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the requested panel with panelShadow sized to match and offset 15 pixels right and
    ''' down, then brings the panel to the front so only the shadow's offset edge shows. Refresh
    ''' repaints at once so the panel is visible before any work that follows. Names other than
    ''' "wait" and "select" change nothing.
    ''' </summary>
    Private Sub Shadow(ByVal nm As String)
        If nm = "wait" Then
            Me.panelWait.Visible = True
            Me.panelShadow.Width = Me.panelWait.Width
            Me.panelShadow.Height = Me.panelWait.Height
            Me.panelShadow.Left = Me.panelWait.Left + 15
            Me.panelShadow.Top = Me.panelWait.Top + 15
            Me.panelShadow.Visible = True
            Me.panelWait.BringToFront()
            Me.Refresh()
        ElseIf nm = "select" Then
            Me.panelSelectPeriod.Visible = True
            Me.panelShadow.Width = Me.panelSelectPeriod.Width
            Me.panelShadow.Height = Me.panelSelectPeriod.Height
            Me.panelShadow.Left = Me.panelSelectPeriod.Left + 15
            Me.panelShadow.Top = Me.panelSelectPeriod.Top + 15
            Me.panelShadow.Visible = True
            Me.panelSelectPeriod.BringToFront()
            Me.Refresh()
        End If
    End Sub

End Class
