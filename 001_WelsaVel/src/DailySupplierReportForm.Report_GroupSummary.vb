' Builds a group-wise summary report for the selected ledgers and then previews, prints or exports
' it. For each ledger it queries the dis table for summed amounts and quantities per item, party
' and flag, within the date range and the chosen filters. It maps each item to a group name
' through itemDt and dtSupportAll, then totals each group with a LINQ query. Output rows go into
' repDt, tagged in tp as ledger, main, item, line or total, for report_GroupSummaryPrint to lay
' out. Form fields such as repDt, rowPerPage, curRow, curPage, totalPage and the tq/tf/tqf totals
' carry state between this method and the print handler.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value is passed on to ReportExport_GroupSummary.
    ''' </summary>
    Public Sub Report_GroupSummary(ByVal pp As String)
        Dim report As PrintDocument
        Dim ssql As String
        report = New PrintDocument
        ssql = String.Empty
        ' The print handler reads repDt, rowPerPage, curRow and curPage, so those must all be set
        ' before the document is previewed or printed.
        AddHandler report.PrintPage, AddressOf report_GroupSummaryPrint

        ' Rows per page; this value feeds the page count worked out after the data is built.
        rowPerPage = 45

        ' Columns added by name only are String columns, so numbers stored in repDt are held as
        ' text.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("totqty")

        '#### Saved Records For Selected Ledgers
        Dim amountString As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        ' A setting of "B" sums the amount before tax; any other value adds the three tax columns
        ' to it.
        If Setting.ReportAmountBeforeAfterTax = "B" Then
            amountString = "m.ammmount"
        End If

        Dim cmd As OleDbCommand
        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        ' myPartyId is placed directly inside IN (...), so it must already be a comma-separated
        ' list of SQL literals.
        ssql = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim dam As OleDbDataAdapter
        dam = New OleDbDataAdapter(ssql, cn)
        Dim msds As DataSet
        msds = New DataSet
        Try
            ' A failure here closes the connection and rethrows to the caller, whereas failures
            ' inside the ledger loop are handled by the Catch further down.
            dam.Fill(msds, "ledger")
        Catch
            cn.Close()
            Throw
        End Try
        ' A party list that starts with an empty quoted literal adds a placeholder ledger with an
        ' empty id, so records whose codep is empty are reported under that name.
        If Strings.Left(myPartyId, 2) = "''" Then
            msds.Tables("ledger").Rows.Add()
            msds.Tables("ledger").Rows(msds.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
            msds.Tables("ledger").Rows(msds.Tables("ledger").Rows.Count - 1)("city") = ""
            msds.Tables("ledger").Rows(msds.Tables("ledger").Rows.Count - 1)("ID") = ""
        End If
        Try
            For Each dr As DataRow In msds.Tables("ledger").Rows
                ' OleDb binds ? markers by position, so the parameters added below must follow the
                ' same order as the markers: date from, date to, series, then codep.
                ssql = "select sum(" & amountString & ") as amount,sum(qty) as qty,sum(free) as free,m.codep,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "

                If txtReportFor.Text = "PURCHASE" Then
                    ' Each option limits m.flg, and "YES" in txtOther also admits flg 'D'; both
                    ' IIf branches close the parenthesis. Any other txtReportFor value adds no flg
                    ' filter.
                    ssql = ssql & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                    ssql = ssql & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                    ssql = ssql & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                    ssql = ssql & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                    ssql = ssql & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    ssql = ssql & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
                End If

                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    ' The "server" source uses substring and the others use mid; both compare the
                    ' first Len(mySeries) characters of vcn with the series parameter, so series
                    ' "AB" yields substring(m.vcn,1,2)=?.
                    If DataFrom = "server" Then
                        ssql = ssql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                    Else
                        ssql = ssql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                    End If

                End If
                If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                    ssql = ssql & " and m.mr in (" & myMrCodeList & ") "
                End If
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                    ' The area and route lists both filter m.codep, so when both are given a row
                    ' must fall in both lists.
                    ssql = ssql & " and m.codep in (" & myAreaCodeList & ") "
                End If
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                    ssql = ssql & " and m.codep in (" & myRoutCodeList & ") "
                End If
                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    ' This marker takes the current ledger's id, added at the parameter step
                    ' below.
                    ssql = ssql & " and m.codep=? "
                End If
                If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                    ssql = ssql & " and m.code in(" & myItemCodeList & ") "
                End If
                ' Grouping by code, codep and flag makes each result row one item for one party
                ' and one flag value.
                ssql = ssql & " group by m.code,m.codep,m.flag "

                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = ssql
                cmd.Parameters.AddWithValue("@df", repDateFrom)
                cmd.Parameters.AddWithValue("@dt", repDateTo)
                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    cmd.Parameters.AddWithValue("@series", mySeries)
                End If
                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    ' Each pass binds its own ledger id, so every ledger runs its own query.
                    cmd.Parameters.AddWithValue("@codep", dr.Item("id").ToString())
                End If

                Dim dam1 As OleDbDataAdapter
                dam1 = New OleDbDataAdapter(cmd)
                Dim ds1 As DataSet
                ds1 = New DataSet
                dam1.Fill(ds1, "mdis")
                Dim mdt As DataTable
                Dim drv As DataView
                Dim ddt As DataTable
                Dim drv1 As DataView
                mdt = New DataTable
                ' These columns are typed Double so that Field(Of Double) in the LINQ query can
                ' read them.
                mdt.Columns.Add("codep", GetType(String))
                mdt.Columns.Add("itemName", GetType(String))
                mdt.Columns.Add("grpName", GetType(String))
                mdt.Columns.Add("amount", GetType(Double))
                mdt.Columns.Add("totQty", GetType(Double))
                mdt.Columns.Add("qty", GetType(Double))
                mdt.Columns.Add("free", GetType(Double))
                If ds1.Tables("mdis").Rows.Count > 0 Then

                    For Each dr1 As DataRow In ds1.Tables("mdis").Rows

                        mdt.Rows.Add()
                        With mdt.Rows(mdt.Rows.Count - 1)
                            ' Any flag other than "5" turns the values negative. For example,
                            ' amount 100, qty 10 and free 2 become -100, -10, -2 and totqty -12;
                            ' flag "5" keeps them positive.
                            If dr1("flag") <> "5" Then
                                .Item("amount") = dr1("amount") * -1
                                .Item("totqty") = (dr1("qty") + dr1("free")) * -1
                                .Item("qty") = dr1("qty") * -1
                                .Item("free") = dr1("free") * -1

                            Else
                                .Item("amount") = dr1("amount")
                                .Item("totqty") = dr1("qty") + dr1("free")
                                .Item("qty") = dr1("qty")
                                .Item("free") = dr1("free")
                            End If

                            .Item("codep") = dr.Item("id")
                            drv = New DataView
                            ' The first item row whose code matches supplies the bill name and the
                            ' gcode used for the group lookup.
                            drv = New DataView(itemDt, "code=" & dr1("code"), "", DataViewRowState.CurrentRows)
                            .Item("itemName") = drv(0).Item("billname")
                            Dim supdrv As New DataView
                            ' The group name comes from the dtSupportAll row whose code equals the
                            ' item's gcode and whose sgcode is 'GROUP'. With no such row, the item
                            ' falls under "SUSPANCE A/C".
                            drv1 = New DataView(dtSupportAll, "code='" & drv(0).Item("gcode") & "' and sgcode='GROUP'", "", DataViewRowState.CurrentRows)
                            ddt = New DataTable
                            ddt = drv1.ToTable
                            If ddt.Rows.Count > 0 Then
                                .Item("grpName") = ddt.Rows(0).Item("sname")
                            Else
                                .Item("grpname") = "SUSPANCE A/C"
                            End If

                        End With


                    Next
                End If

                ' Sums each group's amounts and quantities, ordered by group name. mdt is rebuilt
                ' for each ledger, so the totals cover only the current ledger.
                Dim grpData = From p In mdt
                              Group By grpname = p.Field(Of String)("GRPname") Into g = Group
                              Order By grpname
                              Select grpname,
                                  amount = g.Sum(Function(row) row.Field(Of Double)("amount")),
                                  qty = g.Sum(Function(row) row.Field(Of Double)("qty")),
                                  free = g.Sum(Function(row) row.Field(Of Double)("free")),
                                  totqty = g.Sum(Function(row) row.Field(Of Double)("totqty"))


                ' Holding the query in an Object lets the loop below read grpname, amount and the
                ' other fields through late binding. Counting here runs the deferred query once,
                ' and the loop runs it again.
                Dim c As Object
                c = grpData
                totRecord = 0
                For Each x In c
                    totRecord += 1
                Next

                ' The ledger header row is added only when the ledger has at least one group. Its
                ' sno comes from the form-level i, which this method does not change.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
                End If
                Dim cash1 As String = String.Empty
                Dim amt1 As String = String.Empty
                Dim final1 As String = String.Empty
                Dim gTotal As Double = 0
                Dim gqty As Double = 0
                Dim gfree As Double = 0
                Dim gtotQty As Double = 0
                Dim sno As Double = 1
                For Each dr1 In c

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = sno
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr1.grpname
                    ' Setting.Deci sets the number of decimal places: with Deci 2 the pattern is
                    ' "0.00", so 12.5 becomes "12.50".
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr1.amount, "0." & New String("0", Setting.Deci))
                    ' totCash builds up here but is set back to zero before output, after the
                    ' loop.
                    totCash += dr1.amount
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = dr1.qty
                    repDt.Rows(repDt.Rows.Count - 1)("free") = dr1.free
                    repDt.Rows(repDt.Rows.Count - 1)("totqty") = dr1.totqty
                    gTotal += dr1.amount
                    gqty += dr1.qty
                    gfree += dr1.free
                    gtotQty += dr1.totqty

                    ' tq, tf and tqf run across all ledgers. This method clears them only when an
                    ' error occurs.
                    tq = tq + dr1.qty
                    tf = tf + dr1.free
                    tqf = tqf + dr1.totqty
                    sno += 1


                    Dim seq1 As Integer = 1
                    If txtItem.Text = "YES" Then
                        Dim dr2() As DataRow
                        ' Single quotes in the group name are doubled so that the Select filter
                        ' expression stays valid. Each matching mdt row becomes an item line
                        ' numbered from 1 within its group.
                        dr2 = mdt.Select("codep='" & dr.Item("id") & "' and grpname='" & Replace(dr1.grpname, "'", "''") & "'")
                        For Each dr3 In dr2
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("sno") = seq1
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = dr3("itemName")
                            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr3("amount"), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dr3("qty")
                            repDt.Rows(repDt.Rows.Count - 1)("free") = dr3("free")
                            repDt.Rows(repDt.Rows.Count - 1)("totqty") = dr3("totqty")
                            seq1 += 1
                        Next
                    End If
                Next
                ' Each ledger with data ends with a separator row and a total row holding the sums
                ' of its groups.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gTotal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = gqty
                    repDt.Rows(repDt.Rows.Count - 1)("free") = gfree
                    repDt.Rows(repDt.Rows.Count - 1)("totqty") = gtotQty
                End If
            Next
        Catch ex As Exception
            ' On any failure in the loop, the connection is closed, the running totals are
            ' cleared, the message is shown and control returns to the form without any output.
            cn.Close()
            totCash = 0
            tq = 0 : tf = 0 : tqf = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try

        cn.Close()

        ' If totalPage holds whole numbers, the division rounds, and the next line adds a page for
        ' leftover rows. For example, 100 rows give 100/45 rounded to 2, and since 90 < 100 the
        ' count becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        totCash = 0
        totCr = 0
        ' Paging starts at the first row of the first page for the print handler.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form receives
                ' this form and txtDateFrom so it can return focus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()

                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom

                ' Assigning the document makes the preview control render pages through
                ' report_GroupSummaryPrint.
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            Else
                ReportExport_GroupSummary(pp)
            End If
        Else
            ' When no rows were built, nothing is previewed, printed or exported, and the form is
            ' enabled again.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()

        End If

    End Sub
End Class
