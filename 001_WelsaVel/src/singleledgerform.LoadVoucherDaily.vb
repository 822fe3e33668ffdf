' Fills the single-ledger grid with one row per day that has movement, using vouchers summed by
' entry date for the current party and date range. It lays out the header labels and grid columns,
' reads the daily sums through OleDb, adds an opening row and carries a running balance through
' the days. Four totals rows go into DGV_TOTAL and the previously selected day is reselected. The
' running balance is kept as a magnitude in BAL with its Dr or Cr side in Old_Opntype, and both
' are changed as each day is processed.
Imports System.Data.OleDb
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public Sub loadVoucherOf_Single_Daily()
        meAtLedger_Month = "Daily"
        meDate_Month = "daily"
        lblPeriod.Text = Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        ' meLoadCount counts every load of this daily view.
        meLoadCount += 1
        Call Load_Color_From_ColorMenu(ColorMenu.LedgerDisplay)

        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Call FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' The alternating row colour is the form background with each channel lowered by 10, which
        ' makes every other row slightly darker.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV.Columns.Clear()
        DGV.Columns.Add("colPcode1", "Pcode")
        DGV.Columns.Add("colID", "id")
        DGV.Columns.Add("colDate", "Date")
        DGV.Columns.Add("colType", "Type")
        DGV.Columns.Add("colName", "Remark")
        DGV.Columns.Add("colDebit", "Debit")
        DGV.Columns.Add("colCredit", "Credit")
        DGV.Columns.Add("colMonthly", "Monthly")
        DGV.Columns.Add("colbaltype", "")
        DGV.Columns.Add("colVoucher", "")
        DGV.Columns.Add("colVchNo", "")
        DGV.Columns.Add("colbook", "")
        DGV.Columns.Add("colTyp", "")
        DGV.Columns.Add("colRem1", "")
        DGV.Columns.Add("colPname1", "")
        DGV.Columns.Add("colAdd1", "")
        DGV.Columns.Add("colAdd2", "")
        DGV.Columns.Add("colCity", "")
        DGV.Columns.Add("colContact", "")
        DGV.Columns.Add("colPhone", "")
        DGV.Columns.Add("colTin", "")

        ' Like the columns above, these extra columns are added so that rows can hold values by
        ' name; the loop below hides all of them.
        DGV.Columns.Add("canExpanded", "")
        DGV.Columns.Add("ceby", "")     '---created by
        DGV.Columns.Add("cedt", "")     '---created date
        DGV.Columns.Add("cmby", "")     '---last modified by
        DGV.Columns.Add("cmbdt", "")    '---last modified date
        DGV.Columns.Add("LedType", "")

        ' Every column starts hidden, and only the date, debit, credit, monthly and balance
        ' columns are shown again further down.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        Me.Width = mainwidth
        DGV.Width = Me.Width

        lblHedDate.Width = 200
        lblHedType.Width = 0
        lblHedNarration.Width = 210
        lblHedDebit.Width = 210
        lblHedCredit.Width = 210
        lblHedBalance.Width = 217

        lblHedDate.Visible = True
        lblHedType.Visible = False
        lblGene1.Visible = False
        lblHedNarration.Visible = True
        lblHedDebit.Visible = True
        lblHedCredit.Visible = True
        lblHedBalance.Visible = True

        ' The label texts sit one slot to the left of their label names: lblHedNarration carries
        ' "Debit", lblHedDebit carries "Credit" and lblHedCredit carries "Monthly". These labels
        ' line up over the colDebit, colCredit and colMonthly columns that follow the date column.
        lblHedDate.Text = "Month"
        lblHedType.Text = ""
        lblHedNarration.Text = "Debit"
        lblHedNarration.TextAlign = ContentAlignment.MiddleRight
        lblHedDebit.Text = "Credit"
        lblHedCredit.Text = "Monthly"
        lblHedBalance.Text = "Balance"

        Dim xgap As Integer = 0
        ' Spare form width is shared among the four right-hand headers. For example, a form 1200
        ' wide gives (1200-200-210-210-210-217)/4 = 38.25, which is stored in the Integer as 38,
        ' so the widths become 248, 248, 248 and 255.
        xgap = (Me.Width - lblHedDate.Width - lblHedNarration.Width - lblHedDebit.Width - lblHedCredit.Width - lblHedBalance.Width) / 4
        lblHedNarration.Width += xgap
        lblHedDebit.Width += xgap
        lblHedCredit.Width += xgap
        lblHedBalance.Width += xgap

        lblHedDate.Left = 5
        lblHedNarration.Left = lblHedDate.Left + lblHedDate.Width
        ' The balance header is anchored to the right edge, and each label to its left is placed
        ' against it in turn. The date header stays at the left, and the Narration label starts
        ' just after it.
        lblHedBalance.Left = Me.Width - lblHedBalance.Width
        lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
        lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width

        frmType.Visible = False
        frmREmark.Left = lblHedNarration.Left
        frmDebit.Left = lblHedDebit.Left
        frmCredit.Left = lblHedCredit.Left
        frmBalance.Left = lblHedBalance.Left
        panelGene1.Visible = False


        With DGV
            .Columns("colDate").Width = lblHedDate.Width
            .Columns("colDate").Visible = True
            .Columns("colDate").DisplayIndex = 0
            .Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("colDebit").Width = lblHedDebit.Width
            .Columns("colDebit").Visible = True
            .Columns("colDebit").DisplayIndex = 2
            .Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("colCredit").Width = lblHedCredit.Width
            .Columns("colCredit").Visible = True
            .Columns("colCredit").DisplayIndex = 3
            .Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The monthly column takes its width from lblHedCredit, just as the credit column does
            ' above it.
            .Columns("colMonthly").Width = lblHedCredit.Width
            .Columns("colMonthly").Visible = True
            .Columns("colMonthly").DisplayIndex = 4
            .Columns("colMonthly").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("colbaltype").Width = lblHedBalance.Width
            .Columns("colbaltype").Visible = True
            .Columns("colbaltype").DisplayIndex = 5
            .Columns("colbaltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Grid height is the space between the header panel and the button panel, less 15,
            ' rounded down to whole 24-pixel rows. For example, with 485 pixels left, Int(20.2)*24
            ' gives 480.
            Dim tempHeight As Integer = Int(((panelButton.Top - (panelHeder.Top + panelHeder.Height)) - 15) / 24) * 24
            With DGV
                .Left = 5
                ' The leftover pixels, 485-480 = 5 in the example above, are split above and
                ' below, so the grid is centred in the free space.
                .Top = panelHeder.Top + panelHeder.Height + (((panelButton.Top - (panelHeder.Top + panelHeder.Height)) - 15) - tempHeight) / 2

                .Height = tempHeight
                .RowTemplate.Height = 24
            End With
        End With

        BAL = 0.0 : tbal = 0.0
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        ' OleDb binds the ? placeholders by position, so the three parameters must be added in
        ' pcode, from, to order. Vouchers with pdc 'Y' and rows with a nonzero no5 are left out.
        ' monthly is credit minus debit, so a positive value means a net credit for that day.
        cmd.CommandText = "select sum(debit) as debit,sum(credit) as credit,e_date,sum(credit-debit) as monthly from vouchers where pcode=? and e_date>=? and e_date<=?  AND (pdc is null or pdc<>'Y') AND no5=0 group by e_date order by year(e_date),month(e_date),day(e_date)"
        cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
        cmd.Parameters.AddWithValue("@fd", myFromDate)
        cmd.Parameters.AddWithValue("@td", myToDate)
        Dim adapter As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        adapter.Fill(ds, "vouchers")
        con.Close()

        ' Old_Opening, Old_Opntype and myOpType are read only after GetOpening has run.
        ' myOpeningText is built from myOpType before the loop changes Old_Opntype.
        GetOpening()
        myDebit = 0.0
        myCredit = 0.0
        myOpeningText = Format(Val(CStr(Old_Opening)), "0." & New String("0", Setting.Deci)) & " " & Trim(myOpType)
        ' i counts the days with movement. The opening row does not advance it, so the first such
        ' day enters the loop with i = 1.
        i = 1
        ' An opening row is added only for a positive opening amount. Its amount goes in the debit
        ' or credit column according to its side.
        If Old_Opening > 0.0 Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = "opening"
                .Cells("colDate").Value = "Opening"
                .Cells("colType").Value = ""
                .Cells("colDebit").Value = IIf(Old_Opntype = "Dr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-") & " "
                .Cells("colCredit").Value = IIf(Old_Opntype = "Cr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-") & " "
                .Cells("colMonthly").Value = "- "
                .Cells("colbaltype").Value = Format(Old_Opening, "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype) & " "
                .Cells("colID").Value = "opening"
                .Cells("colVoucher").Value = "opening"
                .Cells("colVchNo").Value = ""
                .Cells("colbook").Value = "opening"
                .Cells("LedType").Value = "daily"
                .Cells("canExpanded").Value = "YES"
            End With
        End If

        For Each mRow As DataRow In ds.Tables("vouchers").Rows
            ' Days where both sums are zero are skipped and do not advance i, so the first day
            ' with movement counts as i = 1.
            If mRow.Item("debit") > 0 Or mRow.Item("credit") > 0 Then
                ' On the first moving day the balance starts from the opening amount, and on later
                ' days it starts from Abs(BAL). The side is flipped when the result goes negative.
                ' For example, 100 Dr with debit 30 and credit 200 gives -70, which becomes Cr; a
                ' next day with credit 10 then gives 70+10 = 80 Cr. Any side other than Dr falls
                ' into the Cr-style branches.
                If Old_Opntype = "Dr" And i = 1 Then
                    BAL = Val(CStr(Old_Opening)) + Val(mRow.Item("debit").ToString) - Val(mRow.Item("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                ElseIf Old_Opntype = "Cr" And i = 1 Then
                    BAL = Val(CStr(Old_Opening)) + Val(mRow.Item("credit").ToString) - Val(mRow.Item("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                ElseIf Old_Opntype = "Dr" Then
                    BAL = Math.Abs(BAL) + Val(mRow.Item("debit").ToString) - Val(mRow.Item("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else
                    BAL = Math.Abs(BAL) + Val(mRow.Item("credit").ToString) - Val(mRow.Item("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If

                ' Totals and the closing balance take in every moving day, including days the row
                ' filter below leaves out of the grid.
                myDebit += mRow.Item("DEBIT") : myCredit += mRow.Item("credit")
                myBalance = Math.Abs(BAL) : myBalType = Old_Opntype
                ' And binds tighter than Or. All days are shown when negative is False. When
                ' negative is True, a day is shown only if myPartyOrdno is "C2" and the balance
                ' after that day is Cr.
                If negative = False Or negative = True And myPartyOrdno = "C2" And myBalType = "Cr" Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        ' For daily rows, colPcode1 holds the month number and colID holds the
                        ' year of the entry date.
                        .Cells("colPcode1").Value = Month(mRow.Item("e_date"))
                        .Cells("colDate").Value = Format(Convert.ToDateTime(mRow.Item("e_date")), "dd-MM-yyyy")
                        .Cells("colDebit").Value = IIf(mRow.Item("debit") = 0, "-", Format(mRow.Item("debit"), "0." & New String("0", Setting.Deci))) & Space(1)
                        .Cells("colCredit").Value = IIf(mRow.Item("credit") = 0, "-", Format(mRow.Item("credit"), "0." & New String("0", Setting.Deci))) & Space(1)
                        ' The daily net is shown as an absolute value marked Cr when positive and
                        ' Dr otherwise, or as "-" when it is zero.
                        .Cells("colMonthly").Value = IIf(mRow.Item("monthly") = 0, "-", Format(Math.Abs(mRow.Item("monthly")), "0." & New String("0", Setting.Deci))) & IIf(mRow.Item("monthly") > 0, " Cr", " Dr") & Space(1)
                        .Cells("colbaltype").Value = Format(Math.Abs(BAL), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype) & " "
                        .Cells("colID").Value = Year(mRow.Item("e_date"))
                        .Cells("LedType").Value = "daily"
                        .Cells("canExpanded").Value = "YES"
                    End With
                End If
                i += 1
            End If
        Next

        ' DGV_TOTAL is rebuilt on each load with four rows in a fixed order: Opening, Debit,
        ' Credit, Balance.
        DGV_TOTAL.Rows.Clear()
        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Opening"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = myOpeningText
        End With

        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Debit"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(myDebit), "0." & New String("0", Setting.Deci)) & Space(5)
        End With

        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Credit"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(myCredit), "0." & New String("0", Setting.Deci)) & Space(5)
        End With

        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Balance"
            .Cells("colTotColon").Value = ":"
            ' myBalance and myBalType are not reset in this method, so when no day has movement
            ' they keep whatever they held before.
            .Cells("colTotValue").Value = Format(Val(myBalance), "0." & New String("0", Setting.Deci)) & Space(1) & Trim(myBalType)
        End With

        If DGV.Rows.Count > 0 Then
            ' A saved row index is restored only when it is at least 1 and inside the grid, and
            ' the grid scrolls so that the row sits four rows below the top. For example, index 10
            ' scrolls to row 6. Any other index selects the first row.
            If MyDayIndex > 0 And MyDayIndex <= DGV.Rows.Count - 1 Then
                DGV.Rows(MyDayIndex).Selected = True
                DGV.CurrentCell = DGV.Rows(MyDayIndex).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(MyDayIndex > 4, MyDayIndex - 4, 0)
            Else
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
            End If
        End If
    End Sub

End Class
