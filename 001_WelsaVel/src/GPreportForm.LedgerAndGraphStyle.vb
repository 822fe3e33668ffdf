' Builds two report views on the form's grid and chart from the vouchers table over OLE DB, and
' wires the tab, graph-style and period-panel controls around them. fill_Ledger first rewrites the
' stored monthly debit and credit figures of every ledger under one group code, then reads them
' back with their group name and lists the balances. FillDGV_Daily collects the account codes for
' the mode in meLoadAs and lists one row per voucher date, with a running balance seeded from an
' opening figure. It then plots the same daily rows as two chart series. The ledger button reads
' the selected grid row, whose ordno cell holds a ledger id, and opens a single-ledger view for
' the chosen date range.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

#Region " ledger "
    ''' <summary>
    ''' Lists every ledger whose ordno equals the given group code, with this month's debit, credit
    ''' and balance. The totals go into the ledgername table itself, so the stored debitd and
    ''' creditd columns change as a side effect of showing the report.
    ''' </summary>
    Public Sub fill_Ledger(ByVal ordno As String)
        DGV.Rows.Clear()
        Dim debT As Double
        Dim credT As Double
        Dim bal As Double
        Dim sql As String = String.Empty
        Dim upCode As String = String.Empty
        Dim Ds As DataSet

        Dim ucn As New OleDbConnection
        ucn.ConnectionString = connectionString
        ucn.Open()

        ' The reset must come before the loop, because the loop writes only to ledgers that have
        ' vouchers. Without it, ledgers with no vouchers this month would keep the previous run's
        ' figures.
        sql = "update ledgername set debitd=0,creditd=0  where ordno=?"
        Dim updaCMd As OleDbCommand = New OleDbCommand(sql, ucn)
        updaCMd.Parameters.AddWithValue("?", If(ordno, String.Empty))
        updaCMd.ExecuteNonQuery()

        sql = "select id from Ledgername where ordno=?"
        Dim lcm As New OleDbDataAdapter(sql, ucn)
        lcm.SelectCommand.Parameters.AddWithValue("?", If(ordno, String.Empty))
        Ds = New DataSet
        lcm.Fill(Ds, "led")

        For Each Lrow As DataRow In Ds.Tables("led").Rows
            ' Grouping by pcode gives at most one row per ledger. Only the month number is
            ' compared, so vouchers from any year in that month are summed.
            sql = "select sum(debit) as db,sum(credit) as cr from vouchers where pcode=? AND month(e_date)=" & myMonth & " group by pcode"
            Dim lcm1 As New OleDbDataAdapter(sql, ucn)
            lcm1.SelectCommand.Parameters.AddWithValue("?", Lrow("id").ToString())
            Ds = New DataSet
            lcm1.Fill(Ds, "vch")
            ' No row means the ledger had no vouchers, so it keeps the zeros written above.
            If Ds.Tables("vch").Rows.Count > 0 Then
                sql = "update ledgername set debitd=" & Val(Ds.Tables("vch").Rows(0).Item("db").ToString()) & " ,creditd=" & Val(Ds.Tables("vch").Rows(0).Item("cr").ToString()) & " where id=?"
                Dim updaCMd2 As OleDbCommand = New OleDbCommand(sql, ucn)
                updaCMd2.Parameters.AddWithValue("?", Lrow("id").ToString())
                updaCMd2.ExecuteNonQuery()
            End If
        Next
        ' Both branches find the parent group name with the same correlated lookup. The server
        ' form gets equality from a CASE that yields 0 on a match. The other form uses strcomp
        ' with mode 0, which is a binary, case-sensitive comparison.
        If DataFrom = "server" Then
            sql = "select id,lname,debitd,creditd,ordno ,(select parnam FROM acgroup where (case when acgroup.ordno=ledgername.ordno then 0 else 1 end)=0) AS parnam from ledgername where ordno=?"
        Else
            sql = "select id,lname,debitd,creditd,ordno ,(select parnam FROM acgroup where strcomp(acgroup.ordno,ledgername.ordno,0)=0) AS parnam from ledgername where ordno=?"
        End If
        Dim lcm2 As New OleDbDataAdapter(sql, ucn)
        lcm2.SelectCommand.Parameters.AddWithValue("?", If(ordno, String.Empty))
        Ds = New DataSet
        lcm2.Fill(Ds, "led")
        ' The connection closes here; everything below works only on the in-memory DataSet.
        ucn.Close()
        If Ds.Tables("led").Rows.Count > 0 Then
            For Each Lrow As DataRow In Ds.Tables("led").Rows
                bal = 0
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' The ordno column is filled with the ledger id, not the group code.
                    ' btnLedger_Click reads it back as the party code.
                    .Cells("ordno").Value = Lrow("id")
                    .Cells("name").Value = Lrow("lname")
                    If Not IsDBNull(Lrow("debitd")) Then
                        ' With Setting.Deci = 2 the format string becomes "0.00", so 1234.5 shows
                        ' as "1234.50". A zero amount shows as "- ".
                        .Cells("debit").Value = IIf(Lrow("debitd") > 0, Format(Lrow("debitd"), "0." & New String("0", Setting.Deci)), "- ")
                        debT += Lrow("debitd")
                    Else
                        .Cells("debit").Value = "- "
                    End If
                    If Not IsDBNull(Lrow("creditd")) Then
                        .Cells("credit").Value = IIf(Lrow("creditd") > 0, Format(Lrow("creditd"), "0." & New String("0", Setting.Deci)), "- ")
                        credT += Lrow("creditd")
                    Else
                        .Cells("credit").Value = "- "
                    End If
                    ' Balance is debit minus credit. For example, debit 500 and credit 800 give
                    ' -300, which shows as "300.00 Cr". A zero balance shows as "0.00 Dr".
                    If Not IsDBNull(Lrow("debitd")) AndAlso Not IsDBNull(Lrow("creditd")) Then
                        bal = Lrow("debitd") - Lrow("creditd")
                    ElseIf Not IsDBNull(Lrow("debitd")) Then
                        bal = Lrow("debitd")
                    Else
                        bal = -Lrow("creditd")
                    End If
                    .Cells("balance").Value = Format(Math.Abs(bal), "0." & New String("0", Setting.Deci)) & IIf(bal < 0, " Cr", " Dr")
                    .Cells("grpName").Value = Lrow("parnam")
                End With
            Next
            ' The totals are only rewritten when at least one ledger row came back; otherwise the
            ' labels keep their earlier text.
            lblTotAmount.Text = IIf(debT > 0, (Format(debT, "0." & New String("0", Setting.Deci))), "- ")
            lblTotCOST.Text = IIf(credT > 0, (Format(credT, "0." & New String("0", Setting.Deci))), "- ")
            lblTotGP.Text = ""
        End If
    End Sub
#End Region
#Region " DGV fill "
    ''' <summary>
    ''' myMonth is the month number used to filter voucher dates. myOpe is either "0" or an amount
    ''' followed by a two-letter side, such as "1500.00Dr".
    ''' </summary>
    Public Sub FillDGV_Daily(myMonth As Integer, myOpe As String)
        Dim ds As New DataSet
        Dim debitT As Double
        Dim creditT As Double
        Dim DailyT As Double
        Dim Opening As Double
        Dim s As String, p As String, u As String
        Dim upCode As String
        Dim cn As New OleDbConnection
        Try
            DGV.Rows.Clear()
            upCode = String.Empty
            p = String.Empty
            u = String.Empty

            ' The mode picks which support codes count as accounts for this report, matching on
            ' the first two characters of the group code column.
            If meLoadAs = "sale" Then
                u = "select scode from supportall where mid(sgcode,1,2)='J6'"
            ElseIf meLoadAs = "purchase" Then
                u = "select scode from supportall where mid(sgcode,1,2)='J5'"
            ElseIf meLoadAs = "tax" Then
                u = "select tcode as scode from supportall where mid(tgcode,1,2)='D1'"
            End If

            cn.ConnectionString = connectionString
            cn.Open()
            Dim a As New OleDbDataAdapter(u, cn)
            ds = New DataSet
            a.Fill(ds, "Lcode")

            If ds.Tables("lcode").Rows.Count > 0 Then
                For Each rw As DataRow In ds.Tables("lcode").Rows
                    ' Quotes inside a code are doubled, and each code is wrapped in quotes with a
                    ' trailing comma. For example, codes A1 and B2 become "'A1','B2'," and the
                    ' TrimEnd below leaves "'A1','B2'".
                    p = p & "'" & Replace(rw("scode").ToString(), "'", "''") & "',"
                Next

                ' daily is credit minus debit for each date, so a positive value means the day
                ' ended on the credit side.
                u = "Select sum(debit) as debit,sum(credit) as credit,e_date,sum(credit-debit) as daily from vouchers where pcode in (" & Trim(p).TrimEnd(","c) & ") and month(e_date)=" & myMonth & " group by e_date order by e_date"
                Dim b As New OleDbDataAdapter(u, cn)
                ds = New DataSet
                b.Fill(ds, "daily")
                debitT = 0
                creditT = 0
                DailyT = 0

                If myOpe = "0" Then
                    Opening = 0
                Else
                    ' For "1500.00Dr", Len is 9, so Mid takes the first 7 characters (1500 after
                    ' Val), and s takes the last two ("Dr"). When myOpe is "0", s is never set.
                    Opening = Val(Mid(myOpe, 1, Len(myOpe) - 2))
                    s = Trim(Mid(myOpe, Len(myOpe) - 1, 2))
                End If

                If ds.Tables("daily").Rows.Count > 0 Then

                    ' The opening row appears only for a positive amount. It is added to the debit
                    ' or credit total, matching its side, but not to DailyT.
                    If Opening > 0 Then
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("mth").Value = ""
                            .Cells("month").Value = "Opening"
                            .Cells("debit").Value = IIf(s = "Dr", Format(Opening, "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("credit").Value = IIf(s = "Cr", Format(Opening, "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("monthly").Value = "- "
                            .Cells("balance").Value = Format(Math.Abs(Opening), "0." & New String("0", Setting.Deci)) & " " & s
                            If s = "Dr" Then
                                debitT = debitT + Opening
                            Else
                                creditT = creditT + Opening
                            End If
                        End With
                    End If
                    ' The running balance treats positive values as credit, so a debit opening is
                    ' negated before the days are added.
                    If s = "Dr" Then Opening = -Opening
                    For Each rw As DataRow In ds.Tables("daily").Rows
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("mth").Value = rw("e_date")
                            .Cells("month").Value = Format(rw("e_date"), "dd-MM-yyyy")
                            .Cells("debit").Value = IIf(rw("debit") > 0, Format(rw("debit"), "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("credit").Value = IIf(rw("credit") > 0, Format(rw("credit"), "0." & New String("0", Setting.Deci)), "- ")
                            .Cells("monthly").Value = Format(Math.Abs(rw("daily")), "0." & New String("0", Setting.Deci)) & IIf(rw("daily") > 0, " Cr", " Dr")
                            ' For example, an opening of 1500 Dr starts at -1500. A day with
                            ' credit 200 and debit 0 has daily 200, so the balance becomes -1300
                            ' and shows as "1300.00 Dr".
                            Opening = Opening + rw("daily")
                            .Cells("balance").Value = Format(Math.Abs(Opening), "0." & New String("0", Setting.Deci)) & IIf(Opening > 0, " Cr", " Dr")
                            debitT = debitT + rw("debit")
                            creditT = creditT + rw("credit")
                            DailyT = DailyT + rw("daily")
                        End With
                    Next
                End If
                DGV.Focus()
                lblTotAmount.Text = IIf(debitT > 0, Format(debitT, "0." & New String("0", Setting.Deci)), "- ")
                lblTotCOST.Text = IIf(creditT > 0, Format(creditT, "0." & New String("0", Setting.Deci)), "- ")
                ' This is the net of the listed days only, without the opening amount; a zero net
                ' shows as "Dr".
                lblTotGP.Text = Format(DailyT, "0." & New String("0", Setting.Deci)) & IIf(DailyT > 0, " Cr", " Dr")
                lblDate.Text = "DATE"
                lblGP.Text = "DAILY"
            Else
                ' With no account codes for the mode, the form closes and control returns to the
                ' main form's first button.
                MsgBox(StrConv(meLoadAs, VbStrConv.ProperCase) & " Not found")
                Me.Close()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
            cn.Close()
        Catch ex As Exception
            cn.Close()
            MsgBox(ex.ToString())
        End Try
        ' This block is in its own Try so the chart is still attempted after a grid failure. The
        ' Nothing check covers a DataSet that never received the daily table.
        Try
            Chart1.BackColor = colorMybaseBack
            Chart1.Series.Clear()
            Chart1.ChartAreas(0).BackColor = colorMybaseBack
            If ds.Tables("daily") IsNot Nothing AndAlso ds.Tables("daily").Rows.Count > 0 Then
                Chart1.Series.Add("Debit")
                Chart1.Series.Add("Credit")
                Chart1.Series("Debit").XValueType = ChartValueType.String
                Chart1.Series("Credit").XValueType = ChartValueType.String
                ' The X value is a running sequence number starting at 1, not the voucher date.
                Dim i As Integer = 1
                For Each dRow As DataRow In ds.Tables("daily").Rows
                    If Not IsDBNull(dRow.Item("debit")) Then
                        If (dRow.Item("debit")) > 0 Then
                            Chart1.Series("Debit").Points.AddXY(i, dRow.Item("DEBIT"))
                            Chart1.Series("Debit").Points(i - 1).Label = ""
                        Else
                            Chart1.Series("Debit").Points.AddXY(i, 0)
                            Chart1.Series("Debit").Points(i - 1).Label = ""
                        End If
                    End If
                    If Not IsDBNull(dRow.Item("credit")) Then
                        If (dRow.Item("credit")) > 0 Then
                            Chart1.Series("Credit").Points.AddXY(i, dRow.Item("credit"))
                            Chart1.Series("Credit").Points(i - 1).Label = ""
                        Else
                            Chart1.Series("Credit").Points.AddXY(i, 0)
                            Chart1.Series("Credit").Points(i - 1).Label = ""
                        End If
                    End If
                    ' Each point at i - 1 is the one just added for this row. Red marks the debit
                    ' series and blue the credit series.
                    Chart1.Series("Debit").Points(i - 1).Color = Color.Red
                    Chart1.Series("Credit").Points(i - 1).Color = Color.Blue
                    Chart1.Series("Debit").Points(i - 1).MarkerColor = Color.Red
                    Chart1.Series("Credit").Points(i - 1).MarkerColor = Color.Blue
                    Chart1.Series("Debit").Points(i - 1).LabelBackColor = Color.Red
                    Chart1.Series("Debit").Points(i - 1).LabelForeColor = Color.White
                    Chart1.Series("Credit").Points(i - 1).LabelBackColor = Color.Blue
                    Chart1.Series("Credit").Points(i - 1).LabelForeColor = Color.White
                    i = i + 1
                Next
                Chart1.Series("Debit").IsVisibleInLegend = False
                Chart1.Series("Credit").IsVisibleInLegend = False
                Chart1.Legends.Clear()
                Chart1.Legends.Add("Legend1")
                ' The built-in legend entries are hidden and replaced with custom ones. Their text
                ' depends on the mode, but red always labels the debit series and blue the credit
                ' series.
                If meLoadAs = "sale" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Return")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Sales")
                ElseIf meLoadAs = "purchase" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Purchase")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Purchase Return")
                ElseIf meLoadAs = "tax" Then
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Purchase Tax")
                    Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Sales Tax")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            DGV.Focus()
        End If
    End Sub

    Private Sub cmbGraphStyle_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbGraphStyle.KeyDown
        ' Setting Handled stops the arrow keys from also changing the combo's selection; instead
        ' they return to the first tab.
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            TabControl1.SelectedIndex = 0
            e.Handled = True
        End If
    End Sub

    Private Sub cmbGraphStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.SelectedIndexChanged
        ' Any text other than "2D" turns the 3D view on. Focus goes back to the grid either way.
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This repeats the SelectedIndexChanged logic so that typed text applies as well as a picked
    ''' item.
    ''' </summary>
    Private Sub cmbGraphStyle_TextChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.TextChanged
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the graph tab hides the style selector, which is only shown while the graph tab has
    ''' focus.
    ''' </summary>
    Private Sub tabReg_Enter(sender As Object, e As EventArgs) Handles tabReg.Enter
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub tabGraph_Enter(sender As Object, e As EventArgs) Handles tabGraph.Enter
        cmbGraphStyle.Visible = True
    End Sub
    ''' <summary>
    ''' This handler is shared by three buttons. Escape closes the period panel and its shadow and
    ''' gives control back to the main panel and grid.
    ''' </summary>
    Private Sub btnLedger_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLedger.KeyDown, btnMonthly.KeyDown, btnCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub btnLedger_Click(eventSender As Object, eventArgs As EventArgs) Handles btnLedger.Click
        Try

            singleledgerform.meLoadAs = "SalePurTaxRegister"
            singleledgerform.meCallTo = Me
            singleledgerform.meFocusTo = DGV
            singleledgerform.meDate_Month = "datewise"
            ' Convert.ToDateTime throws on text it cannot parse; the Catch below reports that in a
            ' message box.
            singleledgerform.myFromDate = Convert.ToDateTime(txtDateFromLed.Text)
            singleledgerform.myToDate = Convert.ToDateTime(txtDateToLed.Text)
            ' The ordno cell holds the ledger id that fill_Ledger put there, and grpName holds the
            ' parent group name.
            singleledgerform.MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
            singleledgerform.MyPartyUnder = Trim(DGV.Item("grpName", DGV.CurrentRow.Index).Value)
            singleledgerform.loadVoucherOf_Single_ledger()

            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            ' When the single-ledger view has rows, this form is disabled while it is shown.
            ' Otherwise the user gets a message and the main panel and grid are re-enabled.
            If singleledgerform.DGV.Rows.Count > 0 Then
                Me.Enabled = False
                singleledgerform.Show()
                singleledgerform.DGV.Focus()
            Else
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                panelMain.Enabled = True
                DGV.Enabled = True
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
