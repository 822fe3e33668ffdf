' Builds a two-column stock statement from the form's dt table and sends it to print preview or
' straight to the printer. It filters and sorts dt by the index chosen in cmbIndex, then copies
' each row into repDt, adding group header, separator line and group total rows, and tags every
' row with the printed column it belongs in. It also counts pages into TotalPage, either group by
' group when cmbPrint is SEPARATE or over all rows otherwise. The form fields repDt, TotalPage,
' RowPerPage, curRow and curPage are set here before the PrintDocument, wired to
' Stock_Statement_Col2_Print, is previewed or printed.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WelsaVel.BaseClass

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp picks the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value still builds repDt and the page count, but nothing is shown or printed. When no rows
    ''' survive the filter, only a message is shown.
    ''' </summary>
    Sub Stock_Statement_Col2(ByVal pp As String)


        ' A new PrintDocument is made on each call, so the PrintPage handler added below is
        ' attached once to this document only.
        Dim pd As New PrintDocument
        Dim pssss, gid, stoId As String
        gid = String.Empty
        pssss = ""

        AddHandler pd.PrintPage, AddressOf Stock_Statement_Col2_Print

        ' VB compares a String with Nothing as if it were an empty string, so this block runs only
        ' for a non-empty store other than "Z".
        If myStore <> Nothing And myStore <> "Z" Then
            If InStr(myStore, ",") > 0 Then
                gid = "STQ_" & myStore
                stoId = "STO_" & myStore
            Else
                gid = "STQ_" & myStore
                stoId = "STO_" & myStore

            End If


            ' A report for one store hides the sale and purchase total labels and shows the store
            ' name instead.
            lblTotalSale.Visible = False
            lblTotalPurchase.Visible = False



                lblStore.Text = "Store : " & myStoreName

        End If
        totalValue = 0
        ' 90 rows per page is two columns of 45, which matches the c / 45 checks and the reset at
        ' 90 in the loop.
        RowPerPage = 90


        ' In group-wise mode pssss stays empty, and dt.Select with an empty filter returns every
        ' row, zero balances included.
        If meGroupWise <> "YES" Then

            ' A value listing drops zero balances only when the stock type is AVAILABLE. An
            ' available listing always drops them.
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then
                    pssss = pssss & " bal<>0 "
                End If

            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then

                pssss = pssss & " bal<>0 "
            End If
        Else
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then


                End If

            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then


            End If
        End If

        ' groupByOn is the sort expression passed to dt.Select. Sorting on the group keys puts
        ' equal keys next to each other, and the loop relies on that to write one header per
        ' group. An index text that matches no branch leaves it empty, so rows come in dt's own
        ' order without headers.
        Dim groupByOn As String = String.Empty

        If cmbIndex.Text = "ITEM NAME" Then
            groupByOn = "Billname"
        ElseIf cmbIndex.Text = "COMPANY NAME" Then
            groupByOn = "sname,Billname"

            ' Company grouping first overwrites sname in dt itself with parnam from the matching
            ' GROUP entry in dtSupportAll. If several entries match, the last one wins. If none
            ' match, sname keeps its old value.
            For Each r As DataRow In dt.Rows
                For Each rf As DataRow In dtSupportAll.Select("code='" & r("gcode") & "' and sgcode='GROUP'")
                    r("sname") = rf("parnam")
                Next
            Next
        ElseIf cmbIndex.Text = "TAX %" Then
            groupByOn = "taxl,salinex,saltax,Billname"
        ElseIf cmbIndex.Text = "COMPANY + TAX %" Then
            groupByOn = "sname,taxl,salinex,saltax,Billname"
        ElseIf cmbIndex.Text = "RACK NO." Then
            groupByOn = "rackno"
        End If


        ' repDt is rebuilt on each call. Its columns are untyped, so each holds a string. indexon
        ' marks the row kind (group, item, line or total), and col holds "first" or "second" for
        ' the printed column.
        repDt = New DataTable
        repDt.Columns.Add("indexon")
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")

        repDt.Columns.Add("batch")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")

        repDt.Columns.Add("col")

        ' totCol is the running total of the current group and is cleared after each total row.
        ' totaldrcr keeps adding across all groups and is not cleared in this method.
        Dim totCol As Double = 0
        Dim totaldrcr As Double = 0

        ' The previous keys start empty, so the first row with a non-empty key opens the first
        ' group.
        Dim prevName As String = String.Empty
        Dim prevCode As String = String.Empty
        Dim prevRackno As String = String.Empty

        ' c counts rows placed on the current page's two columns and decides the col value. i
        ' counts the current group's rows for the page count and also gives each item's serial
        ' number.
        Dim i, c As Integer
        c = 0
        i = 0
        TotalPage = 0
        ' The line and total rows that close a group depend on this order: each new key is seen
        ' only once because equal keys arrive together.
        For Each r As DataRow In dt.Select(pssss, groupByOn)

            c = c + 1
            i = i + 1
            ' ITEM NAME sorts by bill name only and writes no headers or totals inside the loop.
            If cmbIndex.Text <> "ITEM NAME" Then
                If cmbIndex.Text = "COMPANY NAME" Then
                    If prevName <> r("sname") Then
                        ' The closing line and total are written only when an earlier group
                        ' is already in repDt.
                        If repDt.Rows.Count > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
                            ' c / 45 is floating-point division, so c up to 45 selects the first
                            ' column and 46 onward the second. For example, 45 / 45 = 1.0 gives
                            ' first and 46 / 45 ≈ 1.02 gives second. When c reaches 90 both
                            ' columns are full, and c goes back to 0 so the next row starts the
                            ' first column again.
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c >= 90 Then
                                    c = 0
                                End If
                            End If

                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c = 90 Then
                                    c = 0
                                End If
                            End If
                            totCol = 0
                            i = i + 2
                        End If

                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = r("sname")
                        repDt.Rows(repDt.Rows.Count - 1)("indexon") = "group"
                        If (c / 45) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                            c = c + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                            c = c + 1
                            If c = 90 Then
                                c = 0
                            End If
                        End If
                        prevName = r("sname")
                        ' The header was just added, so more than one row means an earlier group
                        ' is being closed, and i holds that group's row count. For example, 88
                        ' items leave i at 88; the loop top makes it 89 and the line and total add
                        ' 2, giving 91. With 87 items i ends at 90, which is one page.
                        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                            If i < RowPerPage Then
                                TotalPage = TotalPage + 1
                            Else
                                Dim v As Integer
                                ' Assigning a Double to an Integer rounds instead of truncating.
                                ' The next line adds a page only when rounding went down, so
                                ' together they give the ceiling of i / RowPerPage. For example,
                                ' 91 / 90 rounds to 1, and since 90 < 91, v becomes 2.
                                v = i / RowPerPage
                                If v * RowPerPage < i Then v = v + 1
                                TotalPage = TotalPage + v
                            End If
                        End If
                        ' i restarts at 1 for the new group. The item row written later in this
                        ' same pass gets sno 1, so serial numbers restart in every group.
                        i = 1
                    End If
                ElseIf cmbIndex.Text = "TAX %" Then

                    ' The change check joins the three tax fields with no separator. The header
                    ' text joins the same fields with spaces and adds a percent sign.
                    If prevCode <> r("taxl") & r("salinex") & r("saltax") Then
                        If repDt.Rows.Count > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c >= 90 Then
                                    c = 0
                                End If
                            End If

                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c = 90 Then
                                    c = 0
                                End If
                            End If
                            totCol = 0
                            i = i + 2
                        End If

                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = r("taxl") & " " & r("salinex") & " " & r("saltax") & "%"
                        repDt.Rows(repDt.Rows.Count - 1)("indexon") = "group"
                        If (c / 45) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                            c = c + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                            c = c + 1
                            If c = 90 Then
                                c = 0
                            End If
                        End If

                        prevCode = r("taxl") & r("salinex") & r("saltax")
                        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                            If i < RowPerPage Then
                                TotalPage = TotalPage + 1
                            Else
                                Dim v As Integer
                                v = i / RowPerPage
                                If v * RowPerPage < i Then v = v + 1
                                TotalPage = TotalPage + v
                            End If
                        End If
                        i = 1
                    End If
                ElseIf cmbIndex.Text = "COMPANY + TAX %" Then

                    ' A change in either the company or the tax key opens a new group, which
                    ' matches the sort order sname, taxl, salinex, saltax.
                    If prevName <> r("sname") Or prevCode <> r("taxl") & r("salinex") & r("saltax") Then
                        If repDt.Rows.Count > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c >= 90 Then
                                    c = 0
                                End If
                            End If

                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c = 90 Then
                                    c = 0
                                End If
                            End If
                            totCol = 0
                            i = i + 2
                        End If

                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = r("sname") & " " & r("taxl") & " " & r("salinex") & " " & r("saltax")
                        repDt.Rows(repDt.Rows.Count - 1)("indexon") = "group"
                        If (c / 45) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                            c = c + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                            c = c + 1
                            If c = 90 Then
                                c = 0
                            End If
                        End If
                        prevName = r("sname")
                        prevCode = r("taxl") & r("salinex") & r("saltax")
                        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                            If i < RowPerPage Then
                                TotalPage = TotalPage + 1
                            Else
                                Dim v As Integer
                                v = i / RowPerPage
                                If v * RowPerPage < i Then v = v + 1
                                TotalPage = TotalPage + v
                            End If
                        End If
                        i = 1
                    End If
                ElseIf cmbIndex.Text = "RACK NO." Then

                    ' Rack grouping follows the same steps as the other groupings: close the
                    ' previous group, write a header, then count the previous group's pages.
                    If prevRackno <> r("rackno") Then
                        If repDt.Rows.Count > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c >= 90 Then
                                    c = 0
                                End If
                            End If

                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                            If (c / 45) <= 1 Then
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                                c = c + 1
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                                c = c + 1
                                If c = 90 Then
                                    c = 0
                                End If
                            End If
                            totCol = 0
                            i = i + 2
                        End If

                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = "Rack No. : " & r("rackno")
                        repDt.Rows(repDt.Rows.Count - 1)("indexon") = "group"
                        If (c / 45) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                            c = c + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                            c = c + 1
                            If c = 90 Then
                                c = 0
                            End If
                        End If
                        prevRackno = r("rackno")
                        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                            If i < RowPerPage Then
                                TotalPage = TotalPage + 1
                            Else
                                Dim v As Integer
                                v = i / RowPerPage
                                If v * RowPerPage < i Then v = v + 1
                                TotalPage = TotalPage + v
                            End If
                        End If
                        i = 1
                    End If

                End If

            End If

            ' The item row does not increment c again, because c was already counted at the top of
            ' this pass.
            repDt.Rows.Add()

            If (c / 45) <= 1 Then
                repDt.Rows(repDt.Rows.Count - 1)("col") = "first"

            Else
                repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                If c = 90 Then
                    c = 0
                End If
            End If
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
            repDt.Rows(repDt.Rows.Count - 1)("sno") = i
            repDt.Rows(repDt.Rows.Count - 1)("code") = r("name")
            repDt.Rows(repDt.Rows.Count - 1)("billname") = r("billname")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = r("packing")
            repDt.Rows(repDt.Rows.Count - 1)("qty") = r("bal")
            repDt.Rows(repDt.Rows.Count - 1)("free") = r("freebal")
            repDt.Rows(repDt.Rows.Count - 1)("unit") = r("unit")

            ' In value mode the amount is Val(bal) times ratea; for example, bal "12" at rate 2.5
            ' gives 30, which is added to both totals. A missing rate prints as 0 and adds
            ' nothing. Otherwise rate and amount stay blank, and the totals sum quantities.
            If Mid(myLoadList, 1, 5) = "value" Then
                If Not IsDBNull(r("ratea")) Then
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = r("ratea")
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Val(r("bal")) * r("ratea")
                    totCol += Val(r("bal")) * r("ratea")
                    totaldrcr += Val(r("bal")) * r("ratea")
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = 0
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Val(r("bal")) * 0
                    totCol += Val(r("bal")) * 0
                    totaldrcr += Val(r("bal")) * 0
                End If

            Else
                totCol += Val(r("bal"))
                totaldrcr += Val(r("bal"))
            End If

        Next


        ' SEPARATE mode closes the last group here even for ITEM NAME, where the whole list forms
        ' one group. These two rows get no col value. The final group's pages use the same ceiling
        ' as in the loop.
        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 0 Then
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
            totCol = 0
            ' The 2 counts the line and total rows just added, before the final group's pages are
            ' worked out.
            i = i + 2
            If i < RowPerPage Then
                TotalPage = TotalPage + 1
            Else
                Dim v As Integer
                v = i / RowPerPage
                If v * RowPerPage < i Then v = v + 1
                TotalPage = TotalPage + v
            End If
        Else
            ' Continuous grouped mode closes the last group with a line and total row.
            If cmbIndex.Text <> "ITEM NAME" And groupByOn <> String.Empty And repDt.Rows.Count > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "line"
                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
                If (c / 45) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                    c = c + 1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                    c = c + 1
                    If c >= 90 Then
                        c = 0
                    End If
                End If

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("billname") = totCol
                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                If (c / 45) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1)("col") = "first"
                    c = c + 1
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("col") = "second"
                    c = c + 1
                    If c >= 90 Then
                        c = 0
                    End If
                End If
                totCol = 0
            End If

            ' Continuous mode counts pages over every repDt row, headers and totals included. With
            ' 200 rows the quotient is about 2.22; if TotalPage holds whole numbers it becomes 2,
            ' and since 180 < 200 the next line adds a third page.
            TotalPage = TotalPage + (repDt.Rows.Count / RowPerPage)
            If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        End If


        ' The print position is reset to the first row and page before the document is previewed
        ' or printed.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' This form is disabled while the preview is open. The preview form gets the page
                ' count, this form and DGV as its FromForm and FromFormFocus, and the
                ' PrintDocument to render.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' Print raises PrintPage events, which are handled by Stock_Statement_Col2_Print
                ' through the handler added at the start.
                pd.Print()


            End If
        Else
            ' Reached when the filter or an empty dt leaves repDt with no rows; nothing is
            ' previewed or printed.
            MsgBox("No record found")
        End If


    End Sub


End Class
