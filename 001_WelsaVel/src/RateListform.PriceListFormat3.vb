' Prints a price list of the rows ticked in the grid, grouped under a heading made from each row's
' saltax, taxl and salinex values. PrintPriceList_Format3 copies the ticked rows out of myDt,
' sorts them and flattens them into the form-level table dt as "line", "group" and "item" rows. It
' then resets the paging fields and hands the result to a preview, the printer or an Excel export.
' priceList_Format3 is the PrintPage handler, which runs once per page and draws rows from dt
' starting at curRow. It passes progress to the next page through curRow, curPage and TotalPage,
' so dt must be built before any page is drawn.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports WelsaVel.setupmodule
Imports System.Text.RegularExpressions

Partial Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view", "print" or "excel". Any other value still builds dt and
    ''' resets paging but produces no output.
    ''' </summary>
    Sub PrintPriceList_Format3(ByVal pp As String)

        Dim pd As New PrintDocument
        Dim tp As String
        ' The handler only runs later, when the preview control or Print asks pd for pages, so dt
        ' and the paging fields below are ready by then.
        AddHandler pd.PrintPage, AddressOf priceList_Format3
        ' RowPerPage counts every dt row, including "line" and "group" rows, not only items.
        RowPerPage = 45

        tp = String.Empty
        Dim dtGrid As New DataTable
        ' Clone copies only the schema, and ImportRow then adds the ticked rows. This assumes grid
        ' row i shows myDt row i.
        dtGrid = myDt.Clone

        Dim i As Integer
        For i = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                dtGrid.ImportRow(myDt.Rows(i))
            End If
        Next

        ' dt is a form field so the PrintPage handler can read it on every page.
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

        Dim ctname As String = String.Empty
        Dim srno As Double = 0
        ' An empty filter returns all rows. Sorting on the grouping columns first keeps rows with
        ' the same heading together, which the change test below relies on.
        For Each dr1 As DataRow In dtGrid.Select("", "saltax,taxl,salinex,billname")

            ' The group key always contains "% ", so it never equals the empty starting ctname,
            ' and the first row always opens a group. For example, saltax 5, taxl "GST" and
            ' salinex "X" give the key "5.00% GST X".
            If ctname <> Format(Val(dr1.Item("saltax")), "0.00") & "% " & dr1.Item("taxl") & " " & dr1.Item("salinex") Then
                dt.Rows.Add()
                ' The "line" row draws nothing itself, but it still takes one slot in the page
                ' count.
                dt.Rows(dt.Rows.Count - 1)("tp") = "line"
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1)("sno") = srno + 1
                dt.Rows(dt.Rows.Count - 1)("cname") = Format(Val(dr1.Item("saltax")), "0.00") & "% " & dr1.Item("taxl") & " " & dr1.Item("salinex")
                dt.Rows(dt.Rows.Count - 1)("tp") = "group"
                ' Resetting srno restarts item numbering at 1 in each group. The sno written on
                ' the group row is never printed.
                srno = 0
            End If
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("sno") = srno + 1
            dt.Rows(dt.Rows.Count - 1)("name") = dr1.Item("name")
            dt.Rows(dt.Rows.Count - 1)("iname") = dr1.Item("billname")
            dt.Rows(dt.Rows.Count - 1)("packing") = dr1.Item("packing")
            dt.Rows(dt.Rows.Count - 1)("mrp") = dr1.Item("mrp")
            dt.Rows(dt.Rows.Count - 1)("ratea") = dr1.Item("ratea")
            dt.Rows(dt.Rows.Count - 1)("prate") = dr1.Item("prate")
            dt.Rows(dt.Rows.Count - 1)("lprate") = dr1.Item("lprate")
            ' taxt, tax and pack are always blank in this format.
            dt.Rows(dt.Rows.Count - 1)("taxt") = ""
            dt.Rows(dt.Rows.Count - 1)("tax") = ""
            dt.Rows(dt.Rows.Count - 1)("pack") = ""
            dt.Rows(dt.Rows.Count - 1)("tp") = "item"
            ctname = Format(Val(dr1.Item("saltax")), "0.00") & "% " & dr1.Item("taxl") & " " & dr1.Item("salinex")
            srno = srno + 1
        Next

        ' The division can leave too few whole pages. The next check adds a page whenever
        ' TotalPage pages of RowPerPage rows hold fewer than all the rows.
        Me.TotalPage = dt.Rows.Count / RowPerPage
        If Me.TotalPage * Me.RowPerPage < dt.Rows.Count Then Me.TotalPage += 1
        ' curRow is a 1-based index into dt, and the handler reads row curRow - 1.
        Me.curRow = 1
        Me.curPage = 1

        If dt.Rows.Count > 0 Then

            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = Me.TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV
                ' Giving the preview control the document makes it call the PrintPage handler for
                ' each page.
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            ElseIf pp = "excel" Then
                ' Excel output goes to the export routine and does not use pd or the page handler.
                priceList_Format3_export(pp)
            End If
        Else
            ' When nothing is ticked, nothing is output and the grid and footer are enabled again.
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each call draws the full header again, then dt rows from curRow onward. It sets
    ''' e.HasMorePages so that PrintDocument calls it again for the next page.
    ''' </summary>
    Sub priceList_Format3(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Top As Double = 30
        Dim Buffer As String = String.Empty
        Dim f1 As Font
        Dim sz1 As SizeF
        Dim p1 As Point
        Dim p2 As Point
        f1 = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim CustomColor As Drawing.Color = Drawing.Color.Blue
        sz1 = New SizeF(e.Graphics.MeasureString(compname, f1))
        Dim b1 = New SolidBrush(CustomColor)
        ' Centres text in the band from x=50 to x=850. For example, a width of 300 gives x = 50 +
        ' 250 = 300.
        p1 = New Point(CInt(50 + (800 - sz1.Width) / 2), CInt(Top))
        e.Graphics.DrawString(compname, f1, b1, p1)

        f1 = New Font("Courier New", 14, FontStyle.Regular)
        Top = Top + 40
        sz1 = New SizeF(e.Graphics.MeasureString(companyadd, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (800 - sz1.Width) / 2), CInt(Top))
        e.Graphics.DrawString(companyadd, f1, b1, p1)


        Top = Top + 20
        sz1 = New SizeF(e.Graphics.MeasureString(companyAdd1, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (800 - sz1.Width) / 2), CInt(Top))
        e.Graphics.DrawString(companyAdd1, f1, b1, p1)

        Top = Top + 20
        sz1 = New SizeF(e.Graphics.MeasureString(compphon, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (800 - sz1.Width) / 2), CInt(Top))
        e.Graphics.DrawString(compphon, f1, b1, p1)

        Top = Top + 30
        f1 = New Font("Courier New", 14, FontStyle.Bold)
        sz1 = New SizeF(e.Graphics.MeasureString("P R I C E  L I S T", f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (800 - sz1.Width) / 2), CInt(Top))
        e.Graphics.DrawString("P R I C E  L I S T", f1, b1, p1)

        If TotalPage > 1 Then
            Buffer = "Page No. : " & curPage
            f1 = New Font("Courier New", 10, FontStyle.Regular)
            sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
            b1 = New SolidBrush(Color.Black)
            ' Right-aligns the page number so that it ends at x=800, where the rules end.
            p1 = New Point(CInt(50 + (750 - sz1.Width)), CInt(Top))
            e.Graphics.DrawString(Buffer, f1, b1, p1)
        End If

        Dim ln = New Pen(Color.Black, 1)
        Top = Top + 20
        p1 = New Point(50, CInt(Top))
        p2 = New Point(800, CInt(Top))
        e.Graphics.DrawLine(ln, p1, p2)

        Top = Top + 10
        f1 = New Font("Courier New", 11, FontStyle.Bold)
        Buffer = "S.No."
        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50), CInt(Top))
        e.Graphics.DrawString(Buffer, f1, b1, p1)

        Buffer = "PRODUCT DESCRIPTION"
        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(120), CInt(Top))
        e.Graphics.DrawString(Buffer, f1, b1, p1)

        Buffer = "PACKING"
        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(500), CInt(Top))
        e.Graphics.DrawString(Buffer, f1, b1, p1)

        Buffer = "M.R.P."
        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
        b1 = New SolidBrush(Color.Black)
        ' Right-aligns the heading in a 90-wide column ending at x=685. RATE below ends at x=785.
        p1 = New Point(CInt(595 + (90 - sz1.Width)), CInt(Top))
        e.Graphics.DrawString(Buffer, f1, b1, p1)

        Buffer = "RATE"
        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(CInt(695 + (90 - sz1.Width)), CInt(Top))
        e.Graphics.DrawString(Buffer, f1, b1, p1)

        Top = Top + 25
        p1 = New Point(50, CInt(Top))
        p2 = New Point(800, CInt(Top))
        e.Graphics.DrawLine(ln, p1, p2)
        ' Stepping back 10 means the first row's +18 lands 8 below the rule.
        Top = Top - 10


        Dim index As Integer
        ' The loop starts where the previous page stopped, and the first page starts at row 1.
        For index = Me.curRow To dt.Rows.Count
            Dim dr1 = dt.Rows(index - 1)

            If dr1("tp") = "group" Then
                ' The first group sits at index 2, after its "line" row, so it gets no separator
                ' rule. Later groups draw a rule 18 below the previous row, then their heading 18
                ' lower.
                If index > 2 Then
                    Top = Top + 18
                    p1 = New Point(50, CInt(Top))
                    p2 = New Point(800, CInt(Top))
                    e.Graphics.DrawLine(ln, p1, p2)
                End If
                f1.Dispose()
                f1 = New Font("Arial", 12, FontStyle.Regular)
                Top = Top + 18
                ' Appending "" turns a DBNull caption into an empty string before Mid cuts it to
                ' 40 characters.
                Buffer = Mid(dr1("Cname") & "", 1, 40)
                sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                b1.Dispose()
                b1 = New SolidBrush(Color.Black)
                p1 = New Point(CInt(50), CInt(Top))
                e.Graphics.DrawString(Buffer, f1, b1, p1)

            Else
                If dr1("tp") = "item" Then

                    f1.Dispose()
                    f1 = New Font("Arial", 10, FontStyle.Regular)
                    Top = Top + 18
                    Buffer = dr1("sno")
                    sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                    b1.Dispose()
                    b1 = New SolidBrush(Color.Black)
                    ' The serial number is right-aligned so that it ends at x=100.
                    p1 = New Point(CInt(50 + (50 - sz1.Width)), CInt(Top))
                    e.Graphics.DrawString(Buffer, f1, b1, p1)
                    ' With Itmcode "A" both name and billname are printed, and billname is cut to
                    ' 25 characters to fit after the name. Otherwise billname alone takes the
                    ' column, up to 40 characters.
                    If setupmodule.Setting.Itmcode = "A" Then
                        Buffer = dr1("name")
                        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                        b1.Dispose()
                        b1 = New SolidBrush(Color.Black)
                        p1 = New Point(CInt(120), CInt(Top))
                        e.Graphics.DrawString(Buffer, f1, b1, p1)

                        Buffer = Mid(dr1("Iname") & "", 1, 25)
                        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                        b1.Dispose()
                        b1 = New SolidBrush(Color.Black)
                        p1 = New Point(CInt(230), CInt(Top))
                        e.Graphics.DrawString(Buffer, f1, b1, p1)
                    Else
                        Buffer = Mid(dr1("Iname") & "", 1, 40)
                        sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                        b1.Dispose()
                        b1 = New SolidBrush(Color.Black)
                        p1 = New Point(CInt(120), CInt(Top))
                        e.Graphics.DrawString(Buffer, f1, b1, p1)
                    End If

                    Buffer = Mid(dr1("packing") & "", 1, 20)
                    sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                    b1.Dispose()
                    b1 = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(500), CInt(Top))
                    e.Graphics.DrawString(Buffer, f1, b1, p1)

                    ' Setting.Deci sets the number of decimals. Deci 2 gives the pattern "0.00",
                    ' so an mrp of "12.5" prints as "12.50".
                    Buffer = Format(Val(dr1("mrp") & String.Empty), "0." & (New String("0"c, setupmodule.Setting.Deci)))
                    sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                    b1.Dispose()
                    b1 = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(595 + (90 - sz1.Width)), CInt(Top))
                    e.Graphics.DrawString(Buffer, f1, b1, p1)

                    Buffer = Format(Val(dr1("ratea") & String.Empty), "0." & (New String("0"c, setupmodule.Setting.Deci)))
                    sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                    b1.Dispose()
                    b1 = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(695 + (90 - sz1.Width)), CInt(Top))
                    e.Graphics.DrawString(Buffer, f1, b1, p1)
                End If

            End If
            ' The break tests the absolute index, so page 1 holds rows 1–45 and page 2 holds rows
            ' 46–90. The saved curRow is where the next call resumes.
            If index Mod RowPerPage = 0 Then

                Me.curRow = index + 1
                Exit For
            End If
        Next

        Top = Top + 25
        p1 = New Point(50, CInt(Top))
        p2 = New Point(800, CInt(Top))
        e.Graphics.DrawLine(ln, p1, p2)

        ' curPage is incremented before the footer is drawn, so the notice names the page that
        ' comes next.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            Top = Top + 10
            f1 = New Font("Arial", 10, FontStyle.Regular)
            Buffer = "Continue on Page " & curPage
            sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
            b1 = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + (750 - sz1.Width)), CInt(Top))
            e.Graphics.DrawString(Buffer, f1, b1, p1)

        Else
            Top = Top + 10
            f1 = New Font("Arial", 7, FontStyle.Regular)
            Buffer = "**** End of document ****"
            sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
            b1 = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + (750 - sz1.Width)), CInt(Top))
            e.Graphics.DrawString(Buffer, f1, b1, p1)

            ' "N" skips the stamp, "D" prints the date only and "T" prints the date and time, at
            ' the left on the same line as the end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then Buffer = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                If setupmodule.Setting.PrintReportDateTime = "T" Then Buffer = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                sz1 = New SizeF(e.Graphics.MeasureString(Buffer, f1))
                b1 = New SolidBrush(Color.Black)
                p1 = New Point(CInt(50), CInt(Top))
                e.Graphics.DrawString(Buffer, f1, b1, p1)
            End If

            ' Resetting here lets the preview render again, or a print from the preview start, at
            ' page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        ' This releases the last font, brush and pen created during the call.
        f1.Dispose()
        b1.Dispose()
        ln.Dispose()
    End Sub
End Class
