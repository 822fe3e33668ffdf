' Builds the single-ledger summary screen, with one grid row per counter ledger that has vouchers
' against the selected party in the chosen period. The method first lays out the header labels and
' grid columns; their widths and positions depend on the form width, the less-bill setting,
' reconciliation mode and the petrol-pump party type. It then builds and runs one grouped voucher
' query with optional filters and walks the rows in name order to carry a running Dr/Cr balance
' from the opening. Finally it fills the totals grid and, when required, the post-dated cheque
' figures and the reconciliation labels. It reads form-level state set before the call:
' MyPartyCode, the date range, myPartyOrdno, meLoadAs, meLoadAsReco, the filter text boxes and
' Old_Opening/Old_Opntype.
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Web

Partial Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Rebuilds the columns, layout and data on every call, so it can be run again after a filter
    ''' or period change. It leaves myDebit, myCredit, myBalance and myBalType holding the figures
    ''' shown in the totals grid.
    ''' </summary>
    Public Sub loadVoucherOf_Single_Summary()
        LblSummaryCmd.Text = "Ledger"
        ' myDt is reset here. If it is still Nothing at the Fill below, a new table is created
        ' there instead of new rows being appended to an earlier load's rows.
        myDt = Nothing
        Load_LedgerDetails()

        lblPeriod.Text = Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        meLoadCount += 1
        ' The colour set for the ledger display is loaded first and then copied into the form's
        ' own colour fields. The grid formatting below reads those fields.
        Load_Color_From_ColorMenu(ColorMenu.LedgerDisplay)
        LoadColor = True
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", Color.DarkGreen, ColorMybaseSelectedForeDGV, Color.White, 2)
        ' Alternating rows are the form background darkened by 10 on each channel, so background
        ' 240,240,240 gives 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' Columns are recreated from scratch, and every cell write below looks up these names.
        ' Renaming a column here means renaming it in every Cells(...) lookup as well.
        DGV.Columns.Clear()
        DGV.Columns.Add("colPcode1", "Pcode")
        DGV.Columns.Add("colID", "id")
        DGV.Columns.Add("colDate", "Date")
        DGV.Columns.Add("colType", "Type")
        DGV.Columns.Add("colGene1", "Gene1")
        DGV.Columns.Add("colName", "Remark")
        DGV.Columns.Add("colDebitLess", "DebitLess")
        DGV.Columns.Add("colCreditLess", "CreditLess")
        DGV.Columns.Add("colDebit", "Debit")
        DGV.Columns.Add("colCredit", "Credit")
        DGV.Columns.Add("colbaltype", "")
        DGV.Columns.Add("colVoucher", "")
        DGV.Columns.Add("colVchNo", "")
        DGV.Columns.Add("colbook", "")
        DGV.Columns.Add("colTyp", "")
        DGV.Columns.Add("colRem1", "")
        DGV.Columns.Add("colRem2", "")
        DGV.Columns.Add("colBillNo", "")
        DGV.Columns.Add("colPname1", "")
        DGV.Columns.Add("colAdd1", "")
        DGV.Columns.Add("colAdd2", "")
        DGV.Columns.Add("colCity", "")
        DGV.Columns.Add("colContact", "")
        DGV.Columns.Add("colPhone", "")
        DGV.Columns.Add("colTin", "")
        DGV.Columns.Add("newRem", "")
        DGV.Columns.Add("bankRem", "")
        DGV.Columns.Add("eno", "")
        DGV.Columns.Add("expanded", "")
        DGV.Columns.Add("canExpanded", "")
        DGV.Columns.Add("seno", "")
        DGV.Columns.Add("rdate", "")
        DGV.Columns.Add("ceby", "")
        DGV.Columns.Add("cdt", "")
        DGV.Columns.Add("cmby", "")
        DGV.Columns.Add("mdt", "")
        DGV.Columns.Add("unid", "")
        DGV.Columns.Add("LedType", "")
        DGV.Columns.Add("isPDC", "")

        ' Every column starts hidden. Only the ones shown explicitly below become visible, so the
        ' rest carry data the user does not see.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        Me.Width = mainwidth
        DGV.Width = Me.Width

        lblHedDate.Width = 125
        lblHedType.Width = 70 : lblHedNarration.Width = 194


        ' With the less-bill system, four amount columns of 130 share the space (520 in total).
        ' Otherwise two columns of 170 are used (340).
        If Setting.LessBillSystemRequired = "Y" Then
            LblHedDebitLess.Width = 130
            LblHedCreditLess.Width = 130
            lblHedDebit.Width = 130
            lblHedCredit.Width = 130
        Else
            lblHedDebit.Width = 170
            lblHedCredit.Width = 170
        End If
        lblHedBalance.Width = 200 : TxtRecDate.Width = lblHedBalance.Width
        lblHedDate.Visible = True : lblHedType.Visible = True
        ' The Gene1 column is shown only for a petrol-pump company when the party's ordno starts
        ' with "C6". The same test is repeated where the grid column is set up, so both places
        ' must change together.
        If InStr(comptype, "PETROL PUMP") > 0 And Mid(myPartyOrdno & String.Empty, 1, 2) = "C6" Then
            lblGene1.Visible = True
            lblGene1.Text = Setting.PatientNameHed & String.Empty
            lblGene1.Width = 150
        Else
            lblGene1.Visible = False
            lblGene1.Width = 0
            panelGene1.Visible = False
        End If

        lblHedNarration.Visible = True : lblHedDebit.Visible = True : lblHedCredit.Visible = True : lblHedBalance.Visible = True
        lblHedDate.Text = "Date" : lblHedType.Text = "Type" : lblHedNarration.Text = "Narration" : lblHedNarration.TextAlign = ContentAlignment.MiddleLeft
        LblHedDebitLess.Text = "Debit" : LblHedCreditLess.Text = "Credit" : LblHedCreditLess.ForeColor = Color.Red : LblHedDebitLess.ForeColor = Color.Red
        lblHedDebit.Text = "Debit" : lblHedCredit.Text = "Credit"
        ' In reconciliation mode the balance slot shows the reconcile date instead. The grid uses
        ' the rdate column in place of colbaltype further down.
        If meLoadAsReco Then
            lblHedBalance.Text = "Reconcile Date"
        Else
            lblHedBalance.Text = "Balance"
        End If
        ' Date, type, Gene1 and narration are laid out left to right from 5. Balance is pinned to
        ' the right edge, and credit and debit are stacked leftward from it. With a width of 1000
        ' and no less-bill system, balance is at 800, credit at 630 and debit at 460. Narration
        ' then starts at 200 (Gene1 width 0) and is 260 wide.
        lblHedDate.Left = 5 : lblHedType.Left = lblHedDate.Left + lblHedDate.Width : lblGene1.Left = lblHedType.Left + lblHedType.Width
        lblHedNarration.Left = lblGene1.Left + lblGene1.Width : lblHedBalance.Left = Me.Width - lblHedBalance.Width
        lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width : lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
        If Setting.LessBillSystemRequired = "Y" Then
            LblHedCreditLess.Left = lblHedDebit.Left - LblHedCreditLess.Width
            LblHedDebitLess.Left = LblHedCreditLess.Left - LblHedDebitLess.Width
            ' Narration takes whatever is left between its left edge and the first amount column.
            ' Adding or widening a column therefore shrinks narration rather than overlapping it.
            lblHedNarration.Width = LblHedDebitLess.Left - lblHedNarration.Left

            LblHedCreditLess.Visible = True : LblHedDebitLess.Visible = True
            ' The frm* controls are aligned under their header labels by adding the header panel's
            ' Left offset to each label's Left.
            FrmDebitLess.Left = LblHedDebitLess.Left + panelHeder.Left
            FrmCreditLess.Left = LblHedCreditLess.Left + panelHeder.Left
            FrmCreditLess.Visible = True : FrmDebitLess.Visible = True
        Else
            lblHedNarration.Width = lblHedDebit.Left - lblHedNarration.Left
        End If
        frmType.Visible = True
        frmType.Left = lblHedType.Left + panelHeder.Left
        panelGene1.Left = lblGene1.Left + panelHeder.Left
        frmREmark.Left = lblHedNarration.Left + panelHeder.Left
        frmDebit.Left = lblHedDebit.Left + panelHeder.Left
        frmCredit.Left = lblHedCredit.Left + panelHeder.Left
        frmBalance.Left = lblHedBalance.Left + panelHeder.Left

        ' Grid column widths and display order copy the header labels just placed, so the cells
        ' line up under their captions.
        DGV.Columns("colDate").Width = lblHedDate.Width
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("colType").Width = lblHedType.Width - 5
        DGV.Columns("colType").Visible = True
        DGV.Columns("colType").DisplayIndex = 1
        DGV.Columns("colType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        If InStr(comptype, "PETROL PUMP") > 0 And Mid(myPartyOrdno & String.Empty, 1, 2) = "C6" Then
            DGV.Columns("colGene1").Width = lblGene1.Width
            DGV.Columns("colGene1").Visible = True
            DGV.Columns("colGene1").DisplayIndex = 2
            DGV.Columns("colGene1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If
        DGV.Columns("colName").Width = lblHedNarration.Width
        DGV.Columns("colName").Visible = True
        DGV.Columns("colName").DisplayIndex = 3
        DGV.Columns("colName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' SearchCollumn names the column that searches on this screen use, here the ledger-name
        ' column.
        SearchCollumn = "colName"

        If Setting.LessBillSystemRequired = "Y" Then
            DGV.Columns("colDebitLess").Width = LblHedDebitLess.Width
            DGV.Columns("colDebitLess").Visible = True
            DGV.Columns("colDebitLess").DisplayIndex = 4
            DGV.Columns("colDebitLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colDebitLess").DefaultCellStyle.ForeColor = Color.Red

            DGV.Columns("colCreditLess").Width = LblHedCreditLess.Width
            DGV.Columns("colCreditLess").Visible = True
            DGV.Columns("colCreditLess").DisplayIndex = 5
            DGV.Columns("colCreditLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colCreditLess").DefaultCellStyle.ForeColor = Color.Red
        End If
        DGV.Columns("colDebit").Width = lblHedDebit.Width
        DGV.Columns("colDebit").Visible = True
        DGV.Columns("colDebit").DisplayIndex = 6
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colCredit").Width = lblHedCredit.Width
        DGV.Columns("colCredit").Visible = True
        DGV.Columns("colCredit").DisplayIndex = 7
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If meLoadAsReco Then
            DGV.Columns("rdate").Width = lblHedBalance.Width
            DGV.Columns("rdate").Visible = True
            DGV.Columns("rdate").DisplayIndex = 8
            DGV.Columns("rdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Else
            DGV.Columns("colbaltype").Width = lblHedBalance.Width
            DGV.Columns("colbaltype").Visible = True
            DGV.Columns("colbaltype").DisplayIndex = 8
            DGV.Columns("colbaltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        'Section for 'How many row we can show in single screen
        Dim myRowsCanVisible As Integer = Int((panelButton.Top - (panelHeder.Top + panelHeder.Height) - 15) / 28) * 28
        ' Grid height is the free space between header and button panels, minus 15, rounded down
        ' to whole 28-pixel rows. Half the leftover is added to Top to centre it. With header
        ' bottom 90 and button top 605, the space is 500. That gives 17 rows = 476, and Top = 90 +
        ' 12 = 102.
        With DGV
            .Left = 5
            .Top = panelHeder.Top + panelHeder.Height + ((panelButton.Top - (panelHeder.Top + panelHeder.Height) - 15 - myRowsCanVisible) / 2)
            .Height = myRowsCanVisible
            .RowTemplate.Height = 28
        End With


        Dim LastName As String = String.Empty, strType As String = String.Empty
        ' BAL is the running balance carried across the rows and must start at zero for each load.
        BAL = 0 : tbal = 0
        Dim myComm As New OleDbCommand
        Dim myConn As New OleDbConnection
        Dim filtValues As New List(Of Object)
        myConn.ConnectionString = connectionString
        ' The connection is opened before the Try, so the Finally closes it only once opening has
        ' succeeded.
        myConn.Open()
        Try
        myComm = New OleDbCommand
        myComm.Connection = myConn
        ' Sums debit and credit per counter ledger (pcode1) for the party, joining the ledger
        ' name, ordno and city. The first ? is matched on ccode when meLoadAs is "Crm" and on
        ' pcode otherwise. Rows flagged as PDC 'Y' are left out.
        myComm.CommandText = "select sum(v.Debit) as debit,sum(v.Credit)as credit,v.pcode,v.pcode1,l.lname,L.Scode,l.ordno,l.city" &
            " from vouchers as v left join ledgername as l on l.id=v.pcode1 " &
            "WHERE " & IIf(meLoadAs = "Crm", "v.ccode=?", "v.pcode=?") & " AND v.e_Date>=? AND v.e_Date<=? AND (v.pdc is null or v.pdc<>'Y') "
        ' When zero bills are not wanted, vouchers with neither a positive debit nor a positive
        ' credit are dropped before summing.
        If Setting.ZeroBill = "N" Then
            myComm.CommandText = myComm.CommandText & " and (v.debit>0 or v.credit>0) "
        End If
        ' filtPartyCodeList is placed into the IN list as text. It must already be a
        ' comma-separated list in SQL form.
        If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then
            myComm.CommandText = myComm.CommandText & " and v.pcode1 in(" & filtPartyCodeList & ") "
        End If
        If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
            ' Each optional filter that uses a ? pushes its value onto filtValues in the same
            ' order as its placeholder appears in the text. Later binding depends on that order.
            myComm.CommandText = myComm.CommandText & " and l.ordno =? "
            filtValues.Add(filtGroupCodeList)
        End If

        ' Narration matching tests both remark and remark1, so each mode adds two values. A mode
        ' text other than the three listed adds no condition.
        If txtFiltNarr.Text.Trim.Length > 0 Then
            If txtFiltNarrType.Text = "Any Where" Then
                myComm.CommandText = myComm.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                filtValues.Add("%" & txtFiltNarr.Text & "%") : filtValues.Add("%" & txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "In Start" Then
                myComm.CommandText = myComm.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                filtValues.Add(txtFiltNarr.Text & "%") : filtValues.Add(txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "Exact" Then
                myComm.CommandText = myComm.CommandText & " and (v.remark=? or v.remark1=?) "
                filtValues.Add(txtFiltNarr.Text) : filtValues.Add(txtFiltNarr.Text)
            End If
        End If
        ' Val turns blank or non-numeric text into 0, which counts as "no bound". When both bounds
        ' are set, "Both" tests debit+credit within the range. With one bound, "Both" accepts
        ' either side. For example, Amo1=500 with Amo2 empty gives (debit>=500 or credit>=500).
        If Val(txtFiltAmo1.Text) > 0 Then
            If Val(txtFiltAmo2.Text) > 0 Then
                If txtFiltAmountType.Text = "Both" Then
                    myComm.CommandText = myComm.CommandText & " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                ElseIf txtFiltAmountType.Text = "Debit" Then

                    myComm.CommandText = myComm.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    myComm.CommandText = myComm.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                End If
            Else
                If txtFiltAmountType.Text = "Both" Then
                    myComm.CommandText = myComm.CommandText & " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    myComm.CommandText = myComm.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    myComm.CommandText = myComm.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                End If
            End If
        ElseIf Val(txtFiltAmo2.Text) > 0 Then
            If txtFiltAmountType.Text = "Both" Then
                myComm.CommandText = myComm.CommandText & " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
            ElseIf txtFiltAmountType.Text = "Debit" Then
                myComm.CommandText = myComm.CommandText & " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
            ElseIf txtFiltAmountType.Text = "Credit" Then
                myComm.CommandText = myComm.CommandText & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
            End If
        End If

        If txtFiltVchType.Text <> "ALL" Then
            ' Maps the voucher type name to its single-letter book code. JOURNAL, TDS JOURNAL and
            ' INTEREST JOURNAL all map to "J", so this filter cannot tell them apart.
            myComm.CommandText = myComm.CommandText & " and v.book='" & IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", "")))))))))) & "' "
        End If
        If txtFiltVchNo.Text.Trim.Length > 0 Then
            If txtFiltVchNoType.Text = "Any Where" Then
                myComm.CommandText = myComm.CommandText & " and v.vchno like ? "
                filtValues.Add("%" & txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "In Start" Then
                myComm.CommandText = myComm.CommandText & " and v.vchno like ? "
                filtValues.Add(txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "Exact" Then
                myComm.CommandText = myComm.CommandText & " and v.vchno=? "
                filtValues.Add(txtFiltVchNo.Text)
            End If
        End If
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            myComm.CommandText = myComm.CommandText & " and v.gene1=? "
            filtValues.Add(myGene1)
        End If
        ' The Others filter restricts on the no5 flag: "NO" keeps rows with 0, "ONLY" keeps rows
        ' with 1, and any other value leaves it open.
        If txtFiltOthers.Text = "NO" Then
            myComm.CommandText = myComm.CommandText & " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            myComm.CommandText = myComm.CommandText & " and v.no5=1 "
        End If

        Dim isBank As Boolean = myPartyOrdno = "C2" Or myPartyOrdno = "C1" Or myPartyOrdno = "G1"


        ' Every non-summed selected column is in the GROUP BY. The alphabetical order also fixes
        ' the order in which the running balance accumulates.
        myComm.CommandText &= " group by v.pcode,v.pcode1,l.lname,L.Scode,l.ordno,l.city" & " ORDER BY l.lname"


        ' OleDb binds parameters by position, not by name. Party code, from date and to date must
        ' come first, followed by filtValues in the order they were added, matching the ? order in
        ' the text.
        myComm.Parameters.AddWithValue("@pcode", MyPartyCode)
        myComm.Parameters.AddWithValue("@fd", myFromDate)
        myComm.Parameters.AddWithValue("@td", myToDate)
        For Each filtValue As Object In filtValues
            myComm.Parameters.AddWithValue("?", filtValue)
        Next
        Dim myAdapt As New OleDbDataAdapter(myComm)
        If myDt Is Nothing Then myDt = New DataTable
        myAdapt.Fill(myDt)

        ' The opening is fetched only when the last-year filter is "NO". With Others set to "ONLY"
        ' it is forced to 0. For any other last-year value, Old_Opening keeps its current value.
        If txtFiltLastYear.Text = "NO" Then
            If txtFiltOthers.Text = "ONLY" Then Old_Opening = 0 Else GetOpening()
        End If
        myDebit = 0 : myCredit = 0
        myRecDebit = 0 : myRecCredit = 0 : myRecDebitCount = 0 : myRecCreditCount = 0
        ' Captured before the loop because the loop rewrites Old_Opntype as the balance side
        ' changes. With Deci=2 the pattern is "0.00", giving text such as "1500.00 Dr".
        myOpeningText = Format(Val(Old_Opening), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
        ' i is declared outside this method and only marks the first row, which starts from the
        ' opening rather than from BAL.
        i = 1
        For Each dr As DataRow In myDt.Rows
            ' A balance on the Dr side adds debit and subtracts credit, and the Cr side does the
            ' reverse. A negative result flips the side. For opening 100 Dr and a first row of
            ' debit 30, credit 200: BAL = -70, giving 70 Cr. A next row with debit 50 then gives
            ' 70+0-50 = 20 Cr. An opening type that is neither Dr nor Cr falls to the Cr branch
            ' starting from 0.
            If (Old_Opntype = "Dr" And i = 1) Then
                BAL = Val(Old_Opening) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                If BAL < 0 Then Old_Opntype = "Cr" Else Old_Opntype = "Dr"
            ElseIf (Old_Opntype = "Cr" And i = 1) Then
                BAL = Val(Old_Opening) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                If BAL < 0 Then Old_Opntype = "Dr" Else Old_Opntype = "Cr"
            Else
                If Old_Opntype = "Dr" Then
                    BAL = Abs(BAL) + Val(dr("debit").ToString) - Val(dr("credit").ToString)
                    If BAL < 0 Then Old_Opntype = "Cr" Else Old_Opntype = "Dr"
                Else
                    BAL = Abs(BAL) + Val(dr("credit").ToString) - Val(dr("debit").ToString)
                    If BAL < 0 Then Old_Opntype = "Dr" Else Old_Opntype = "Cr"
                End If
            End If

            ' Period totals add the raw summed values of every row, independent of the balance
            ' side.
            myDebit = myDebit + dr("DEBIT") : myCredit = myCredit + dr("credit")

            myBalance = Abs(BAL) : myBalType = Old_Opntype 'Must following
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                ' The counter ledger id is kept in a hidden column. The ledger name is copied to
                ' the visible narration column and to two hidden remark columns.
                .Cells("colPcode1").Value = dr("pcode1")
                .Cells("newRem").Value = dr("lname")
                .Cells("bankRem").Value = dr("lname")
                .Cells("colName").Value = dr("lname")
                ' Zero amounts are shown as "-" rather than a formatted 0.
                .Cells("colDebit").Value = IIf(dr("debit") = 0, "-", Format(dr("debit"), currencyFormat))
                .Cells("colCredit").Value = IIf(dr("credit") = 0, "-", Format(dr("credit"), currencyFormat))
                .Cells("colbaltype").Value = Format(myBalance, currencyFormat) & " " & Trim(myBalType)
            End With
            i = i + 1
        Next

        'Add Blank when no record found
        If DGV.Rows.Count = 0 Then
            ' When nothing matched, a single placeholder row carrying a message keeps the grid
            ' from being empty. The debit, credit and balance totals are zeroed; myBalType is not.
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = "" : .Cells("colDate").Value = "" : .Cells("colType").Value = "" : .Cells("colGene1").Value = "" : .Cells("colName").Value = "No record availabel"
                .Cells("newRem").Value = "" : .Cells("bankRem").Value = ""
                .Cells("colDebitLess").Value = "" : .Cells("colCreditLess").Value = "" : .Cells("colDebit").Value = "" : .Cells("colCredit").Value = "" : .Cells("colbaltype").Value = "" : .Cells("colID").Value = ""
                .Cells("colVoucher").Value = "" : .Cells("colVchNo").Value = "" : .Cells("colbook").Value = ""
                .Cells("LedType").Value = "" : .Cells("isPDC").Value = ""
                .Cells("unid").Value = ""
                myDebit = 0 : myCredit = 0 : myBalance = 0
            End With
        End If


        Finally
            ' Closes the connection whether or not the query or the loop threw.
            myConn.Close()
        End Try

        '############## Total
        DGV_TOTAL.Rows.Clear()
        ' The totals grid always gets four rows in this order: Opening, Debit, Credit, Balance.
        ' Balance is the last row's running balance and side.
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
            .Cells("colTotValue").Value = Format(Val(myBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myBalType)
        End With
        ' Counts grid rows, so the placeholder row makes this show 1 when nothing matched.
        lblCount.Text = DGV.Rows.Count

        myPdc = New DataTable
        ' PDC_AmountOfLedger is expected to return a row with "amount" and "cnt". The PDC and Net
        ' Balance rows appear only when that amount is positive.
        myPdc = PDC_AmountOfLedger(MyPartyCode)
        If myPdc.Rows.Count > 0 Then
            If myPdc.Rows(0)("amount") > 0 Then
                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "PDC  (" & myPdc.Rows(0)("cnt") & ")"
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = Format(Val(myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & "     "
                End With
                Dim stm = String.Empty
                ' A C6 party with a Cr balance, or a D3 party with a Dr balance, has the PDC
                ' amount added on the same side. In other cases the amount is subtracted and the
                ' sign picks the side. For a C6 party at 1000 Dr with PDC 300, the result is 700
                ' Dr. For any other ordno at 200 with PDC 300, the result is 100 Dr.
                If Mid(myPartyOrdno, 1, 2) = "C6" And myBalType = "Cr" Then
                    stm = Format(Val(myBalance + myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & " Cr"
                ElseIf Mid(myPartyOrdno, 1, 2) = "D3" And myBalType = "Dr" Then
                    stm = Format(Val(myBalance + myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & " Dr"
                ElseIf Mid(myPartyOrdno, 1, 2) = "C6" Then
                    stm = Format(Abs(Val(myBalance - myPdc.Rows(0)("amount"))), "0." & New String("0", Setting.Deci)) & " " & IIf(Val(myBalance - myPdc.Rows(0)("amount")) > 0, "Dr", "Cr")
                Else
                    stm = Format(Abs(Val(myBalance - myPdc.Rows(0)("amount"))), "0." & New String("0", Setting.Deci)) & " " & IIf(Val(myBalance - myPdc.Rows(0)("amount")) > 0, "Cr", "Dr")
                End If
                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "Net Balance"
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = stm
                End With
            End If
        End If

        '############ End Total

        'Reconciliaation
        If myPartyOrdno = "C1" Or myPartyOrdno = "G1" Or myPartyOrdno = "C2" Then
            ' Bank-type ledgers (ordno C1, C2 or G1) switch the screen to the bank style.
            myStyle = "bank"
            ChangeStyle()
        End If
        If meLoadAsReco Then
            LblRecOpening.Text = Format(Val(myRecOpening), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecOpType)
            LblRecDebit.Text = Format(Val(myRecDebit), "0." & New String("0", Setting.Deci)) & "   "
            LblRecCredit.Text = Format(Val(myRecCredit), "0." & New String("0", Setting.Deci)) & "   "
            ' The reconciled balance follows the opening's side. Unlike the main balance, the
            ' signed value is printed without Abs. For opening 500 Cr, reconciled debit 800 and
            ' credit 100, the result is 500+100-800 = -200, shown as "-200.00 Dr".
            If myRecOpType = "Dr" Then
                myRecBalance = myRecOpening + myRecDebit - myRecCredit
                If myRecBalance < 0 Then myRecBalType = "Cr" Else myRecBalType = "Dr"
            Else
                myRecBalance = myRecOpening + myRecCredit - myRecDebit
                If myRecBalance > 0 Then myRecBalType = "Cr" Else myRecBalType = "Dr"
            End If

            LblRecBalance.Text = Format(Val(myRecBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecBalType)

            ' The counts of reconciled debit and credit entries are shown next to the reconciled
            ' totals.
            LblRecDebitCount.Text = myRecDebitCount
            LblRecCreditCount.Text = myRecCreditCount
        End If

    End Sub

End Class
