' Recomputes the stock value kept on ledger code 101 under group C5 for the profit and loss view,
' then rebuilds the report. The single method picks a rate column from the valuation choice and
' totals opening and closing stock values from the item or batch table. When the report starts
' after the financial year start, it rolls that opening forward month by month through earlier
' stock movements. It then rolls the result through the report period. Results are written to
' ledgername and glmonth in the database, or only to the shared in-memory tables myDtLedger and
' myDTGlMonth, depending on whether the dates run from the financial year start to the last
' transaction date. The running value qty carries the opening into the period roll-forward, so the
' opening steps must finish before the period query is read.
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Partial Friend Class ProfitLossForm
    Inherits Form

    Public Sub update_StockValue()
        Dim connection As OleDbConnection
        Dim command As OleDbCommand
        Dim adapter As OleDbDataAdapter
        lblTitle.Text = "PROFIT AND LOSS  (From : " & txtDateFrom.Text & "   To : " & txtDateTo.Text & ")"
        ' Read once here, so every full-range test below compares the report's end date against
        ' the same last transaction date.
        Dim lastTransactionDt As Date = myLastTransactionDateAccounts
        Try
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Loading Data"
            ' The queries below run on the UI thread, so both forms are repainted now; otherwise
            ' the wait message would not appear until the work finished.
            Me.Refresh() : pleasewaitform.Refresh()

            ' Maps the valuation choice to a rate column that is spliced into every query below,
            ' for example "C-RATE" gives ratec and "M.R.P." gives mrp. Any text not listed,
            ' including an empty box, falls through to lprate.
            Dim rsalo As String = IIf(Me.txtValueOn.Text = "A-RATE", "ratea", IIf(Me.txtValueOn.Text = "B-RATE", "rateb", IIf(Me.txtValueOn.Text = "C-RATE", "ratec", IIf(Me.txtValueOn.Text = "D-RATE", "rated", IIf(Me.txtValueOn.Text = "E-RATE", "ratee", IIf(Me.txtValueOn.Text = "F-RATE", "ratef", IIf(Me.txtValueOn.Text = "G-RATE", "rateg", IIf(Me.txtValueOn.Text = "H-RATE", "rateh", IIf(Me.txtValueOn.Text = "I-RATE", "ratei", IIf(Me.txtValueOn.Text = "M.R.P.", "mrp", IIf(Me.txtValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))

            command = New OleDbCommand
            connection = New OleDbConnection
            connection.ConnectionString = CompanyModule.connectionString
            connection.Open()

            command = New OleDbCommand
            command.Connection = connection
            Dim DtOpening As New DataTable
            Dim daOpening As New OleDbDataAdapter(command)

            ' In multi-unit mode the sums are grouped by pack as well as misc1, so the loop below
            ' can convert each group by its own pack size.
            If setupmodule.Setting.MultiUnitBill = "Y" Then
                If setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B" Then
                    ' With batch-wise rates, quantities and rates both come from probat, which is
                    ' joined to items only to read pack and misc1.
                    command.CommandText = "select sum(b.O_Y*b." & rsalo & ")as debit,sum(b.b_y*b." & rsalo & ")as credit,sum(b.opening*b." & rsalo & ")as opamo,sum(b.balance*b." & rsalo & ")as balamo,i.pack,i.misc1 from probat as b,items as i where i.code=b.code group by i.pack,i.misc1"
                Else
                    command.CommandText = "select sum(O_Y*" & rsalo & ")as debit,sum(b_y*" & rsalo & ")as credit,sum(opening*" & rsalo & ")as opamo,sum(balance*" & rsalo & ")as balamo,pack,misc1 from items group by pack,misc1"
                End If
                Dim OAop As New OleDbDataAdapter(command)
                DtOpening = New DataTable
                OAop.Fill(DtOpening)
            Else
                ' Without multi-unit, only misc1 is grouped, and the source table follows the same
                ' batch-rate rule used by the later dis queries.
                command.CommandText = "select sum(O_Y*" & rsalo & ")as debit,sum(b_y*" & rsalo & ")as credit,sum(opening*" & rsalo & ")as opamo,sum(balance*" & rsalo & ")as balamo,misc1 from " & IIf(setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B", "probat", "items") & " group by misc1"
                Dim OAop As New OleDbDataAdapter(command)
                DtOpening = New DataTable
                OAop.Fill(DtOpening)
                ' Adds an empty pack column so the loop can read "pack" in either mode. An empty
                ' value gives Val 0, which keeps these rows out of the per-pack branch.
                DtOpening.Columns.Add("pack")
            End If


            Dim qty As Double = 0
            Dim free As Double = 0
            Dim rate As Double = 0
            ' After this loop, qty holds the opening stock value and rate holds the closing
            ' balance value that the last month uses later. Values in each group are scaled by
            ' unit: divided by pack (opamo 1200 with pack 12 adds 100), divided by 100 when
            ' RateOnUnit is "I" and the fourth character of misc1 is "Q" (opamo 500 adds 5), or
            ' taken as they are.
            For Each drOpQty As DataRow In DtOpening.Rows
                ' The leading Val(... & "") check treats a null or empty pack as 0, so only groups
                ' with a real positive pack size are divided.
                If setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.RateOnUnit = "2" And (Val(drOpQty.Item("pack") & "")) > 0 Then
                    qty = qty + (IIf(drOpQty.Item("pack") > 0, Val(drOpQty.Item("opamo") / (drOpQty.Item("pack"))), Val(drOpQty.Item("opamo"))))
                    free = free + (IIf(drOpQty.Item("pack") > 0, Val(drOpQty.Item("credit") / (drOpQty.Item("pack"))), Val(drOpQty.Item("credit")))) + (IIf(drOpQty.Item("pack") > 0, Val(drOpQty.Item("debit") / (drOpQty.Item("pack"))), Val(drOpQty.Item("debit"))))
                    rate = rate + (IIf(drOpQty.Item("pack") > 0, Val(drOpQty.Item("balamo") / (drOpQty.Item("pack"))), Val(drOpQty.Item("balamo"))))
                ElseIf setupmodule.Setting.RateOnUnit = "I" And Mid(drOpQty.Item("misc1") & "", 4, 1) = "Q" Then
                    qty = qty + (Val(drOpQty.Item("opamo") / 100))
                    free = free + (Val(drOpQty.Item("credit") / 100)) + (Val(drOpQty.Item("debit") / 100))
                    rate = rate + (Val(drOpQty.Item("balamo") / 100))
                Else
                    qty = qty + (Val(drOpQty.Item("opamo") & ""))
                    free = free + (Val(drOpQty.Item("credit") & "")) + (Val(drOpQty.Item("debit") & ""))
                    rate = rate + (Val(drOpQty.Item("balamo") & ""))
                End If
            Next
            ' Runs only when the report starts after the financial year start and an opening is
            ' asked for. It moves the year-start value in qty forward through every movement dated
            ' before txtDateFrom.
            If Convert.ToDateTime(txtDateFrom.Text) > financialyearfrom And txtOpening.Text = "YES" Then
                command = New OleDbCommand
                command.Connection = connection
                command.CommandText = "select sum(d.qty)as qty,sum(d.free) as free,d.flag,d.pack,i." & rsalo & " as rate,MONTH(D.date)as mnth,year(d.date)as yar from dis as d," & IIf(setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B", "probat", "items") & " as i where i.code=d.code " & IIf(setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B", " and i.batchno=d.batch ", "") & "  "

                ' Rows whose flg is X, V, W or Q, and items marked DELETE or CANCEL, are left out
                ' of the stock movement.
                command.CommandText = command.CommandText & " and d.date<? AND d.flg<>'X' AND d.flg<>'V' and d.flg<>'W' and d.flg<>'Q' and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' "
                ' OleDb binds ? placeholders by position, not by name, so parameters must be added
                ' in the same order as the ?s appear in the text.
                command.Parameters.AddWithValue("@date", Convert.ToDateTime(txtDateFrom.Text))

                command.CommandText = command.CommandText & " group by d.flag,year(d.date),month(d.date),d.pack,i." & rsalo & " order by year(d.date),month(d.date)"
                adapter = New OleDbDataAdapter(command)
                Dim OpDt As New DataTable
                adapter.Fill(OpDt)
                Dim salesdt As New DataTable
                salesdt.Columns.Add("mnth", GetType(String))
                salesdt.Columns.Add("yar", GetType(String))
                salesdt.Columns.Add("flag", GetType(String))
                salesdt.Columns.Add("debit", GetType(Double))
                salesdt.Columns.Add("credit", GetType(Double))
                salesdt.Columns.Add("amount", GetType(Double))

                For Each drOp As DataRow In OpDt.Rows
                    salesdt.Rows.Add()
                    Dim dr As DataRow = salesdt.Rows(salesdt.Rows.Count - 1)
                    ' Months are padded to two digits so the later string ordering is numeric, for
                    ' example "02" sorts before "10". Years are four digits and sort the same way.
                    dr("mnth") = Format(drOp.Item("mnth"), "00")
                    dr("yar") = drOp.Item("yar")
                    ' Flag "5" rows add value on the debit side and flag "9" rows on the credit
                    ' side. Value is (qty + free) times rate, divided first by pack in multi-unit
                    ' rate-on-pack mode: qty 20, free 4, pack 12, rate 50 gives (24 / 12) * 50 =
                    ' 100, otherwise 24 * 50 = 1200. Rows with other flags still add a zero row,
                    ' so their month still appears in the grouping.
                    If drOp.Item("flag") = "5" Then
                        dr("debit") = IIf(setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.RateOnUnit = "2" And drOp.Item("pack") > 0, ((Val(drOp.Item("qty"))) + (Val(drOp.Item("free")))) / drOp.Item("pack") * (Val(drOp.Item("rate"))), ((Val(drOp.Item("qty"))) + (Val(drOp.Item("free")))) * (Val(drOp.Item("rate"))))
                        dr("credit") = 0
                    ElseIf drOp.Item("flag") = "9" Then
                        dr("debit") = 0
                        dr("credit") = IIf(setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.RateOnUnit = "2" And drOp.Item("pack") > 0, ((Val(drOp.Item("qty"))) + (Val(drOp.Item("free")))) / drOp.Item("pack") * (Val(drOp.Item("rate"))), ((Val(drOp.Item("qty"))) + (Val(drOp.Item("free")))) * (Val(drOp.Item("rate"))))
                    Else
                        dr("debit") = 0
                        dr("credit") = 0
                    End If
                    dr("amount") = 0
                    dr("flag") = (drOp.Item("flag"))
                Next
                Dim accamo As Double = 0
                Dim accheck As String
                accheck = IIf(qty < 0, "Cr", "Dr")
                Dim qtyab As Double = Math.Abs(qty)
                Dim countpFrom As Integer = 1
                Dim temmastname As String
                temmastname = String.Empty
                ' Collapses the grouped rows into one debit and credit total per month, ordered by
                ' year and then month, so the balance can be carried forward month by month.
                Dim openingMonths = From p In salesdt.AsEnumerable() Group p By mnth = p.Field(Of String)("mnth"), yar = p.Field(Of String)("yar") Into g = Group Order By yar, mnth Select mnth, yar, debit = g.Sum(Function(row) row.Field(Of Double)("debit")), credit = g.Sum(Function(row) row.Field(Of Double)("credit"))
                For Each rowopen In openingMonths
                    ' The first month starts from the absolute opening value; later months
                    ' continue from accamo. Each step adds the current side's entries and
                    ' subtracts the other side's, and flips the side when the result goes
                    ' negative. This is the same as adding debit minus credit to a signed balance:
                    ' Dr 1000 with debit 200 and credit 1500 gives -300, so the side becomes Cr
                    ' with 300. If no months come back, qty stays as it was.
                    If accheck = "Dr" And countpFrom = 1 Then
                        accamo = Val(qtyab) + Val(rowopen.debit) - Val(rowopen.credit)
                        If accamo < 0 Then
                            accheck = "Cr"
                        Else
                            accheck = "Dr"
                        End If
                    ElseIf accheck = "Cr" And countpFrom = 1 Then
                        accamo = Val(qtyab) + Val(rowopen.credit) - Val(rowopen.debit)
                        If accamo < 0 Then
                            accheck = "Dr"
                        Else
                            accheck = "Cr"
                        End If
                    Else
                        If accheck = "Dr" Then
                            accamo = accamo + Val(rowopen.debit) - Val(rowopen.credit)
                            If accamo < 0 Then
                                accheck = "Cr"
                            Else
                                accheck = "Dr"
                            End If
                        Else
                            accamo = accamo + Val(rowopen.credit) - Val(rowopen.debit)
                            If accamo < 0 Then
                                accheck = "Dr"
                            Else
                                accheck = "Cr"
                            End If
                        End If
                    End If
                    accamo = Math.Abs(accamo)
                    ' From here qty holds the magnitude, negative when the side in accheck is Cr.
                    qty = If(accheck = "Cr", -accamo, accamo)
                    countpFrom = countpFrom + 1
                Next
            End If


            ' Clears the in-memory month rows so that only the rows added by this run are left in
            ' the table.
            myDTGlMonth.Clear()
            If txtOpening.Text = "YES" Then
                ' When the report starts on the financial year start, the block above was skipped,
                ' so qty is still the raw opening value. It is written straight to the database;
                ' otherwise only the cached ledger row is changed. A qty of exactly zero is stored
                ' with optype Cr here.
                If Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom Then
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "update ledgername set opening=?,optype=? where id='101' "
                    command.Parameters.AddWithValue("@ope", qty)
                    command.Parameters.AddWithValue("@opt", IIf(qty > 0, "Dr", "Cr"))
                    command.ExecuteNonQuery()
                Else
                    For Each drLed As DataRow In myDtLedger.Select("id='" & "101" & "'")
                        drLed("opening") = qty
                        drLed("optype") = IIf(qty > 0, "Dr", "Cr")
                    Next
                End If
            End If
            If txtOpening.Text = "YES" Then
                If Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom Then
                    command = New OleDbCommand
                    command.Connection = connection
                    ' Deleting the opening row for code 101 before inserting it leaves one row per
                    ' code and date, so repeated runs do not add duplicates.
                    command.CommandText = "delete from glmonth where code=? and date=?"
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", financialyearfrom)
                    command.ExecuteNonQuery()
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "insert into glmonth(code,[date],debit,credit,rough1,rough) values(?,?,?,?,?,?) "
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", financialyearfrom)
                    ' Here the side is chosen by qty < 0, so a zero opening becomes a Dr row with
                    ' a zero debit. rough1 0 places this row ahead of the month rows when glmonth
                    ' is ordered by rough1.
                    If IIf(qty < 0, "Cr", "Dr") = "Dr" Then
                        command.Parameters.AddWithValue("@debit", Math.Abs(qty))
                        command.Parameters.AddWithValue("@credit", 0)
                    Else
                        command.Parameters.AddWithValue("@debit", 0)
                        command.Parameters.AddWithValue("@credit", Math.Abs(qty))
                    End If
                    command.Parameters.AddWithValue("@rough1", 0)
                    command.Parameters.AddWithValue("@rough", "C5")
                    command.ExecuteNonQuery()
                Else
                    ' For a mid-year start the opening row exists only in memory, dated with the
                    ' text of txtDateFrom.
                    myDTGlMonth.Rows.Add()
                    Dim dr As DataRow = myDTGlMonth.Rows(myDTGlMonth.Rows.Count - 1)
                    dr("code") = "101"
                    dr("date") = txtDateFrom.Text
                    If IIf(qty < 0, "Cr", "Dr") = "Dr" Then
                        dr("debit") = Math.Abs(qty)
                        dr("credit") = 0
                    Else
                        dr("debit") = 0
                        dr("credit") = Math.Abs(qty)
                    End If
                    dr("rough1") = 0
                    dr("rough") = "C5"
                End If
            End If
            command = New OleDbCommand
            command.Connection = connection
            ' This uses the same valuation and exclusions as the earlier query but covers
            ' txtDateFrom to txtDateTo inclusive, and it also returns d.code.
            command.CommandText = "select d.code,sum(d.qty)as qty,sum(d.free) as free,d.flag,d.pack,i." & rsalo & " as rate,MONTH(D.date)as mnth,year(d.date)as yar from dis as d," & IIf(setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B", "probat", "items") & " as i where i.code=d.code " & IIf(setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.RatesFrom = "B", " and i.batchno=d.batch ", "") & "  "

            command.CommandText = command.CommandText & " AND (d.date>=? and d.date<=?) AND d.flg<>'X' AND d.flg<>'V' and d.flg<>'W' and d.flg<>'Q' and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' "
            command.Parameters.AddWithValue("@date1", Convert.ToDateTime(txtDateFrom.Text))
            command.Parameters.AddWithValue("@date2", Convert.ToDateTime(txtDateTo.Text))
            command.CommandText = command.CommandText & " group by d.flag,year(d.date),month(d.date),d.pack,i." & rsalo & " "
            ' Extra grouping keys split the rows more finely: optical power fields for optical
            ' companies, batch otherwise. The monthly grouping below sums these rows again, so the
            ' month totals are the same either way.
            If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                command.CommandText = command.CommandText & " ,d.code,d.sph,d.cyl,d.axis,d.addd "
            Else
                command.CommandText = command.CommandText & " ,d.code,d.batch "
            End If

            command.CommandText = command.CommandText & " order by d.code,year(d.date),month(d.date)"
            adapter = New OleDbDataAdapter(command)
            Dim Dts As New DataTable
            adapter.Fill(Dts)
            Dim sals As New DataTable
            sals.Columns.Add("mnth", GetType(String))
            sals.Columns.Add("yar", GetType(String))
            sals.Columns.Add("flag", GetType(String))
            sals.Columns.Add("debit", GetType(Double))
            sals.Columns.Add("credit", GetType(Double))
            sals.Columns.Add("amount", GetType(Double))

            For Each dr As DataRow In Dts.Rows
                sals.Rows.Add()
                Dim drd As DataRow = sals.Rows(sals.Rows.Count - 1)
                drd("mnth") = Format(dr.Item("mnth"), "00")
                drd("yar") = dr.Item("yar")
                If dr.Item("flag") = "5" Then
                    drd("debit") = IIf(setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.RateOnUnit = "2" And dr.Item("pack") > 0, ((Val(dr.Item("qty"))) + (Val(dr.Item("free")))) / dr.Item("pack") * (Val(dr.Item("rate"))), ((Val(dr.Item("qty"))) + (Val(dr.Item("free")))) * (Val(dr.Item("rate"))))
                    drd("credit") = 0
                ElseIf dr.Item("flag") = "9" Then
                    drd("debit") = 0
                    drd("credit") = IIf(setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.RateOnUnit = "2" And dr.Item("pack") > 0, ((Val(dr.Item("qty"))) + (Val(dr.Item("free")))) / dr.Item("pack") * (Val(dr.Item("rate"))), ((Val(dr.Item("qty"))) + (Val(dr.Item("free")))) * (Val(dr.Item("rate"))))
                Else
                    drd("debit") = 0
                    drd("credit") = 0
                End If
                drd("amount") = 0
                drd("flag") = (dr.Item("flag"))
            Next
            Dim amo As Double = 0
            Dim check As String
            ' The period roll-forward starts from qty as it stands after the opening steps, with
            ' its sign giving the starting side.
            check = IIf(qty < 0, "Cr", "Dr")
            Dim qty1 As Double = Math.Abs(qty)
            Dim countpFrom1 As Integer = 1
            Dim temmastname1 As String
            temmastname1 = String.Empty
            Dim periodMonths = From p In sals.AsEnumerable() Group p By mnth = p.Field(Of String)("mnth"), yar = p.Field(Of String)("yar") Into g = Group Order By yar, mnth Select mnth, yar, debit = g.Sum(Function(row) row.Field(Of Double)("debit")), credit = g.Sum(Function(row) row.Field(Of Double)("credit"))

            ' The balance carries forward through the month totals with the same method as the
            ' opening loop. Each periodMonths.Count evaluation runs the grouping query again.
            For Each rowc In periodMonths
                If check = "Dr" And countpFrom1 = 1 Then
                    amo = Val(qty1) + Val(rowc.debit) - Val(rowc.credit)
                    If amo < 0 Then
                        check = "Cr"
                    Else
                        check = "Dr"
                    End If
                ElseIf check = "Cr" And countpFrom1 = 1 Then
                    amo = Val(qty1) + Val(rowc.credit) - Val(rowc.debit)
                    If amo < 0 Then
                        check = "Dr"
                    Else
                        check = "Cr"
                    End If
                Else
                    If check = "Dr" Then
                        amo = amo + Val(rowc.debit) - Val(rowc.credit)
                        If amo < 0 Then
                            check = "Cr"
                        Else
                            check = "Dr"
                        End If
                    Else
                        amo = amo + Val(rowc.credit) - Val(rowc.debit)
                        If amo < 0 Then
                            check = "Dr"
                        Else
                            check = "Cr"
                        End If
                    End If
                End If
                amo = Math.Abs(amo)
                ' Month rows are written to glmonth only when the dates run from the year start to
                ' the last transaction date, and every month except the last needs txtMonth set to
                ' YES as well. rough1 holds the month's position so the reload by rough1 returns
                ' the months in order.
                If txtMonth.Text = "YES" And countpFrom1 <> periodMonths.Count And Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom And Convert.ToDateTime(txtDateTo.Text) = lastTransactionDt Then
                    ' Each month is stored on day 28, a day that exists in every month, built as a
                    ' day-month-year string from the grouped month and year.
                    Dim optdate As Date = Convert.ToDateTime("28-" & Format(Val(rowc.mnth), "00") & "-" & Format(Val(rowc.yar), "0000"))
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "delete from glmonth where code=? and date=?"
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", optdate)
                    command.ExecuteNonQuery()
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "insert into glmonth(code,[date],debit,credit,rough1,rough) values(?,?,?,?,?,?) "
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", optdate)
                    If check = "Dr" Then
                        command.Parameters.AddWithValue("@debit", Math.Abs(amo))
                        command.Parameters.AddWithValue("@credit", 0)
                    Else
                        command.Parameters.AddWithValue("@debit", 0)
                        command.Parameters.AddWithValue("@credit", Math.Abs(amo))
                    End If
                    command.Parameters.AddWithValue("@rough1", countpFrom1)
                    command.Parameters.AddWithValue("@rough", "C5")
                    command.ExecuteNonQuery()
                ElseIf countpFrom1 = periodMonths.Count And Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom And Convert.ToDateTime(txtDateTo.Text) = lastTransactionDt Then
                    Dim optdate As Date = Convert.ToDateTime("28-" & Format(Val(rowc.mnth), "00") & "-" & Format(Val(rowc.yar), "0000"))
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "delete from glmonth where code=? and date=?"
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", optdate)
                    command.ExecuteNonQuery()
                    command = New OleDbCommand
                    command.Connection = connection
                    command.CommandText = "insert into glmonth(code,[date],debit,credit,rough1,rough) values(?,?,?,?,?,?) "
                    command.Parameters.AddWithValue("@code", "101")
                    command.Parameters.AddWithValue("@date", optdate)
                    If IIf(rate < 0, "Cr", "Dr") = "Dr" Then
                        command.Parameters.AddWithValue("@debit", Math.Abs(rate))
                        command.Parameters.AddWithValue("@credit", 0)
                    Else
                        command.Parameters.AddWithValue("@debit", 0)
                        command.Parameters.AddWithValue("@credit", Math.Abs(rate))
                    End If
                    command.Parameters.AddWithValue("@rough1", countpFrom1)
                    command.Parameters.AddWithValue("@rough", "C5")
                    command.ExecuteNonQuery()

                Else
                    ' Any other month, including every month of a partial range, becomes an
                    ' in-memory row dated txtDateTo. Its rough1 is 100 plus the month's position,
                    ' which keeps these rows apart from the stored ones.
                    myDTGlMonth.Rows.Add()
                    Dim dr As DataRow = myDTGlMonth.Rows(myDTGlMonth.Rows.Count - 1)
                    dr("code") = "101"
                    dr("date") = txtDateTo.Text
                    If check = "Dr" Then
                        dr("debit") = Math.Abs(amo)
                        dr("credit") = 0
                    Else
                        dr("debit") = 0
                        dr("credit") = Math.Abs(amo)
                    End If
                    dr("rough1") = 100 + countpFrom1
                    dr("rough") = "C5"
                End If
                countpFrom1 = countpFrom1 + 1
            Next
            ' The connection is closed before the ledger helpers run and is reopened below only
            ' when fresh data must be reloaded.
            connection.Close()
            ' A full-range run posts ledger 101 through Update_Bill_Ledger. Otherwise only the C5
            ' group and the running balances are recalculated from the in-memory tables.
            If Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom And Convert.ToDateTime(txtDateTo.Text) = lastTransactionDt Then
                Update_Bill_Ledger("101", "")
            Else
                UpdateGroup("C5")
                Call Balance_Upto()
                Call Balance_Upto_Groups()
            End If

            ' After a full-range posting, both cached tables are replaced with what the database
            ' now holds, which discards any in-memory month rows added above.
            If Convert.ToDateTime(txtDateFrom.Text) = financialyearfrom And Convert.ToDateTime(txtDateTo.Text) = lastTransactionDt Then
                connection.Open()
                Dim str As String = String.Empty
                ' The prefix test on ordno uses substring for the server data source and left
                ' otherwise. Both select ledgers whose ordno starts with J or C5.
                If DataFrom = "server" Then
                    str = "select * from ledgername where (substring(ordno,1,1) = 'J' OR substring(ordno,1,2) = 'C5') order by lname "
                Else
                    str = "select * from ledgername where (left(ordno,1) = 'J' OR left(ordno,2) = 'C5') order by lname "
                End If
                Dim Ledger As New OleDbDataAdapter(str, connection)
                myDtLedger = New DataTable
                Ledger.Fill(myDtLedger)

                str = "select * from glmonth order by rough1 "
                Dim OGlmonth As New OleDbDataAdapter(str, connection)
                myDTGlMonth = New DataTable
                OGlmonth.Fill(myDTGlMonth)
                connection.Close()
            End If
            ' The grid is rebuilt from the refreshed tables; arrnoPL and checkloadgroup_profit are
            ' reset before load_accountGroupList reads them.
            Call align_PL()
            Call DGV_profit_Column_Create()
            arrnoPL = 0
            checkloadgroup_profit = "profit"
            Call load_accountGroupList()
            pleasewaitform.Close()
            WaitShadow.Close()
        Catch ex As Exception
            ' On any failure the connection is closed if it was created, the wait forms are
            ' dismissed and the full exception text is shown. Database writes already run are not
            ' undone.
            If connection IsNot Nothing Then connection.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
