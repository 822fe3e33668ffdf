' Partial form logic that lets the user toggle extra rows under a ledger grid row, marks rows that
' have neither a party code nor a PDC flag, and decides where the Exit action leads. Shift+Enter
' reads the row's canExpanded and expanded cells and calls InsertRow or InsertedRow_Remove.
' RowPostPaint and CellPainting use the same blank colPcode1 and blank isPDC test: the first turns
' such rows red, and the second draws a highlight behind the resave text in their cells.
' ExitFromMe reads the shared fields meLoadAs, myPosFilt and meDate_Month. It either steps back
' one view level or re-enables the caller form, then closes this form and decrements slIndex.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

#Region ""

#End Region

#Region ""

    ''' <summary>
    ''' Only Shift+Enter is handled. The row acts only when its canExpanded cell is "YES", and its
    ''' expanded cell picks between inserting rows and removing them.
    ''' </summary>
    Private Sub DGV_KeyDown1(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter And e.Modifiers = Keys.Shift Then

            If DGV("canExpanded", DGV.CurrentRow.Index).Value = "YES" Then
                If DGV("expanded", DGV.CurrentRow.Index).Value = "NO" Then
                    ' Passes the current DataGridViewRow itself; InsertedRow_Remove below takes no
                    ' row, so removal does not depend on which row is current.
                    InsertRow(DGV.Rows(DGV.CurrentRow.Index))
                Else
                    InsertedRow_Remove()
                End If
            End If


            ' Marked handled even when the row cannot expand, so Shift+Enter never falls through
            ' to the grid's default Enter handling, which moves to the next row.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Appending String.Empty turns a Nothing cell value into text before Trim, so an empty cell
    ''' counts as blank rather than failing. The colour is set on the row's default style, so it
    ''' shows on later repaints of the row.
    ''' </summary>
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If Trim(DGV("colPcode1", e.RowIndex).Value & String.Empty).Length = 0 AndAlso Trim(DGV("isPDC", e.RowIndex).Value & String.Empty).Length = 0 Then
            DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
        End If
    End Sub

    Private Sub DGV_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DGV.CellPainting
        ' RowIndex -1 is the column header row, and the check stops it being looked up in the
        ' grid. Every cell of a row with blank colPcode1 and blank isPDC is drawn here instead of
        ' by the grid.
        If e.RowIndex >= 0 AndAlso Trim(DGV("colPcode1", e.RowIndex).Value & String.Empty).Length = 0 AndAlso Trim(DGV("isPDC", e.RowIndex).Value & String.Empty).Length = 0 Then
            e.Handled = True
            ' The second argument also paints the selection background, so a selected row keeps
            ' its selection colour under the highlight.
            e.PaintBackground(e.CellBounds, True)

            Dim searchText As String = "'Please Resave This Entry'"

            If Not String.IsNullOrEmpty(searchText) Then
                Dim cellValue As String = DirectCast(e.FormattedValue, String)
                ' Both strings are lowercased, so the match ignores case; the quotes are part of
                ' the text searched for.
                Dim startIndex As Integer = cellValue.ToLower.IndexOf(searchText.ToLower)

                ' When a cell in such a row lacks the text, it gets only the background and its
                ' normal content.
                If startIndex >= 0 Then
                    Dim selectionRect As New Rectangle
                    ' The highlight is inset 2 pixels from the top of the cell and is 5 pixels
                    ' shorter than the cell.
                    selectionRect.Y = e.CellBounds.Y + 2
                    selectionRect.Height = e.CellBounds.Height - 5

                    Dim stringBeforeMatch As String =
                        cellValue.Substring(0, startIndex)
                    Dim stringMatch As String =
                        cellValue.Substring(startIndex, searchText.Length)

                    ' Measuring the text before the match with the cell font gives the match's
                    ' horizontal offset inside the cell. Measuring the match gives its width.
                    Dim preMatchSize As Size =
                        TextRenderer.MeasureText(e.Graphics,
                            stringBeforeMatch, e.CellStyle.Font,
                            e.CellBounds.Size)
                    Dim matchSize As Size =
                        TextRenderer.MeasureText(e.Graphics,
                            stringMatch, e.CellStyle.Font,
                            e.CellBounds.Size)

                    ' The constants trim the measured widths. With cell X 100, prefix width 40 and
                    ' match width 150, the rectangle starts at 133 and is 142 wide. With a prefix
                    ' of 5 or less it starts at 102 and is 144 wide.
                    If preMatchSize.Width > 5 Then
                        selectionRect.X = e.CellBounds.X + preMatchSize.Width - 7
                        selectionRect.Width = matchSize.Width - 8
                    Else
                        selectionRect.X = e.CellBounds.X + 2
                        selectionRect.Width = matchSize.Width - 6
                    End If
                    Dim selectionBrush As SolidBrush
                    ' Selected cells get colorMybaseSelectedBack instead of yellow, so the
                    ' highlight blends with the selection.
                    If (e.State And DataGridViewElementStates.Selected) <> 0 Then
                        selectionBrush = New SolidBrush(colorMybaseSelectedBack)

                    Else
                        selectionBrush = New SolidBrush(Color.Yellow)

                    End If

                    e.Graphics.FillRectangle(selectionBrush, selectionRect)
                    selectionBrush.Dispose()
                End If
            End If
            ' Content is painted last so the text sits on top of the filled rectangle; drawing it
            ' before the fill would hide the matched text.
            e.PaintContent(e.CellBounds)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Decides, from the current row's LedType and the view mode, whether Exit drills back up
    ''' within this form or returns to the form that opened it.
    ''' </summary>
    Private Sub ExitFromMe()



        ' Any runtime error makes execution continue at the next statement. A failing refresh on a
        ' caller form therefore does not stop the later Close and slIndex update.
        On Error Resume Next

        ' A datewise or blank LedType in the datewise view is the top level, where the active
        ' filter state is unwound first.
        If (Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "datewise" Or Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "") And meDate_Month = "datewise" Then

            ' With no filter active, control returns to the caller form that meLoadAs names.
            If myPosFilt = String.Empty Then

                If meLoadAs = "All" Then
                    ' The all-ledger list is rebuilt only when meChanged is set; in every case its
                    ' selection is restored.
                    If meChanged = True Then
                        newAllLedgerForm(alIndex).updateAlllist()
                    End If
                    newAllLedgerForm(alIndex).Enabled = True
                    newAllLedgerForm(alIndex).Dgv_Selection()
                    newAllLedgerForm(alIndex).DGV.Enabled = True
                    newAllLedgerForm(alIndex).DGV.Focus()
                ElseIf meLoadAs = modifyTransactionform.Name Then
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).DGV.Enabled = True
                    modTranForm(mTFind).DGV.Focus()

                ElseIf meLoadAs = "TrialBalanceForm" Then
                    ' This form is disabled before the trial balance reloads. The trial balance
                    ' then rebuilds either its group list or its detailed grid, depending on its
                    ' myPos value.
                    Me.Enabled = False
                    newTrialBalanceForm(tbInd).Enabled = True
                    If newTrialBalanceForm(tbInd).myPos = "group" Then
                        newTrialBalanceForm(tbInd).load_accountGroupList()
                    Else
                        newTrialBalanceForm(tbInd).DGV_Trial_Design()
                        newTrialBalanceForm(tbInd).TrialBalance_WithDetail(2, newTrialBalanceForm(tbInd).DGV_Trial)
                    End If
                    meFocusTo.Enabled = True
                    meFocusTo.Focus()
                ElseIf meLoadAs = "BalanceSheetForm" Then
                    newBalanceSheetForm(bsInd).Enabled = True
                    newBalanceSheetForm(bsInd).load_accountGroupList()
                    meFocusTo.Enabled = True
                    meFocusTo.Focus()
                ElseIf meLoadAs = "ProfitLossForm" Then
                    newProfitLossForm(plInd).Show()
                    newProfitLossForm(plInd).Enabled = True
                    newProfitLossForm(plInd).Load_GroupDetails()
                    newProfitLossForm(plInd).align_Group()
                    newProfitLossForm(plInd).DGV_Detail.Enabled = True
                    newProfitLossForm(plInd).DGV_Detail.Focus()
                ElseIf meLoadAs = "ProfitLossFormMainPage" Then
                    newProfitLossForm(plInd).Show()
                    newProfitLossForm(plInd).Enabled = True
                    newProfitLossForm(plInd).Focus()
                ElseIf meLoadAs = "GroupSummeryForm" Then
                    newGroupSummeryForm(gsInd).Enabled = True
                    newGroupSummeryForm(gsInd).load_accountGroupList()
                    meFocusTo.Enabled = True
                    meFocusTo.Focus()
                ElseIf meLoadAs = "Ledgers" Then
                    newLedgerForm(ledIndex).Enabled = True
                    newLedgerForm(ledIndex).DGV.Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                ElseIf meLoadAs = "Crm" Then
                    CrmCustomerListForm.Enabled = True
                    CrmCustomerListForm.DGV.Enabled = True
                    CrmCustomerListForm.DGV.Focus()

                ElseIf meLoadAs = "SalePurTaxRegister" Then
                    SalePurchaseRegisterForm.Show()
                    SalePurchaseRegisterForm.Enabled = True
                    SalePurchaseRegisterForm.panelMain.Enabled = True
                    ' In gst mode the register refills itself in the yearly, quarterly or monthly
                    ' layout that its meAs names. Any other meAs only refocuses DGVN.
                    If SalePurchaseRegisterForm.meLoadAs = "gst" Then
                        If SalePurchaseRegisterForm.meAs = "gstYearly" Then
                            SalePurchaseRegisterForm.fill_Ledger_NewFormat_Yearly()
                        ElseIf SalePurchaseRegisterForm.meAs = "gstQuarterly" Then
                            SalePurchaseRegisterForm.fill_Ledger_NewFormat_Quarterly()
                        ElseIf SalePurchaseRegisterForm.meAs = "gstMonthly" Then
                            SalePurchaseRegisterForm.fill_Ledger_NewFormat()
                        Else
                            SalePurchaseRegisterForm.DGVN.Enabled = True
                            SalePurchaseRegisterForm.DGVN.Focus()
                        End If

                    Else
                        SalePurchaseRegisterForm.DGV.Enabled = True
                        SalePurchaseRegisterForm.DGV.Focus()
                    End If

                ElseIf meLoadAs = "PendingChallanBillForm" Then
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                ElseIf meLoadAs = "LedgerOpening" Then
                    ledgeropeningbalanceform.Enabled = True
                    ledgeropeningbalanceform.DGV.Enabled = True
                    ledgeropeningbalanceform.DGV.Focus()
                ElseIf meLoadAs = mainform.Name & "treeview" Then
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    meFocusTo.Enabled = True
                    meFocusTo.Focus()
                End If
                ' slIndex is decremented only after Close is called.
                Me.Close()
                slIndex -= 1
            ElseIf myPosFilt = "pdc" Then
                myPosFilt = String.Empty
                loadVoucherOf_Single_ledger()
                DGV.Focus()
            ElseIf myPosFilt = "summaryParty" Then
                filtPartyCodeList = String.Empty
                myPosFilt = "summary"
                loadVoucherOf_Single_Summary()
                DGV.Focus()
            ElseIf myPosFilt = "summary" Then
                myPosFilt = String.Empty
                loadVoucherOf_Single_ledger()
                DGV.Focus()
            Else
                ' Any other filter value resets both filter text boxes to "NO" and restores the
                ' date range from mydf and mytodt before reloading.
                myPosFilt = String.Empty
                txtFiltLastYear.Text = "NO"
                txtFiltOthers.Text = "NO"
                myFromDate = mydf
                myToDate = mytodt
                loadVoucherOf_Single_ledger()
                DGV.Focus()


            End If


        ElseIf Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "datewise" And meDate_Month = "monthly" Then
            ' A daily row in the daily view also reloads the monthly view, like a datewise row in
            ' the monthly view.
            loadVoucherOf_Single_Monthly()
        ElseIf Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "daily" And meDate_Month = "daily" Then
            loadVoucherOf_Single_Monthly()
        ElseIf Trim(DGV("LedType", DGV.CurrentRow.Index).Value) = "datewise" And meDate_Month = "daily" Then
            ' myFromDate is reset first, so the second DateSerial reads the same month. Day 0 of
            ' the next month gives the last day of this month: a from-date on the 15th of a 30-day
            ' month becomes the 1st through the 30th. Month 13 rolls into the next year.
            myFromDate = DateSerial(Year(myFromDate), Month(myFromDate), 1) : myToDate = DateSerial(Year(myFromDate), Month(myFromDate) + 1, 0)
            loadVoucherOf_Single_Daily()
        Else

            ' Every other LedType and mode pair leaves the form, with caller refreshes that differ
            ' from the top-level branch above.
            If meLoadAs = "All" Then
                ' The all-ledger list is rebuilt when meLoadCount is above 1; otherwise only its
                ' selection is restored.
                If meLoadCount > 1 Then

                    newAllLedgerForm(alIndex).updateAlllist()

                Else
                    newAllLedgerForm(alIndex).Dgv_Selection()
                End If
                newAllLedgerForm(alIndex).Enabled = True
                newAllLedgerForm(alIndex).DGV.Enabled = True
                newAllLedgerForm(alIndex).DGV.Focus()
            ElseIf meLoadAs = modifyTransactionform.Name Then
                modTranForm(mTFind).Enabled = True
                modTranForm(mTFind).DGV.Enabled = True
                modTranForm(mTFind).DGV.Focus()
            ElseIf meLoadAs = "TrialBalanceForm" Then
                newTrialBalanceForm(tbInd).Enabled = True
                newTrialBalanceForm(tbInd).load_accountGroupList()
                newTrialBalanceForm(tbInd).DGV.Enabled = True
                newTrialBalanceForm(tbInd).DGV.Focus()
            ElseIf meLoadAs = "BalanceSheetForm" Then
                newBalanceSheetForm(bsInd).Enabled = True
                newBalanceSheetForm(bsInd).load_accountGroupList()
                newBalanceSheetForm(bsInd).DGV.Enabled = True
                newBalanceSheetForm(bsInd).DGV.Focus()
            ElseIf meLoadAs = "ProfitLossForm" Then
                newProfitLossForm(plInd).Show()
                newProfitLossForm(plInd).Enabled = True
                newProfitLossForm(plInd).Load_GroupDetails()
                newProfitLossForm(plInd).align_Group()
                newProfitLossForm(plInd).DGV_Detail.Enabled = True
                newProfitLossForm(plInd).DGV_Detail.Focus()
            ElseIf meLoadAs = "ProfitLossFormMainPage" Then
                newProfitLossForm(plInd).Show()
                newProfitLossForm(plInd).Enabled = True
                newProfitLossForm(plInd).Focus()
            ElseIf meLoadAs = "GroupSummeryForm" Then
                newGroupSummeryForm(gsInd).Enabled = True
                newGroupSummeryForm(gsInd).load_accountGroupList()
                newGroupSummeryForm(gsInd).DGV.Enabled = True
                newGroupSummeryForm(gsInd).DGV.Focus()
            ElseIf meLoadAs = "Ledgers" Then
                newLedgerForm(ledIndex).Enabled = True
                newLedgerForm(ledIndex).DGV.Enabled = True
                newLedgerForm(ledIndex).DGV.Focus()
            ElseIf meLoadAs = "Crm" Then
                CrmCustomerListForm.Enabled = True
                CrmCustomerListForm.DGV.Enabled = True
                CrmCustomerListForm.DGV.Focus()
            ElseIf meLoadAs = "PendingChallanBillForm" Then
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
            ElseIf meLoadAs = "LedgerOpening" Then
                ledgeropeningbalanceform.Enabled = True
                ledgeropeningbalanceform.DGV.Enabled = True
                ledgeropeningbalanceform.DGV.Focus()
            ElseIf meLoadAs = mainform.Name & "treeview" Then
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                meFocusTo.Enabled = True
                meFocusTo.Focus()
            ElseIf meLoadAs = "SalePurTaxRegister" Then
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Enabled = True
                ' This branch compares meAs with yearly, quarterly and monthly and does not check
                ' the register's meLoadAs; the top-level branch uses gst-prefixed values.
                If SalePurchaseRegisterForm.meAs = "yearly" Then
                    SalePurchaseRegisterForm.fill_Ledger_NewFormat_Yearly()
                ElseIf SalePurchaseRegisterForm.meAs = "quarterly" Then
                    SalePurchaseRegisterForm.fill_Ledger_NewFormat_Quarterly()
                ElseIf SalePurchaseRegisterForm.meAs = "monthly" Then
                    SalePurchaseRegisterForm.fill_Ledger_NewFormat()
                Else
                    SalePurchaseRegisterForm.DGV.Enabled = True
                    SalePurchaseRegisterForm.DGV.Focus()
                End If

            End If
            ' Closes and decrements slIndex just like the top-level exit path.
            Me.Close()
            slIndex -= 1
        End If

    End Sub

End Class
