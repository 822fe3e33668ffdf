' Lets the user pick which transactions to list and open one of them for modification. Accept
' either opens a series picker or fills the grid directly. Double-clicking a row checks the user's
' modify permission for that row's type, then builds a new transactionform in modify mode. Cancel
' and Escape unwind the form stack and return to the main form or the zoom-in list. mTFind indexes
' the shared modMDIStype and modTranForm arrays and TFindex indexes newTranForm; both are moved up
' or down here, so the order of those steps matters.
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For a user tied to one series (UserWiseSeries other than "00") without show-all rights, sale
    ''' lists ("S") resolve MySeries from that user's series code. The third argument is "SC" for
    ''' challans and "SB" for bills. For other types MySeries keeps whatever it already held.
    ''' </summary>
    Public Sub btnAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAccept.Click
        If UserPower.UserWiseSeries <> "00" AndAlso UserPower.ShowAllSeries <> "Y" Then
            If modMDIStype(mTFind) = "S" Then
                MySeries = GetSeriesByCode(UserPower.UserWiseSeries, "", "S" & IIf(meChallan, "C", "B") & String.Empty)
            End If
        End If
        ' In VB, And binds tighter than Or, so each Setting flag pairs with its own type code
        ' before the Or chain is joined by AndAlso. Example: type "R" with Series_SR = "Y" and
        ' UserWiseSeries "00" opens the picker. Type "R" with Series_SR = "N" falls to Fill.
        If ((UserPower.UserWiseSeries = "00") Or
            (UserPower.ShowAllSeries = "Y")) AndAlso (Setting.Series_Sale = "Y" And modMDIStype(mTFind) = "S" Or
            Setting.Series_SR = "Y" And modMDIStype(mTFind) = "R" Or
            Setting.Series_PR = "Y" And modMDIStype(mTFind) = "B" Or
            Setting.Series_SRWS = "Y" And modMDIStype(mTFind) = "W" Or
            Setting.Series_PRWS = "Y" And modMDIStype(mTFind) = "Q" Or
            Setting.Series_RI = "Y" And modMDIStype(mTFind) = "O" Or
            Setting.Series_RR = "Y" And modMDIStype(mTFind) = "C" Or
            Setting.Series_OI = "Y" And modMDIStype(mTFind) = "L" Or
            Setting.Series_OR = "Y" And modMDIStype(mTFind) = "D" Or
            Setting.Series_SO = "Y" And modMDIStype(mTFind) = "V" Or
            Setting.Series_PO = "Y" And modMDIStype(mTFind) = "X") Then
            ' This form stays disabled while the picker is up. MultiSeriesForm gets the series key
            ' built from the type code plus C or B, for example "S" & "B" gives "SB". It also gets
            ' this form and txtDateFrom as the place to hand control back.
            Me.Enabled = False
            ' ShadowForm3 is closed and reshown so the overlay starts fresh before the picker is
            ' aligned over it.
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "multiselect"
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.mySeriesFor = modMDIStype(mTFind) & IIf(meChallan, "C", "B") & String.Empty
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else
            Fill(MySeries.Series)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Rows in TableZoomInList mean the user came here from the zoom-in list. In that case the
        ' current transaction form is closed and the zoom-in list is rebuilt around
        ' newTranForm(TFindex). Otherwise the main form gets control back.
        If TableZoomInList.Rows.Count > 0 Then
            modTranForm(mTFind).Close()
            ' mTFind is stepped back before Get_TfIndex runs, so TFindex is recomputed against the
            ' previous stack level.
            mTFind -= 1
            Get_TfIndex()
            ZoomInListForm.meLoadAs = "MODIFY"
            ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
            ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
            ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
            ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
            ZoomInListForm.Show()
        Else
            ' Leaving to the main form resets TFindex to 0, so the next transaction form starts
            ' again from the first slot.
            TFindex = 0
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            mTFind -= 1
            Close()
        End If
    End Sub

    Private Sub btnAccept_Enter(ByVal sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter
        ' sender is typed Object, so ForeColor and BackColor are reached through late binding.
        ' Focus shows white on blue.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnAccept_Leave(ByVal sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave
        ' Losing focus restores navy text on a transparent background.
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub btnSelectedPeriod_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnAccept.KeyPress, btnCancel.KeyPress
        ' Escape does the same teardown as Cancel's main-form path, except that TFindex is left
        ' unchanged and the zoom-in list is never considered.
        If Asc(e.KeyChar) = Keys.Escape Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            mTFind -= 1
            Close()
        End If
    End Sub

    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        Dim Brest As String = String.Empty
        Dim BType As String = modMDIStype(mTFind)
        Dim NT As Integer
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' In "ALL" mode the list mixes types, so each row's own "type" column decides which
        ' permission applies.
        If modMDIStype(mTFind) = "ALL" Then BType = DGV.Item("type", DGV.CurrentRow.Index).Value
        ' Bills cover types S, P, R, B, W, Q, O and C. Challans also cover L, D, V and X. Any type
        ' not matched leaves Brest empty, which passes the check below. Val turns the days setting
        ' text into a number and gives 0 for non-numeric text.
        If meChallan = False Then
            If BType = "S" Then
                NT = Val(UserPower.SaleBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.SaleBillModify
            ElseIf BType = "P" Then
                NT = Val(UserPower.PurchaseBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.PurchaseBillModify
            ElseIf BType = "R" Then
                NT = Val(UserPower.SaleRetBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.SRBillModify
            ElseIf BType = "B" Then
                NT = Val(UserPower.PurchaseRetBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.PRBillModify
            ElseIf BType = "W" Then
                NT = Val(UserPower.SaleRetExpBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.SRWSBillModify
            ElseIf BType = "Q" Then
                NT = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.PRWSBillModify
            ElseIf BType = "O" Then
                NT = Val(UserPower.RepIssuBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.ReplaceIssueModify
            ElseIf BType = "C" Then
                NT = Val(UserPower.RepRecBillModifyUptoDays)
                Brest = UserPower.TransactionMenu.ReplaceReceiveModify
            End If
        ElseIf meChallan = True Then
            If BType = "S" Then
                NT = Val(UserPower.SaleChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.SaleChallanModify
            ElseIf BType = "P" Then
                NT = Val(UserPower.PurchaseChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.PurchaseChallanModify
            ElseIf BType = "R" Then
                NT = Val(UserPower.SaleRetChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.SRChallanModify
            ElseIf BType = "B" Then
                NT = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.PRChallanModify
            ElseIf BType = "W" Then
                NT = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.SRWSChallanModify
            ElseIf BType = "Q" Then
                NT = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.PRWSChallanModify
            ElseIf BType = "O" Then
                NT = Val(UserPower.RepIssuChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.ReplaceIssueChallanModify
            ElseIf BType = "C" Then
                NT = Val(UserPower.RepRecChallanModifyUptoDays)
                Brest = UserPower.TransactionMenu.ReplaceReceiveChallanModify
            ElseIf BType = "L" Then
                NT = Val(UserPower.OtherIssueModifyUptoDays)
                Brest = UserPower.TransactionMenu.OtherIssueModify
            ElseIf BType = "D" Then
                NT = Val(UserPower.OtherRecModifyUptoDays)
                Brest = UserPower.TransactionMenu.OtherReceiveModify
            ElseIf BType = "V" Then
                NT = Val(UserPower.SaleOrderModifyUptoDays)
                Brest = UserPower.TransactionMenu.SaleOrderModify
            ElseIf BType = "X" Then
                NT = Val(UserPower.PurchaseOrderModifyUptoDays)
                Brest = UserPower.TransactionMenu.PurchaseOrderModify
            End If
        End If
        ' Only the flag "H" blocks. StopForm is shown over WaitShadow, and focus is sent back to
        ' the grid when it closes.
        If Brest = "H" Then
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "You Dont have permission"
            StopForm.lblMsg2.Text = "You can't View"
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        ' modDgvIndex keeps the selected row so the list position can be used again later. TFindex
        ' is incremented so the new form takes the next free slot in newTranForm.
        modDgvIndex = DGV.CurrentRow.Index
        shado("wait")
        TFindex += 1
        newTranForm(TFindex) = New transactionform
        modifyBillVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
        ' MeAsChallan must be set before getTransTypeDetail, and MyCheckTransaction = "modify"
        ' before myBaseLoad, since those calls read the form's state. Challans are keyed by the
        ' "challan" column and bills by "vcn".
        newTranForm(TFindex).MeAsChallan = meChallan
        If meChallan = True Then
            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
        Else
            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
        End If
        newTranForm(TFindex).MyCheckTransaction = "modify"
        newTranForm(TFindex).myBaseLoad()
        newTranForm(TFindex).MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value
        ' Appending String.Empty before Trim turns an empty unid cell into an empty string.
        If meChallan = True Then newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing) Else newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
        newTranForm(TFindex).MODIFY_BILL_BUTTONS()
        ' The wait panels are hidden only after the new form has loaded the record. This list is
        ' hidden, not closed, so it and its grid stay in memory.
        panelWait.Visible = False
        panelShadow.Visible = False
        newTranForm(TFindex).Show()
        Me.Visible = False
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' The status bar shows the shortcuts for the current mode. Challan lists offer F6 for all
        ' or pending challans, and bill lists offer F6 outstanding and F7 e-way bill.
        If meChallan = True Then
            MainMdi.ssCommand.Text = "F3=Modify Party,  F4=Ledger,  F6=All/Pend.Challan, F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+T=Detail,  Ctrl+C=Export"
        Else
            MainMdi.ssCommand.Text = "F3=Modify Party,  F4=Ledger,  F6=OutStanding,  F7=E-Way Bill,  F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+T=Detail,  Ctrl+C=Export"
        End If
    End Sub

    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave

    End Sub


    ''' <summary>
    ''' The wheel scrolls by whole rows, SystemInformation.MouseWheelScrollLines per notch. Example:
    ''' first displayed row 10 with t = 3 scrolls down to 13, capped at Rows.Count - 1, or up to 7,
    ''' floored at 0.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        '// It is possible the entire list is visible, 
        'in which case don't change the selection at all
        Dim firstRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim t As Integer = SystemInformation.MouseWheelScrollLines
        If DGV.DisplayedRowCount(True) >= DGV.Rows.Count Then Return
        ' Only deltas of exactly ±120 scroll. Other deltas still move the current cell to the
        ' first displayed row.
        Select Case e.Delta
            Case -120 '// Scrolling down
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, firstRowIndex + t)
            Case 120  '// Scrolling up
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, firstRowIndex - t)
        End Select
        ' The current cell follows the top visible row in the "lname" column. DGV_SelectionChanged
        ' is called directly so its handling runs even when setting CurrentCell does not change
        ' the selection.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New EventArgs)
    End Sub
End Class
