' Code-behind for the single-ledger form: it lays the form out when it loads and works out the
' party's opening balance as of the start of the period. `align` sizes the form to the screen that
' opened it, then stacks the bottom panels upward and stretches the frames and grid into the space
' left. `GetOpening` and `GetOpening_LastYear` both run one Dr/Cr running-balance loop over
' vouchers dated before `myFromDate`. They leave the result in the shared
' `Old_Opening`/`Old_Opntype` (and, in reconcile mode, `myRecOpening`/`myRecOpType`) for other
' code to read. The `txtFiltOthers` filter must be set before either is called, because both read
' it to restrict `no5`.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WelsaVel.ledgermodule
Imports WelsaVel.transactionmodule
Imports WelsaVel.ColorMenuModule

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public WithEvents LblReceipt As System.Windows.Forms.Label
    Public WithEvents LblMessage As System.Windows.Forms.Label


    ''' <summary>
    ''' Lays out and colours the form, then builds the chart, and only then shows the period bounds
    ''' in the date boxes as day-month-year.
    ''' </summary>
    Private Sub singleledgerform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call align()
        Call DesignChart()
        txtDateFrom.Text = Format(myFromDate, "dd-MM-yyyy")
        txtDateTo.Text = Format(myToDate, "dd-MM-yyyy")

    End Sub
    Public Sub align()
        ' The ledger-display palette is loaded only when `LoadColor` is False. The shared colours
        ' are then copied into this form's own colour fields, which the rest of the layout uses.
        If LoadColor = False Then Load_Color_From_ColorMenu(ColorMenu.LedgerDisplay)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        ' The height follows whichever screen opened the form. "Ledgers" and
        ' "PendingChallanBillForm" use `mainheight - 1`, "All" copies the matching all-ledger
        ' form, a modify-transaction caller copies `modTranForm(mTFind)`, and anything else uses
        ' `mainheight2 - 1`.
        If meLoadAs = "Ledgers" Or meLoadAs = "PendingChallanBillForm" Then
            Me.Height = mainheight - 1
        ElseIf meLoadAs = "All" Then
            Me.Height = newAllLedgerForm(alIndex).Height
        ElseIf meLoadAs = modifyTransactionform.Name Then
            Me.Height = modTranForm(mTFind).Height
        Else
            Me.Height = mainheight2 - 1
        End If
        Me.Width = mainwidth
        Me.BackColor = colorMybaseBack

        lblCompName.Width = Me.Width / 2
        lblCompName.Left = Me.Width - lblCompName.Width - 15
        ' Each "&" is doubled so the label shows it literally instead of treating it as a mnemonic
        ' marker. The short name is appended in brackets only when it is not empty.
        lblCompName.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")

        lblPeriod.Text = Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")

        panelHeder.Width = mainwidth + 20

        ' The bottom area is built from the bottom up: `PanelCommands` sits at the form's foot,
        ' `panelLeft` sits above it, and `panelButton` sits above that. Each `Top` is read from
        ' the panel below, so this order must be kept or stale positions are used.
        PanelCommands.Left = 0
        PanelCommands.Width = Me.Width
        PanelCommands.Top = Me.Height - PanelCommands.Height + 1
        panelLeft.Width = Me.Width + 10
        panelLeft.Left = -5
        panelLeft.Top = PanelCommands.Top - panelLeft.Height + 5
        DGV_TOTAL.Left = Me.Width - DGV_TOTAL.Width
        PanelReconcile.Left = DGV_TOTAL.Left - PanelReconcile.Width - 10
        Chart1.Left = 0
        ' In reconcile mode `PanelReconcile` sits between the chart and the totals grid and the
        ' chart stops at its left edge. Otherwise the panel is hidden and the chart runs up to
        ' `DGV_TOTAL`.
        If meLoadAsReco Then
            Chart1.Width = PanelReconcile.Left
        Else
            PanelReconcile.Visible = False
            Chart1.Width = DGV_TOTAL.Left
        End If
        Chart1.BackColor = Me.BackColor
        cmbGraphStyle.Left = 5
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5
        ' The graph-style selector is hidden and reset to its first entry every time the layout
        ' runs.
        cmbGraphStyle.Visible = False
        cmbGraphStyle.SelectedIndex = 0
        panelButton.Left = -5
        panelButton.Width = mainwidth + 7
        panelButton.Top = panelLeft.Top - panelButton.Height + 1
        ' Every column frame is stretched from its own top, or from `frmDebit`'s top, down to one
        ' pixel past `panelButton.Top`. This is why `panelButton` must be positioned first.
        frmDebit.Height = panelButton.Top - frmDebit.Top + 1
        frmCredit.Height = panelButton.Top - frmCredit.Top + 1
        frmType.Height = panelButton.Top - frmDebit.Top + 1
        panelGene1.Height = panelButton.Top - panelGene1.Top + 1
        frmREmark.Height = panelButton.Top - frmDebit.Top + 1
        frmDebit.Height = panelButton.Top - frmDebit.Top + 1
        frmCredit.Height = panelButton.Top - frmDebit.Top + 1
        frmBalance.Height = panelButton.Top - frmDebit.Top + 1
        FrmDebitLess.Height = frmDebit.Height
        FrmCreditLess.Height = frmDebit.Height
        ' `DaysPanel` is resized only when an interest rate is set; otherwise it keeps its
        ' designer height.
        If myInterestRate > 0 Then
            DaysPanel.Height = FrmDebitLess.Height
        End If
        ' The remark editor takes two-thirds of the form width and is centred. It and the print,
        ' others and filter panels all start hidden.
        panelRemarkChange.Width = Me.Width - Me.Width / 3
        panelRemarkChange.Left = (Me.Width - panelRemarkChange.Width) / 2
        panelRemarkChange.Top = (Me.Height - panelRemarkChange.Height) / 2
        panelRemarkChange.Visible = False
        lblRemTitle.Left = 0
        lblRemTitle.Top = 0
        lblRemTitle.Width = panelRemarkChange.Width
        txtRemark1.Left = 10
        txtRemark1.Width = panelRemarkChange.Width - 20
        txtRemark2.Left = 10
        txtRemark2.Width = panelRemarkChange.Width - 20
        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
        panelOthers.Left = (Me.Width - panelOthers.Width) / 2
        panelOthers.Top = (Me.Height - panelOthers.Height) / 2
        panelOthers.Visible = False
        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False
        ' `DGV` is sized to a whole number of 28-pixel rows that fit between the header and
        ' `panelButton`, keeping a 20-pixel margin, and is centred in that gap. For example, a gap
        ' of 500 gives Int(480/28) = 17 rows, a height of 476 and a top offset of 12.
        Dim TotWd As Double = panelButton.Top - (panelHeder.Top + panelHeder.Height)
        Dim N As Integer = Int((TotWd - 20) / 28)
        DGV.Height = N * 28
        DGV.Top = panelHeder.Top + panelHeder.Height + (TotWd - DGV.Height) / 2
        Call SharedFunctions.FormatDataGridView(DGV_TOTAL, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseTextFore, Me.BackColor, Color.Black, 0)
        ' Alternate total rows are drawn 10 units darker per channel than the form back colour.
        ' `RGB` packs the colour in OLE order, which is why `FromOle` is used to convert it.
        DGV_TOTAL.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_TOTAL.Columns("colTotHed").DefaultCellStyle.SelectionForeColor = Color.Black
        ' The caption column is fixed at 100 pixels and the value column takes the grid width
        ' minus 120.
        DGV_TOTAL.Columns("colTotHed").Width = 100
        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_TOTAL.Columns("colTotValue").DefaultCellStyle.ForeColor = Color.Black
        DGV_TOTAL.Columns("colTotValue").Width = DGV_TOTAL.Width - 120
        DGV_TOTAL.RowTemplate.Height = 24

    End Sub
    ''' <summary>
    ''' Works out the opening balance at `myFromDate` by adding the debit and credit totals of
    ''' earlier, non-post-dated vouchers to the ledger's `myOpening`/`myOpType`. In reconcile mode
    ''' it repeats this using only vouchers that have a reconciliation date.
    ''' </summary>
    Public Sub GetOpening()
        Dim newCon As OleDbConnection = New OleDbConnection()
        newCon.ConnectionString = CompanyModule.connectionString
        newCon.Open()
        Dim newComm As OleDbCommand = New OleDbCommand()
        newComm.Connection = newCon
        ' OleDb binds `?` placeholders by position, not by name. The two parameters added below
        ' must therefore stay in the order party code, then from-date, whatever names they carry.
        newComm.CommandText = "select sum(v.Debit)as debit,sum(v.Credit)as credit from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) AND (v.pdc is null or v.pdc<>'Y') "

        ' "NO" excludes vouchers flagged in `no5`, "ONLY" keeps just those, and any other text
        ' applies no filter. The same rule is repeated in each query in this class.
        If txtFiltOthers.Text = "NO" Then
            newComm.CommandText += " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            newComm.CommandText += " and v.no5=1 "
        End If

        ' Because the query filters on a single `pcode` and groups by it, it returns at most one
        ' totals row.
        newComm.CommandText += " group by v.pcode "


        newComm.Parameters.AddWithValue("@pcode", MyPartyCode)
        newComm.Parameters.AddWithValue("@fd", myFromDate)

        Dim newAdapter As OleDbDataAdapter = New OleDbDataAdapter(newComm)
        Dim newDataSet As DataSet
        newDataSet = New DataSet()
        newAdapter.Fill(newDataSet, "vouchers_table")
        newCon.Close()
        i = 1
        Old_Opening = myOpening
        Old_Opntype = myOpType
        ' Running balance: the amount is added to its side and the other side is subtracted, and a
        ' negative result flips Dr/Cr. For example, 1000 Dr plus debit 300 and credit 1500 gives
        ' -200, so the type becomes Cr and the opening is stored as 200.
        For Each Row As DataRow In newDataSet.Tables("vouchers_table").Rows
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(Row("debit").ToString) - Val(Row("credit").ToString)


                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If

            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(Row("credit").ToString) - Val(Row("debit").ToString)


                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else
                If Old_Opntype = "Dr" Then
                    BAL = Math.Abs(BAL) + Val(Row("debit").ToString) - Val(Row("credit").ToString)

                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else

                    BAL = Math.Abs(BAL) + Val(Row("credit").ToString) - Val(Row("debit").ToString)


                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If
            i = i + 1
        Next
        ' With no matching vouchers the loop never runs, and `Old_Opening` keeps the ledger's own
        ' opening unchanged.
        If newDataSet.Tables("vouchers_table").Rows.Count > 0 Then Old_Opening = Math.Abs(BAL)

        ' The reconciled opening is built the same way, except that the `rdate is not null`
        ' condition keeps only vouchers that have been reconciled. It reuses the connection closed
        ' above, reopening and closing it around the fill.
        If meLoadAsReco Then
            newComm = New OleDbCommand()
            newComm.Connection = newCon
            newComm.CommandText = "select sum(v.Debit)as debit,sum(v.Credit)as credit from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) AND (v.pdc is null or v.pdc<>'Y') and v.rdate is not null"

            If txtFiltOthers.Text = "NO" Then
                newComm.CommandText += " and v.no5=0 "
            ElseIf txtFiltOthers.Text = "ONLY" Then
                newComm.CommandText += " and v.no5=1 "
            End If

            newComm.CommandText += " group by v.pcode "

            newComm.Parameters.AddWithValue("@pcode", MyPartyCode)
            newComm.Parameters.AddWithValue("@fd", myFromDate)

            newAdapter = New OleDbDataAdapter(newComm)
            newDataSet = New DataSet()
            newCon.Open()
            newAdapter.Fill(newDataSet, "vouchers_table")
            newCon.Close()
            i = 1
            myRecOpening = myOpening
            myRecOpType = myOpType
            ' `BalOpen` is local, so the reconciled balance never touches the shared `BAL` that
            ' holds the ordinary opening.
            Dim BalOpen As Double = 0
            For Each Row As DataRow In newDataSet.Tables("vouchers_table").Rows
                If myRecOpType = "Dr" And i = 1 Then
                    BalOpen = Val(myRecOpening) + Val(Row("debit").ToString()) - Val(Row("credit").ToString())


                    If BalOpen < 0 Then
                        myRecOpType = "Cr"
                    Else
                        myRecOpType = "Dr"
                    End If

                ElseIf myRecOpType = "Cr" And i = 1 Then
                    BalOpen = Val(myRecOpening) + Val(Row("credit").ToString()) - Val(Row("debit").ToString())


                    If BalOpen < 0 Then
                        myRecOpType = "Dr"
                    Else
                        myRecOpType = "Cr"
                    End If
                Else
                    If myRecOpType = "Dr" Then
                        BalOpen = Math.Abs(BalOpen) + Val(Row("debit").ToString()) - Val(Row("credit").ToString())

                        If BalOpen < 0 Then
                            myRecOpType = "Cr"
                        Else
                            myRecOpType = "Dr"
                        End If
                    Else

                        BalOpen = Math.Abs(BalOpen) + Val(Row("credit").ToString()) - Val(Row("debit").ToString())


                        If BalOpen < 0 Then
                            myRecOpType = "Dr"
                        Else
                            myRecOpType = "Cr"
                        End If
                    End If
                End If

                i = i + 1
            Next
            ' If nothing before the period is reconciled, `myRecOpening` stays equal to the
            ' ledger's opening.
            If newDataSet.Tables("vouchers_table").Rows.Count > 0 Then myRecOpening = Math.Abs(BalOpen)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the opening at `myFromDate` from the ledger's stored opening in `ledgername`,
    ''' walking each earlier voucher one at a time rather than using totals. The caller supplies the
    ''' connection, and this method neither opens nor closes it.
    ''' </summary>
    Public Sub GetOpening_LastYear(ByVal newCon As OleDbConnection)
        Dim newComm As OleDbCommand = New OleDbCommand()
        newComm = New OleDbCommand()
        newComm.Connection = newCon
        newComm.CommandText = "select opening,optype from ledgername where id=? "
        newComm.Parameters.AddWithValue("@id", MyPartyCode)

        Dim newAdapter As OleDbDataAdapter = New OleDbDataAdapter(newComm)
        Dim newDataTable As DataTable = New DataTable()
        ' The ledger row must exist, since its opening and type are read from `Rows(0)` below.
        newAdapter.Fill(newDataTable)


        newComm = New OleDbCommand()
        newComm.Connection = newCon
        newComm.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt from vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) AND (v.pdc is null or v.pdc<>'Y') "

        If txtFiltOthers.Text = "NO" Then
            newComm.CommandText += " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            newComm.CommandText += " and v.no5=1 "
        End If

        ' Vouchers are ordered by date and then by remark, so the running balance accumulates in
        ' date order.
        newComm.CommandText += " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark "

        newComm.Parameters.AddWithValue("@pcode", MyPartyCode)
        newComm.Parameters.AddWithValue("@fd", myFromDate)

        Dim newAdapter1 As OleDbDataAdapter = New OleDbDataAdapter(newComm)
        Dim newDataSet As DataSet
        newDataSet = New DataSet()
        newAdapter1.Fill(newDataSet, "vouchers_table")
        i = 1
        Old_Opening = newDataTable.Rows(0)("opening")
        Old_Opntype = newDataTable.Rows(0)("optype")
        ' From the second voucher on, the carried balance is taken as a magnitude on the current
        ' side. For example, 500 Dr followed by a credit of 800 gives -300, which becomes Cr. A
        ' later debit of 100 then gives 300 - 100 = 200 Cr.
        For Each Row1 As DataRow In newDataSet.Tables("vouchers_table").Rows
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(Row1("debit").ToString) - Val(Row1("credit").ToString)


                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If

            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(Row1("credit").ToString) - Val(Row1("debit").ToString)


                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else
                If Old_Opntype = "Dr" Then
                    BAL = Math.Abs(BAL) + Val(Row1("debit").ToString) - Val(Row1("credit").ToString)

                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else

                    BAL = Math.Abs(BAL) + Val(Row1("credit").ToString) - Val(Row1("debit").ToString)


                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If

            i = i + 1
        Next
        ' Only the magnitude is stored; the side is held in `Old_Opntype`.
        If newDataSet.Tables("vouchers_table").Rows.Count > 0 Then Old_Opening = Math.Abs(BAL)
    End Sub
End Class
