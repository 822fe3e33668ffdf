' Builds a product summary for each party over the report dates, then shows it in print preview,
' prints it or emails it. For each selected party it queries the dis table for summed amounts and
' quantities, names each group from the in-memory item master, and merges the groups with a LINQ
' grouping. It then appends a party heading, the item lines, a separator and a party total to the
' form-level repDt table. The form-level totals tq, tq1 and tq2 grow across all parties. The page
' count and page state are set only after every party is done.
Imports System.Data.OleDb
Imports CaldaTro

Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports WavesWhatsApp
Imports CyvaVio
Imports EnumUtility
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Sub Report_ProductSummary_Old(ByVal pp As String)
        Dim myPrint As New PrintDocument
        Dim strSql As String = String.Empty
        ' The PrintPage handler is attached first. The rowPerPage value set next is also the
        ' divisor for the page count at the end.
        AddHandler myPrint.PrintPage, AddressOf report_ProductSummaryPrint
        rowPerPage = 45

        ' Each repDt row carries a tp tag: "ledger" for a party heading, "main" for an item line,
        ' "line" for a separator and "total" for the party total. The columns are untyped, so they
        ' hold whatever text or values are assigned below.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("qty1")
        repDt.Columns.Add("qty2")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")
        Dim cn As New OleDbConnection
        Dim partyNo As Integer = 0

        cn.ConnectionString = ConnectionString
        cn.Open()
        ' By default the summed amount adds four columns of dis. When ReportAmountBeforeAfterTax
        ' is "B", only the first of them is summed.
        Dim disamount As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then
            disamount = "m.ammmount"
        End If
        ' myPartyId goes into the IN list as given, so it must already be a comma-separated list
        ' in SQL form. Parties come back sorted by name.
        strSql = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim ledAd As New OleDbDataAdapter(strSql, cn)
        Dim led_ds As New DataSet
        ledAd.Fill(led_ds, "ledger")
        ' When the list begins with two single quotes, an extra ledger row with an empty id is
        ' added. Dis rows whose party code is empty then get their own block under the name set
        ' here.
        If Strings.Left(myPartyId, 2) = "''" Then
            led_ds.Tables("ledger").Rows.Add()
            led_ds.Tables("ledger").Rows(led_ds.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
            led_ds.Tables("ledger").Rows(led_ds.Tables("ledger").Rows.Count - 1)("city") = ""

            led_ds.Tables("ledger").Rows(led_ds.Tables("ledger").Rows.Count - 1)("ID") = ""
        End If


        ' One query runs per party, with that party's id bound to the m.codep placeholder added
        ' below.
        For Each ledRow As DataRow In led_ds.Tables("ledger").Rows


            ' Batch-wise adds the batch column. Optical company types add four more columns, which
            ' are later joined into the batch text.
            If txtItem.Text = "BATCH WISE" Then
                strSql = "select sum(" & disamount & ") as amount,sum(qty) as qty,sum(free) as free,M.pack,m.codep,m.flag,m.code,m.batch" & IIf((InStr(comptype, "OPTICAL")) > 0, ",m.sph,m.cyl,m.axis,m.addd", "") & " from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else
                strSql = "select sum(" & disamount & ") as amount,sum(qty) as qty,sum(free) as free,m.pack,m.codep,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If

            ' The report type picks which flg letters are included, and txtOther "YES" adds 'L' to
            ' each set. Each branch closes the parenthesis it opens. A report type not listed here
            ' adds no flg filter at all.
            If txtReportFor.Text = "SALE" Then
                strSql = strSql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                strSql = strSql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                strSql = strSql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                strSql = strSql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                strSql = strSql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strSql = strSql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
            ' Only bills whose vcn starts with mySeries match; a series "AB" compares the first 2
            ' characters. The server data source uses substring and the other one uses mid.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    strSql = strSql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else

                    strSql = strSql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If

            End If
            ' These lists are inserted into IN clauses as they are. The area list and the route
            ' list both restrict m.codep.
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                strSql = strSql & " and m.mr in (" & myMrCodeList & ") "
            End If
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                strSql = strSql & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                strSql = strSql & " and m.codep in (" & myRoutCodeList & ") "
            End If

            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                strSql = strSql & " and m.codep=? "
            End If

            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                strSql = strSql & " and m.code in(" & myItemCodeList & ") "
            End If

            ' The group by must cover every column of the select that is not summed. Batch-wise
            ' also groups by batch and the four optical columns.
            If txtItem.Text = "BATCH WISE" Then
                strSql = strSql & " group by m.pack,m.code,m.codep,m.flag,m.batch,m.sph,m.cyl,m.axis,m.addd "
            Else
                strSql = strSql & " group by m.pack,m.code,m.codep,m.flag "
            End If


            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = strSql
            ' OleDb parameters are positional, so they are added in the order of the ? marks: date
            ' from, date to, then series and party only when those clauses were added above.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@series", mySeries)
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                cmd.Parameters.AddWithValue("@codep", ledRow("id").ToString())
            End If
            Dim da As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet

            ' Fill opens the connection when it is closed and returns it to the closed state
            ' afterwards. Closing it here still lets the next party's query run.
            da.Fill(ds, "mdis")
            cn.Close()
            ' itemDt holds one row per dis group, with typed numeric columns so that the grouping
            ' below can read them with Field(Of Double).
            Dim itemDt As DataTable
            itemDt = New DataTable
            itemDt.Columns.Add("code", GetType(String))
            itemDt.Columns.Add("itemname", GetType(String))
            itemDt.Columns.Add("packing", GetType(String))
            itemDt.Columns.Add("batch", GetType(String))
            itemDt.Columns.Add("unit", GetType(String))
            itemDt.Columns.Add("qty", GetType(Double))
            itemDt.Columns.Add("free", GetType(Double))
            itemDt.Columns.Add("pack", GetType(Double))
            itemDt.Columns.Add("amount", GetType(Double))
            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each misrow As DataRow In ds.Tables("mdis").Rows
                    itemDt.Rows.Add()
                    Dim newRow As DataRow = itemDt.Rows(itemDt.Rows.Count - 1)
                    ' Groups whose flag is "9" keep their sums, and every other flag is negated.
                    ' An amount of 500 with any other flag becomes -500.
                    If misrow("flag") <> "9" Then
                        newRow("amount") = misrow("amount") * (-1)
                        newRow("qty") = misrow("qty") * (-1)
                        newRow("free") = misrow("free") * (-1)
                    Else
                        newRow("amount") = misrow("amount")
                        newRow("qty") = misrow("qty")
                        newRow("free") = misrow("free")
                    End If


                    newRow("pack") = misrow("pack")

                    ' The item master is filtered by the unquoted code, and the first match
                    ' supplies the displayed code (from its name column), bill name, packing and
                    ' unit. With no match these stay empty strings, so such rows still group
                    ' together below.
                    Dim view As New DataView(item_module.itemDt, "code=" & misrow("code"), "", DataViewRowState.CurrentRows)
                    Dim columnView As DataTable = New DataTable()
                    columnView = view.ToTable()
                    If columnView.Rows.Count > 0 Then
                        newRow("code") = columnView.Rows(0)("name")
                        newRow("itemname") = columnView.Rows(0)("billname")
                        newRow("packing") = columnView.Rows(0)("packing")
                        newRow("unit") = columnView.Rows(0)("unit")
                    Else
                        newRow("code") = ""
                        newRow("itemname") = ""
                        newRow("packing") = ""
                        newRow("unit") = ""

                    End If

                    If txtItem.Text = "BATCH WISE" Then

                        ' For optical companies the batch text joins batch, sph, cyl, axis and
                        ' addd with " / ", so lenses with different powers stay on separate lines.
                        If (InStr(comptype, "OPTICAL")) > 0 Then
                            newRow("batch") = misrow("batch") & " / " & misrow("sph") & " / " & misrow("cyl") & " / " & misrow("axis") & " / " & misrow("addd")
                        Else
                            newRow("batch") = misrow("batch")


                        End If


                    Else
                        newRow("batch") = ""

                    End If


                Next
            End If
            Try

                ' sortedDt is typed Object, so itmRow members such as code and qty are bound late,
                ' by name, at run time. The query is lazy and runs again each time it is
                ' enumerated.
                Dim sortedDt As Object

                If txtItem.Text = "BATCH WISE" Then
                    If (InStr(comptype, "OPTICAL")) > 0 Then
                        ' Rows for the same item name, pack, code, packing, unit and batch merge
                        ' into one line with summed amount, qty and free, ordered by item name.
                        ' Rows from different flags or party codes merge too. Both batch-wise
                        ' branches group the same way because the optical fields are already part
                        ' of the batch text.
                        sortedDt = From x In itemDt
                                   Group By itemname = x.Field(Of String)("itemname"),
                                            pack = x.Field(Of Double)("pack"),
                                            code = x.Field(Of String)("code"),
                                            packing = x.Field(Of String)("packing"),
                                            unit = x.Field(Of String)("unit"),
                                            batch = x.Field(Of String)("batch")
                                   Into g = Group
                                   Order By itemname
                                   Select
                                    itemname,
                                    pack,
                                    code,
                                    packing,
                                    unit,
                                    batch,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))
                    Else
                        sortedDt = From x In itemDt
                                   Group By itemname = x.Field(Of String)("itemname"),
                                            pack = x.Field(Of Double)("pack"),
                                            code = x.Field(Of String)("code"),
                                            packing = x.Field(Of String)("packing"),
                                            unit = x.Field(Of String)("unit"),
                                            batch = x.Field(Of String)("batch")
                                   Into g = Group
                                   Order By itemname
                                   Select
                                    itemname,
                                    pack,
                                    code,
                                    packing,
                                    unit,
                                    batch,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))
                    End If


                Else
                    ' Without batch-wise grouping the batch key is dropped, so all batches of an
                    ' item merge into one line. The Select then has no batch member, and batch is
                    ' not read from itmRow in this mode.
                    sortedDt = From x In itemDt
                               Group By itemname = x.Field(Of String)("itemname"),
                                        pack = x.Field(Of Double)("pack"),
                                        code = x.Field(Of String)("code"),
                                        packing = x.Field(Of String)("packing"),
                                        unit = x.Field(Of String)("unit")
                               Into g = Group
                               Order By itemname
                               Select
                                    itemname,
                                    pack,
                                    code,
                                    packing,
                                    unit,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))


                End If
                ' Counting enumerates the query once. A party with no lines gets no heading, no
                ' lines and no total.
                totRecord = 0
                For Each itmRow In sortedDt
                    totRecord += 1
                Next
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    ' partyNo numbers only the parties that appear, so skipped parties leave no
                    ' gaps in the numbering.
                    partyNo += 1
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = partyNo
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = ledRow("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = ledRow("city")

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
                End If
                Dim itmCode As String = String.Empty
                Dim itmName As String = String.Empty
                Dim itmPacking As String = String.Empty
                Dim partyQty, qty1, qty2, partyAmount As Double
                partyQty = 0
                qty1 = 0
                qty2 = 0
                partyAmount = 0
                ' Item numbering restarts at 1 for each party.
                i = 1
                For Each itmRow In sortedDt

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i
                    i = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("code") = itmRow.code
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = itmRow.itemname
                    repDt.Rows(repDt.Rows.Count - 1)("packing") = itmRow.packing
                    ' With multi-unit bills, qty and free are added into one number. Otherwise
                    ' free is shown beside qty, so qty 10 with free 2 shows "10+2".
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        If itmRow.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = Val(itmRow.qty) + Val(itmRow.free)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = itmRow.qty
                        End If

                    Else
                        If itmRow.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = itmRow.qty & "+" & itmRow.free
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = itmRow.qty
                        End If
                    End If


                    repDt.Rows(repDt.Rows.Count - 1)("pack") = itmRow.pack
                    repDt.Rows(repDt.Rows.Count - 1)("unit") = itmRow.unit
                    If txtItem.Text = "BATCH WISE" Then
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = itmRow.batch
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = ""

                    End If
                    ' The format pattern has Setting.Deci zeros after the point. With Deci = 2,
                    ' 1234.5 is written as "1234.50".
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(itmRow.amount, "0." & New String("0", setupmodule.Setting.Deci))
                    totCash = totCash + itmRow.amount
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    ' Party and grand quantities include free goods. tq, tq1 and tq2 are
                    ' form-level and are not reset in this method.
                    partyQty = partyQty + itmRow.qty + itmRow.free
                    tq = tq + itmRow.qty + itmRow.free
                    partyAmount = partyAmount + itmRow.amount
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' The total of qty and free is split into whole packs and loose units. For
                        ' example, 25 with pack 12 adds 2 to qty1 and 25 - 24 = 1 to qty2.
                        qty1 = qty1 + Int(Val(itmRow.qty + itmRow.free) / itmRow.pack)
                        qty2 = qty2 + Val(itmRow.qty + itmRow.free) - (Int(Val(itmRow.qty + itmRow.free) / itmRow.pack) * itmRow.pack)

                        tq1 = tq1 + Int(Val(itmRow.qty + itmRow.free) / itmRow.pack)
                        tq2 = tq2 + Val(itmRow.qty + itmRow.free) - (Int(Val(itmRow.qty + itmRow.free) / itmRow.pack) * itmRow.pack)

                    End If
                Next

                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    repDt.Rows.Add()
                    ' For multi-unit bills the party total row holds whole packs and loose units
                    ' in qty1 and qty2. Otherwise it holds the summed quantity with no decimals.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty1") = qty1
                        repDt.Rows(repDt.Rows.Count - 1)("qty2") = qty2
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(partyQty, "0")

                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(partyAmount, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                End If

            Catch ex As Exception
                ' If building one party fails, the exception text is shown and the loop carries on
                ' with the next party.
                MsgBox(ex.ToString)
            End Try
        Next

        ' For example, 100 rows at 45 per page give 2.22. If totalPage keeps a whole number that
        ' is 2, and since 90 < 100 one page is added, giving 3.
        totalPage = repDt.Rows.Count / rowPerPage

        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Before any output starts, the page state restarts at row 1 of page 1 and the cash and
        ' credit totals are zeroed.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and shows the preview with the document attached. "print"
            ' sends the document straight to the printer, and "email" calls Email_send. Any other
            ' value builds the table and does nothing more.
            If pp = "view" Then
                Me.Enabled = False

                PrintPriviewForm.totalPage = totalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = myPrint
            ElseIf pp = "print" Then

                myPrint.Print()
            ElseIf pp = "email" Then
                Email_send()
            End If

        Else
            ' When there are no rows at all, the form is re-enabled and focus returns to the start
            ' date.
            MsgBox("No record found", MsgBoxStyle.OkOnly)
            Me.Enabled = True
            txtDateFrom.Focus()

        End If

    End Sub

End Class
