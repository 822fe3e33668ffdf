' Builds a three-column stock statement and sends it to print preview or straight to the printer.
' Stock_Statement_Col3 filters and sorts the form's dt table by the chosen index and flattens it
' into repDt as group header, item, separator line and subtotal rows. Each row is tagged with the
' page column it falls in, and the pages are counted into TotalPage. A PrintDocument whose
' PrintPage handler is Stock_Statement_Col3_Print then goes to PrintPriviewForm or the printer.
' repDt, TotalPage, curRow and curPage are form fields, all set here before preview or printing
' starts.
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value builds the rows and page count but shows nothing. When no row is built, only a message
    ''' appears, whatever pp holds.
    ''' </summary>
    Public Sub Stock_Statement_Col3(ByVal pp As String)
        Dim pDoc As New Printing.PrintDocument
        Dim Query As String = String.Empty
        Dim sortColumn, sortColumn1 As String
        ' Each call creates its own PrintDocument, so the page handler is attached only to this
        ' run's document.
        AddHandler pDoc.PrintPage, AddressOf Stock_Statement_Col3_Print


        ' VB compares a Nothing string as an empty string, so a Nothing or empty store skips this
        ' block, and so does "Z". In those cases the sale and purchase labels and the store label
        ' keep their current state.
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                ' Both branches build the same column names, with or without a comma in myStore.
                If InStr(myStore, ",") > 0 Then
                    sortColumn1 = "STQ_" & myStore
                    sortColumn = "STO_" & myStore
                Else
                    sortColumn1 = "STQ_" & myStore
                    sortColumn = "STO_" & myStore
                End If
                lblTotalSale.Visible = False
                lblTotalPurchase.Visible = False
                lblStore.Text = "Store : " & myStoreName
            End If
        End If
        totalValue = 0
        ' RowPerPage counts slots across all three columns of one page: 45 lines per column times
        ' 3 gives 135.
        RowPerPage = 45 * 3
        ' Outside group-wise mode, two listings keep only rows with a non-zero bal: a value
        ' listing limited to AVAILABLE stock, and any available listing. Every other case leaves
        ' Query empty, and dt.Select then returns every row.
        If meGroupWise <> "YES" Then
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then
                    Query = Query & " bal<>0 "
                End If
            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then
                Query = Query & " bal<>0 "
            End If
        Else
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then
                End If
            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then
            End If
        End If

        ' sortString is a DataTable sort expression of comma-separated columns, each ascending. An
        ' index choice not listed here leaves it empty. The rows then come in the table's own
        ' order, with no group headers or subtotals.
        Dim sortString As String = String.Empty
        If cmbIndex.Text = "ITEM NAME" Then
            sortString = "Billname"
        ElseIf cmbIndex.Text = "COMPANY NAME" Then
            sortString = "sname,Billname"
            ' For company grouping, each dt row's sname is overwritten with parnam from the
            ' dtSupportAll row whose code equals gcode and whose sgcode is GROUP. With several
            ' matches the last one wins, and with none sname keeps its value. The other indexes
            ' use sname as dt already holds it.
            For Each row As DataRow In dt.Rows
                Dim rowView As DataRow() = dtSupportAll.Select("code='" & row.Item("gcode") & "' and sgcode='GROUP'")
                For Each rv As DataRow In rowView
                    row.Item("sname") = rv.Item("parnam")
                Next
            Next
        ElseIf cmbIndex.Text = "TAX %" Then
            sortString = "taxl,salinex,saltax,Billname"
        ElseIf cmbIndex.Text = "COMPANY + TAX %" Then
            sortString = "sname,taxl,salinex,saltax,Billname"
        ElseIf cmbIndex.Text = "RACK NO." Then
            sortString = "rackno"
        End If

        ' repDt is rebuilt on every call. indexon marks the row kind: group, item, line or total.
        ' billname carries the header text, item name or subtotal, and col names the page column
        ' the row falls in.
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

        ' totalAmount is the current group's subtotal, cleared each time a total row is written,
        ' while totalAmount1 keeps adding over all rows. totalItem numbers items within a group
        ' and also sizes the group for SEPARATE paging. totalLines is the slot on the current
        ' page, from 1 to 135.
        Dim totalAmount, totalAmount1 As Double
        Dim groupIndex1, groupIndex2, groupIndex3 As String
        Dim totalItem, totalLines, TotRowsPerpage As Integer
        totalAmount = 0
        totalAmount1 = 0
        groupIndex1 = String.Empty
        groupIndex2 = String.Empty
        groupIndex3 = String.Empty
        totalItem = 0
        totalLines = 0
        TotRowsPerpage = 0
        TotalPage = 0
        ' The slot is advanced once per data row, before any header rows are added.
        For Each r As DataRow In dt.Select(Query, sortString)
            totalLines = totalLines + 1
            totalItem = totalItem + 1
            ' Item-name order adds no headers or subtotals, so sno runs through the whole list
            ' without restarting.
            If cmbIndex.Text = "ITEM NAME" Then
            ElseIf cmbIndex.Text = "COMPANY NAME" Then
                ' When sname changes, the previous group is closed with a line row and a total
                ' row, which the first group skips because repDt is still empty. The new group
                ' then opens with a group row.
                If groupIndex1 <> r.Item("sname") Then
                    If repDt.Rows.Count > 0 Then
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
                        ' The slot picks the column: up to 45 is first, 46 to 90 second, above 90
                        ' third. For example, slot 45 gives 45/45 = 1 and stays first. Slot 46
                        ' gives 46/45 > 1 but 46/90 <= 1, so it is second, and slot 91 is third.
                        ' Each header row takes the current slot and then moves it on by one.
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            ' Only the third column can reach 135, and a line row that starts at
                            ' 135 passes it. Resetting here makes the next row count as row 1 of a
                            ' new page.
                            If totalLines >= RowPerPage Then totalLines = 0
                        End If
                        ' The total row shows the closed group's subtotal in billname. It follows
                        ' the same column rule but wraps only when its slot lands exactly on 135.
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines = RowPerPage Then totalLines = 0
                        End If
                        totalAmount = 0
                        ' totalItem already counts the new data row. Adding 2 counts the line and
                        ' total rows as part of the closed group's size.
                        totalItem = totalItem + 2
                    End If
                    repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = r.Item("sname") : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "group"
                    If totalLines / (RowPerPage / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                    ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                        If totalLines = RowPerPage Then totalLines = 0
                    End If
                    groupIndex1 = r.Item("sname")
                    ' In SEPARATE mode each group starts on fresh pages, so the group just closed
                    ' is counted here. Rows.Count > 1 skips the first group, which has nothing
                    ' before it. The count is the ceiling of size over 135. For 200, 200/135 =
                    ' 1.48 is stored as 1 in the Integer, and 1*135 < 200 raises it to 2. For 250,
                    ' 1.85 rounds to 2, and 270 is not below 250, so it stays 2.
                    If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                        If totalItem < RowPerPage Then
                            TotalPage = TotalPage + 1
                        Else
                            TotRowsPerpage = totalItem / RowPerPage
                            If TotRowsPerpage * RowPerPage < totalItem Then
                                TotRowsPerpage = TotRowsPerpage + 1
                            End If
                            TotalPage = TotalPage + TotRowsPerpage
                        End If
                    End If
                    ' The new group's first item gets sno 1.
                    totalItem = 1
                End If
            ElseIf cmbIndex.Text = "TAX %" Then
                ' The tax key joins taxl, salinex and saltax with no separator for comparison. The
                ' header text shows them spaced and ends with a % sign.
                If groupIndex2 <> r.Item("taxl") & r.Item("salinex") & r.Item("saltax") Then
                    If repDt.Rows.Count > 0 Then
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
                        ' The line, total and group rows below use the same column rule and the
                        ' same wrap checks as company grouping.
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines >= RowPerPage Then totalLines = 0
                        End If
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines = RowPerPage Then totalLines = 0
                        End If
                        totalAmount = 0
                        totalItem = totalItem + 2
                    End If
                    repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = r.Item("taxl") & " " & r.Item("salinex") & " " & r.Item("saltax") & "%" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "group"
                    If totalLines / (RowPerPage / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                    ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                        If totalLines = RowPerPage Then totalLines = 0
                    End If
                    groupIndex2 = r.Item("taxl") & r.Item("salinex") & r.Item("saltax")
                    ' Same page count as company grouping, for the tax group just closed.
                    If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                        If totalItem < RowPerPage Then
                            TotalPage = TotalPage + 1
                        Else
                            TotRowsPerpage = totalItem / RowPerPage
                            If TotRowsPerpage * RowPerPage < totalItem Then
                                TotRowsPerpage = TotRowsPerpage + 1
                            End If
                            TotalPage = TotalPage + TotRowsPerpage
                        End If
                    End If
                    totalItem = 1
                End If
            ElseIf cmbIndex.Text = "COMPANY + TAX %" Then
                ' A new group starts when either the company or the tax key changes, so one
                ' company can get several headers, one for each tax key. sname is used here
                ' exactly as dt holds it.
                If groupIndex1 <> r.Item("sname") Or groupIndex2 <> r.Item("taxl") & r.Item("salinex") & r.Item("saltax") Then
                    If repDt.Rows.Count > 0 Then
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines >= RowPerPage Then totalLines = 0
                        End If
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines = RowPerPage Then totalLines = 0
                        End If
                        totalAmount = 0
                        totalItem = totalItem + 2
                    End If
                    ' The header text joins the company and the three tax fields, separated by
                    ' spaces.
                    repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = r.Item("sname") & " " & r.Item("taxl") & " " & r.Item("salinex") & " " & r.Item("saltax") : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "group"
                    If totalLines / (RowPerPage / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                    ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                        If totalLines = RowPerPage Then totalLines = 0
                    End If
                    groupIndex1 = r.Item("sname")
                    groupIndex2 = r.Item("taxl") & r.Item("salinex") & r.Item("saltax")
                    If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                        If totalItem < RowPerPage Then
                            TotalPage = TotalPage + 1
                        Else
                            TotRowsPerpage = totalItem / RowPerPage
                            If TotRowsPerpage * RowPerPage < totalItem Then
                                TotRowsPerpage = TotRowsPerpage + 1
                            End If
                            TotalPage = TotalPage + TotRowsPerpage
                        End If
                    End If
                    totalItem = 1
                End If
            ElseIf cmbIndex.Text = "RACK NO." Then
                ' Rack grouping compares rackno alone, and its header text starts with "Rack No. :
                ' ".
                If groupIndex3 <> r.Item("rackno") Then
                    If repDt.Rows.Count > 0 Then
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines >= RowPerPage Then totalLines = 0
                        End If
                        repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                        If totalLines / (RowPerPage / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                        ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                            If totalLines = RowPerPage Then totalLines = 0
                        End If
                        totalAmount = 0
                        totalItem = totalItem + 2
                    End If
                    repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "Rack No. : " & r.Item("rackno") : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "group"
                    If totalLines / (RowPerPage / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                    ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                        If totalLines = RowPerPage Then totalLines = 0
                    End If
                    groupIndex3 = r.Item("rackno")
                    ' Same page count as the other groupings, for the rack group just closed.
                    If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 1 Then
                        If totalItem < RowPerPage Then
                            TotalPage = TotalPage + 1
                        Else
                            TotRowsPerpage = totalItem / RowPerPage
                            If TotRowsPerpage * RowPerPage < totalItem Then
                                TotRowsPerpage = TotRowsPerpage + 1
                            End If
                            TotalPage = TotalPage + TotRowsPerpage
                        End If
                    End If
                    totalItem = 1
                End If
            End If
            ' Each data row yields one item row, whose column comes from the slot already advanced
            ' at the top of the loop. At exactly 135 it takes the last third-column slot and the
            ' slot returns to 0. The next row's increment then puts it at 1, in the first column
            ' of a new page.
            repDt.Rows.Add()
            If totalLines / (RowPerPage / 3) <= 1 Then
                repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first"
            ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second"
            Else
                repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third"
                If totalLines = RowPerPage Then totalLines = 0
            End If
            repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "item"
            ' sno is the item's number within its group, or within the whole list in item-name
            ' order.
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = totalItem
            ' The code column takes dt's name field, and billname takes the item's own billname.
            repDt.Rows(repDt.Rows.Count - 1).Item("code") = r.Item("name")
            repDt.Rows(repDt.Rows.Count - 1).Item("billname") = r.Item("billname")
            repDt.Rows(repDt.Rows.Count - 1).Item("packing") = r.Item("packing")
            ' qty holds the bal balance, and free holds freebal.
            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = r.Item("bal")
            repDt.Rows(repDt.Rows.Count - 1).Item("free") = r.Item("freebal")
            repDt.Rows(repDt.Rows.Count - 1).Item("unit") = r.Item("unit")

            ' In value mode, amount is Val of bal times ratea, and it adds into both totals. For
            ' example, bal "12" with ratea 2.5 gives 30. A null rate prints as 0 and adds nothing.
            If Mid(myLoadList, 1, 5) = "value" Then
                If IsDBNull(r.Item("ratea")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("rate") = r.Item("ratea")
                    repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Val(r.Item("bal")) * r.Item("ratea")
                    totalAmount = totalAmount + (Val(r.Item("bal")) * r.Item("ratea"))
                    totalAmount1 = totalAmount1 + (Val(r.Item("bal")) * r.Item("ratea"))
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("rate") = 0
                    repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Val(r.Item("bal")) * 0
                    totalAmount = totalAmount + (Val(r.Item("bal")) * 0)
                    totalAmount1 = totalAmount1 + (Val(r.Item("bal")) * 0)
                End If
            Else
                ' Outside value mode no rate or amount is filled, and the totals add quantities.
                ' Each total row then shows the group's stock balance.
                totalAmount = totalAmount + Val(r.Item("bal"))
                totalAmount1 = totalAmount1 + Val(r.Item("bal"))
            End If
        Next

        ' The last group is closed after the loop, when any row was built.
        If cmbPrint.Text = "SEPARATE" And repDt.Rows.Count > 0 Then
            ' The last group's line and total rows are added here with no col value, and the slot
            ' position does not move. This happens even in item-name order, which had no groups.
            repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
            repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
            totalAmount = 0
            totalItem = totalItem + 2

            ' The last group is counted with the same ceiling as the groups before it, its size
            ' including these two rows.
            If totalItem < RowPerPage Then
                TotalPage = TotalPage + 1
            Else
                TotRowsPerpage = totalItem / RowPerPage
                If TotRowsPerpage * RowPerPage < totalItem Then
                    TotRowsPerpage = TotRowsPerpage + 1
                End If
                TotalPage = TotalPage + TotRowsPerpage
            End If
        Else
            ' Outside SEPARATE mode, grouped listings close their last group here. The extra
            ' increment before the line row leaves one slot unused ahead of it.
            If repDt.Rows.Count > 0 And (cmbIndex.Text = "COMPANY NAME" Or cmbIndex.Text = "TAX %" Or cmbIndex.Text = "COMPANY + TAX %" Or cmbIndex.Text = "RACK NO.") Then
                totalLines = totalLines + 1
                repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = "line" : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "line"
                If totalLines / (RowPerPage / 3) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                    If totalLines >= RowPerPage Then totalLines = 0
                End If
                repDt.Rows.Add() : repDt.Rows(repDt.Rows.Count - 1).Item("billname") = totalAmount : repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                If totalLines / (RowPerPage / 3) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "first" : totalLines = totalLines + 1
                ElseIf totalLines / (RowPerPage * 2 / 3) <= 1 Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "second" : totalLines = totalLines + 1
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("col") = "third" : totalLines = totalLines + 1
                    If totalLines = RowPerPage Then totalLines = 0
                End If
                totalAmount = 0
            End If
            ' TotalPage is still 0 on this path, so the count comes from all of repDt. It is rows
            ' divided by 135, plus one more page when that many pages hold fewer slots than rows.
            ' With 300 rows, 2.22 stored as 2 gives 270 < 300, so a third page is added.
            TotalPage = TotalPage + (repDt.Rows.Count / RowPerPage)
            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage = TotalPage + 1
            End If
        End If

        ' The row and page cursors start again at 1 for every new preview or print run.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is open. The preview form gets the
                ' page count, this form and DGV, and is shown before the document is attached to
                ' its preview control.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pDoc
            ElseIf pp = "print" Then
                ' A new PrintDocument prints with its default printer settings, since none are
                ' changed here.
                pDoc.Print()
            End If
        Else
            ' Reached when the filter and grouping produced no rows, so nothing is previewed or
            ' printed.
            MsgBox("No record found")
        End If
    End Sub
End Class
