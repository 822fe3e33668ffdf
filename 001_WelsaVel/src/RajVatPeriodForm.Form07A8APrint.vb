' Draws one page of a VAT Form 07-A or 08-A statement each time the print system raises PrintPage,
' using purchase or sales wording according to myForm. Every page repeats the title block, the
' dealer details and the column header, then draws detail rows from repDt starting at curRow. It
' stops when rowPerPage rows with tp "line" have been drawn or the table ends. The form fields
' curRow, curPage, totA and totT carry state between calls: curRow marks the next row to read, and
' totA and totT hold running sums of amount and tax across pages. Pages before totalPage close
' with carried-over totals and request another page; the last page prints grand totals and the
' signature block, then resets that shared state.
Imports System.Drawing.Printing

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ML is the running vertical position on the page and is Double; each Point built from it or
    ''' from a computed x is converted to Integer by VB. Usable width runs from x=50 to x=800.
    ''' </summary>
    Public Sub Report_RajVat_07A_8A_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim cname As String = String.Empty
        Dim Printfont As Font
        Dim ML As Double
        Dim yPos As Double
        Dim BorderTop As Double = 0, BorderBot As Double = 0
        Dim DateFrom, DateTo As Date
        Dim NetAmount As Double
        'Report Variable
        Dim rect As Rectangle

        Dim cell As Rectangle
        Dim geSr, rsSr, gePage, rsPage As Rectangle
        Dim p, totGP, totNP, totBP, totDP, totCP As Integer
        Dim bp, dp, cp As Integer
        Dim ds As DataSet
        Dim strRep As String = String.Empty

        Dim StrPg As String
        ' The page counter is drawn only when modBillFormating.totalPage is positive. Its x is 50
        ' + (740 - width), which puts the text's right edge at 790; a label 90 wide starts at 700.
        If modBillFormating.totalPage > 0 Then
            StrPg = "Page : " & curPage & " of " & totalPage
            Printfont = New Font("Courier New", 8, FontStyle.Bold)
            Dim sizePg As New SizeF(e.Graphics.MeasureString(StrPg, Printfont))
            Dim cbrushPg As SolidBrush = New SolidBrush(Color.Black)
            Dim pointetPg As New Point((50 + (740 - sizePg.Width)), 10)
            e.Graphics.DrawString(StrPg, Printfont, cbrushPg, pointetPg)
        End If
        ' ML starts at 0, so the title sits at y=25, the rule reference at 50, the summary line at
        ' 75 and the registration row at 105.
        ML = ML + 25
        ' Any other myForm value leaves the title empty, because strRep still holds String.Empty
        ' here.
        If myForm = "VAT Form 08 A" Then
            strRep = "VAT FORM 08-A"
        ElseIf myForm = "VAT Form 07 A" Then
            strRep = "VAT FORM 07-A"
        End If

        Printfont = New Font("Arial", 15, FontStyle.Bold)
        Dim sizereportname As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname As SolidBrush = New SolidBrush(Color.Black)
        ' Centring uses x = 50 + (800 - width) / 2; a title 200 wide starts at 350.
        Dim pointreportname As New Point((50 + (800 - sizereportname.Width) / 2), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname, pointreportname)
        ML = ML + 25
        strRep = "[ See Rule 19 ]"
        Printfont = New Font("Arial", 11, FontStyle.Regular)
        Dim sizereportname1 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname1 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname1 As New Point((50 + (800 - sizereportname1.Width) / 2), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname1, pointreportname1)
        ML = ML + 25
        If myForm = "VAT Form 08 A" Then
            strRep = "[Summary statement of sales against VAT invoice]"
        ElseIf myForm = "VAT Form 07 A" Then
            strRep = "[Summary statement of purchase made within State and outside the State]"
        End If
        Printfont = New Font("Arial", 11, FontStyle.Bold)
        Dim sizereportname2 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname2 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname2 As New Point((50 + (800 - sizereportname2.Width) / 2), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname2, pointreportname2)
        ML = ML + 30
        strRep = "Registration No."
        Printfont = New Font("Arial", 11, FontStyle.Regular)
        Dim sizereportname10 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname10 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname10 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname10, pointreportname10)

        strRep = "Period covered by this return"
        Printfont = New Font("Arial", 11, FontStyle.Regular)
        Dim sizereportname11 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname11 As SolidBrush = New SolidBrush(Color.Black)
        ' This label and the period line below are centred in the right half, x = 400 + (400 -
        ' width) / 2; a string 180 wide starts at 510.
        Dim pointreportname11 As New Point((400 + (400 - sizereportname11.Width) / 2), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname11, pointreportname11)

        ML = ML + 20
        ' The value of comptin is printed as it is, in bold, under the left-hand label.
        strRep = comptin
        Printfont = New Font("Arial", 11, FontStyle.Bold)
        Dim sizereportname12 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname12 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname12 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname12, pointreportname12)

        ' The period comes from repDateFrom and repDateTo, each written as day-month-year
        ' separated by dashes.
        strRep = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Printfont = New Font("Arial", 11, FontStyle.Bold)
        Dim sizereportname13 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname13 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname13 As New Point((400 + (400 - sizereportname13.Width) / 2), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname13, pointreportname13)
        ML = ML + 30
        ' Labels in this block use the monospaced Courier New so the padded spaces line up every
        ' colon; the values all start at x=250.
        strRep = "Full Name of Dealer : "
        Printfont = New Font("Courier New", 10, FontStyle.Regular)
        Dim sizereportname8 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname8 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname8 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname8, pointreportname8)
        ' The dealer name from compname is drawn larger and in blue, level with its label.
        Printfont = New Font("Arial", 14, FontStyle.Bold)
        Dim sizeNm As New SizeF(e.Graphics.MeasureString(compname, Printfont))
        Dim cbrushname As SolidBrush = New SolidBrush(Color.Blue)
        Dim pointername As New Point(250, ML)
        e.Graphics.DrawString(compname, Printfont, cbrushname, pointername)
        Printfont = New Font("Arial", 10, FontStyle.Regular)
        ML = ML + 30
        strRep = "Address             : "
        Printfont = New Font("Courier New", 10, FontStyle.Regular)
        Dim sizereportname18 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname18 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname18 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname18, pointreportname18)
        Dim sizeAdd As New SizeF(e.Graphics.MeasureString(companyadd, Printfont))
        Dim cbrushAdd As SolidBrush = New SolidBrush(Color.Black)
        Dim pointerAdd As New Point(250, ML)
        e.Graphics.DrawString(companyadd, Printfont, cbrushAdd, pointerAdd)
        ML = ML + 20
        ' A label made of spaces and a colon gives the second address line the same indent as the
        ' first.
        strRep = "                    : "
        Printfont = New Font("Courier New", 10, FontStyle.Regular)
        Dim sizereportname182 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname182 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname182 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname182, pointreportname182)
        Dim sizeAdd1 As New SizeF(e.Graphics.MeasureString(companyAdd1, Printfont))
        Dim cbrushAdd1 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointerAdd1 As New Point(250, ML)
        e.Graphics.DrawString(companyAdd1, Printfont, cbrushAdd1, pointerAdd1)
        ML = ML + 20
        strRep = "Mobile/Phone        : "
        Printfont = New Font("Courier New", 10, FontStyle.Regular)
        Dim sizereportname183 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname183 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname183 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname183, pointreportname183)
        strRep = Trim(compphon)
        Dim sizePhn As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushPhn As SolidBrush = New SolidBrush(Color.Black)
        Dim pointerPhn As New Point(250, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushPhn, pointerPhn)
        ML = ML + 20
        strRep = "E-Mail              : "
        Printfont = New Font("Courier New", 10, FontStyle.Regular)
        Dim sizereportname184 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname184 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname184 As New Point(50, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname184, pointreportname184)
        strRep = Trim(compemail)
        Dim sizeEmail As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushEmail As SolidBrush = New SolidBrush(Color.Black)
        Dim pointerEmail As New Point(250, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushEmail, pointerEmail)
        ' Linepen draws the rule under the dealer block and later the vertical column borders.
        Dim Linepen As New Pen(Color.Black, 1)

        ML = ML + 20
        Dim linestx83 As New Point(50, ML)
        Dim linesty83 As New Point(800, ML)
        e.Graphics.DrawLine(Linepen, linestx83, linesty83)

        ' BorderTop keeps the y of this rule; the vertical borders drawn after the totals run from
        ' here down to BorderBot.
        BorderTop = ML
        ML = ML + 10
        Printfont = New Font("Arial", 10, FontStyle.Bold)
        strRep = "Sr."
        Dim sizereportname3 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname3 As SolidBrush = New SolidBrush(Color.Black)
        ' Right alignment in the serial band: x = 50 + (50 - width), so the text ends at x=100,
        ' left of the border at 110.
        Dim pointreportname3 As New Point(50 + (50 - sizereportname3.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname3, pointreportname3)

        strRep = "TIN"
        Dim sizereportname4 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname4 As SolidBrush = New SolidBrush(Color.Black)
        ' Left-aligned columns start 10 units inside their borders: TIN at 120 after the border at
        ' 110, and the name at 240 after the border at 230.
        Dim pointreportname4 As New Point(120, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname4, pointreportname4)

        strRep = "Name of the"
        Dim sizereportname5 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname5 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname5 As New Point(240, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname5, pointreportname5)
        If myForm = "VAT Form 08 A" Then
            strRep = "Amount of Sales"
        ElseIf myForm = "VAT Form 07 A" Then
            strRep = "Amount of purchases"
        End If
        ' The heading is measured with the same Arial Narrow font it is drawn in, so its right
        ' edge lands at 510 + 130 = 640, like the amounts below it.
        Dim sizereportname7 As New SizeF(e.Graphics.MeasureString(strRep, New Font("Arial Narrow", 10, FontStyle.Bold)))
        Dim cbrushreportname7 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname7 As New Point(510 + (130 - sizereportname7.Width), ML)
        e.Graphics.DrawString(strRep, New Font("Arial Narrow", 10, FontStyle.Bold), cbrushreportname7, pointreportname7)

        strRep = "Amount of Tax paid"
        Dim sizereportname6 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname6 As SolidBrush = New SolidBrush(Color.Black)
        ' Tax headings end at 640 + 150 = 790, matching the tax values, which end at 650 + 140 =
        ' 790.
        Dim pointreportname6 As New Point(640 + (150 - sizereportname6.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname6, pointreportname6)
        ML = ML + 20
        strRep = "No."
        Dim sizereportname9 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname9 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname9 As New Point(50 + (50 - sizereportname9.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname9, pointreportname9)
        ' The second line of the name heading names the other party: the purchaser on Form 08-A
        ' and the seller on Form 07-A.
        If myForm = "VAT Form 08 A" Then
            strRep = "Purchasing"
        ElseIf myForm = "VAT Form 07 A" Then
            strRep = "Selling"
        End If
        Dim sizereportname15 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname15 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname15 As New Point(240, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname15, pointreportname15)
        strRep = "Made During"
        Dim sizereportname16 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname16 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname16 As New Point(510 + (130 - sizereportname16.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname16, pointreportname16)
        strRep = "or payable"
        Dim sizereportname17 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname17 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname17 As New Point(640 + (150 - sizereportname17.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname17, pointreportname17)
        ML = ML + 20
        strRep = "Dealer"
        Dim sizereportname182323 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname1823623 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname182363 As New Point(240, ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname1823623, pointreportname182363)
        strRep = "the Period"
        Dim sizereportname23 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname23 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname23 As New Point(510 + (130 - sizereportname23.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname23, pointreportname23)
        If myForm = "VAT Form 08 A" Then
            strRep = "on such Sales"
        ElseIf myForm = "VAT Form 07 A" Then
            strRep = "on such purchases"
        End If
        Dim sizereportname24 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
        Dim cbrushreportname24 As SolidBrush = New SolidBrush(Color.Black)
        Dim pointreportname24 As New Point(640 + (150 - sizereportname24.Width), ML)
        e.Graphics.DrawString(strRep, Printfont, cbrushreportname24, pointreportname24)
        Dim blackpen As New Pen(Color.Black, 1)
        ML = ML + 20
        Dim linedetailstx88 As New Point(50, ML)
        Dim linedetailssty88 As New Point(800, ML)
        e.Graphics.DrawLine(blackpen, linedetailstx88, linedetailssty88)
        ' t counts only the rows drawn on this page. It drives both the page break inside the loop
        ' and the footer test on the last page.
        Dim t As Integer = 0

        ' The loop is 1-based: i runs from curRow to the row count and the row is read at index i
        ' - 1. If curRow is already past the last row, no pass runs and no detail lines are drawn.
        For i As Integer = curRow To repDt.Rows.Count
            Dim row As DataRow = repDt.Rows(i - 1)
            ' Only rows whose tp is "line" are drawn, counted in t and added to the totals. Any
            ' other row, including "total", draws nothing but still advances curRow.
            If row("tp") = "line" Then
                Printfont = New Font("Arial", 9, FontStyle.Regular)
                t = t + 1
                ML = ML + 18
                ' The serial number is i, the row's position in repDt, so it counts rows of every
                ' tp, not only the printed ones.
                strRep = i
                Dim sizereportname10000 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname10000 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname10000 As New Point(50 + (50 - sizereportname10000.Width), ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname10000, pointreportname10000)
                strRep = row("tin") & ""
                Dim sizereportname2000 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname2000 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname2000 As New Point(120, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname2000, pointreportname2000)
                ' Mid keeps at most the first 60 characters. The width is measured at 9 pt, and
                ' above 260 the name is drawn at 7.5 pt to stay inside the 230..510 column; a name
                ' measuring 300 shrinks to about 250.
                strRep = Mid((row("lname") & ""), 1, 60)
                Dim sizereportname3000 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname3000 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname3000 As New Point(240, ML)

                If sizereportname3000.Width > 260 Then
                    e.Graphics.DrawString(strRep, New Font("Arial", 7.5, FontStyle.Regular), cbrushreportname3000, pointreportname3000)
                Else
                    e.Graphics.DrawString(strRep, Printfont, cbrushreportname3000, pointreportname3000)
                End If
                ' The sums use Val, which reads the leading number in the text and gives 0 when
                ' there is none, while the cell shows row("amount") as stored. totA is a form
                ' field, so it keeps growing across pages until the last page resets it.
                totA = totA + Val(row("amount"))
                strRep = row("amount")
                Dim sizereportname4000 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname4000 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname4000 As New Point(510 + (130 - sizereportname4000.Width), ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname4000, pointreportname4000)
                totT = totT + Val(row("TAX"))
                strRep = row("TAX")
                Dim sizereportname5000 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname5000 As SolidBrush = New SolidBrush(Color.Black)
                ' Tax values end at x=790 inside the 650..800 column, just as amounts end at 640
                ' inside 510..650.
                Dim pointreportname5000 As New Point(650 + (140 - sizereportname5000.Width), ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname5000, pointreportname5000)

            ElseIf row("tp") = "total" Then

            End If
            ' Once rowPerPage lines are drawn, curRow moves past this row and the loop stops, so
            ' the next page resumes there. With curRow 1, rowPerPage 25 and only "line" rows, rows
            ' 1 to 25 print and curRow becomes 26.
            If t >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
            ' Advancing curRow on every pass leaves it at Rows.Count + 1 when the loop runs to the
            ' end of the table.
            curRow = i + 1
        Next
        ML = ML + 25

        Dim linedetailstx883 As New Point(50, ML)
        Dim linedetailssty883 As New Point(800, ML)
        e.Graphics.DrawLine(blackpen, linedetailstx883, linedetailssty883)

        ' Whether another page follows depends on curPage against totalPage, not on whether rows
        ' remain, so totalPage must match how the rows split by rowPerPage. curPage is raised
        ' here, before the continuation text, so that text shows the number of the page about to
        ' print.
        If curPage < totalPage Then
            ' Setting HasMorePages to True makes the print document raise PrintPage again, which
            ' calls this method for the next page.
            e.HasMorePages = True
            curPage = curPage + 1

            ML = ML + 10
            strRep = "Totals Carried Over : "
            Dim sizereportname33 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname33 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname33 As New Point((300), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname33, pointreportname33)

            ' The pattern is "0." followed by Setting.Deci zeros; with Deci set to 2 the pattern
            ' is "0.00", and 1234.5 prints as 1234.50.
            strRep = Format(totA, "0." & New String("0", Setting.Deci))
            Dim sizereportname323 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname323 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname323 As New Point(510 + (130 - sizereportname323.Width), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname323, pointreportname323)

            strRep = Format(totT, "0." & New String("0", Setting.Deci))
            Dim sizereportname333 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname333 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname333 As New Point(650 + (140 - sizereportname333.Width), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname333, pointreportname333)
            ML = ML + 19

            Dim linedetailstx888 As New Point(50, ML)
            Dim linedetailssty888 As New Point(800, ML)
            e.Graphics.DrawLine(blackpen, linedetailstx888, linedetailssty888)

            BorderBot = ML
            ' The vertical borders at x = 50, 110, 230, 510, 650 and 800 are drawn after the rows,
            ' so their length from BorderTop to BorderBot fits however many rows this page held.
            linestx83 = New Point(50, BorderTop)
            linesty83 = New Point(50, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(110, BorderTop)
            linesty83 = New Point(110, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(230, BorderTop)
            linesty83 = New Point(230, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(510, BorderTop)
            linesty83 = New Point(510, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(650, BorderTop)
            linesty83 = New Point(650, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(800, BorderTop)
            linesty83 = New Point(800, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)


            ML = ML + 10
            Printfont = New Font("Arial", 10, FontStyle.Regular)
            Dim sizereportname300000 As New SizeF(e.Graphics.MeasureString("Continue on Page " & curPage, Printfont))
            Dim cbrushreportname300000 As SolidBrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at x=790, like the page counter.
            Dim pointreportname300000 As New Point(50 + (740 - sizereportname300000.Width), ML)
            e.Graphics.DrawString("Continue on Page " & curPage, Printfont, cbrushreportname300000, pointreportname300000)
        Else
            ' This branch runs on the final page, when curPage has reached totalPage.
            ML = ML + 10
            strRep = "Grand Totals : "
            Dim sizereportname33 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname33 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname33 As New Point((300), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname33, pointreportname33)
            strRep = Format(totA, "0." & New String("0", Setting.Deci))
            Dim sizereportname44 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname44 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname44 As New Point(510 + (130 - sizereportname44.Width), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname44, pointreportname44)

            strRep = Format(totT, "0." & New String("0", Setting.Deci))
            Dim sizereportname33333 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
            Dim cbrushreportname33333 As SolidBrush = New SolidBrush(Color.Black)
            Dim pointreportname33333 As New Point(650 + (140 - sizereportname33333.Width), ML)
            e.Graphics.DrawString(strRep, Printfont, cbrushreportname33333, pointreportname33333)


            ML = ML + 19
            Dim linedetailstx888 As New Point(50, ML)
            Dim linedetailssty888 As New Point(800, ML)
            e.Graphics.DrawLine(blackpen, linedetailstx888, linedetailssty888)
            BorderBot = ML
            linestx83 = New Point(50, BorderTop)
            linesty83 = New Point(50, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(110, BorderTop)
            linesty83 = New Point(110, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(230, BorderTop)
            linesty83 = New Point(230, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(510, BorderTop)
            linesty83 = New Point(510, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(650, BorderTop)
            linesty83 = New Point(650, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            linestx83 = New Point(800, BorderTop)
            linesty83 = New Point(800, BorderBot)
            e.Graphics.DrawLine(Linepen, linestx83, linesty83)
            ' The signature block is drawn only when fewer than 30 detail lines were drawn on this
            ' page. Otherwise HasMorePages is True with curPage unchanged and curRow past the end.
            ' The next call then draws the header, no rows and the same grand totals, and then
            ' this block, because t is 0.
            If t < 30 Then
                Printfont = New Font("Courier New", 9, FontStyle.Regular)
                ML = ML + 10
                ' Place, date and name are read from the form's text boxes at print time.
                strRep = "Place : " & txtPlace.Text
                Dim sizePlace As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushPlace As SolidBrush = New SolidBrush(Color.Black)
                Dim pointPlace As New Point(50, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushPlace, pointPlace)
                strRep = "Singature : "
                Dim sizereportname1832 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname1832 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname1832 As New Point(400, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname1832, pointreportname1832)
                ML = ML + 25
                strRep = "Date  : " & txtDate.Text
                Dim sizeDate As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushDate As SolidBrush = New SolidBrush(Color.Black)
                Dim pointDate As New Point(50, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushDate, pointDate)
                strRep = "Name      : " & txtName.Text
                Dim sizereportname1822 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname1822 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname1822 As New Point(400, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname1822, pointreportname1822)

                ML = ML + 25
                strRep = "Seal      : "
                Dim sizereportname1832323 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname18323232 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname18323232 As New Point(400, ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname18323232, pointreportname18323232)
                ML = ML + 19
                Dim linedetailstx8888 As New Point(50, ML)
                Dim linedetailssty8888 As New Point(800, ML)
                e.Graphics.DrawLine(blackpen, linedetailstx8888, linedetailssty8888)
                ML = ML + 4
                Printfont = New Font("Arial", 7, FontStyle.Regular)
                strRep = "**** End of document ****"
                Dim sizereportname38887 As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                Dim cbrushreportname38887 As SolidBrush = New SolidBrush(Color.Black)
                Dim pointreportname38887 As New Point(50 + (740 - sizereportname38887.Width), ML)
                e.Graphics.DrawString(strRep, Printfont, cbrushreportname38887, pointreportname38887)
                ' A value of "N" leaves out the print stamp, "D" prints today's date and "T"
                ' prints the date and time. The stamp sits at x=50 on the same line as the
                ' right-aligned end marker.
                If Setting.PrintReportDateTime <> "N" Then
                    If Setting.PrintReportDateTime = "D" Then
                        strRep = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                    ElseIf Setting.PrintReportDateTime = "T" Then
                        strRep = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                    End If
                    Dim sizePrintOn As New SizeF(e.Graphics.MeasureString(strRep, Printfont))
                    Dim cbrushPrintOn As SolidBrush = New SolidBrush(Color.Black)
                    Dim pointPrintOn As New Point(50, ML)
                    e.Graphics.DrawString(strRep, Printfont, cbrushPrintOn, pointPrintOn)
                End If

                ' Resetting the shared counters and totals lets the next print or preview start
                ' from row 1, page 1 and zero totals. Without the reset, a second run would begin
                ' past the last row and add onto the old sums.
                curRow = 1
                curPage = 1
                totA = 0
                totT = 0
                ' HasMorePages set to False ends the print job after this page.
                e.HasMorePages = False
            Else
                ' The footer moves to a following page: this call leaves curPage and the totals as
                ' they are and only asks for one more page.
                e.HasMorePages = True
            End If

        End If
    End Sub
End Class
