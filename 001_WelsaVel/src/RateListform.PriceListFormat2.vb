' Prints a price list of the items ticked in the grid. PrintPriceList_Format2 copies the checked
' rows of myDt into a new table sorted by bill name and numbers them. It then works out the page
' count at 45 rows per page and previews, prints or hands off to the export routine.
' priceList_Format2 is the PrintPage handler and draws one page per call: the company header, the
' column titles and up to RowPerPage item rows. The two methods share dt, RowPerPage, TotalPage,
' curRow and curPage through the class, so the builder must run before any page is drawn.
Imports System.Drawing.Printing
Imports WelsaVel.setupmodule
Imports WelsaVel.CompanyModule

Partial Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view", "print" or "excel". Any other value builds the table but
    ''' produces nothing and leaves the grid and footer as they were.
    ''' </summary>
    Sub PrintPriceList_Format2(ByVal pp As String)
        Dim mymsg As String = String.Empty
        Dim pd As New PrintDocument
        AddHandler pd.PrintPage, AddressOf priceList_Format2
        RowPerPage = 45

        Dim dtl As New DataTable
        ' Clone copies only the column layout, so dtl starts empty with myDt's schema.
        dtl = myDt.Clone
        ' Grid row i is read as myDt row i, so this relies on the grid listing myDt's rows in the
        ' same order.
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                dtl.ImportRow(myDt.Rows(i))
            End If
        Next

        dt = New DataTable
        dt.Columns.Clear()
        dt.Columns.Add("sno")
        dt.Columns.Add("cname")
        dt.Columns.Add("name")
        dt.Columns.Add("iname")
        dt.Columns.Add("packing")
        dt.Columns.Add("ratea")
        dt.Columns.Add("mrp")
        dt.Columns.Add("prate")
        dt.Columns.Add("lprate")
        dt.Columns.Add("taxt")
        dt.Columns.Add("tax")
        dt.Columns.Add("pack")
        dt.Columns.Add("tp")

        Dim currentrow As String = String.Empty
        Dim srno As Double = 0
        ' An empty filter selects every row, sorted by billname, so serial numbers follow
        ' bill-name order starting at 1; cname is never filled.
        For Each dr In dtl.Select("", "billname")
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("sno") = srno + 1
            dt.Rows(dt.Rows.Count - 1)("name") = dr("name")
            dt.Rows(dt.Rows.Count - 1)("iname") = dr("billname")
            dt.Rows(dt.Rows.Count - 1)("packing") = dr("packing")
            dt.Rows(dt.Rows.Count - 1)("mrp") = dr("mrp")
            dt.Rows(dt.Rows.Count - 1)("ratea") = dr("ratea")
            dt.Rows(dt.Rows.Count - 1)("prate") = dr("prate")
            dt.Rows(dt.Rows.Count - 1)("lprate") = dr("lprate")

            ' The page handler reads none of taxt, tax, pack or tp.
            dt.Rows(dt.Rows.Count - 1)("taxt") = ""
            dt.Rows(dt.Rows.Count - 1)("tax") = ""
            dt.Rows(dt.Rows.Count - 1)("pack") = ""
            dt.Rows(dt.Rows.Count - 1)("tp") = "item"

            srno = srno + 1
        Next


        ' If TotalPage holds a whole number, the quotient is rounded on assignment, and the check
        ' below adds a page when it was rounded down. For example, 50 rows gives 1.11, stored as
        ' 1, and 45 < 50 makes it 2.
        TotalPage = dt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < dt.Rows.Count Then
            TotalPage += 1
        End If
        ' Both counters must start at 1 because the handler resumes from them on every page.
        curRow = 1
        curPage = 1

        '---------------------------------------'
        If dt.Rows.Count > 0 Then
            If pp = "view" Then
                ' Once the document is assigned, the preview control renders its pages by calling
                ' the PrintPage handler.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "print" Then
                ' Print raises PrintPage once per page for as long as the handler sets
                ' HasMorePages to True.
                pd.Print()

            ElseIf pp = "excel" Then
                priceList_Format2_export(pp)

            End If
        Else
            ' With no checked rows nothing is output; only the grid and footer are re-enabled and
            ' the grid is focused.
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Called once per page. It draws the page that starts at curRow, then sets curRow and curPage
    ''' for the next call.
    ''' </summary>
    Public Sub priceList_Format2(sender As Object, e As PrintPageEventArgs)
        Dim mymsg As String = String.Empty
        Dim msize As SizeF
        Dim myBrush As Brush
        Dim mypoint As Point
        Dim myfont As Font
        Dim mypen As Pen
        Dim myLinePointFrom As Point
        Dim myLinePointTo As Point

        ' ypos is the running vertical position in page units; each block moves it down by its own
        ' height.
        Dim ypos As Double = 30

        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        msize = New SizeF(e.Graphics.MeasureString(compname, myfont))
        myBrush = New SolidBrush(Color.Blue)
        ' Centres text on x = 450. For a 300-wide name, x = 50 + (800 − 300) / 2 = 300.
        mypoint = New Point(50 + ((800 - msize.Width) / 2), ypos)
        e.Graphics.DrawString(compname, myfont, myBrush, mypoint)

        myfont = New Font("Courier New", 14, FontStyle.Regular)
        ypos += 40


        msize = New SizeF(e.Graphics.MeasureString(companyadd, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(50 + ((800 - msize.Width) / 2), ypos)
        e.Graphics.DrawString(companyadd, myfont, myBrush, mypoint)

        ypos += 20


        msize = New SizeF(e.Graphics.MeasureString(companyAdd1, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(50 + ((800 - msize.Width) / 2), ypos)
        e.Graphics.DrawString(companyAdd1, myfont, myBrush, mypoint)

        ypos += 20

        msize = New SizeF(e.Graphics.MeasureString(compphon, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(50 + ((800 - msize.Width) / 2), ypos)
        e.Graphics.DrawString(compphon, myfont, myBrush, mypoint)

        ypos += 30
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        msize = New SizeF(e.Graphics.MeasureString("P R I C E  L I S T", myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(50 + ((800 - msize.Width) / 2), ypos)
        e.Graphics.DrawString("P R I C E  L I S T", myfont, myBrush, mypoint)

        ' The page number appears only on multi-page lists, right-aligned so it ends at x = 800.
        If TotalPage > 1 Then
            mymsg = "Page No. : " & curPage
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(50 + (750 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)
        End If

        mypen = New Pen(Color.Black, 1)
        ypos += 20
        myLinePointFrom = New Point(50, ypos)
        myLinePointTo = New Point(800, ypos)
        e.Graphics.DrawLine(mypen, myLinePointFrom, myLinePointTo)

        ypos += 10
        myfont = New Font("Courier New", 11, FontStyle.Bold)
        mymsg = "S.No."
        msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(50, ypos)
        e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

        mymsg = "PRODUCT DESCRIPTION"
        msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(120, ypos)
        e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

        mymsg = "PACKING"
        msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(500, ypos)
        e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

        mymsg = "M.R.P."
        msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
        myBrush = New SolidBrush(Color.Black)
        ' The numeric headers are right-aligned so they end at x = 685 (M.R.P.) and x = 785
        ' (RATE), the same edges the row values use below.
        mypoint = New Point(595 + (90 - msize.Width), ypos)
        e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

        mymsg = "RATE"
        msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
        myBrush = New SolidBrush(Color.Black)
        mypoint = New Point(695 + (90 - msize.Width), ypos)
        e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)


        ypos += 25
        myLinePointFrom = New Point(50, ypos)
        myLinePointTo = New Point(800, ypos)
        e.Graphics.DrawLine(mypen, myLinePointFrom, myLinePointTo)
        ' Backs up 10 so that the first row's +18 places it 8 units below the header rule.
        ypos -= 10

        ' Print Bill Items / Details
        For r As Integer = curRow To dt.Rows.Count
            ' r is a 1-based position, while DataTable rows are 0-based.
            Dim dr As DataRow = dt.Rows(r - 1)
            myfont = New Font("Arial", 10, FontStyle.Regular)

            ypos += 18

            mymsg = dr("sno")
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            ' The serial number is right-aligned to end at x = 100.
            mypoint = New Point(50 + (50 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

            ' With Itmcode "A" the item name is printed, followed by the bill name clipped to 25
            ' characters. Otherwise the bill name alone takes the description column, clipped to
            ' 40 characters.
            If Setting.Itmcode = "A" Then
                mymsg = (dr("name"))
                msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
                myBrush = New SolidBrush(Color.Black)
                mypoint = New Point(120, ypos)
                e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

                ' Appending "" turns a DBNull into an empty string before Mid. "Iname" matches the
                ' "iname" column because DataTable column lookup ignores case.
                mymsg = Mid(dr("Iname") & "", 1, 25)
                msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
                myBrush = New SolidBrush(Color.Black)
                mypoint = New Point(230, ypos)
                e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)
            Else

                mymsg = Mid(dr("Iname") & "", 1, 40)
                msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
                myBrush = New SolidBrush(Color.Black)
                mypoint = New Point(120, ypos)
                e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

            End If

            mymsg = Mid(dr("packing") & "", 1, 20)
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(500, ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

            ' The format has Setting.Deci zeros after the point. With Deci = 2 it is "0.00", so an
            ' mrp of "12.5" prints as "12.50". Val yields 0 for empty or non-numeric text.
            mymsg = Format(Val(dr("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(595 + (90 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

            mymsg = Format(Val(dr("ratea") & String.Empty), "0." & New String("0", Setting.Deci))
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(695 + (90 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)

            ' The page break uses the absolute row number. With 50 rows, page 1 prints rows 1–45
            ' and sets curRow to 46, and page 2 prints rows 46–50.
            If r Mod RowPerPage = 0 Then
                curRow = r + 1
                Exit For
            End If
        Next

        ypos += 25
        myLinePointFrom = New Point(50, ypos)
        myLinePointTo = New Point(800, ypos)
        e.Graphics.DrawLine(mypen, myLinePointFrom, myLinePointTo)

        ' Setting HasMorePages makes the framework call this handler again for the next page,
        ' which resumes at curRow.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1

            ypos += 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            mymsg = "Continue on Page " & curPage
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(50 + (750 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)
            Exit Sub
        Else
            ypos += 10
            myfont = New Font("Arial", 7, FontStyle.Regular)
            mymsg = "**** End of document ****"
            msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
            myBrush = New SolidBrush(Color.Black)
            mypoint = New Point(50 + (750 - msize.Width), ypos)
            e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)
            ' "N" suppresses the print stamp, "D" prints the date and "T" prints the date and
            ' time. Any other value leaves mymsg as the end marker, which is then drawn again at
            ' the left.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    mymsg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    mymsg = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                msize = New SizeF(e.Graphics.MeasureString(mymsg, myfont))
                myBrush = New SolidBrush(Color.Black)
                mypoint = New Point(50, ypos)
                e.Graphics.DrawString(mymsg, myfont, myBrush, mypoint)
            End If

            ' Resetting the counters lets a later print or preview run of the same document start
            ' again from page one.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub

End Class
