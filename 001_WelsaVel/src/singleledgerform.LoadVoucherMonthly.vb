' Builds the month-by-month view of one party's ledger. It sets the monthly mode flags, calls
' Load_LedgerDetails and applies the ledger colours. It then rebuilds the grid so only month,
' debit, credit, monthly net and balance columns show, and sizes the header labels and grid
' columns to the form width. Voucher totals grouped by month are read and written as rows carrying
' a running balance, then the DGV_TOTAL summary is rebuilt and the row at MyMonthIndex is
' reselected. The running balance lives in form-level fields (BAL, Old_Opening, Old_Opntype,
' myDebit, myCredit, myBalance, myBalType, i), which are shared across calls.
Imports System.Data.OleDb
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public Sub loadVoucherOf_Single_Monthly()
        ' The mode strings are set before Load_LedgerDetails runs, so anything it reads from them
        ' already sees the monthly mode.
        meAtLedger_Month = "Month"
        meDate_Month = "monthly"
        Load_LedgerDetails()

        ' The label runs to myLastTransactionDateAccounts, while the query below is bounded by
        ' financialyearto, so the shown period can end before the queried range.
        lblPeriod.Text = Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

        'LoadColor To screen
        meLoadCount += 1
        ' The Color* values copied below are read right after this call loads the LedgerDisplay
        ' colour set.
        Load_Color_From_ColorMenu(ColorMenU.LedgerDisplay)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV


        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternating rows are 10 darker per channel: a back colour of (240,240,240) gives
        ' (230,230,230). RGB packs the three channels into an OLE colour that FromOle turns back
        ' into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Columns are cleared and re-added on every call so the layout does not pile up. The 27
        ' columns include hidden ones that carry per-row data such as colID, canExpanded and
        ' LedType.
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
        DGV.Columns.Add("canExpanded", "")
        DGV.Columns.Add("ceby", "")
        DGV.Columns.Add("cedt", "")
        DGV.Columns.Add("cmby", "")
        DGV.Columns.Add("cmbdt", "")
        DGV.Columns.Add("LedType", "")

        ' Every column starts hidden; only five are made visible further down.
        For j As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(j).Visible = False
        Next

        Dim reduceDGV As Integer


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

        lblHedDate.Text = "Month"
        lblHedType.Text = ""
        ' Captions are shifted one label to the left: lblHedNarration shows Debit, lblHedDebit
        ' shows Credit and lblHedCredit shows Monthly. Those three labels share a width, so the
        ' grid columns sized from them still line up.
        lblHedNarration.Text = "Debit"
        lblHedNarration.TextAlign = ContentAlignment.MiddleRight
        lblHedDebit.Text = "Credit"
        lblHedCredit.Text = "Monthly"
        lblHedBalance.Text = "Balance"


        reduceDGV = 0

        ' Spare width is split evenly over the four labels after the date. With Me.Width 1200:
        ' 1200-200-210-210-210-217 = 153, and 153/4 = 38.25, which CInt makes 38 added to each.
        reduceDGV = CInt((Me.Width - lblHedDate.Width - lblHedNarration.Width - lblHedDebit.Width - lblHedCredit.Width - lblHedBalance.Width) / 4)
        lblHedNarration.Width = lblHedNarration.Width + reduceDGV
        lblHedDebit.Width = lblHedDebit.Width + reduceDGV
        lblHedCredit.Width = lblHedCredit.Width + reduceDGV
        lblHedBalance.Width = lblHedBalance.Width + reduceDGV

        ' Date and the first value label are laid out from the left, while balance, credit and
        ' debit are stacked leftward from the right edge.
        lblHedDate.Left = 5
        lblHedNarration.Left = lblHedDate.Left + lblHedDate.Width
        lblHedBalance.Left = Me.Width - lblHedBalance.Width
        lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
        lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width

        frmType.Visible = False
        frmREmark.Left = lblHedNarration.Left
        frmDebit.Left = lblHedDebit.Left
        frmCredit.Left = lblHedCredit.Left
        frmBalance.Left = lblHedBalance.Left
        panelGene1.Visible = False

        DGV.Columns("colDate").Width = lblHedDate.Width
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("colDebit").Width = lblHedDebit.Width
        DGV.Columns("colDebit").Visible = True
        DGV.Columns("colDebit").DisplayIndex = 2
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colCredit").Width = lblHedCredit.Width
        DGV.Columns("colCredit").Visible = True
        DGV.Columns("colCredit").DisplayIndex = 3
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colMonthly").Width = lblHedCredit.Width
        DGV.Columns("colMonthly").Visible = True
        DGV.Columns("colMonthly").DisplayIndex = 4
        DGV.Columns("colMonthly").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colbaltype").Width = lblHedBalance.Width
        DGV.Columns("colbaltype").Visible = True
        DGV.Columns("colbaltype").DisplayIndex = 5
        DGV.Columns("colbaltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The space between the header and button panels, less 15, is rounded down to whole
        ' 24-pixel rows so no partial row shows. For a gap of 400: 385/24 = 16.04, which Int makes
        ' 16 rows, or 384 pixels.
        Dim AvailableHeight As Integer = Int(((panelButton.Top - (panelHeder.Top + panelHeder.Height)) - 15) / 24) * 24

        With DGV
            .Left = 5
            ' Half of the leftover pixels (385-384 = 1) is added to Top to centre the grid in the
            ' gap.
            .Top = (panelHeder.Top + panelHeder.Height) + (((panelButton.Top - (panelHeder.Top + panelHeder.Height)) - 15) - AvailableHeight) / 2
            .Height = AvailableHeight
            .RowTemplate.Height = 24
        End With

        ' These are form-level fields, so they are reset before a new running balance is built.
        BAL = 0
        tbal = 0
        Dim CON As New OleDbConnection
        CON.ConnectionString = connectionString
        CON.Open()
        Dim CMD As New OleDbCommand
        CMD.Connection = CON
        ' Rows are ordered by year then month so the running balance below accumulates
        ' chronologically. Rows with pdc = 'Y' or a non-zero no5 are excluded, and monthly is
        ' credit minus debit.
        CMD.CommandText = "select sum(debit) as debit,sum(credit) as credit,month(e_date) as mth,year(e_date)as yr,sum(credit-debit) as monthly from vouchers where pcode=? and e_date>=? and e_date<=?  AND (pdc is null or pdc<>'Y') AND no5=0 group by month(e_date),year(e_date) order by year(e_date),month(e_date)"
        ' OleDb binds ? placeholders by position, not by name, so these three parameters must stay
        ' in the order pcode, from-date, to-date. A Nothing party code is sent as an empty string.
        CMD.Parameters.AddWithValue("@pc", If(MyPartyCode, ""))
        CMD.Parameters.AddWithValue("@fd", financialyearfrom)
        CMD.Parameters.AddWithValue("@td", financialyearto)

        Dim DAP As New OleDbDataAdapter(CMD)
        Dim DS As New DataSet
        ' Finally closes the connection even when Fill throws, and the exception still propagates
        ' to the caller.
        Try
            DAP.Fill(DS, "vouchers")
        Finally
            CON.Close()
        End Try

        myDebit = 0
        myCredit = 0

        ' With Setting.Deci = 2, an opening of 1500 Dr becomes "1500.00 Dr".
        myOpeningText = Format(Val(CStr(myOpening)), "0." & New String("0", Setting.Deci)) & " " & Trim(myOpType)

        i = 1
        ' A zero or negative opening gets no grid row; the opening row is marked as not
        ' expandable.
        If myOpening > 0 Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = "opening"
                .Cells("colDate").Value = "Opening"
                .Cells("colType").Value = "Opng"
                .Cells("colDebit").Value = IIf(myOpType = "Dr", Format(myOpening, "0." & New String("0", Setting.Deci)), "-") & " "
                .Cells("colCredit").Value = IIf(myOpType = "Cr", Format(myOpening, "0." & New String("0", Setting.Deci)), "-") & " "
                .Cells("colMonthly").Value = "- "
                .Cells("colbaltype").Value = Format(myOpening, "0." & New String("0", Setting.Deci)) & " " & Trim(myOpType) & " "
                .Cells("colID").Value = "opening"
                .Cells("colVoucher").Value = "opening"
                .Cells("colVchNo").Value = ""
                .Cells("colbook").Value = "opening"
                .Cells("LedType").Value = "monthly"
                .Cells("canExpanded").Value = "NO"
            End With
        End If
        ' The running balance is seeded from the opening amount and side, so the opening fields
        ' themselves stay untouched.
        Old_Opening = myOpening
        Old_Opntype = myOpType

        ' i counts only months with movement, so the i = 1 branches apply to the first month that
        ' has a debit or credit.
        For Each DROW As DataRow In DS.Tables("vouchers").Rows
            ' Months whose debit and credit are both zero are skipped and do not advance i.
            If DROW("debit") > 0 Or DROW("credit") > 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("colPcode1").Value = DROW("mth")
                    .Cells("colDate").Value = Mid(MonthName(DROW("mth")), 1, 3) & "., " & DROW("yr")
                    .Cells("colDebit").Value = IIf(DROW("debit") = 0, "-", Format(DROW("debit"), "0." & New String("0", Setting.Deci))) & " "
                    .Cells("colCredit").Value = IIf(DROW("credit") = 0, "-", Format(DROW("credit"), "0." & New String("0", Setting.Deci))) & " "

                    ' The net is shown unsigned with its side: debit 500 and credit 200 give -300,
                    ' shown as 300.00 Dr.
                    .Cells("colMonthly").Value = IIf(DROW("monthly") = 0, "-", Format(Math.Abs(DROW("monthly")), "0." & New String("0", Setting.Deci))) & IIf(DROW("monthly") > 0, " Cr", " Dr") & " "

                    ' The balance is kept as a magnitude plus a side. Movement on the same side is
                    ' added and the other side subtracted, and a negative result flips the side.
                    ' Opening 1000 Dr with debit 200 and credit 1500 gives 1000+200-1500 = -300,
                    ' so Cr. A next month with credit 100 then gives 300+100 = 400 Cr. If the side
                    ' is neither Dr nor Cr, the Else branch treats it as Cr and starts from BAL
                    ' rather than the opening.
                    If Old_Opntype = "Dr" And i = 1 Then
                        BAL = Val(CStr(Old_Opening)) + Val(DROW("debit").ToString) - Val(DROW("credit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Cr"
                        Else
                            Old_Opntype = "Dr"
                        End If
                    ElseIf Old_Opntype = "Cr" And i = 1 Then
                        BAL = Val(CStr(Old_Opening)) + Val(DROW("credit").ToString) - Val(DROW("debit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Dr"
                        Else
                            Old_Opntype = "Cr"
                        End If
                    ElseIf Old_Opntype = "Dr" Then
                        BAL = Math.Abs(BAL) + Val(DROW("debit").ToString) - Val(DROW("credit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Cr"
                        Else
                            Old_Opntype = "Dr"
                        End If
                    Else
                        BAL = Math.Abs(BAL) + Val(DROW("credit").ToString) - Val(DROW("debit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Dr"
                        Else
                            Old_Opntype = "Cr"
                        End If
                    End If

                    ' Totals accumulate over shown months only; myBalance and myBalType end as the
                    ' last month's balance, which feeds the summary.
                    myDebit = myDebit + DROW("DEBIT")
                    myCredit = myCredit + DROW("credit")
                    myBalance = Math.Abs(BAL)
                    myBalType = Old_Opntype

                    .Cells("colbaltype").Value = Format(Math.Abs(BAL), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype) & " "
                    ' colPcode1 holds the month number and colID the year, which together identify
                    ' the month for a row marked expandable.
                    .Cells("colID").Value = DROW("yr")

                    .Cells("LedType").Value = "monthly"
                    .Cells("canExpanded").Value = "YES"
                End With
                i = i + 1
            End If
        Next

        ' The summary grid is rebuilt with four rows: opening, total debit, total credit and
        ' closing balance.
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
            .Cells("colTotValue").Value = Format(Val(myDebit), "0." & New String("0", Setting.Deci)) & "     "
        End With

        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Credit"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(myCredit), "0." & New String("0", Setting.Deci)) & "     "
        End With

        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Balance"
            .Cells("colTotColon").Value = ":"
            ' If no month had movement, myBalance and myBalType are not reset here and keep their
            ' earlier values.
            .Cells("colTotValue").Value = Format(Val(myBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myBalType)
        End With

        If DGV.Rows.Count > 0 Then
            ' Only an index from 1 up to the last row is restored; anything else selects row 0.
            ' The scroll keeps the selected row four rows below the top, so MyMonthIndex 7 makes
            ' row 3 the first displayed.
            If MyMonthIndex > 0 And MyMonthIndex <= DGV.Rows.Count - 1 Then
                DGV.Rows(MyMonthIndex).Selected = True
                DGV.CurrentCell = DGV.Rows(MyMonthIndex).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(MyMonthIndex > 4, MyMonthIndex - 4, 0)
            Else
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
            End If
            DGV.Focus()
            DGV.Refresh()
        End If

    End Sub

End Class
