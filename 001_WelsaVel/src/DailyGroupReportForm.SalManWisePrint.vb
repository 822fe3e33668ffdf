' Prints one page of a group and salesman summary each time the print engine raises its page
' event. It reads report rows from the shared table repDt and draws each row according to its "tp"
' value, stopping after rowPerPage rows. The fields curRow, curPage and totalPage hold the
' position between calls, so repDt, totalPage, rowPerPage, totSale and totRetu must be set before
' printing starts. On the last page it prints grand totals and resets curPage and curRow to 1 so
' the next print starts from the beginning.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports WelsaVel.CompanyModule
Imports WelsaVel.setupmodule
Imports WelsaVel.modBillFormating
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data.Common
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Imports WelsaVel.HRContainer
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per page while HasMorePages is left True. Every drawing position is built from t,
    ''' the running vertical position, and from fixed x values between 50 and 800.
    ''' </summary>
    Public Sub report_SalManWisePrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim reportHead As String = String.Empty
        Dim i As Integer = 0

        Dim t As Double
        Dim pn As Pen
        Dim s As SolidBrush
        Dim p1, p2 As Point
        Dim f As Font
        Dim sz As SizeF
        Dim txt As String = String.Empty
        Dim titleFont As Font
        Dim addtitleSize As SizeF

        ' The page number is printed only on reports longer than one page. It is right-aligned so
        ' its text ends at x 800: with a width of 150, x = 50 + (750 - 150) = 650.
        If totalPage > 1 Then
            txt = "Page : " & curPage & " of " & totalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(txt, f, s, p1)
        End If

        ' t starts 30 units from the top, and each block below moves it down by a fixed step.
        t = 30

        titleFont = New Font("Times New Roman", 24, FontStyle.Bold)
        addtitleSize = New SizeF(e.Graphics.MeasureString(compname, titleFont))
        s = New SolidBrush(Color.Blue)
        ' This centers the text between 50 and 800. A 300-wide name gives 50 + (750 - 300) / 2 =
        ' 275. The Double result is rounded to an Integer for Point.
        p1 = New Point(50 + ((750 - addtitleSize.Width) / 2), t)
        e.Graphics.DrawString(compname, titleFont, s, p1)

        titleFont = New Font("Arial", 10, FontStyle.Regular)
        t += 40
        addtitleSize = New SizeF(e.Graphics.MeasureString(companyadd, titleFont))
        s = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - addtitleSize.Width) / 2), t)
        e.Graphics.DrawString(companyadd, titleFont, s, p1)

        t += 20
        addtitleSize = New SizeF(e.Graphics.MeasureString(companyAdd1, titleFont))
        s = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - addtitleSize.Width) / 2), t)
        e.Graphics.DrawString(companyAdd1, titleFont, s, p1)

        t += 20
        addtitleSize = New SizeF(e.Graphics.MeasureString(compphon, titleFont))
        s = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - addtitleSize.Width) / 2), t)
        e.Graphics.DrawString(compphon, titleFont, s, p1)

        t += 30

        ' The title shows the report's date range as day-month-year.
        txt = "GROUP / SAL.MAN SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - sz.Width) / 2), t)
        e.Graphics.DrawString(txt, f, s, p1)

        ' This one-unit black pen draws every horizontal rule on the page.
        pn = New Pen(Color.Black, 1)
        t += 20
        p1 = New Point(50, t)
        p2 = New Point(800, t)
        e.Graphics.DrawLine(pn, p1, p2)
        t += 5

        ' The header row uses a fixed-pitch font. Text columns start at 50 and 120, and the three
        ' amount headings are right-aligned like the values under them.
        f = New Font("Courier New", 12, FontStyle.Bold)
        '-------------------------------
        txt = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        p1 = New Point(50, t)
        e.Graphics.DrawString(txt, f, s, p1)
        '-------------------------------
        txt = "GROUP NAME"
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        p1 = New Point(120, t)
        e.Graphics.DrawString(txt, f, s, p1)
        '-------------------------------
        txt = "SALE"
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        ' Each amount column is a 90-wide slot starting at 505, 605 or 705, with right edges at
        ' 595, 695 and 795. A 40-wide word is drawn at x 555.
        p1 = New Point(505 + (90 - sz.Width), t)
        e.Graphics.DrawString(txt, f, s, p1)
        '-------------------------------
        txt = "RETURN"
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        p1 = New Point(605 + (90 - sz.Width), t)
        e.Graphics.DrawString(txt, f, s, p1)
        '-------------------------------
        txt = "AMOUNT"
        sz = New SizeF(e.Graphics.MeasureString(txt, f))
        s = New SolidBrush(Color.Black)
        p1 = New Point(705 + (90 - sz.Width), t)
        e.Graphics.DrawString(txt, f, s, p1)
        t += 20
        p1 = New Point(50, t)
        p2 = New Point(800, t)
        e.Graphics.DrawLine(pn, p1, p2)

        ' Moving back 10 means the first row's +18 lands 8 below the header rule.
        t -= 10

        Dim itmFont As New Font("Arial", 12, FontStyle.Bold)
        Dim count As Integer = 0
        ' curRow is 1-based, hence the k - 1 row index. Each page resumes where the previous one
        ' stopped.
        For k As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(k - 1)

            ' "main" rows are group headings. Their serial number is right-aligned to end at x
            ' 100, and the name starts at 120 with no amounts. Mid cuts the serial to 20
            ' characters and the name to 30.
            If repDr.Item("tp") = "main" Then
                f = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
                count += 1
                t += 18
                txt = Mid(repDr.Item("sno"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(50 + (50 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Mid(repDr.Item("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(120, t)
                e.Graphics.DrawString(txt, f, s, p1)

            ElseIf repDr.Item("tp") = "mr" Then
                ' "mr" rows are detail rows indented by 20. The serial ends at x 120 and the name
                ' starts at 140, followed by the cash, final and total values under SALE, RETURN
                ' and AMOUNT.
                f = New Font("Arial", 9, FontStyle.Regular)
                count += 1
                t += 18
                txt = Mid(repDr.Item("sno"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(70 + (50 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Mid(repDr.Item("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(140, t)
                e.Graphics.DrawString(txt, f, s, p1)

                ' The format string is "0." followed by Setting.Deci zeros. With Deci 2 it is
                ' "0.00", so 12.5 prints as 12.50. Val turns text with no leading number into 0.
                txt = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(505 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(605 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Format(Val(repDr.Item("total")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(705 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)


            ElseIf repDr.Item("tp") = "line" Then
                ' A "line" row draws a rule under the amount columns only, from 450 to 800.
                count += 1
                t += 18
                p1 = New Point(450, t)
                p2 = New Point(800, t)
                e.Graphics.DrawLine(pn, p1, p2)

            ElseIf repDr.Item("tp") = "total" Then
                ' A "total" row moves down only 5 so its figures sit just below the preceding
                ' rule. Together with the +13 afterwards it uses the same 18 units as the other
                ' row kinds.
                f = New Font("Arial", 9, FontStyle.Regular)
                count += 1
                t += 5
                txt = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(505 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(605 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)

                txt = Format(Val(repDr.Item("total")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(705 + (90 - sz.Width), t)
                e.Graphics.DrawString(txt, f, s, p1)
                t += 13
            End If

            ' Each row kind counted above, rules and subtotals included, uses one slot of
            ' rowPerPage. Rows with any other tp value are passed over without using a slot. With
            ' rowPerPage 40 and curRow 1, the loop stops at k 40 and the next page starts at 41.
            If count >= rowPerPage Then
                curRow = k + 1
                Exit For
            End If
        Next

        ' A closing rule is drawn 25 below the last row on every page.
        t += 25
        p1 = New Point(50, t)
        p2 = New Point(800, t)
        e.Graphics.DrawLine(pn, p1, p2)

        ' Whether another page follows depends only on curPage and totalPage, not on rows left in
        ' repDt. totalPage therefore has to match how many pages rowPerPage splits the table into.
        If curPage < totalPage Then
            ' Setting HasMorePages makes the print engine call this method again. curPage is
            ' advanced first, so the next header and the continuation note both show the new
            ' number.
            e.HasMorePages = True
            curPage = curPage + 1

            t += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), t)
            e.Graphics.DrawString(txt, f, s, p1)

        Else
            ' The last page ends with grand totals from totSale and totRetu, and the amount column
            ' shows their difference. Sales of 1000 and returns of 150 print a net of 850.
            t += 10
            f = New Font("Arial", 10, FontStyle.Bold)
            txt = "Totals : "
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(400, t)
            e.Graphics.DrawString(txt, f, s, p1)

            txt = Format(totSale, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(505 + (90 - sz.Width), t)
            e.Graphics.DrawString(txt, f, s, p1)

            txt = Format(totRetu, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(605 + (90 - sz.Width), t)
            e.Graphics.DrawString(txt, f, s, p1)

            txt = Format(totSale - totRetu, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(705 + (90 - sz.Width), t)
            e.Graphics.DrawString(txt, f, s, p1)

            t += 19
            p1 = New Point(50, t)
            p2 = New Point(800, t)
            e.Graphics.DrawLine(pn, p1, p2)
            t += 1

            f = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(txt, f))
            s = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - sz.Width), t)
            e.Graphics.DrawString(txt, f, s, p1)


            ' The print stamp goes at the left on the same line as the end marker. "N" turns it
            ' off, "D" prints the date only and "T" prints the date with the time.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                sz = New SizeF(e.Graphics.MeasureString(txt, f))
                s = New SolidBrush(Color.Black)
                p1 = New Point(50, t)
                e.Graphics.DrawString(txt, f, s, p1)

            End If

            ' Resetting here lets a later print or preview of the same form start at page 1, row 1
            ' instead of where this run stopped.
            curPage = 1
            curRow = 1
            e.HasMorePages = False

        End If

    End Sub

End Class
