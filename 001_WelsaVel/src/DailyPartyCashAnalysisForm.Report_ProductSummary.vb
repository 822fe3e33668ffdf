' Builds a per-party product summary for a date range and sends it to a preview, the printer, an
' export or an e-mail. Report_ProductSummary first loads the chosen ledger parties. For each party
' it runs a grouped query on the dis table, filtered by the form's report type, series, MR, area,
' route and item choices. It applies a sign to each row by flag, rolls the rows up per item in
' memory, and appends them to the shared repDt table, where a tp tag marks each row's kind. The
' shared paging fields are set last, before output starts, and report_ProductSummaryPrint is
' attached as the PrintPage handler.
Imports System.Data.Sql
Imports System.Data.OleDb
Imports GartaNia
Imports System.ComponentModel.Design
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Diagnostics.Eventing.Reader
Imports System.Data
Imports System.Runtime
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System
Imports QuasaVio

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value goes to ReportExport_ProductSummary, with "email" also calling Email_send afterwards.
    ''' </summary>
    Public Sub Report_ProductSummary(pp As String)

        Dim rep1 As PrintDocument = New PrintDocument
        Dim str12 As String
        str12 = String.Empty

        ' The handler is attached before any output, so both the preview control and rep1.Print
        ' raise report_ProductSummaryPrint for each page.
        AddHandler rep1.PrintPage, AddressOf report_ProductSummaryPrint

        ' The page count near the end divides repDt's row count by this value.
        rowPerPage = 45

        ' Rows are stored as text. qty1 and qty2 are filled only on multi-unit totals. tp
        ' separates "ledger" header rows, "main" item rows, "line" separator rows and "total"
        ' rows.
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

        Dim conn11 As OleDbConnection = New OleDbConnection()
        conn11.ConnectionString = connectionString
        conn11.Open()
        Try

        ' myPartyId is spliced in as a literal list here, and each party's id is also bound
        ' through the m.codep placeholder further down.
        str12 = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim da11 As New OleDbDataAdapter(str12, conn11)
        Dim ds As New DataSet

        da11.Fill(ds, "ledger")

        ' When the party list starts with an empty quoted value, a "SUSPANCEA/C" row with an empty
        ' id is added. The loop then also runs once for sales whose codep is empty.
        If Strings.Left(myPartyId, 2) = "''" Then
            ds.Tables("ledger").Rows.Add()
            ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
            ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("city") = ""
            ds.Tables("ledger").Rows(ds.Tables("ledger").Rows.Count - 1).Item("ID") = ""
        End If

        For Each row1 As DataRow In ds.Tables("ledger").Rows
            If txtItem.Text = "BATCH WISE" Then
                ' The batch-wise form also selects m.batch. It is grouped by batch too, so one
                ' item splits into one row per batch.
                str12 = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,M.pack,m.codep,m.flag,m.code,m.batch from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else
                str12 = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,m.pack,m.codep,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If
            ' The report type picks the set of flg codes, and txtOther = "YES" adds 'L'. For
            ' example, "SALE - S/R" with YES gives (m.flg='G' OR m.flg='R' or m.flg='L'). An
            ' unlisted type adds no flg filter at all.
            If txtReportFor.Text = "SALE" Then
                str12 += " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                str12 += " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                str12 += " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                str12 += " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                str12 += " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                str12 += " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' Matches the first Len(mySeries) characters of the voucher number. For series "AB"
            ' that is substring(m.vcn,1,2)=?, using SQL Server's SUBSTRING when DataFrom is
            ' "server" and Access's MID otherwise.
            If mySeries IsNot Nothing Then
                If mySeries.Length > 0 Then
                    If DataFrom = "server" Then
                        str12 = str12 + " AND substring(m.vcn,1," + Len(mySeries).ToString + ")=? "
                    Else
                        str12 = str12 + " AND mid(m.vcn,1," + Len(mySeries).ToString + ")=? "
                    End If
                End If

            End If

            ' These code lists are pasted in as text, so they add no ? placeholders and do not
            ' affect the parameter order.
            If myMrCodeList IsNot Nothing Then
                If myMrCodeList.Length > 0 Then
                    str12 = str12 + " and m.mr in (" + myMrCodeList + ") "
                End If
            End If
            If myAreaCodeList IsNot Nothing Then
                If myAreaCodeList.Length > 0 Then
                    str12 = str12 + " and m.codep in (" + myAreaCodeList + ") "
                End If
            End If
            If myRoutCodeList IsNot Nothing Then
                If myRoutCodeList.Length > 0 Then
                    str12 = str12 + " and m.codep in (" + myRoutCodeList + ") "
                End If
            End If
            ' The same condition guards the matching AddWithValue below, so placeholders and
            ' values stay paired.
            If myPartyId IsNot Nothing Then
                If myPartyId.Length > 0 Then
                    str12 += " and m.codep=? "

                End If
            End If

            If myItemCodeList IsNot Nothing Then
                If myItemCodeList.Length > 0 Then
                    str12 = str12 + " and m.code in(" + myItemCodeList + ") "
                End If
            End If
            ' m.flag stays in the grouping so each group has a single flag, which lets the sign
            ' rule below apply per group.
            If txtItem.Text = "BATCH WISE" Then
                str12 += " group by m.pack,m.code,m.codep,m.flag,m.batch "
            Else
                str12 += " group by m.pack,m.code,m.codep,m.flag "
            End If
            Dim cmd As New OleDbCommand()
            cmd.Connection = conn11
            cmd.CommandText = str12

            ' OleDb binds ? placeholders by position, not by name. The values must be added in the
            ' order the placeholders appear: date from, date to, then series, then party.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing Then
                If mySeries.Length > 0 Then
                    cmd.Parameters.AddWithValue("@series", mySeries)
                End If
            End If
            If myPartyId IsNot Nothing Then
                If myPartyId.Length > 0 Then
                    cmd.Parameters.AddWithValue("@codep", row1("id").ToString)
                End If
            End If
            Dim da As New OleDbDataAdapter(cmd)

            Dim ds12 As New DataSet
            da.Fill(ds12, "mdis")
            ' DataAdapter.Fill opens a closed connection itself and closes it again, so closing
            ' here does not stop the next party's Fill.
            conn11.Close()
            ' Typed Double columns let the LINQ grouping below sum with Field(Of Double).
            Dim tempDt As New DataTable
            tempDt.Columns.Add("code", GetType(String))
            tempDt.Columns.Add("itemname", GetType(String))
            tempDt.Columns.Add("packing", GetType(String))
            tempDt.Columns.Add("batch", GetType(String))
            tempDt.Columns.Add("unit", GetType(String))

            tempDt.Columns.Add("qty", GetType(Double))
            tempDt.Columns.Add("free", GetType(Double))
            tempDt.Columns.Add("pack", GetType(Double))
            tempDt.Columns.Add("amount", GetType(Double))

            If ds12.Tables("mdis").Rows.Count > 0 Then
                For Each row11 As DataRow In ds12.Tables("mdis").Rows
                    tempDt.Rows.Add()
                    With tempDt.Rows(tempDt.Rows.Count - 1)
                        ' Rows whose flag is "9" keep their sign and all others are negated. For
                        ' example, an amount of 500 with flag "G" is stored as -500, so the two
                        ' kinds net against each other when summed.
                        If row11("flag") <> "9" Then
                            .Item("amount") = row11("amount") * -1
                            .Item("qty") = row11("qty") * -1
                            .Item("free") = row11("free") * -1

                        Else
                            .Item("amount") = row11("amount")
                            .Item("qty") = row11("qty")
                            .Item("free") = row11("free")

                        End If
                        .Item("pack") = row11("pack")

                        ' Looks the item up in itemDt by numeric code. Its "name" goes into the
                        ' code column and its "billname" into itemname. When no match is found all
                        ' four text fields are blank, so unmatched codes merge into one blank
                        ' item.
                        Dim dv1 As New DataView(itemDt, "code=" & row11("code"), "", DataViewRowState.CurrentRows)

                        Dim dtRec As DataTable = New DataTable
                        dtRec = dv1.ToTable
                        If dtRec.Rows.Count > 0 Then

                            .Item("code") = dtRec.Rows(0)("name")
                            .Item("itemname") = dtRec.Rows(0)("billname")
                            .Item("packing") = dtRec.Rows(0)("packing")
                            .Item("unit") = dtRec.Rows(0)("unit")
                        Else
                            .Item("code") = ""
                            .Item("itemname") = ""
                            .Item("packing") = ""
                            .Item("unit") = ""

                        End If

                        If txtItem.Text = "BATCH WISE" Then
                            .Item("batch") = row11("batch")
                        Else
                            .Item("batch") = ""
                        End If
                    End With
                Next

            End If
            ' Errors while summarizing one party are shown and the loop moves on to the next
            ' party.
            Try
                Dim result As Object
                If txtItem.Text = "BATCH WISE" Then
                    ' Merges rows of the same item, pack, packing and unit across the SQL groups,
                    ' which differ by flag. For example, qty 10 with flag "9" and qty 2 with
                    ' another flag give 10 + (-2) = 8.
                    result = From p In tempDt
                             Group p By itemname = p.Field(Of String)("itemname"),
                                        pack = p.Field(Of Double)("pack"),
                                        code = p.Field(Of String)("code"),
                                        packing = p.Field(Of String)("packing"),
                                        unit = p.Field(Of String)("unit"),
                                        batch = p.Field(Of String)("batch")
                             Into g = Group
                             Order By itemname
                             Select itemname, pack, code, packing, unit, batch,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))
                Else
                    result = From p In tempDt
                             Group p By itemname = p.Field(Of String)("itemname"),
                                        pack = p.Field(Of Double)("pack"),
                                        code = p.Field(Of String)("code"),
                                        packing = p.Field(Of String)("packing"),
                                        unit = p.Field(Of String)("unit")
                             Into g = Group
                             Order By itemname
                             Select itemname, pack, code, packing, unit,
                                    amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
                                    qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                    free = g.Sum(Function(p) p.Field(Of Double)("free"))
                End If

                ' The query is counted first so a party header is written only when it has item
                ' lines. result is enumerated again below.
                totRecord = 0
                For Each user In result
                    totRecord += 1
                Next
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    ' The sno value comes from i, which this method never changes, so every row
                    ' written here gets the same serial number.
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = row1("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = row1("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
                End If
                Dim str01 As String = String.Empty
                Dim str02 As String = String.Empty
                Dim str03 As String = String.Empty
                ' Despite its name, rateAmt sums quantities (qty + free) for the party's plain
                ' total. qty1 and qty2 collect whole packs and loose units.
                Dim rateAmt, qty1, qty2, partyAmt As Double
                rateAmt = 0
                qty1 = 0
                qty2 = 0
                partyAmt = 0

                For Each user In result
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1

                    repDt.Rows(repDt.Rows.Count - 1).Item("code") = user.code
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = user.itemname
                    repDt.Rows(repDt.Rows.Count - 1).Item("packing") = user.packing
                    ' In multi-unit mode free goods are added into one number. Otherwise they are
                    ' shown as text, for example "10+2".
                    If Setting.MultiUnitBill = "Y" Then
                        If user.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Val(user.qty) + Val(user.free)
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = user.qty
                        End If
                    Else
                        If user.free <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = user.qty & "+" & user.free
                        Else
                            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = user.qty
                        End If
                    End If

                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = user.pack
                    repDt.Rows(repDt.Rows.Count - 1).Item("unit") = user.unit
                    If txtItem.Text = "BATCH WISE" Then
                        repDt.Rows(repDt.Rows.Count - 1).Item("batch") = user.batch
                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                    End If
                    ' Setting.Deci sets the number of decimals. For example, 2 gives the format
                    ' "0.00", so 1234.5 shows as 1234.50.
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(user.amount, "0." & New String("0"c, Setting.Deci))
                    ' totCash is set back to 0 once all parties are processed.
                    totCash += user.amount

                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"

                    rateAmt = rateAmt + user.qty + user.free
                    ' tq is not reset in this method, so it keeps adding across parties and across
                    ' calls.
                    tq = tq + user.qty + user.free
                    partyAmt += user.amount

                    ' Splits the total into whole packs and leftover units. For example, qty 25
                    ' plus free 5 with pack 12 is 30, giving Int(30/12) = 2 packs and 30 - 24 = 6
                    ' loose.
                    If Setting.MultiUnitBill = "Y" Then
                        qty1 += Int(Val(user.qty + user.free) / user.pack)
                        qty2 = qty2 + Val(user.qty + user.free) - (Int(Val(user.qty + user.free) / user.pack) * user.pack)
                    End If
                Next
                ' A party with items ends with a separator row and a total row.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                    repDt.Rows.Add()

                    If Setting.MultiUnitBill = "Y" Then

                        repDt.Rows(repDt.Rows.Count - 1).Item("qty1") = qty1
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty2") = qty2


                    Else
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(rateAmt, "0")


                    End If

                    ' The party total is rounded to a whole number, unlike the item rows, which
                    ' use Setting.Deci decimals.
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(partyAmt, "0")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Next
        Finally
            ' Runs even if the ledger query fails, so the connection is closed on every path.
            conn11.Close()
        End Try

        ' Rounds the page count up. If totalPage holds a whole number, 100 rows give 100/45 =
        ' 2.22, stored as 2. Since 2 * 45 = 90 is less than 100, it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The totals are cleared so the print pass starts from zero.
        totCash = 0
        totCr = 0

        ' The print handler begins at the first row of the first page.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview's FromForm and
                ' FromFormFocus say where to return.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = rep1

            ElseIf pp = "print" Then
                rep1.Print()
            Else
                ' Any pp other than "view" or "print" produces the export file first, and "email"
                ' then sends it.
                ReportExport_ProductSummary(pp)
                If pp = "email" Then

                    Email_send()
                End If
            End If

        Else
            ' With no rows the form is re-enabled and focus returns to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub


End Class
