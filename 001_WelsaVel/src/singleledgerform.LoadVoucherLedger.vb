' Builds the single-ledger statement for one party over myFromDate to myToDate. It sets the header
' captions, lays out the header labels and filter frames, and rebuilds the hidden-by-default grid
' columns so each visible column sits under its label. It then queries voucher lines, first from
' the previous-year database when txtFiltLastYear is YES and then from the current one. The lines
' are walked in order to fill DGV with an opening row, one main row per line with a running Dr/Cr
' balance, and optional child rows for items, extra charges and contra ledgers. The same filter
' text boxes shape both queries. Form fields such as BAL, Old_Opening, Old_Opntype, myDt, myDebit,
' myCredit, myBalance and myBalType are reset here, updated row by row, and left holding the final
' figures for the totals grid, PDC net balance, reconciliation labels and row reselection at the
' end.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing

Partial Friend Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Every call rebuilds DGV from nothing. MyEntryIndex is the only selection state read back,
    ''' and it is used at the end to reselect a row by position.
    ''' </summary>
    Sub loadVoucherOf_Single_ledger()
        ' Puts the mode field and the two command labels back to their ledger-view values before
        ' anything is loaded.
        meAtLedger_Month = "Ledger"
        LblSummaryCmd.Text = "Summary"
        LblPdcCmd.Text = "PDC"

        ' Cleared so the current-year fill starts a new table, unless the previous-year block
        ' creates and fills one first. In that case both fills share the table and previous-year
        ' rows come first.
        myDt = Nothing

        ' meLoadAs picks which details loader runs. The same flag later switches the voucher match
        ' from v.pcode to v.ccode and turns amounts into points.
        If meLoadAs = "Crm" Then
            Load_LedgerDetails_Crm()
        Else
            Load_LedgerDetails()
        End If

        ' The period label uses four-digit years, while grid dates use two-digit years.
        lblPeriod.Text = Format(myFromDate, "dd-MM-yyyy") + " To " + Format(myToDate, "dd-MM-yyyy")

        meLoadCount += 1
        ' Load_Color_From_ColorMenu fills the global Color* values for the ledger display. They
        ' are copied into this form's colorMybase* fields and then passed to FormatDataGridView.
        Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.LedgerDisplay)
        LoadColor = True
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", Color.DarkGreen, ColorMybaseSelectedForeDGV, Color.Black, 2)
        ' Alternate rows use the base back colour darkened by 10 on each channel. For example, a
        ' back colour of 240,240,220 gives alternate rows of 230,230,210.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' The column names added here are the keys for every Cells(...) lookup further down, so
        ' renaming one means changing each lookup. Clearing the columns also drops any rows left
        ' from the previous load.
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

        ' These columns are never shown. canExpanded is YES only on main voucher rows, and
        ' expanded turns YES once a child row is added under one. seno gives a child row the same
        ' number as its parent. LedType is datewise, item or othledger. ceby, cdt, cmby, mdt and
        ' eno copy the voucher columns of the same names.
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

        ' Every column starts hidden. Only the columns given a matching header label below are
        ' made visible.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        ' Labels are sized and placed first, and the grid columns then copy their widths, so each
        ' visible column lines up with the label above it.
        Me.Width = mainwidth
        DGV.Width = Me.Width
        lblHedDate.Width = 125
        lblHedType.Width = 70

        lblHedNarration.Width = 194
        ' With the less-bill system on, four 130-wide amount labels replace the two 170-wide ones,
        ' giving 520 instead of 340 pixels of amounts.
        If Setting.LessBillSystemRequired = "Y" Then
            LblHedDebitLess.Width = 130
            LblHedCreditLess.Width = 130
            lblHedDebit.Width = 130
            lblHedCredit.Width = 130
        Else
            lblHedDebit.Width = 170
            lblHedCredit.Width = 170
        End If

        lblHedBalance.Width = 200
        ' The reconcile-date box takes the balance label's width because in reconcile mode that
        ' slot holds rdate instead of the balance.
        TxtRecDate.Width = lblHedBalance.Width
        lblHedDate.Visible = True
        lblHedType.Visible = True

        ' The Gene1 label shows only when comptype contains PETROL PUMP and the party's ordno
        ' begins with C6. Appending String.Empty turns a Nothing ordno into an empty string before
        ' Mid. Otherwise the label gets width 0, so the narration label that follows starts right
        ' after Type.
        If InStr(comptype, "PETROL PUMP") > 0 And Mid(myPartyOrdno & String.Empty, 1, 2) = "C6" Then
            lblGene1.Visible = True
            lblGene1.Text = Setting.PatientNameHed & String.Empty
            lblGene1.Width = 150
        Else
            lblGene1.Visible = False
            lblGene1.Width = 0
            panelGene1.Visible = False
        End If
        lblHedNarration.Visible = True
        lblHedDebit.Visible = True
        lblHedCredit.Visible = True
        lblHedBalance.Visible = True

        lblHedDate.Text = "Date"
        lblHedType.Text = "Type"
        lblHedNarration.Text = "Narration"
        lblHedNarration.TextAlign = ContentAlignment.MiddleLeft
        ' Both less labels read Debit and Credit like the main pair and are told apart only by
        ' their red colour.
        LblHedDebitLess.Text = "Debit"
        LblHedCreditLess.Text = "Credit"
        LblHedCreditLess.ForeColor = Color.Red
        LblHedDebitLess.ForeColor = Color.Red
        lblHedDebit.Text = "Debit"
        lblHedCredit.Text = "Credit"

        If meLoadAsReco Then
            lblHedBalance.Text = "Reconcile Date"
        Else
            lblHedBalance.Text = "Balance"
        End If

        ' Labels on the left chain from x=5 and amount labels chain from the right edge, so
        ' narration fills whatever is left. Example with Me.Width 1200 and no less-bill: Balance
        ' sits at 1000, Credit at 830 and Debit at 660. Date is at 5, Type at 130 and Gene1 at 200
        ' with width 0. Narration starts at 200 and is 660-200 = 460 wide.
        lblHedDate.Left = 5
        lblHedType.Left = lblHedDate.Left + lblHedDate.Width
        lblGene1.Left = lblHedType.Left + lblHedType.Width
        lblHedNarration.Left = lblGene1.Left + lblGene1.Width
        lblHedBalance.Left = Me.Width - lblHedBalance.Width
        lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
        lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
        If Setting.LessBillSystemRequired = "Y" Then
            ' When less-bill is on, the two less labels sit left of Debit and narration now ends
            ' at LblHedDebitLess.Left. In the 1200 example, Credit is at 940 and Debit at 810, so
            ' CreditLess is at 680, DebitLess at 550 and narration is 350 wide.
            LblHedCreditLess.Left = lblHedDebit.Left - LblHedCreditLess.Width
            LblHedDebitLess.Left = LblHedCreditLess.Left - LblHedDebitLess.Width
            lblHedNarration.Width = LblHedDebitLess.Left - lblHedNarration.Left
            LblHedCreditLess.Visible = True
            LblHedDebitLess.Visible = True
            ' Each filter frame is placed at its label's position shifted by panelHeder.Left, so
            ' it lines up over the column it filters.
            FrmDebitLess.Left = LblHedDebitLess.Left + panelHeder.Left
            FrmCreditLess.Left = LblHedCreditLess.Left + panelHeder.Left
            FrmCreditLess.Visible = True
            FrmDebitLess.Visible = True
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

        ' DisplayIndex fixes the on-screen order as Date, Type, Gene1, Remark, the two less
        ' columns, Debit, Credit, then balance or reconcile date, whatever order the columns were
        ' added in.
        DGV.Columns("colDate").Width = lblHedDate.Width
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Type is 5 pixels narrower than its 70-wide label.
        DGV.Columns("colType").Width = lblHedType.Width - 5
        DGV.Columns("colType").Visible = True
        DGV.Columns("colType").DisplayIndex = 1
        DGV.Columns("colType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The Gene1 column follows the same petrol-pump and C6 test as its label, so the two
        ' always appear together.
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
        SearchCollumn = "colName"

        ' The less columns are shown only with the less-bill system on. Their red text matches the
        ' red header captions set above.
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

        ' The last visible column is the reconcile date in reconcile mode and the running balance
        ' text otherwise, never both.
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

        With DGV
            ' The grid height is rounded down to whole 28-pixel rows, and the leftover space is
            ' split to centre the grid vertically. Example: if the header bottom is 100 and
            ' panelButton.Top is 700, the space is 700-100-15 = 585. That fits 20 rows, so the
            ' height is 560 and Top is 100+25/2, which becomes 112.
            Dim noofRows As Integer = Int((panelButton.Top - (panelHeder.Top + panelHeder.Height) - 15) / 28) * 28
            .Left = 5
            .Top = panelHeder.Top + panelHeder.Height + ((panelButton.Top - (panelHeder.Top + panelHeder.Height) - 15) - noofRows) / 2
            .Height = noofRows
            .RowTemplate.Height = 28
        End With
        ' drcrTransactiono and drcrATSNO hold the trimmed remark and remark1 parts of the current
        ' line. They are reused by the child rows added under it.
        Dim drcrATSNO, drcrTransactiono As String
        Dim oleDbCommand As OleDbCommand
        Dim OleDbConnection As OleDbConnection
        drcrATSNO = String.Empty
        drcrTransactiono = String.Empty
        ' BAL carries the running balance from one line to the next, so it has to start at 0 on
        ' every load.
        BAL = 0
        tbal = 0
        oleDbCommand = New OleDbCommand
        OleDbConnection = New OleDbConnection
        ' With YES, lines from the previous-year database are loaded first. Its opening balance
        ' replaces the one GetOpening would give.
        If txtFiltLastYear.Text = "YES" Then
            ' The previous-year suffix is accepted only if its last two characters give a positive
            ' number under Val. A non-numeric tail gives 0, which skips the whole previous-year
            ' block.
            Dim py As String = Get_PreviousAlfaNumericValue(compid)
            If Val(Microsoft.VisualBasic.Right(py, 2)) > 0 Then
                ' Any exception in the previous-year block is caught and dropped, so the
                ' current-year load still runs. Whatever rows and opening were set before the
                ' failure are kept.
                Try
                    If DataFrom = "server" Then
                        ' The previous-year database is found by name: the SQL Server catalog is
                        ' ServerDataBase plus _hms_ plus the suffix, and the Jet file is
                        ' hms-<suffix>.MDB in the data folder.
                        OleDbConnection.ConnectionString = "Provider=SQLOLEDB;Data Source=" + ServerPath + ";Initial Catalog=" + ServerDataBase + "_hms_" + py + ";uid=" + ServerUserId + ";password=" + ServerUserPass
                    Else
                        OleDbConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath + "\data\hms-" + py + ".MDB;Jet OLEDB:Database Password=" & dbPass & ";")
                    End If
                    OleDbConnection.Open()

                    oleDbCommand = New System.Data.OleDb.OleDbCommand
                    oleDbCommand.Connection = OleDbConnection
                    ' The left join keeps voucher lines whose pcode1 has no ledgername row; their
                    ' lname, scode, ordno and city come back null. Lines with pdc='Y' are excluded
                    ' and lines with null pdc are kept. The first three ? marks are filled at the
                    ' end with the party code and the two dates.
                    oleDbCommand.CommandText = "select v.unid,v.pcode,v.pcode1,v.e_date,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,v.pdc,l.lname,L.Scode,l.ordno,l.city from vouchers as v left join ledgername as l on l.id=v.pcode1  WHERE " & IIf(meLoadAs = "Crm", "v.ccode=?", "v.pcode=?") & " AND v.e_Date>=? AND v.e_Date<=? AND (v.pdc is null or v.pdc<>'Y') "

                    ' When ZeroBill is N, lines with neither a debit nor a credit above zero are
                    ' dropped in SQL.
                    If Setting.ZeroBill = "N" Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit>0 or v.credit>0) "
                    End If
                    ' The party list is placed inside IN(...) exactly as written, so it must be a
                    ' comma-separated list the database accepts, such as 12,15,20. It adds no
                    ' parameter.
                    If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.pcode1 in(" + filtPartyCodeList + ") "
                    End If
                    If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
                        ' The group filter compares l.ordno to the whole text as one value through
                        ' one parameter.
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and l.ordno =? "
                        oleDbCommand.Parameters.AddWithValue("@ordno", filtGroupCodeList)
                    End If

                    ' The three match modes become %text%, text% or plain equality. Each is tested
                    ' against both remark and remark1, so every mode adds two parameters in the
                    ' same order as its two ? marks. Any other mode text adds no filter.
                    If txtFiltNarr.Text.Trim.Length > 0 Then
                        If txtFiltNarrType.Text = "Any Where" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                            oleDbCommand.Parameters.AddWithValue("@narr1", "%" & txtFiltNarr.Text & "%")
                            oleDbCommand.Parameters.AddWithValue("@narr2", "%" & txtFiltNarr.Text & "%")
                        ElseIf txtFiltNarrType.Text = "In Start" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                            oleDbCommand.Parameters.AddWithValue("@narr1", txtFiltNarr.Text & "%")
                            oleDbCommand.Parameters.AddWithValue("@narr2", txtFiltNarr.Text & "%")
                        ElseIf txtFiltNarrType.Text = "Exact" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark=? or v.remark1=?) "
                            oleDbCommand.Parameters.AddWithValue("@narr1", txtFiltNarr.Text)
                            oleDbCommand.Parameters.AddWithValue("@narr2", txtFiltNarr.Text)
                        End If
                    End If

                    ' These follow the same amount-range rules as the current-year query below.
                    ' The bounds are written into the SQL as numbers rather than passed as
                    ' parameters, so they add no ? marks and do not disturb parameter order.
                    If Val(txtFiltAmo1.Text) > 0 Then
                        If Val(txtFiltAmo2.Text) > 0 Then
                            If txtFiltAmountType.Text = "Both" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                            ElseIf txtFiltAmountType.Text = "Debit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                            ElseIf txtFiltAmountType.Text = "Credit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                            End If
                        Else
                            If txtFiltAmountType.Text = "Both" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                            ElseIf txtFiltAmountType.Text = "Debit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                            ElseIf txtFiltAmountType.Text = "Credit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                            End If
                        End If
                    Else
                        If Val(txtFiltAmo2.Text) > 0 Then
                            If txtFiltAmountType.Text = "Both" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
                            ElseIf txtFiltAmountType.Text = "Debit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
                            ElseIf txtFiltAmountType.Text = "Credit" Then
                                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                            End If
                        End If
                    End If

                    ' The voucher-type caption is mapped to a book code. JOURNAL, TDS JOURNAL and
                    ' INTEREST JOURNAL all map to J, so choosing any of them returns every J line.
                    ' A caption not in the list gives book='', which matches only lines with an
                    ' empty book.
                    If txtFiltVchType.Text <> "ALL" Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.book='" & (IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", ""))))))))))) & "' "
                    End If

                    ' Voucher number matching uses the same three modes as narration, with one
                    ' parameter each.
                    If txtFiltVchNo.Text.Trim.Length > 0 Then
                        If txtFiltVchNoType.Text = "Any Where" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno like ? "
                            oleDbCommand.Parameters.AddWithValue("@vchno", "%" & txtFiltVchNo.Text & "%")
                        ElseIf txtFiltVchNoType.Text = "In Start" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno like ? "
                            oleDbCommand.Parameters.AddWithValue("@vchno", txtFiltVchNo.Text & "%")
                        ElseIf txtFiltVchNoType.Text = "Exact" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno=? "
                            oleDbCommand.Parameters.AddWithValue("@vchno", txtFiltVchNo.Text)
                        End If
                    End If


                    ' myGene1 narrows the ledger to one gene1 value when it is set.
                    If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.gene1=? "
                        oleDbCommand.Parameters.AddWithValue("@gene1", myGene1)
                    End If

                    ' NO keeps lines with no5=0, ONLY keeps no5=1, and any other value keeps both.
                    If txtFiltOthers.Text = "NO" Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.no5=0 "
                    ElseIf txtFiltOthers.Text = "ONLY" Then
                        oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.no5=1 "
                    End If
                    ' Dates are sorted on their year, month and day parts, so any time of day in
                    ' e_date does not affect the order. Here only Date, Voucher No. and Remark
                    ' orders exist, and any other choice adds no ORDER BY.
                    If txtFiltOrder.Text = "Date" Then
                        If txtFiltOrderType.Text = "Descending" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno, v.remark"
                        Else
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.vchno, v.remark"
                        End If
                    ElseIf txtFiltOrder.Text = "Voucher No." Then
                        If txtFiltOrderType.Text = "Descending" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.vchno desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc, v.remark"
                        Else
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.vchno ,year(v.e_date) ,month(v.e_date) ,day(v.e_date) , v.remark"
                        End If
                    ElseIf txtFiltOrder.Text = "Remark" Then
                        If txtFiltOrderType.Text = "Descending" Then
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.remark desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno"
                        Else
                            oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.remark ,year(v.e_date) ,month(v.e_date) ,day(v.e_date),v.vchno "
                        End If
                    End If

                    ' OleDb fills ? marks by position. The party code and both dates are therefore
                    ' inserted at the front after every filter parameter has been appended. The
                    ' final order is party, from date, to date, then group, narration, voucher
                    ' number and gene1 in the order their clauses were added.
                    oleDbCommand.Parameters.Insert(0, New OleDbParameter("@pcode", MyPartyCode))
                    oleDbCommand.Parameters.Insert(1, New OleDbParameter("@fd", myFromDate))
                    oleDbCommand.Parameters.Insert(2, New OleDbParameter("@td", myToDate))
                    Dim da As New OleDbDataAdapter(oleDbCommand)


                    myDt = New DataTable
                    da.Fill(myDt)

                    ' With only no5=1 lines shown, the opening is forced to 0. Otherwise
                    ' GetOpening_LastYear sets it through the previous-year connection.
                    If txtFiltOthers.Text = "ONLY" Then
                        Old_Opening = 0
                    Else
                        GetOpening_LastYear(OleDbConnection)
                    End If

                    myDebit = 0
                    myCredit = 0
                    ' The opening text uses Setting.Deci decimals. With Deci 2 the format is 0.00,
                    ' so an opening of 1234.5 Dr reads 1234.50 Dr.
                    myOpeningText = Format(Val(Old_Opening), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                    ' i=1 tells the balance loop that the next line is the first one, so it starts
                    ' from Old_Opening instead of BAL.
                    i = 1
                    ' A zero opening adds no row. The loop still reads Old_Opntype to choose the
                    ' side of the first line.
                    If Old_Opening > 0 Then
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("colPcode1").Value = "opening"
                            .Cells("colDate").Value = Format(myFromDate, "dd-MM-yy")
                            .Cells("colType").Value = "Opng"
                            .Cells("colGene1").Value = ""
                            .Cells("colName").Value = "OPENING BALANCE"
                            .Cells("newRem").Value = .Cells("colName").Value
                            .Cells("bankRem").Value = .Cells("colName").Value
                            .Cells("colDebitLess").Value = String.Empty
                            .Cells("colCreditLess").Value = String.Empty
                            ' The opening amount goes in the Debit or Credit column according to
                            ' Old_Opntype, and the other column shows a dash.
                            .Cells("colDebit").Value = IIf(Old_Opntype = "Dr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")
                            .Cells("colCredit").Value = IIf(Old_Opntype = "Cr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")
                            .Cells("colbaltype").Value = Format(Old_Opening, "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                            ' The text opening in colID, colVoucher and colbook marks this row as
                            ' the opening rather than a voucher.
                            .Cells("colID").Value = "opening"
                            .Cells("colVoucher").Value = "opening"
                            .Cells("colVchNo").Value = ""
                            .Cells("colbook").Value = "opening"
                            .Cells("LedType").Value = "datewise"
                            .Cells("isPDC").Value = ""
                            .Cells("unid").Value = ""
                            .Cells("rdate").Value = ""
                        End With
                    End If

                Catch ex As Exception

                End Try
            End If

        End If

        Dim OleDbConnection1 As OleDbConnection
        OleDbConnection1 = New System.Data.OleDb.OleDbConnection
        ' The current-year connection uses the shared connectionString and stays open until the
        ' Finally block. Item and ledger detail queries for current-year lines also run on it.
        OleDbConnection1.ConnectionString = connectionString
        ' The Finally closes both connections whether or not loading fails. There is no Catch, so
        ' an error here still reaches the caller after the close.
        Try
        OleDbConnection1.Open()

        oleDbCommand = New OleDbCommand
        oleDbCommand.Connection = OleDbConnection1
        ' This query also returns v.rdate, which reconcile mode reads on every line.
        oleDbCommand.CommandText = "select v.unid,v.pcode,v.pcode1,v.e_date,v.rdate,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,v.pdc,l.lname,L.Scode,l.ordno,l.city from vouchers as v left join ledgername as l on l.id=v.pcode1 WHERE " & IIf(meLoadAs = "Crm", "v.ccode=?", "v.pcode=?") & " AND v.e_Date>=? AND v.e_Date<=? AND (v.pdc is null or v.pdc<>'Y') "

        If Setting.ZeroBill = "N" Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit>0 or v.credit>0) "
        End If
        If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.pcode1 in(" + filtPartyCodeList + ") "
        End If
        If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and l.ordno =? "
            oleDbCommand.Parameters.AddWithValue("@ordno", filtGroupCodeList)
        End If

        If txtFiltNarr.Text.Trim.Length > 0 Then
            If txtFiltNarrType.Text = "Any Where" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                oleDbCommand.Parameters.AddWithValue("@narr1", "%" & txtFiltNarr.Text & "%")
                oleDbCommand.Parameters.AddWithValue("@narr2", "%" & txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "In Start" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark like ? or v.remark1 like ?) "
                oleDbCommand.Parameters.AddWithValue("@narr1", txtFiltNarr.Text & "%")
                oleDbCommand.Parameters.AddWithValue("@narr2", txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "Exact" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.remark=? or v.remark1=?) "
                oleDbCommand.Parameters.AddWithValue("@narr1", txtFiltNarr.Text)
                oleDbCommand.Parameters.AddWithValue("@narr2", txtFiltNarr.Text)
            End If
        End If

        ' Amount bounds pass through Val, so blank or non-numeric text counts as 0. When both
        ' bounds are given, both apply, and Both compares debit plus credit. With only a lower
        ' bound, Both keeps rows where either side reaches it. With only an upper bound, Both
        ' keeps rows where either side is within it.
        If Val(txtFiltAmo1.Text) > 0 Then
            ' Example for Both with both bounds: with 100 and 500, a line of debit 300 and credit
            ' 0 is kept, while debit 450 and credit 100 is dropped because the sum is 550.
            If Val(txtFiltAmo2.Text) > 0 Then
                If txtFiltAmountType.Text = "Both" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                End If
            Else
                If txtFiltAmountType.Text = "Both" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                End If
            End If
        Else
            If Val(txtFiltAmo2.Text) > 0 Then
                If txtFiltAmountType.Text = "Both" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                End If
            End If
        End If

        ' This is the same caption-to-book mapping as in the previous-year query, so an unknown
        ' caption again filters on an empty book.
        If txtFiltVchType.Text <> "ALL" Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.book='" & (IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", ""))))))))))) & "' "
        End If

        If txtFiltVchNo.Text.Trim.Length > 0 Then
            If txtFiltVchNoType.Text = "Any Where" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno like ? "
                oleDbCommand.Parameters.AddWithValue("@vchno", "%" & txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "In Start" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno like ? "
                oleDbCommand.Parameters.AddWithValue("@vchno", txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "Exact" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.vchno=? "
                oleDbCommand.Parameters.AddWithValue("@vchno", txtFiltVchNo.Text)
            End If
        End If

        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.gene1=? "
            oleDbCommand.Parameters.AddWithValue("@gene1", myGene1)
        End If

        If txtFiltOthers.Text = "NO" Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            oleDbCommand.CommandText = oleDbCommand.CommandText & " and v.no5=1 "
        End If

        ' On the same date, lines are tie-broken by type descending. For parties whose ordno is
        ' exactly C1, C2 or G1 they are tie-broken by book descending instead; the same parties
        ' are switched to the bank style at the end.
        Dim myTypeOrderOfLedger As String = ",v.[type] desc"
        If myPartyOrdno = "C2" Or myPartyOrdno = "C1" Or myPartyOrdno = "G1" Then
            myTypeOrderOfLedger = ",v.[book] desc"
        End If

        ' Ascending and Descending differ only in the leading sort keys. The type or book
        ' tie-breaker keeps its own desc in both.
        If txtFiltOrder.Text = "Date" Then
            If txtFiltOrderType.Text = "Descending" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc " + myTypeOrderOfLedger + ",v.vchno, v.remark"
            Else
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date)" + myTypeOrderOfLedger + ",v.vchno, v.remark"
            End If
        ElseIf txtFiltOrder.Text = "DateTime" Then
            If txtFiltOrderType.Text = "Descending" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.voucher desc " + myTypeOrderOfLedger + ",v.vchno, v.remark"
            Else
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.voucher " + myTypeOrderOfLedger + ",v.vchno, v.remark"
            End If
        ElseIf txtFiltOrder.Text = "Voucher No." Then
            If txtFiltOrderType.Text = "Descending" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.vchno desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc" + myTypeOrderOfLedger + ", v.remark"
            Else
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.vchno ,year(v.e_date) ,month(v.e_date) ,day(v.e_date)" + myTypeOrderOfLedger + ", v.remark"
            End If
        ElseIf txtFiltOrder.Text = "Remark" Then
            If txtFiltOrderType.Text = "Descending" Then
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.remark desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc" + myTypeOrderOfLedger + ",v.vchno"
            Else
                oleDbCommand.CommandText = oleDbCommand.CommandText & " ORDER BY v.remark ,year(v.e_date) ,month(v.e_date) ,day(v.e_date)" + myTypeOrderOfLedger + ",v.vchno "
            End If
        End If

        ' As in the previous-year query, party and dates go in front of the filter parameters to
        ' match the ? positions.
        oleDbCommand.Parameters.Insert(0, New OleDbParameter("@pcode", MyPartyCode))
        oleDbCommand.Parameters.Insert(1, New OleDbParameter("@fd", myFromDate))
        oleDbCommand.Parameters.Insert(2, New OleDbParameter("@td", myToDate))
        Dim da1 As New OleDbDataAdapter(oleDbCommand)

        ' If the previous-year block already filled myDt, da1.Fill adds the current-year lines
        ' after those rows instead of replacing them.
        If myDt Is Nothing Then
            myDt = New DataTable
        End If

        da1.Fill(myDt)

        ' GetOpening runs only when previous-year lines are off. With YES, the opening from
        ' GetOpening_LastYear stands.
        If txtFiltLastYear.Text = "NO" Then
            If txtFiltOthers.Text = "ONLY" Then
                Old_Opening = 0
            Else
                GetOpening()
            End If
        End If

        ' The totals and reconciliation accumulators are reset here, after both fills. Totals
        ' therefore cover previous-year and current-year lines together.
        myDebit = 0
        myCredit = 0
        myRecDebit = 0
        myRecCredit = 0
        myRecDebitCount = 0
        myRecCreditCount = 0
        myOpeningText = Format(Val(Old_Opening), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)

        ' i restarts at 1 so the first line picks up the opening. The opening row is added here
        ' only when the previous-year block did not add it already.
        i = 1
        If Old_Opening > 0 And txtFiltLastYear.Text = "NO" Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = "opening"
                .Cells("colDate").Value = Format(myFromDate, "dd-MM-yy")
                .Cells("colType").Value = "Opng"
                .Cells("colGene1").Value = ""
                .Cells("colName").Value = "OPENING BALANCE"
                .Cells("newRem").Value = .Cells("colName").Value
                .Cells("bankRem").Value = .Cells("colName").Value
                .Cells("colDebitLess").Value = String.Empty
                .Cells("colCreditLess").Value = String.Empty
                .Cells("colDebit").Value = IIf(Old_Opntype = "Dr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")
                .Cells("colCredit").Value = IIf(Old_Opntype = "Cr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")
                .Cells("colbaltype").Value = Format(Old_Opening, "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                .Cells("colID").Value = "opening"
                .Cells("colVoucher").Value = "opening"
                .Cells("colVchNo").Value = ""
                .Cells("colbook").Value = "opening"
                .Cells("LedType").Value = "datewise"
                .Cells("isPDC").Value = ""
                .Cells("unid").Value = ""
                .Cells("rdate").Value = ""
            End With
        End If
        ' Petamt is the running point balance used in CRM mode. It is an Integer, so each line's
        ' points are whole numbers.
        Dim Petamt As Integer = 0

        ' Each line in myDt gives one main row. It may also give item, extra-charge and
        ' contra-ledger rows directly beneath it, so DGV row positions do not match myDt
        ' positions.
        For Each dr As DataRow In myDt.Rows
            ' With ZeroBill N, sale lines whose debit and credit are both 0 get no row. i is still
            ' increased, so later seno values keep counting skipped lines.
            If Setting.ZeroBill = "N" And dr("book").ToString() = "S" And dr("debit").ToString() = 0 And dr("credit").ToString() = 0 Then
                i = i + 1
                Continue For
            End If
            DGV.Rows.Add()

            ' Example: opening 100 Dr and first line debit 0, credit 150 gives BAL = 100+0-150 =
            ' -50, so the type flips to Cr. A second line with debit 30 takes the Cr branch:
            ' Abs(-50)+0-30 = 20, which stays Cr and shows as 20 Cr.
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(dr("debit").ToString()) - Val(dr("credit").ToString())
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(Old_Opening) + Val(dr("credit").ToString()) - Val(dr("debit").ToString())
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            ElseIf Old_Opntype = "Dr" Then
                ' After the first line, BAL is used as a size and its side lives in Old_Opntype.
                ' Each branch adds the amounts on its own side and subtracts the other, and a
                ' negative result flips the side.
                BAL = Abs(BAL) + Val(dr("debit").ToString()) - Val(dr("credit").ToString())
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            Else
                BAL = Abs(BAL) + Val(dr("credit").ToString()) - Val(dr("debit").ToString())
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            End If
            ' The totals add every line's raw debit and credit, including less-bill lines that
            ' show only in the less columns.
            myDebit = myDebit + dr("DEBIT")
            myCredit = myCredit + dr("credit")
            ' myBalance and myBalType end up holding the balance after the last line processed,
            ' which the totals grid shows as Balance.
            myBalance = Abs(BAL)
            myBalType = Old_Opntype
            ' In reconcile mode, only lines whose rDate falls inside the period count. Example:
            ' debit 500 and credit 0 with an in-period rDate adds 500 to myRecDebit and 1 to
            ' myRecDebitCount, and the credit count is unchanged.
            If meLoadAsReco Then
                If IsDate(dr("rDate")) Then
                    If Convert.ToDateTime(dr("rDate")) >= myFromDate AndAlso Convert.ToDateTime(dr("rDate")) <= myToDate Then
                        myRecDebit += dr("DEBIT")
                        myRecCredit += dr("credit")
                        If Val(dr("DEBIT").ToString()) <> 0 Then myRecDebitCount += 1
                        If Val(dr("credit").ToString()) <> 0 Then myRecCreditCount += 1
                    End If
                End If
            End If

            ' The label depends on book and type together, and type is compared exactly, including
            ' the leading space in values such as ' C'. Several pairs share a label; J with ' Z',
            ' 'YZ' or 'Y' all show Jrnl. A pair not listed gives an empty Type cell.
            If dr("book").ToString() = "F" Then
                string_listitem = "FEES "
            ElseIf dr("book").ToString() = "J" And dr("Type").ToString() = "B" Then
                string_listitem = "Brks "
            ElseIf dr("book").ToString() = "R" And dr("Type").ToString() = " C" Then
                string_listitem = "Rcpt "
            ElseIf dr("book").ToString() = "P" And dr("Type").ToString() = " G" Then
                string_listitem = "Pymt "
            ElseIf dr("book").ToString() = "J" And dr("Type").ToString() = " Z" Then
                string_listitem = "Jrnl "
            ElseIf dr("book").ToString() = "J" And dr("Type").ToString() = "YZ" Then
                string_listitem = "Jrnl "
            ElseIf dr("book").ToString() = "J" And dr("Type").ToString() = "Y" Then
                string_listitem = "Jrnl "
            ElseIf dr("book").ToString() = "C" And dr("Type").ToString() = " D" Then
                string_listitem = "Cont "
            ElseIf dr("book").ToString() = "D" And dr("Type").ToString() = " B" Then
                string_listitem = "D/N  "
            ElseIf dr("book").ToString() = "E" And dr("Type").ToString() = " F" Then
                string_listitem = "C/N  "
            ElseIf dr("book").ToString() = "S" And dr("Type").ToString() = " A" Then
                string_listitem = "Sale "
            ElseIf dr("book").ToString() = "A" And dr("Type").ToString() = " E" Then
                string_listitem = "Purc "
            ElseIf dr("book").ToString() = "S" And dr("Type").ToString() = "YA" Then
                string_listitem = "Sale "
            ElseIf dr("book").ToString() = "S" And dr("Type").ToString() = "Y" Then
                string_listitem = "Sale "
            ElseIf dr("book").ToString() = "A" And dr("Type").ToString() = "YE" Then
                string_listitem = "Purc "
            ElseIf dr("book").ToString() = "D" And dr("Type").ToString() = "YB" Then
                string_listitem = "D/N  "
            ElseIf dr("book").ToString() = "E" And dr("Type").ToString() = "YF" Then
                string_listitem = "C/N  "
            ElseIf dr("book").ToString() = "L" And dr("Type").ToString() = "YA" Then
                string_listitem = "Issu "
            ElseIf dr("book").ToString() = "K" And dr("Type").ToString() = "YA" Then
                string_listitem = "Recv "
            ElseIf dr("book").ToString() = "I" And dr("Type").ToString() = "K" Then
                string_listitem = "InGST"
            ElseIf dr("book").ToString() = "O" And dr("Type").ToString() = "K" Then
                string_listitem = "OtGST"
            ElseIf dr("book").ToString() = "DS" And dr("Type").ToString() = " S" Then
                string_listitem = "D/N S"
            ElseIf dr("book").ToString() = "DP" And dr("Type").ToString() = " P" Then
                string_listitem = "D/N P"
            ElseIf dr("book").ToString() = "CS" And dr("Type").ToString() = " S" Then
                string_listitem = "C/N S"
            ElseIf dr("book").ToString() = "CP" And dr("Type").ToString() = " P" Then
                string_listitem = "C/N P"
            ElseIf dr("book").ToString() = "RC" And dr("Type").ToString() = "Y" Then
                string_listitem = "RCM"
            ElseIf dr("book").ToString() = "RV" And dr("Type").ToString() = "Y" Then
                string_listitem = "RVS"
            ElseIf dr("book").ToString() = "DS" And dr("Type").ToString() = "YS" Then
                string_listitem = "D/N"
            ElseIf dr("book").ToString() = "DP" And dr("Type").ToString() = "YP" Then
                string_listitem = "D/N"
            ElseIf dr("book").ToString() = "CS" And dr("Type").ToString() = "YS" Then
                string_listitem = "C/N"
            ElseIf dr("book").ToString() = "CP" And dr("Type").ToString() = "YP" Then
                string_listitem = "C/N"
            Else
                string_listitem = ""
            End If
            ' drcrTransactiono ends up as REMARK trimmed.
            If IsDBNull(dr("REMARK").ToString()) Then
                drcrTransactiono = ""
            Else
                drcrTransactiono = Trim(dr("REMARK").ToString())
            End If
            ' remark1 is joined to remark with a comma only when remark is not blank. Example:
            ' remark INV12 and remark1 LESS BILL give INV12 and ,LESS BILL, so the narration reads
            ' vchno INV12,LESS BILL. With a blank remark, remark1 stands alone without the comma.
            If IsDBNull(dr("REMARK1")) Then
                drcrATSNO = ""
            Else
                If drcrTransactiono.Length > 0 Then
                    If Trim(dr("REMARK1")).Length > 0 Then
                        drcrATSNO = "," + Trim(dr("REMARK1").ToString())
                    Else
                        drcrATSNO = ""
                    End If
                Else
                    drcrATSNO = Trim(dr("REMARK1").ToString())
                End If
            End If
            ' l remembers the main row's index so the child rows added below can set its expanded
            ' flag.
            Dim l As Integer = 0
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = dr("pcode1")
                ' Main rows use a month-name date such as 05-Jan-24 style, unlike the numeric
                ' opening row.
                .Cells("colDate").Value = Format(Convert.ToDateTime(dr("E_Date")), "dd-MMM-yy")
                .Cells("colType").Value = string_listitem
                .Cells("colGene1").Value = dr("gene1") & String.Empty
                ' For a petrol pump with a C6 party, the narration leaves out remark1 because
                ' gene1 has its own column. Other parties get remark1 and gene1 in brackets at the
                ' end. A sale line with type YA puts Bill No. before the remark.
                If InStr(comptype, "PETROL PUMP") > 0 And Mid(myPartyOrdno & String.Empty, 1, 2) = "C6" Then
                    If dr("book") = "S" And dr("type") = "YA" Then
                        .Cells("colName").Value = Trim(dr("vchno") & " Bill No. " & drcrTransactiono)
                    Else
                        .Cells("colName").Value = Trim(dr("vchno") & " " & drcrTransactiono)
                    End If
                Else
                    If dr("book") = "S" And dr("type") = "YA" Then
                        .Cells("colName").Value = Trim(dr("vchno") & " Bill No. " & drcrTransactiono & drcrATSNO)
                    Else
                        .Cells("colName").Value = Trim(dr("vchno") & " " & drcrTransactiono & drcrATSNO)
                    End If

                    If Trim(dr("gene1") & String.Empty).Length > 0 Then
                        .Cells("colName").Value = .Cells("colName").Value & " [" & Trim(dr("gene1") & String.Empty) & "]"
                    End If
                End If
                ' A line with no pcode1 has a note appended to its narration asking for it to be
                ' saved again.
                If Trim(dr("pcode1") & String.Empty).Length = 0 Then
                    .Cells("colName").Value = .Cells("colName").Value & "  'Please Resave This Entry'"
                End If


                ' The separate remark parts stay on the row so other code can read them without
                ' parsing the narration.
                .Cells("colRem1").Value = drcrTransactiono
                .Cells("colRem2").Value = drcrATSNO
                .Cells("colBillNo").Value = dr("REMARK") & String.Empty

                ' CRM mode shows points, not money: debit is divided by PointCalculateOnAmount and
                ' credit by PointToAmountRate, and each is stored as an Integer. Example: debit
                ' 1050 with 100 gives 10.5, which becomes 10 by rounding to even. Petamt grows by
                ' debit points minus credit points and shows without a Dr or Cr side.
                If meLoadAs = "Crm" Then
                    Dim debitAmt As Integer = (Val(dr("debit")) / Val(Setting.PointCalculateOnAmount))
                    Dim creditAmt As Integer = (Val(dr("Credit")) / Val(Setting.PointToAmountRate))
                    Petamt = Petamt + debitAmt - creditAmt
                    .Cells("colDebit").Value = IIf(debitAmt = 0, "-", Format(debitAmt, "0." & New String("0", Setting.Deci)))
                    .Cells("colCredit").Value = IIf(creditAmt = 0, "-", Format(creditAmt, "0." & New String("0", Setting.Deci)))
                    .Cells("colbaltype").Value = Format(Abs(Petamt), "0." & New String("0", Setting.Deci))
                    .Cells("colDebitLess").Value = "-"
                    .Cells("colCreditLess").Value = "-"
                Else
                    ' A line whose remark1 part contains LESS BILL shows its amounts only in the
                    ' red less columns, and the main columns show a dash. Its amounts still count
                    ' in BAL and the totals, which were computed above.
                    If Setting.LessBillSystemRequired = "Y" AndAlso InStr(drcrATSNO, "LESS BILL") > 0 Then
                        .Cells("colDebitLess").Value = IIf(dr("debit") = 0, "-", Format(dr("debit"), currencyFormat))
                        .Cells("colCreditLess").Value = IIf(dr("credit") = 0, "-", Format(dr("credit"), currencyFormat))
                        .Cells("colDebitLess").Style.ForeColor = Color.Red
                        .Cells("colCreditLess").Style.ForeColor = Color.Red
                        .Cells("colDebit").Value = "-"
                        .Cells("colCredit").Value = "-"
                    Else
                        .Cells("colDebitLess").Value = "-"
                        .Cells("colCreditLess").Value = "-"
                        .Cells("colDebit").Value = IIf(dr("debit") = 0, "-", Format(dr("debit"), currencyFormat))
                        .Cells("colCredit").Value = IIf(dr("credit") = 0, "-", Format(dr("credit"), currencyFormat))
                    End If
                    ' The balance cell is the size of BAL formatted with currencyFormat, followed
                    ' by the side. A BAL of -50 after a flip to Cr shows as 50 followed by Cr.
                    .Cells("colbaltype").Value = Format(Math.Abs(BAL), currencyFormat) & " " & Trim(Old_Opntype)
                End If
                ' Outside reconcile mode the rdate cell is always blank, even if the line has a
                ' date.
                If meLoadAsReco Then
                    If Not IsDBNull(dr("rDate")) Then
                        .Cells("rdate").Value = Format(Convert.ToDateTime(dr("rdate")), "dd-MM-yyyy")
                    Else
                        .Cells("rdate").Value = String.Empty
                    End If
                Else
                    .Cells("rdate").Value = String.Empty
                End If

                ' colID and colVoucher both hold the voucher key. Every child row copies it, so
                ' any row under a voucher can be traced back to it.
                .Cells("colID").Value = dr("voucher")
                .Cells("colVoucher").Value = dr("voucher")
                .Cells("unid").Value = dr("unid")
                If Not IsDBNull(dr("vchno")) Then
                    .Cells("colVchNo").Value = dr("vchNO")
                Else
                    .Cells("colVchNo").Value = ""
                End If
                .Cells("colbook").Value = dr("book")
                .Cells("colTyp").Value = dr("type")
                .Cells("colPname1").Value = dr("lname")

                ' newRem and bankRem hold other labels for the same row. A party ordno containing
                ' J copies the narration. With ledger codes enabled, scode and a dash come first.
                ' Otherwise newRem is the ledger name plus narration and bankRem is the ledger
                ' name plus city.
                If InStr(dr("ordno") & String.Empty, "J") > 0 Then
                    .Cells("newRem").Value = .Cells("colName").Value
                    .Cells("bankRem").Value = .Cells("colName").Value
                ElseIf (Setting.AskLedgerCode = "Y" Or Setting.AskLedgerCode = "S") And Setting.LedgerCodeInLedger = "Y" Then
                    .Cells("newRem").Value = Trim(dr("scode") & String.Empty) + "-" + Trim(dr("lname") & " " & .Cells("colName").Value)
                    .Cells("bankRem").Value = Trim(dr("scode") & String.Empty) + "-" + Trim(dr("lname") & " " & Trim(dr("city") & String.Empty))
                Else
                    .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                    .Cells("bankRem").Value = Trim(dr("lname") & " " & Trim(dr("city") & String.Empty))
                End If
                ' Text colour follows the book: receipts green, sales blue, payments dark magenta.
                ' Other books keep the grid default.
                If dr("book") = "R" Then
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                ElseIf dr("book") = "S" Then
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                ElseIf dr("book") = "P" Then
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                End If
                ' Lines dated before financialyearfrom, which are the previous-year lines, get a
                ' red date.
                If Convert.ToDateTime(dr("E_Date")) < financialyearfrom Then
                    DGV.Rows(DGV.Rows.Count - 1).Cells("colDate").Style.ForeColor = Color.Red
                End If
                .Cells("LedType").Value = "datewise"
                .Cells("isPDC").Value = dr("pdc") & String.Empty
                .Cells("ceby").Value = dr("ceby")
                .Cells("cdt").Value = dr("cdt")
                .Cells("cmby").Value = dr("cmby")
                .Cells("mdt").Value = dr("mdt")
                .Cells("eno").Value = dr("eno")
                ' Only main rows can be expanded. expanded starts as NO and is set to YES when the
                ' first child row is added.
                .Cells("canExpanded").Value = "YES"
                .Cells("expanded").Value = "NO"
                ' seno is i-1, so the first line gets 0. Every child row copies its parent's seno.
                .Cells("seno").Value = i - 1
                l = DGV.Rows.Count - 1
            End With

            ' Item detail is added when myItem is item or both. Each matching item line becomes an
            ' italic child row under the voucher.
            If myItem = "item" Or myItem = "both" Then
                oleDbCommand = New System.Data.OleDb.OleDbCommand
                ' Detail queries for previous-year lines go to the previous-year connection and
                ' all others go to the current one. The previous-year connection is opened only
                ' when the previous-year block ran.
                If Convert.ToDateTime(dr("E_Date")) < financialyearfrom Then
                    oleDbCommand.Connection = OleDbConnection
                Else
                    oleDbCommand.Connection = OleDbConnection1
                End If
                ' Item lines are matched on the voucher and on vcn equal to the voucher line's
                ' remark. Only lines with non-zero quantity are kept, and only where the mdis row
                ' has account='Y' and mfritem is neither DELETE nor CANCEL. Item names come from
                ' items.
                oleDbCommand.CommandText = "select d.*,i.name,i.billname,m.gene2,m.gene3 from dis d,mdis m,items i where m.account='Y' and m.voucher=d.voucher and d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                oleDbCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                oleDbCommand.Parameters.AddWithValue("@vcn", dr("remark"))
                Dim da As New OleDbDataAdapter(oleDbCommand)

                Dim myDt1 As DataTable
                myDt1 = New DataTable
                da.Fill(myDt1)
                For Each dr1 As DataRow In myDt1.Rows
                    ' Marking the parent expanded on each item line means it reads YES as soon as
                    ' at least one item exists.
                    DGV.Rows(l).Cells("expanded").Value = "YES"
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("colPcode1").Value = dr("pcode1")
                        .Cells("colDate").Value = ""
                        .Cells("colType").Value = ""

                        ' An item whose bill name or name starts with @@@ shows its rem1 text
                        ' instead of the bill name.
                        If Mid(dr1("billname") & String.Empty, 1, 3) = "@@@" Or Mid(dr1("name") & String.Empty, 1, 3) = "@@@" Then
                            .Cells("colName").Value = dr1("rem1") & " "
                        Else
                            .Cells("colName").Value = dr1("billname") & " "
                        End If

                        ' For a petrol pump with the slip-number setting on, the mdis gene2 value
                        ' is appended as the slip number.
                        If InStr(comptype, "PETROL PUMP") > 0 And Setting.PetrolPumpSlipNoInLedger = "Y" Then
                            .Cells("colName").Value = .Cells("colName").Value & "  Slip No.:" & dr1("gene2")
                        End If
                        ' Each quantity is used as is when its letter in qtyOnUnit is F, and is
                        ' otherwise divided by 12 and rounded to DeciStock places. Space(200) pads
                        ' qtyOnUnit so Mid always finds both characters, even when it is null or
                        ' short. Example: htQty 6 with F and lnQty 24 with another letter give 6
                        ' and 2.
                        Dim qty As Double = IIf(Mid(dr1("qtyOnUnit") & Space(200), 1, 1) = "F", Val(dr1("htQty")), Math.Round(Val(dr1("htQty")) / 12, Setting.DeciStock))
                        Dim lqty As Double = IIf(Mid(dr1("qtyOnUnit") & Space(200), 2, 1) = "F", Val(dr1("lnQty")), Math.Round(Val(dr1("lnQty")) / 12, Setting.DeciStock))
                        ' Timber merchants get the raw sizes with their unit letters and the
                        ' product. In the 6 and 24 example the product is 12, shown as 12 Sqft.
                        ' The size text is skipped only when both raw quantities are 1.
                        If comptype = "TIMBER MERCHANT" AndAlso (dr1("lnQty") <> 1 Or dr1("htQty") <> 1) Then
                            .Cells("colName").Value = .Cells("colName").Value & " " & dr1("htQty") & Mid(dr1("qtyOnUnit") & Space(200), 1, 1) & " x " & dr1("lnQty") & Mid(dr1("qtyOnUnit") & Space(200), 2, 1) & "=" & qty * lqty & " Sqft"
                        End If
                        .Cells("colRem1").Value = drcrTransactiono
                        .Cells("colRem2").Value = drcrATSNO

                        .Cells("colBillNo").Value = dr("REMARK") & String.Empty
                        If InStr(comptype, "TIMBER") > 0 And Val(dr1("pcsQty") & String.Empty) > 0 Then
                            ' + binds tighter than &, so quantity and free quantity are added as
                            ' numbers before joining the text. Example: qty 10 and free 2 show Q:
                            ' 12.
                            .Cells("colDebit").Value = "PCS(" & dr1("pcsQty") & ")" & " " & dr1("qty") + dr1("free") & "   "
                        Else
                            .Cells("colDebit").Value = "Q: " & dr1("qty") + dr1("free") & "   "
                        End If
                        ' In item rows the amount columns hold text: rate under Credit and amount
                        ' under balance, with prefixes instead of currency formatting.
                        .Cells("colCredit").Value = "R: " & dr1("rate") & "  "
                        .Cells("colbaltype").Value = "A: " & dr1("rate_qty_dis") & "  "
                        .Cells("colDebitLess").Value = "-"
                        .Cells("colCreditLess").Value = "-"
                        .Cells("colID").Value = dr("voucher")
                        .Cells("colVoucher").Value = dr("voucher")
                        .Cells("unid").Value = dr("unid")
                        If Not IsDBNull(dr("vchno")) Then
                            .Cells("colVchNo").Value = dr("vchNO")
                        Else
                            .Cells("colVchNo").Value = ""
                        End If
                        .Cells("colbook").Value = dr("book")
                        .Cells("colTyp").Value = dr("type")
                        .Cells("colPname1").Value = dr("lname")

                        .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                        .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                        If dr("book") = "R" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                        ElseIf dr("book") = "S" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                        ElseIf dr("book") = "P" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                        End If

                        .Cells("LedType").Value = "item"
                        .Cells("isPDC").Value = ""
                        .Cells("ceby").Value = dr("ceby")
                        .Cells("cdt").Value = dr("cdt")
                        .Cells("cmby").Value = dr("cmby")
                        .Cells("mdt").Value = dr("mdt")
                        .Cells("canExpanded").Value = "NO"
                        .Cells("seno").Value = i - 1

                        .DefaultCellStyle.Font = New Font("Arial Narrow", 12, FontStyle.Italic)
                    End With
                    ' An item with rem1 text gets an extra chocolate-coloured row joining rem1 to
                    ' rem4 after an arrow.
                    If Trim(dr1("rem1") & String.Empty).Length > 0 Then
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("colPcode1").Value = dr("pcode1")
                            .Cells("colDate").Value = ""
                            .Cells("colType").Value = ""
                            .Cells("colName").Value = "--->" & dr1("rem1") & " " & dr1("rem2") & " " & dr1("rem3") & " " & dr1("rem4")
                            .Cells("colRem1").Value = drcrTransactiono
                            .Cells("colRem2").Value = ""
                            .Cells("colBillNo").Value = ""
                            .Cells("colDebitLess").Value = ""
                            .Cells("colCreditLess").Value = ""
                            .Cells("colDebit").Value = ""
                            .Cells("colCredit").Value = ""
                            .Cells("colbaltype").Value = ""
                            .Cells("colID").Value = dr("voucher")
                            .Cells("colVoucher").Value = dr("voucher")
                            .Cells("unid").Value = dr("unid")
                            If Not IsDBNull(dr("vchno")) Then
                                .Cells("colVchNo").Value = dr("vchNO")
                            Else
                                .Cells("colVchNo").Value = ""
                            End If
                            .Cells("colbook").Value = dr("book")
                            .Cells("colTyp").Value = dr("type")
                            .Cells("colPname1").Value = dr("lname")
                            .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                            .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Chocolate

                            .Cells("LedType").Value = "item"
                            .Cells("isPDC").Value = ""
                            .Cells("ceby").Value = dr("ceby")
                            .Cells("cdt").Value = dr("cdt")
                            .Cells("cmby").Value = dr("cmby")
                            .Cells("mdt").Value = dr("mdt")
                            .Cells("canExpanded").Value = "NO"
                            .Cells("seno").Value = i - 1

                            .DefaultCellStyle.Font = New Font("Arial Narrow", 12, FontStyle.Italic)

                        End With
                    End If
                Next
                ' The extra-charge query runs even when the voucher had no items. It reads up to
                ' three other-ledger code and amount pairs from mdis for the same voucher and vcn.
                oleDbCommand = New System.Data.OleDb.OleDbCommand
                If Convert.ToDateTime(dr("E_Date")) < financialyearfrom Then
                    oleDbCommand.Connection = OleDbConnection
                Else
                    oleDbCommand.Connection = OleDbConnection1
                End If
                oleDbCommand.CommandText = "select m.othcode1,m.othamt1,m.othcode2,m.othamt2,m.othcode3,m.othamt3 from mdis as m where m.voucher=? and m.vcn=? "
                oleDbCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                oleDbCommand.Parameters.AddWithValue("@vcn", dr("remark"))
                Dim dotherLedger As New OleDbDataAdapter(oleDbCommand)

                myDt1 = New DataTable
                dotherLedger.Fill(myDt1)
                For Each dr1 As DataRow In myDt1.Rows
                    ' Each non-zero amount adds one row: positive amounts read Add and negative
                    ' ones Less, followed by the ledger name. A zero amount adds nothing.
                    If Val(dr1("othamt1") & String.Empty) <> 0 Then
                        DGV.Rows(l).Cells("expanded").Value = "YES"
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("colPcode1").Value = dr("pcode1")
                            .Cells("colDate").Value = ""
                            .Cells("colType").Value = ""
                            If Val(dr1("othamt1") & String.Empty) > 0 Then
                                .Cells("colName").Value = "Add : "
                            Else
                                .Cells("colName").Value = "Less : "
                            End If
                            ' The ledger name is looked up by id in dtLedger. If no row matches,
                            ' the cell keeps only the Add or Less prefix.
                            For Each dr2 As DataRow In dtLedger.Select("id='" & dr1("othcode1") & "'")
                                .Cells("colName").Value = .Cells("colName").Value & dr2("lname") & " "
                            Next
                            .Cells("colRem1").Value = drcrTransactiono
                            .Cells("colRem2").Value = drcrATSNO
                            .Cells("colBillNo").Value = dr("REMARK") & String.Empty
                            .Cells("colDebitLess").Value = ""
                            .Cells("colCreditLess").Value = ""
                            .Cells("colDebit").Value = ""
                            ' The charge amount is shown as raw text with an A prefix, keeping its
                            ' sign.
                            .Cells("colCredit").Value = "A: " & dr1("othamt1") & ""
                            .Cells("colbaltype").Value = ""
                            .Cells("colID").Value = dr("voucher")
                            .Cells("colVoucher").Value = dr("voucher")
                            .Cells("unid").Value = dr("unid")
                            If Not IsDBNull(dr("vchno")) Then
                                .Cells("colVchNo").Value = dr("vchNO")
                            Else
                                .Cells("colVchNo").Value = ""
                            End If
                            .Cells("colbook").Value = dr("book")
                            .Cells("colTyp").Value = dr("type")
                            .Cells("colPname1").Value = dr("lname")
                            .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                            .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                            If dr("book") = "R" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                            ElseIf dr("book") = "S" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                            ElseIf dr("book") = "P" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                            End If
                            .Cells("LedType").Value = "othledger"
                            .Cells("isPDC").Value = ""
                            .Cells("ceby").Value = dr("ceby")
                            .Cells("cdt").Value = dr("cdt")
                            .Cells("cmby").Value = dr("cmby")
                            .Cells("mdt").Value = dr("mdt")
                            .Cells("canExpanded").Value = "NO"
                            .Cells("seno").Value = i - 1

                            .DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Italic)

                        End With
                    End If

                    ' The second charge pair follows the same Add or Less rule as the first.
                    If Val(dr1("othamt2") & String.Empty) <> 0 Then
                        DGV.Rows(l).Cells("expanded").Value = "YES"
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("colPcode1").Value = dr("pcode1")
                            .Cells("colDate").Value = ""
                            .Cells("colType").Value = ""
                            If Val(dr1("othamt2") & String.Empty) > 0 Then
                                .Cells("colName").Value = "Add : "
                            Else
                                .Cells("colName").Value = "Less : "
                            End If
                            For Each dr2 As DataRow In dtLedger.Select("id='" & dr1("othcode2") & "'")
                                .Cells("colName").Value = .Cells("colName").Value & dr2("lname") & " "
                            Next
                            .Cells("colRem1").Value = drcrTransactiono
                            .Cells("colRem2").Value = drcrATSNO
                            .Cells("colBillNo").Value = dr("REMARK") & String.Empty
                            .Cells("colDebitLess").Value = ""
                            .Cells("colCreditLess").Value = ""
                            .Cells("colDebit").Value = ""
                            .Cells("colCredit").Value = "A: " & dr1("othamt2") & ""
                            .Cells("colbaltype").Value = ""
                            .Cells("colID").Value = dr("voucher")
                            .Cells("colVoucher").Value = dr("voucher")
                            .Cells("unid").Value = dr("unid")
                            If Not IsDBNull(dr("vchno")) Then
                                .Cells("colVchNo").Value = dr("vchNO")
                            Else
                                .Cells("colVchNo").Value = ""
                            End If
                            .Cells("colbook").Value = dr("book")
                            .Cells("colTyp").Value = dr("type")
                            .Cells("colPname1").Value = dr("lname")
                            .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)

                            .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                            If dr("book") = "R" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                            ElseIf dr("book") = "S" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                            ElseIf dr("book") = "P" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                            End If
                            .Cells("LedType").Value = "othledger"
                            .Cells("isPDC").Value = ""
                            .Cells("ceby").Value = dr("ceby")
                            .Cells("cdt").Value = dr("cdt")
                            .Cells("cmby").Value = dr("cmby")
                            .Cells("mdt").Value = dr("mdt")
                            .Cells("canExpanded").Value = "NO"
                            .Cells("seno").Value = i - 1

                            .DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Italic)

                        End With
                    End If

                    ' The third charge pair follows the same rule, so one voucher can add up to
                    ' three charge rows per mdis row.
                    If Val(dr1("othamt3") & String.Empty) <> 0 Then
                        DGV.Rows(l).Cells("expanded").Value = "YES"
                        DGV.Rows.Add()
                        With DGV.Rows(DGV.Rows.Count - 1)
                            .Cells("colPcode1").Value = dr("pcode1")
                            .Cells("colDate").Value = ""
                            .Cells("colType").Value = ""

                            If Val(dr1("othamt3") & String.Empty) > 0 Then
                                .Cells("colName").Value = "Add : "
                            Else
                                .Cells("colName").Value = "Less : "
                            End If
                            For Each dr2 As DataRow In dtLedger.Select("id='" & dr1("othcode3") & "'")
                                .Cells("colName").Value = .Cells("colName").Value & dr2("lname") & " "
                            Next
                            .Cells("colRem1").Value = drcrTransactiono
                            .Cells("colRem2").Value = drcrATSNO
                            .Cells("colBillNo").Value = dr("REMARK") & String.Empty
                            .Cells("colDebitLess").Value = ""
                            .Cells("colCreditLess").Value = ""
                            .Cells("colDebit").Value = ""
                            .Cells("colCredit").Value = "A: " & dr1("othamt3") & ""
                            .Cells("colbaltype").Value = ""
                            .Cells("colID").Value = dr("voucher")
                            .Cells("colVoucher").Value = dr("voucher")
                            .Cells("unid").Value = dr("unid")
                            If Not IsDBNull(dr("vchno")) Then
                                .Cells("colVchNo").Value = dr("vchNO")
                            Else
                                .Cells("colVchNo").Value = ""
                            End If
                            .Cells("colbook").Value = dr("book")
                            .Cells("colTyp").Value = dr("type")
                            .Cells("colPname1").Value = dr("lname")
                            .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                            .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                            If dr("book") = "R" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                            ElseIf dr("book") = "S" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                            ElseIf dr("book") = "P" Then
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                            End If
                            .Cells("LedType").Value = "othledger"
                            .Cells("isPDC").Value = ""
                            .Cells("ceby").Value = dr("ceby")
                            .Cells("cdt").Value = dr("cdt")
                            .Cells("cmby").Value = dr("cmby")
                            .Cells("mdt").Value = dr("mdt")
                            .Cells("canExpanded").Value = "NO"
                            .Cells("seno").Value = i - 1

                            .DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Italic)

                        End With
                    End If
                Next
            End If


            ' Contra-ledger rows are added when myItem is ledger or both, and only for lines whose
            ' trimmed type is one character. For example, ' C' trims to C and qualifies, while YA
            ' does not.
            If (myItem = "ledger" Or myItem = "both") And Trim(dr("type")).Length = 1 Then
                oleDbCommand = New System.Data.OleDb.OleDbCommand
                If Convert.ToDateTime(dr("E_Date")) < financialyearfrom Then
                    oleDbCommand.Connection = OleDbConnection
                Else
                    oleDbCommand.Connection = OleDbConnection1
                End If
                ' The query returns the other lines of the same voucher, those whose pcode differs
                ' from this line's, with the ledger names of those other parties.
                oleDbCommand.CommandText = "select v.*,l.lname from vouchers v,ledgername l where v.voucher=? and l.id=v.pcode and v.pcode<>? "
                oleDbCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                oleDbCommand.Parameters.AddWithValue("@pcode", dr("pcode"))
                Dim da As New OleDbDataAdapter(oleDbCommand)

                Dim myDt1 As DataTable
                myDt1 = New DataTable
                da.Fill(myDt1)
                For Each dr1 As DataRow In myDt1.Rows
                    DGV.Rows(l).Cells("expanded").Value = "YES"
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("colPcode1").Value = dr("pcode1")
                        .Cells("colDate").Value = ""
                        .Cells("colType").Value = ""
                        .Cells("colName").Value = dr1("lname")
                        .Cells("colRem1").Value = drcrTransactiono
                        .Cells("colRem2").Value = drcrATSNO
                        .Cells("colBillNo").Value = dr("REMARK") & String.Empty
                        .Cells("colDebitLess").Value = ""
                        .Cells("colCreditLess").Value = ""
                        ' Contra amounts use Setting.Deci decimals rather than currencyFormat, and
                        ' a zero amount shows as a dash.
                        .Cells("colDebit").Value = IIf(dr1("debit") = 0, "-", Format(dr1("debit"), "0." & New String("0", Setting.Deci)))
                        .Cells("colCredit").Value = IIf(dr1("credit") = 0, "-", Format(dr1("credit"), "0." & New String("0", Setting.Deci)))
                        .Cells("colbaltype").Value = ""
                        .Cells("colID").Value = dr("voucher")
                        .Cells("colVoucher").Value = dr("voucher")
                        .Cells("unid").Value = dr("unid")
                        If Not IsDBNull(dr("vchno")) Then
                            .Cells("colVchNo").Value = dr("vchNO")
                        Else
                            .Cells("colVchNo").Value = ""
                        End If
                        .Cells("colbook").Value = dr("book")
                        .Cells("colTyp").Value = dr("type")
                        .Cells("colPname1").Value = dr("lname")
                        .Cells("newRem").Value = Trim(dr("lname") & " " & .Cells("colName").Value)
                        .Cells("bankRem").Value = Trim(dr("lname") & " " & dr("city") & String.Empty)
                        If dr("book") = "R" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                        ElseIf dr("book") = "S" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                        ElseIf dr("book") = "P" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkMagenta
                        End If

                        ' Contra rows are tagged item, like item rows, so LedType alone does not
                        ' tell them apart.
                        .Cells("LedType").Value = "item"
                        .Cells("isPDC").Value = ""
                        .Cells("ceby").Value = dr("ceby")
                        .Cells("cdt").Value = dr("cdt")
                        .Cells("cmby").Value = dr("cmby")
                        .Cells("mdt").Value = dr("mdt")
                        .Cells("canExpanded").Value = "NO"
                        .Cells("seno").Value = i - 1

                        .DefaultCellStyle.Font = New Font("Arial Narrow", 12, FontStyle.Italic)

                    End With
                Next
            End If
            ' i advances once per line, whether or not child rows were added.
            i = i + 1
        Next

        ' With no opening and no lines, a single placeholder row is added and the totals are
        ' zeroed. This keeps DGV non-empty, so the selection code at the end always has a row 0.
        If DGV.Rows.Count = 0 Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = ""
                .Cells("colDate").Value = ""
                .Cells("colType").Value = ""
                .Cells("colGene1").Value = ""
                .Cells("colName").Value = "No record availabel"
                .Cells("newRem").Value = ""
                .Cells("bankRem").Value = ""
                .Cells("colDebitLess").Value = ""
                .Cells("colCreditLess").Value = ""
                .Cells("colDebit").Value = ""
                .Cells("colCredit").Value = ""
                .Cells("colbaltype").Value = ""
                .Cells("colID").Value = ""
                .Cells("colVoucher").Value = ""
                .Cells("colVchNo").Value = ""
                .Cells("colbook").Value = ""
                .Cells("LedType").Value = ""
                .Cells("isPDC").Value = ""
                .Cells("unid").Value = ""
                myDebit = 0
                myCredit = 0
                myBalance = 0
            End With
        End If

        Finally
            ' Both connections are closed here even if the previous-year one was never opened.
            OleDbConnection1.Close()
            OleDbConnection.Close()
        End Try

        ' The totals grid is rebuilt with four fixed rows: Opening, Debit, Credit and Balance. The
        ' PDC rows are added after them only when needed.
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
            ' Balance shows the last line's balance and side as left in myBalance and myBalType.
            .Cells("colTotValue").Value = Format(Val(myBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myBalType)
        End With

        ' The count is of grid rows, so opening, child and placeholder rows are included.
        lblCount.Text = DGV.Rows.Count

        'PDC
        myPdc = New DataTable
        ' PDC_AmountOfLedger is expected to return a row with amount and cnt. The PDC and Net
        ' Balance rows are added only when the amount is above 0.
        myPdc = PDC_AmountOfLedger(MyPartyCode)
        If myPdc.Rows.Count > 0 AndAlso myPdc.Rows(0)("amount") > 0 Then
            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = "PDC  (" & myPdc.Rows(0)("cnt") & ")"
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & "     "
            End With
            Dim NetbalStr As String = String.Empty
            ' A C6 party with a Cr balance, or a D3 party with a Dr balance, adds the PDC amount
            ' on the same side. Otherwise the PDC is subtracted and the result decides the side.
            ' Example: a C6 party at 500 Dr with PDC 200 nets 300 Dr; with PDC 700 it nets 200 Cr.
            ' Other parties use the reverse labels, so 500 Cr with PDC 200 nets 300 Cr.
            If Mid(myPartyOrdno, 1, 2) = "C6" AndAlso myBalType = "Cr" Then
                NetbalStr = Format(Val(myBalance + myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & " Cr"
            ElseIf Mid(myPartyOrdno, 1, 2) = "D3" AndAlso myBalType = "Dr" Then
                NetbalStr = Format(Val(myBalance + myPdc.Rows(0)("amount")), "0." & New String("0", Setting.Deci)) & " Dr"
            ElseIf Mid(myPartyOrdno, 1, 2) = "C6" Then
                NetbalStr = Format(Abs(Val(myBalance - myPdc.Rows(0)("amount"))), "0." & New String("0", Setting.Deci)) & " " & IIf((Val(myBalance - myPdc.Rows(0)("amount")) > 0), "Dr", "Cr")
            Else
                NetbalStr = Format(Abs(Val(myBalance - myPdc.Rows(0)("amount"))), "0." & New String("0", Setting.Deci)) & " " & IIf((Val(myBalance - myPdc.Rows(0)("amount")) > 0), "Cr", "Dr")
            End If
            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = "Net Balance"
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = NetbalStr
            End With
        End If

        ' Parties whose ordno is exactly C1, C2 or G1 are switched to the bank style after the
        ' rows are loaded.
        If myPartyOrdno = "C1" Or myPartyOrdno = "G1" Or myPartyOrdno = "C2" Then
            myStyle = "bank"
            ChangeStyle()
        End If

        ' The reconciliation balance starts from myRecOpening and its side, adds in-period
        ' reconciled amounts on the same side and subtracts the others. It is shown without Abs.
        ' Example: an opening of 1000 Cr with 200 credit and 1500 debit gives -300, shown as -300
        ' followed by Dr.
        If meLoadAsReco Then
            LblRecOpening.Text = Format(Val(myRecOpening), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecOpType)

            LblRecDebit.Text = Format(Val(myRecDebit), "0." & New String("0", Setting.Deci)) & "   "
            LblRecCredit.Text = Format(Val(myRecCredit), "0." & New String("0", Setting.Deci)) & "   "

            If myRecOpType = "Dr" Then
                myRecBalance = myRecOpening + myRecDebit - myRecCredit
                If myRecBalance < 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            Else
                myRecBalance = myRecOpening + myRecCredit - myRecDebit
                If myRecBalance > 0 Then
                    myRecBalType = "Cr"
                Else
                    myRecBalType = "Dr"
                End If
            End If
            LblRecBalance.Text = Format(Val(myRecBalance), "0." & New String("0", Setting.Deci)) & " " & Trim(myRecBalType)
            LblRecDebitCount.Text = myRecDebitCount
            LblRecCreditCount.Text = myRecCreditCount
        End If
        ' A saved index from 1 to the last row is reselected and scrolled so it sits up to four
        ' rows below the top. Index 0 and any out-of-range value select the first row.
        If DGV.Rows.Count > 0 Then
            If MyEntryIndex > 0 And MyEntryIndex <= DGV.Rows.Count - 1 Then
                DGV.Rows(MyEntryIndex).Selected = True
                DGV.CurrentCell = DGV.Rows(MyEntryIndex).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(MyEntryIndex > 4, MyEntryIndex - 4, 0)
            Else
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
            End If
        End If
    End Sub

End Class
