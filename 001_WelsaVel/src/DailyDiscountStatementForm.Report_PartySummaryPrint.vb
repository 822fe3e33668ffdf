' Draws one printed page of a party discount report from the rows of repDt, and is called once per
' page with the PrintPageEventArgs of the print job. Each call draws a centred company header and
' title and a ruled row of column headings. It then walks repDt from curRow, drawing party, item
' and subtotal rows by their "tp" value until RowPerPage is used up. Paging state is kept in
' fields that persist between calls: curRow and curPage advance from page to page and are reset to
' 1 after the last page, and TotalPage decides whether another page is requested. Grand totals
' come from the fields netQt through netAm and are drawn only on the final page.
Imports WelsaVel.CompanyModule
Imports WelsaVel.MainFormModule
Imports WelsaVel.setupmodule
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All positions are in page units, with x running from 50 to 1100, and p is the vertical
    ''' cursor, moved down by fixed steps after each line. Right-aligned cells are placed at left +
    ''' (width - measured text width), so the text ends at left + width. For example, a quantity
    ''' string 40 wide, with left 380 and width 90, starts at 430 and ends at 470, the same right
    ''' edge the QUANTITY heading uses.
    ''' </summary>
    Public Sub report_PartySummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim txtstr As String = String.Empty
        Dim PrintFont As Font
        Dim size As SizeF
        Dim SizeBrush As SolidBrush
        Dim SizeDrawingPosition As Point
        Dim p As Double

        ' The page counter is drawn only for reports of more than one page; its x of 50 + (1050 -
        ' width) puts the right edge of the text at 1100, where the ruled lines end.
        If TotalPage > 1 Then
            txtstr = "Page : " & curPage & " of " & TotalPage
            PrintFont = New Font("Courier New", 10, FontStyle.Regular)
            size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
            SizeBrush = New SolidBrush(System.Drawing.Color.Black)
            SizeDrawingPosition = New Point(CInt(50 + (1050 - size.Width)), 10)
            e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)
        End If
        ' Trace of the header cursor: company name at 30, address at 70, second address line at
        ' 90, phone at 110, title at 130, top rule at 160, headings at 165 and heading rule at
        ' 185.
        p = 30

        PrintFont = New Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        SizeBrush = New SolidBrush(Color.Blue)
        ' Centring uses 50 + (1100 - width) / 2, so text 300 wide starts at 450 and ends at 750;
        ' CInt rounds the result because Point takes integers.
        SizeDrawingPosition = New Point(CInt(50 + ((1100 - size.Width) / 2)), p)
        e.Graphics.DrawString(compname, PrintFont, SizeBrush, SizeDrawingPosition)

        PrintFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)

        p = p + 40
        size = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(50 + ((1100 - size.Width) / 2)), p)
        e.Graphics.DrawString(companyadd, PrintFont, SizeBrush, SizeDrawingPosition)


        p = p + 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(50 + ((1100 - size.Width) / 2)), p)
        e.Graphics.DrawString(companyAdd1, PrintFont, SizeBrush, SizeDrawingPosition)


        p = p + 20
        size = New SizeF(e.Graphics.MeasureString(compphon, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(50 + ((1100 - size.Width) / 2)), p)
        e.Graphics.DrawString(compphon, PrintFont, SizeBrush, SizeDrawingPosition)
        p = p + 20

        ' Only the exact value "Summary" picks the summary title, and any other repFormat prints
        ' the statement title; the same test later decides whether party rows carry figures.
        If repFormat = "Summary" Then
            txtstr = "PARTY DISCOUNT SUMMARY" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            txtstr = "PARTY DISCOUNT STATEMENT" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        PrintFont = New Font("Courier New", 14, System.Drawing.FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(50 + ((1100 - size.Width) / 2)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)
        ' BODY

        ' HEADER

        Dim objPen As System.Drawing.Pen
        ' This single black pen, one unit wide, draws every horizontal rule on the page, including
        ' the short subtotal rules.
        objPen = New System.Drawing.Pen(Color.Black, 1)
        p = p + 30
        Dim st2 As Point
        Dim et2 As Point
        st2 = New Point(50, p)
        et2 = New Point(1100, p)
        e.Graphics.DrawLine(objPen, st2, et2)


        p = p + 5

        ' Each numeric heading uses the same left edge and width as the data drawn below it, so
        ' GROSS, ITEM 1, ITEM 2, IVOL 1, IVOL 2, BILL and AMOUNT sit over the gramount, DISCamo1,
        ' discamo2, vdis1, vdis2, addisamo and total fields.
        PrintFont = New Font("Courier New", 12, System.Drawing.FontStyle.Bold)

        txtstr = "S.NO."
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(50, p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "PARTY NAME/PRODUCT"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(100, p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "QUANTITY"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(380 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "UNIT"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        ' UNIT is left-aligned at 475 rather than right-aligned, matching the unit text drawn at
        ' the same x in item rows.
        SizeDrawingPosition = New Point(475, p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "GROSS"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(520 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "ITEM 1"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(610 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "ITEM 2"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(685 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "IVOL 1"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(760 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)


        txtstr = "IVOL 2"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(835 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "BILL"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(915 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = "AMOUNT"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(1005 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        p = p + 20
        st2 = New Point(50, p)
        et2 = New Point(1100, p)
        e.Graphics.DrawLine(objPen, st2, et2)
        ' Stepping back 10 after the rule means the first row, which adds 18 before drawing, lands
        ' 8 units below the heading rule (175 + 18 = 193 on the trace above).
        p = p - 10


        ' i counts the weight of rows drawn on this page against RowPerPage: party and item rows
        ' add 1 and subtotal rows add 2. Rows with any other tp add nothing and draw nothing, but
        ' the loop still passes over them.
        Dim i As Integer = 0
        ' X is a 1-based position, hence the X - 1 index. The loop resumes from the curRow left by
        ' the previous page and does nothing when repDt is empty or curRow is past the last row.
        For X As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(X - 1)
            ' repDr is not a local, so it still holds the last row read after this method returns.
            If repDr("tp") = "main" Then
                PrintFont = New Font("Arial", 11, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
                i = i + 1
                p = p + 18
                ' Mid keeps at most the first 20 characters and returns shorter values whole; the
                ' serial is right-aligned with its right edge at 100, before the name column at
                ' 120.
                txtstr = Mid(repDr("sno"), 1, 20)
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(50 + (50 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                ' The city is added in brackets when its text is non-empty, so lname "Alpha
                ' Traders" with city " North " gives "Alpha Traders(North)". Length is checked
                ' before trimming, so a city of only spaces yields "()". The cut to 30 characters
                ' happens after the city is added, so a long name can push the city out.
                txtstr = Mid(repDr("lname") & IIf(repDr("city").ToString.Length > 0, "(" & repDr("city").ToString.Trim & ")", ""), 1, 30)
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(120, p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                ' In summary format the party row carries the figures itself; in any other format
                ' it shows only serial and name, and the figures come from the item and total rows
                ' that follow it.
                If repFormat = "Summary" Then
                    ' qty is drawn as its raw text with no number formatting, unlike the money
                    ' columns.
                    txtstr = repDr("qty")
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(380 + (90 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    ' The format string is "0." followed by Setting.Deci zeros, so with Deci = 2 a
                    ' gramount of 1234.5 prints as 1234.50; Val turns the field into a Double
                    ' first, reading only the leading numeric part of text.
                    txtstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(520 + (90 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)


                    txtstr = Format(Val(repDr("DISCamo1")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(610 + (75 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Format(Val(repDr("discamo2")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(685 + (75 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Format(Val(repDr("vdis1")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(760 + (75 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Format(Val(repDr("vdis2")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(835 + (75 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Format(Val(repDr("addisamo")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(915 + (90 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(CInt(1005 + (90 - size.Width)), p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)
                End If

            ElseIf repDr("tp") = "item" Then
                ' Item rows use a smaller regular font and place the serial 20 units further left
                ' than party rows, with its right edge at 80.
                PrintFont = New Font("Arial", 9, System.Drawing.FontStyle.Regular)
                i = i + 1
                p = p + 18
                txtstr = Mid(repDr("sno"), 1, 20)
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(30 + (50 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                ' With Itmcode "A" an item row shows the name field at 90, lname at 180 and
                ' packing at 340; otherwise lname moves to 90 and packing to 300, and the name
                ' field is not drawn.
                If Setting.Itmcode = "A" Then

                    txtstr = Mid(repDr("name"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(90, p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Mid(repDr("lname"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(180, p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    ' Appending an empty string makes the packing field text before Mid cuts it to
                    ' 10 characters.
                    txtstr = Mid(repDr("packing") & "", 1, 10)
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(340, p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                Else
                    txtstr = Mid(repDr("lname"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(90, p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                    txtstr = Mid(repDr("packing") & "", 1, 10)
                    size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                    SizeBrush = New SolidBrush(Color.Black)
                    SizeDrawingPosition = New Point(300, p)
                    e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                End If

                txtstr = repDr("qty")
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(380 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                ' Unit text is drawn as stored, left-aligned under the UNIT heading.
                txtstr = repDr("unit")
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(475, p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(520 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)


                txtstr = Format(Val(repDr("DISCamo1")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(610 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("discamo2")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(685 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("vdis1")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(760 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("vdis2")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(835 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("addisamo")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(915 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(1005 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

            ElseIf repDr("tp") = "total" Then
                ' A subtotal row adds two to i because it takes two lines of height: a short rule
                ' across the numeric columns from 380 to 1100, then the figures 5 units below it.
                i = i + 1
                p = p + 18

                st2 = New Point(380, p)
                et2 = New Point(1100, p)
                e.Graphics.DrawLine(objPen, st2, et2)

                PrintFont = New Font("Arial", 9, System.Drawing.FontStyle.Regular)
                i = i + 1
                p = p + 5
                ' Subtotal figures use the same column positions and Setting.Deci format as item
                ' rows and read the same field names from the total row.
                txtstr = repDr("qty")
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(380 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(520 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)


                txtstr = Format(Val(repDr("DISCamo1")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(610 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("discamo2")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(685 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("vdis1")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(760 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("vdis2")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(835 + (75 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("addisamo")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(915 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                txtstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
                SizeBrush = New SolidBrush(Color.Black)
                SizeDrawingPosition = New Point(CInt(1005 + (90 - size.Width)), p)
                e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

                ' The extra 13 leaves a gap after a subtotal, so a subtotal block uses 18 + 5 + 13
                ' = 36 units, against 18 for a plain row.
                p = p + 13

            End If
            ' The check runs after a row is drawn, so a page can end one over the limit: with
            ' RowPerPage 40, a subtotal drawn at i = 39 ends the page at 41. curRow is set to the
            ' next unread 1-based position only here, so it moves only when this limit is reached.
            If i >= RowPerPage Then
                curRow = X + 1
                Exit For
            End If
        Next X

        ' The closing rule sits 25 below the last drawn line, whether the page stopped at the row
        ' limit or at the end of repDt.
        p = p + 25

        st2 = New Point(50, p)
        et2 = New Point(1100, p)
        e.Graphics.DrawLine(objPen, st2, et2)

        ' Whether another page follows depends only on curPage compared with TotalPage, not on
        ' whether rows remain, so TotalPage has to agree with the row weights and RowPerPage used
        ' above.
        If curPage < TotalPage Then
            ' Setting HasMorePages makes the print job call this method again. curPage is advanced
            ' before the footer is drawn, so the footer and the next page's counter both show the
            ' new number.
            e.HasMorePages = True
            curPage = curPage + 1
            p = p + 10
            PrintFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
            txtstr = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
            SizeBrush = New SolidBrush(Color.Black)
            SizeDrawingPosition = New Point(CInt(50 + (1050 - size.Width)), p)
            e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)
            ' Exit Sub skips the grand totals and the reset, so totals print only on the last page
            ' and the paging fields carry over to the next call.
            Exit Sub
        End If

        ' The grand totals are not summed in this method; whatever netQt through netAm hold when
        ' the last page is drawn is what gets printed, in bold at the same right edges as the
        ' rows.
        p = p + 10
        PrintFont = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
        txtstr = "Totals : "
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(300, p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        ' A positive netFr is joined to netQt with a plus sign, so 120 and 6 print as "120+6"; a
        ' zero or negative netFr prints netQt alone.
        If netFr > 0 Then
            txtstr = netQt & "+" & netFr
        Else
            txtstr = netQt
        End If

        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(380 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netGr, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(520 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)


        txtstr = Format(netD1, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(610 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netD2, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(685 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netV1, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(760 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netV2, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(835 + (75 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netB, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(915 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        txtstr = Format(netAm, "0." & New String("0", Setting.Deci))
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        SizeDrawingPosition = New Point(CInt(1005 + (90 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        ' The final rule is 19 below the totals line, and the footer text is drawn 5 below it in a
        ' 7-point font.
        p = p + 19

        st2 = New Point(50, p)
        et2 = New Point(1100, p)
        e.Graphics.DrawLine(objPen, st2, et2)

        p = p + 5

        PrintFont = New Font("Arial", 7, System.Drawing.FontStyle.Regular)
        txtstr = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
        SizeBrush = New SolidBrush(Color.Black)
        ' The end marker is right-aligned to 1100, while the print stamp, when enabled, starts at
        ' 50 on the same line.
        SizeDrawingPosition = New Point(CInt(50 + (1050 - size.Width)), p)
        e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)

        ' "N" turns off the print stamp, "D" prints today's date as dd-MMM-yyyy and "T" adds the
        ' time as 24-hour HH:mm:ss. Any other value leaves txtstr holding the end-marker text,
        ' which is then drawn a second time at the left.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                txtstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                txtstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF(e.Graphics.MeasureString(txtstr, PrintFont))
            SizeBrush = New SolidBrush(Color.Black)
            SizeDrawingPosition = New Point(50, p)
            e.Graphics.DrawString(txtstr, PrintFont, SizeBrush, SizeDrawingPosition)
        End If

        ' END
        curRow = 1
        ' Resetting curRow (just above) and curPage to 1 lets the next print or preview start from
        ' the first row and first page, and HasMorePages False ends the job.
        curPage = 1
        e.HasMorePages = False
    End Sub


End Class
