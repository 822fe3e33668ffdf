' Handles every key pressed on this form's transaction grid. Up, Down, PageUp and PageDown go to
' the grid's own handling; every other key picks an action from the current row's named columns
' and is then marked handled. Actions that open another form increment a shared counter (TFindex,
' stdIndex, spIndex, OutIndex, VFindex, IndexShadow), store the new form in the matching array
' slot, and disable or hide this form. Escape instead decrements mTFind, the index into
' modMDIStype, modTranForm and modifyTranHeading, and returns to the caller. Rights come from
' UserPower strings, where "H" (and for ledger keys "N") diverts to StopForm.
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.IO.Directory
Imports EPPlus
Imports MimeKit
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports OfficeOpenXml
Imports System.Net.Mime.MediaTypeNames
Imports WelsaVel.AI
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Util.Store
Imports System.Data.SqlClient
Imports TaxProEWB.API
Imports System.Web.Script.Serialization
Imports TaxProEInvoice.API
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' The code is kept in a Short so it can be compared with Keys values and later set to 0,
        ' which is how this handler records that it consumed the key.
        Dim kycode As Short = e.KeyCode
        ' JetLoad_KeyDown receives every key, navigation keys included, before any branch below
        ' runs.
        JetLoadModule.JetLoad_KeyDown(kycode, sender, Me)
        ' Navigation keys skip this whole block, so kycode keeps its value and the grid scrolls
        ' normally. The list-end sound checks at the bottom only ever see these keys.
        If Not (kycode = Keys.Up Or kycode = Keys.Down Or kycode = Keys.PageDown Or kycode = Keys.PageUp) Then
            ' The context-menu key shows who created and last changed the current row. The four
            ' audit columns are stored encrypted and are decrypted only for display.
            If e.KeyCode = Keys.Apps Then
                Me.Enabled = False
                EntryByForm.meLoadFrom = Me
                EntryByForm.meFocusTo = DGV
                EntryByForm.lblEntryBy.Text = EncryptDecrypt.DecryptData(DGV.Item("ceby", DGV.CurrentRow.Index).Value)
                EntryByForm.lblEntryDate.Text = EncryptDecrypt.DecryptData(DGV.Item("cedt", DGV.CurrentRow.Index).Value)
                EntryByForm.lblModifyBy.Text = EncryptDecrypt.DecryptData(DGV.Item("cmby", DGV.CurrentRow.Index).Value)
                EntryByForm.lblModifyDate.Text = EncryptDecrypt.DecryptData(DGV.Item("cmdt", DGV.CurrentRow.Index).Value)
                ' Closing and then showing WaitShadow again restarts the overlay before ShadoAlign
                ' positions EntryByForm over it. The same sequence is used before every StopForm
                ' below.
                WelsaVel.WaitShadow.Close()
                WelsaVel.WaitShadow.Show()
                WaitShadow.ShadoAlign(EntryByForm)
                EntryByForm.Focus()

            ElseIf kycode = Keys.Escape Then
                ' When this list was opened from a pending challan/bill form, that form at
                ' pcbIndex is re-enabled and reloaded before this one closes.
                If meLoadFrom = "PendingChallanBillForm" Then
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                    ' Bills always return focus to the bill grid. Challans return it to the
                    ' challan grid, except for type "L", which uses the bill grid.
                    ' modMDIStype(mTFind) is read before mTFind is decremented, so it still
                    ' describes this list.
                    If meChallan = False Then
                        newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                    Else
                        If modMDIStype(mTFind) = "L" Then
                            newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                        Else
                            newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                        End If

                    End If
                    ' mTFind indexes the stack of open modify lists. It must be decremented
                    ' exactly once on every Escape path so that the next list down becomes current
                    ' again.
                    mTFind = mTFind - 1
                    Me.Close()
                Else

                    ' A non-empty zoom-in list means the user came from ZoomInListForm. That form
                    ' is reopened in MODIFY mode and rebound to the transaction form found by
                    ' Get_TfIndex.
                    If TableZoomInList.Rows.Count > 0 Then
                        ' modTranForm(mTFind) is closed before mTFind is decremented, so it refers
                        ' to the entry for this list.
                        modTranForm(mTFind).Close()
                        mTFind = mTFind - 1
                        ' Get_TfIndex runs after the decrement, and the ZoomInListForm settings
                        ' below all read newTranForm at the TFindex it leaves behind.
                        Get_TfIndex()
                        ZoomInListForm.meLoadAs = "MODIFY"
                        ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                        ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                        ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                        ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                        ZoomInListForm.Show()
                    Else
                        ' With no zoom-in list, the whole modify chain is finished. TFindex
                        ' returns to 0 and control goes back to the main form's first button after
                        ' loadframe.
                        TFindex = 0
                        mTFind = mTFind - 1
                        Me.Close()
                        loadframe()
                        mainform.Enabled = True
                        mainform.Activate()
                        mainform.Buttons.Button0.Focus()
                    End If
                End If
            ElseIf kycode = Keys.Insert AndAlso DGV.CurrentRow IsNot Nothing Then
                ' Bills carry their date in "date" and challans in "chdate". The freeze check
                ' reads whichever column matches the mode.
                Dim dtx1 As String = "date"
                If meChallan Then
                    dtx1 = "chdate"
                End If
                ' Editing is allowed when no freeze date is set, or when it is a valid date
                ' strictly earlier than the row's date. Example: with the freeze date on the last
                ' day of a month, a row dated that same day fails because the comparison is
                ' strict, and StopForm shows "Freezed Upto" with the freeze date. A row dated the
                ' next day passes.
                If Setting.FreezeSalesPurchaseDate = Nothing Or (Setting.FreezeSalesPurchaseDate <> Nothing AndAlso IsDate(Setting.FreezeSalesPurchaseDate) AndAlso Setting.FreezeSalesPurchaseDate < Convert.ToDateTime(DGV.Item(dtx1, DGV.CurrentRow.Index).Value)) Then

                    Dim permitModify As String = String.Empty

                    ' A list opened with type "ALL" mixes transaction kinds, so the type code is
                    ' taken from the row's "type" column. Otherwise the list's own type applies.
                    Dim Mymod = modMDIStype(mTFind)
                    If modMDIStype(mTFind) = "ALL" Then
                        Mymod = DGV.Item("type", DGV.CurrentRow.Index).Value
                    End If

                    ' The permission is chosen by mode (bill or challan) and type code. A code
                    ' with no branch here (for bills: L, D, V or X) leaves permitModify empty,
                    ' which does not equal "H", so the edit goes ahead.
                    If meChallan = False Then
                        If Mymod = "S" Then
                            Dim upto As Integer = Val(UserPower.SaleBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SaleBillModify

                        ElseIf Mymod = "P" Then

                            Dim upto As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PurchaseBillModify

                        ElseIf Mymod = "R" Then
                            Dim upto As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SRBillModify

                        ElseIf Mymod = "B" Then
                            Dim upto As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PRBillModify

                        ElseIf Mymod = "W" Then
                            Dim upto As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SRWSBillModify

                        ElseIf Mymod = "Q" Then
                            Dim upto As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PRWSBillModify

                        ElseIf Mymod = "O" Then
                            Dim upto As Integer = Val(UserPower.RepIssuBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.ReplaceIssueModify

                        ElseIf Mymod = "C" Then
                            Dim upto As Integer = Val(UserPower.RepRecBillModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.ReplaceReceiveModify
                        End If
                    ElseIf meChallan = True Then
                        If Mymod = "S" Then
                            Dim upto As Integer = Val(UserPower.SaleChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SaleChallanModify
                        ElseIf Mymod = "P" Then
                            Dim upto As Integer = Val(UserPower.PurchaseChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PurchaseChallanModify

                        ElseIf Mymod = "R" Then
                            Dim upto As Integer = Val(UserPower.SaleRetChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SRChallanModify

                        ElseIf Mymod = "B" Then
                            Dim upto As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PRChallanModify

                        ElseIf Mymod = "W" Then
                            Dim upto As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SRWSChallanModify

                        ElseIf Mymod = "Q" Then
                            Dim upto As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PRWSChallanModify

                        ElseIf Mymod = "O" Then
                            Dim upto As Integer = Val(UserPower.RepIssuChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.ReplaceIssueChallanModify

                        ElseIf Mymod = "C" Then
                            Dim upto As Integer = Val(UserPower.RepRecChallanModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.ReplaceReceiveChallanModify

                        ElseIf Mymod = "L" Then
                            Dim upto As Integer = Val(UserPower.OtherIssueModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.OtherIssueModify

                        ElseIf Mymod = "D" Then
                            Dim upto As Integer = Val(UserPower.OtherRecModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.OtherReceiveModify
                        ElseIf Mymod = "V" Then
                            Dim upto As Integer = Val(UserPower.SaleOrderModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.SaleOrderModify
                        ElseIf Mymod = "X" Then
                            Dim upto As Integer = Val(UserPower.PurchaseOrderModifyUptoDays)
                            permitModify = UserPower.TransactionMenu.PurchaseOrderModify

                        End If

                    End If


                    ' Only the value "H" blocks opening the transaction. Any other value,
                    ' including empty, falls through to the modify path.
                    If permitModify = "H" Then
                        Me.Enabled = False
                        Me.Focus()
                        WelsaVel.WaitShadow.Close()
                        WelsaVel.WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.lblMsg1.Text = "You Dont have permission"
                        StopForm.lblMsg2.Text = "You can't View"
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        ' modDgvIndex keeps the grid position, and this form is hidden rather than
                        ' closed, so the list is still there when the opened transaction returns.
                        modDgvIndex = DGV.CurrentRow.Index
                        Dim dtx As String
                        dtx = "wait"
                        ' The wait overlay covers the form while the transaction loads. panelWait
                        ' and panelShadow are hidden again just before the new form is shown.
                        shado(dtx)
                        ' Each opened transaction takes the next slot in newTranForm. TFindex is
                        ' the only record of which slot this one is.
                        TFindex = TFindex + 1
                        newTranForm(TFindex) = New transactionform
                        modifyBillVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                        ' MeAsChallan must be set before getTransTypeDetail. Challan lists pass
                        ' the "challan" column as the document number and bill lists pass "vcn".
                        newTranForm(TFindex).MeAsChallan = meChallan
                        If meChallan = True Then
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
                        Else
                            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
                        End If
                        ' The steps run in a fixed order. First getTransTypeDetail and the
                        ' "modify" flag, then myBaseLoad, then MyVoucherNo and ModifyBill, then
                        ' MODIFY_BILL_INSERT. The Insert path passes Nothing as the DataRow.
                        newTranForm(TFindex).MyCheckTransaction = "modify"
                        newTranForm(TFindex).myBaseLoad()
                        newTranForm(TFindex).MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                        If meChallan = True Then
                            newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                        Else
                            newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                        End If
                        ' Insert finishes with MODIFY_BILL_INSERT. Enter below runs the same
                        ' sequence but finishes with MODIFY_BILL_BUTTONS.
                        newTranForm(TFindex).MODIFY_BILL_INSERT()
                        Me.panelWait.Visible = False
                        Me.panelShadow.Visible = False
                        newTranForm(TFindex).Show()
                        Me.Visible = False
                    End If
                Else

                    ' The row is dated on or before the freeze date, so StopForm shows that date
                    ' in dd-MMM-yyyy format.
                    Me.Enabled = False
                    Me.Focus()
                    WelsaVel.WaitShadow.Close()
                    WelsaVel.WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "Freezed Upto"
                    StopForm.lblMsg2.Text = Format(Setting.FreezeSalesPurchaseDate, "dd-MMM-yyyy")
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If
            ElseIf kycode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
                ' Enter reuses Insert's type and permission lookup. It does not test the freeze
                ' date.
                Dim CheckPermissionString As String = String.Empty
                Dim Mymod = modMDIStype(mTFind)
                If modMDIStype(mTFind) = "ALL" Then
                    Mymod = DGV.Item("type", DGV.CurrentRow.Index).Value
                End If
                If meChallan = False Then
                    If Mymod = "S" Then
                        ' The branches mirror the Insert lookup one for one. Any change to the
                        ' permission table must be made in both places.
                        Dim upto As Integer = Val(UserPower.SaleBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SaleBillModify

                    ElseIf Mymod = "P" Then

                        Dim upto As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PurchaseBillModify

                    ElseIf Mymod = "R" Then
                        Dim upto As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SRBillModify

                    ElseIf Mymod = "B" Then
                        Dim upto As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PRBillModify

                    ElseIf Mymod = "W" Then
                        Dim upto As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SRWSBillModify

                    ElseIf Mymod = "Q" Then
                        Dim upto As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PRWSBillModify

                    ElseIf Mymod = "O" Then
                        Dim upto As Integer = Val(UserPower.RepIssuBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.ReplaceIssueModify

                    ElseIf Mymod = "C" Then
                        Dim upto As Integer = Val(UserPower.RepRecBillModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.ReplaceReceiveModify
                    End If
                ElseIf meChallan = True Then
                    If Mymod = "S" Then
                        Dim upto As Integer = Val(UserPower.SaleChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SaleChallanModify
                    ElseIf Mymod = "P" Then
                        Dim upto As Integer = Val(UserPower.PurchaseChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PurchaseChallanModify

                    ElseIf Mymod = "R" Then
                        Dim upto As Integer = Val(UserPower.SaleRetChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SRChallanModify

                    ElseIf Mymod = "B" Then
                        Dim upto As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PRChallanModify

                    ElseIf Mymod = "W" Then
                        Dim upto As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SRWSChallanModify

                    ElseIf Mymod = "Q" Then
                        Dim upto As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PRWSChallanModify

                    ElseIf Mymod = "O" Then
                        Dim upto As Integer = Val(UserPower.RepIssuChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.ReplaceIssueChallanModify

                    ElseIf Mymod = "C" Then
                        Dim upto As Integer = Val(UserPower.RepRecChallanModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.ReplaceReceiveChallanModify

                    ElseIf Mymod = "L" Then
                        Dim upto As Integer = Val(UserPower.OtherIssueModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.OtherIssueModify

                    ElseIf Mymod = "D" Then
                        Dim upto As Integer = Val(UserPower.OtherRecModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.OtherReceiveModify
                    ElseIf Mymod = "V" Then
                        Dim upto As Integer = Val(UserPower.SaleOrderModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.SaleOrderModify
                    ElseIf Mymod = "X" Then
                        Dim upto As Integer = Val(UserPower.PurchaseOrderModifyUptoDays)
                        CheckPermissionString = UserPower.TransactionMenu.PurchaseOrderModify
                    End If

                End If

                ' As with Insert, only "H" stops the transaction from opening.
                If CheckPermissionString = "H" Then
                    Me.Enabled = False
                    Me.Focus()
                    WelsaVel.WaitShadow.Close()
                    WelsaVel.WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"
                    StopForm.lblMsg2.Text = "You can't View"
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    modDgvIndex = DGV.CurrentRow.Index
                    Dim dtx As String
                    dtx = "wait"
                    shado(dtx)
                    TFindex = TFindex + 1
                    newTranForm(TFindex) = New transactionform
                    modifyBillVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).MeAsChallan = meChallan
                    ' condStr is a DataTable.Select filter matching the row in myDt. Example:
                    ' voucher 57 with vcn A12 gives "voucher=57 and vcn='A12' ". Challan lists
                    ' match on the challan column instead.
                    Dim condStr As String = "voucher=" & DGV.Item("voucher", DGV.CurrentRow.Index).Value
                    If meChallan = True Then
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
                        condStr += " and challan='" & DGV.Item("challan", DGV.CurrentRow.Index).Value & "' "
                    Else
                        newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, DGV.Item("type", DGV.CurrentRow.Index).Value, DGV.Item("account", DGV.CurrentRow.Index).Value)
                        condStr += " and vcn='" & DGV.Item("vcn", DGV.CurrentRow.Index).Value & "' "
                    End If

                    newTranForm(TFindex).MyCheckTransaction = "modify"
                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).MyVoucherNo = DGV.Item("voucher", DGV.CurrentRow.Index).Value

                    ' The loop keeps the last matching row. With no match, oDr stays Nothing, the
                    ' same value the Insert path passes.
                    Dim oDr As DataRow = Nothing
                    For Each rDr As DataRow In myDt.Select(condStr)
                        oDr = rDr
                    Next
                    If meChallan = True Then
                        newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("challan", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), oDr)
                    Else
                        newTranForm(TFindex).ModifyBill(modifyBillVoucher, DGV.Item("vcn", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), oDr)
                    End If
                    ' MODIFY_BILL_BUTTONS replaces Insert's MODIFY_BILL_INSERT as the final setup
                    ' step. Everything before it is the same sequence as Insert.
                    newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                    Me.panelWait.Visible = False
                    Me.panelShadow.Visible = False
                    newTranForm(TFindex).Show()
                    Me.Visible = False
                End If
            ElseIf kycode = Keys.F3 And meLoadAs <> addledgerform.Name Then    'ledger modify
                ' Ledger edit right "N" or "H" shows StopForm. Its message labels are not set on
                ' this path, so they keep whatever text they already hold.
                If UserPower.MasterMenu.LedgerEdit = "N" Or UserPower.MasterMenu.LedgerEdit = "H" Then
                    Me.Enabled = False

                    WelsaVel.WaitShadow.Close()
                    WelsaVel.WaitShadow.Show()

                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    MyLedgerId = DGV.Item("codep", DGV.CurrentRow.Index).Value
                    Dim lCheckrecord As Boolean

                    ' The ledger id is tested against SupportAll's scode column and, only if that
                    ' returns False, against tcode. A True from either blocks the edit with "Go
                    ' through Sale/Purchase".
                    lCheckrecord = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                    If lCheckrecord = False Then
                        lCheckrecord = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                    End If
                    If lCheckrecord = False Then
                        ' Rows typed "Student" open a new admission form in edit mode. The form is
                        ' shown before Fill_Form_ForModify loads it. Every other ledger goes to
                        ' the shared addledgerform.
                        If DGV.Item("type", DGV.CurrentRow.Index).Value & String.Empty = "Student" Then
                            Me.Enabled = False

                            ' stdIndex is incremented before use, so each student edit gets a
                            ' fresh slot in newStudAdmForm.
                            stdIndex = stdIndex + 1
                            newStudAdmForm(stdIndex) = New newadmissionform
                            newStudAdmForm(stdIndex).meLoadAs = "edit"
                            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
                            newStudAdmForm(stdIndex).myStudId = DGV.Item("id", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).myScholar = DGV.Item("scode", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).Show()
                            newStudAdmForm(stdIndex).Fill_Form_ForModify()
                            newStudAdmForm(stdIndex).txtSName.Focus()
                        Else


                            WelsaVel.ShadowForm1.Close()
                            WelsaVel.ShadowForm1.Show()
                            addledgerform.meLoadAs = Me.Name
                            ShadowForm1.ShadoAlign(addledgerform)
                            ' addledgerform is positioned over ShadowForm1 before
                            ' Load_LedgerDetail fills it. This form is disabled only after the
                            ' ledger has loaded.
                            addledgerform.Refresh()
                            addledgerform.Load_LedgerDetail(MyLedgerId)
                            Me.Enabled = False
                            addledgerform.txtLName.Focus()
                        End If
                    Else
                        Me.Enabled = False
                        WelsaVel.WaitShadow.Close()
                        WelsaVel.WaitShadow.Show()
                        StopForm.lblMsg1.Text = "You Can't Modify Here"
                        StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    End If
                End If  'ledger view
            ElseIf kycode = Keys.F4 And meLoadAs <> addledgerform.Name Then

                ' Ledger view is refused only when LedgerView is "N".
                If UserPower.LedgerView = "N" Then
                    Me.Enabled = False

                    WelsaVel.WaitShadow.Close()
                    WelsaVel.WaitShadow.Show()

                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    ' A period dialog opens in "ledger" mode for this party. Its From and To dates
                    ' start at financialyearfrom and myLastTransactionDateAccounts in dd-MM-yyyy
                    ' form. Check_Dates runs after both boxes are filled.
                    Single_ledgerid = DGV.Item("codep", DGV.CurrentRow.Index).Value
                    Me.Enabled = False
                    spIndex = spIndex + 1
                    newSelectPeriodForm(spIndex) = New Selectperiodform
                    newSelectPeriodForm(spIndex).myWork = "ledger"
                    newSelectPeriodForm(spIndex).meCallFrom = Me
                    newSelectPeriodForm(spIndex).meFocusTo = DGV
                    newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                    newSelectPeriodForm(spIndex).myLedgerName = DGV.Item("lname", DGV.CurrentRow.Index).Value
                    newSelectPeriodForm(spIndex).myLedgerCity = DGV.Item("Lcity", DGV.CurrentRow.Index).Value
                    newSelectPeriodForm(spIndex).myLedgerLoadAs = Me.Name
                    ' Each period dialog gets its own ShadowForm in the next IndexShadow slot, so
                    ' stacked dialogs do not share one overlay.
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                    newSelectPeriodForm(spIndex).Check_Dates()
                End If
            ElseIf kycode = Keys.F6 And meChallan = False Then
                OutIndex = OutIndex + 1
                newOutStandingForm(OutIndex) = New OutStandingForm
                MyLedgerId = DGV.Item("codep", DGV.CurrentRow.Index).Value
                ' The party code is wrapped in single quotes as a one-item list. Example: ledger
                ' 57 becomes "'57'".
                newOutStandingForm(OutIndex).myPartyCodeList = "'" & MyLedgerId & "'"
                newOutStandingForm(OutIndex).meLoadAs = "single"
                newOutStandingForm(OutIndex).meLoadFrom = Me
                newOutStandingForm(OutIndex).meFocusTo = DGV
                newOutStandingForm(OutIndex).Show()
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).DGV.Focus()
            End If
            ' End selects the last row and scrolls so it is in view. With 50 rows and 20
            ' displayed, the first shown row becomes 29.
            If kycode = Keys.End AndAlso DGV.Rows.Count > 0 Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                Try
                    ' When fewer rows exist than fit on screen, the computed index is negative.
                    ' The assignment then throws, and the catch leaves the scroll position as it
                    ' was.
                    DGV.FirstDisplayedScrollingRowIndex = DGV.Rows.Count - DGV.DisplayedRowCount(True) - 1
                Catch ex As Exception
                End Try
                ' Setting CurrentCell on the "lname" column moves the grid's cursor as well as the
                ' selection.
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
            End If
            If kycode = Keys.Home AndAlso DGV.Rows.Count > 0 Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = 0
            End If
            ' Left and Right both switch between the party grid ("P") and the graph ("G"). Each
            ' switch is saved through UpdateUserSetting and mirrored in
            ' uset_ModifyTransPartyOrGraph.
            If kycode = Keys.Left Then
                If DGV_PARTY.Visible = False Then
                    DGV_PARTY.Visible = True
                    Call UpdateUserSetting(usid, "mf1", 12, 1, "P")
                    uset_ModifyTransPartyOrGraph = "P"
                Else
                    DGV_PARTY.Visible = False
                    Call UpdateUserSetting(usid, "mf1", 12, 1, "G")
                    uset_ModifyTransPartyOrGraph = "G"
                End If
            End If
            If kycode = Keys.Right Then
                If DGV_PARTY.Visible = True Then
                    DGV_PARTY.Visible = False
                    Call UpdateUserSetting(usid, "mf1", 12, 1, "G")
                    uset_ModifyTransPartyOrGraph = "G"
                Else
                    DGV_PARTY.Visible = True
                    Call UpdateUserSetting(usid, "mf1", 12, 1, "P")
                    uset_ModifyTransPartyOrGraph = "P"
                End If
            End If
            ' F5 cycles the search column and re-sorts ascending on it. Bills go entryno → vcn →
            ' date → lname → entryno or vcn; challans use challan and chdate in place of vcn and
            ' date.
            If kycode = Keys.F5 Then
                If meChallan Then
                    ' The entry-number step appears only for type "P" when EntryNoinBill is "P".
                    ' In any other case the cycle returns from lname to the document number.
                    If modMDIStype(mTFind) = "P" And _
                         setupmodule.Setting.EntryNoinBill = "P" And mySearchVariable = "entryno" Then
                        Label3.Text = "Find No.  :["
                        mySearchVariable = "challan"

                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)

                    ElseIf mySearchVariable = "challan" Then
                        Label3.Text = "Find Date :["
                        mySearchVariable = "chdate"
                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)

                    ElseIf mySearchVariable = "chdate" Then
                        Label3.Text = "Find Name :["
                        mySearchVariable = "lname"
                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)

                    ElseIf mySearchVariable = "lname" Then
                        If modMDIStype(mTFind) = "P" And _
                        setupmodule.Setting.EntryNoinBill = "P" Then
                            Label3.Text = "Find Entry:["
                            mySearchVariable = "entryno"
                            DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            Label3.Text = "Find No.  :["
                            mySearchVariable = "challan"
                            DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    End If
                Else

                    If modMDIStype(mTFind) = "P" And _
                         setupmodule.Setting.EntryNoinBill = "P" And mySearchVariable = "entryno" Then
                        Label3.Text = "Find No.  :["
                        mySearchVariable = "vcn"
                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                    ElseIf mySearchVariable = "vcn" Then
                        Label3.Text = "Find Date :["
                        mySearchVariable = "date"
                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                    ElseIf mySearchVariable = "date" Then
                        Label3.Text = "Find Name :["
                        mySearchVariable = "lname"
                        DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                    ElseIf mySearchVariable = "lname" Then
                        If modMDIStype(mTFind) = "P" And _
                            setupmodule.Setting.EntryNoinBill = "P" Then
                            Label3.Text = "Find Entry:["
                            mySearchVariable = "entryno"
                            DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                        Else
                            Label3.Text = "Find No.  :["
                            mySearchVariable = "vcn"
                            DGV.Sort(DGV.Columns(mySearchVariable), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    End If
                End If
                ' The search text is cleared on every F5, including when no branch changed the
                ' column.
                lblSearch.Text = ""
            ElseIf kycode = Keys.F6 And meChallan Then
                ' In challan mode, F6 switches between pending and all challans. It reloads the
                ' list through btnAccept_Click and marks the "all" view in the heading.
                If LoadChallanPA = "all" Then
                    LoadChallanPA = "pend"
                    btnAccept_Click(btnAccept, New System.EventArgs)
                    lblHeading.Text = modifyTranHeading(mTFind)
                Else
                    LoadChallanPA = "all"
                    btnAccept_Click(btnAccept, New System.EventArgs)
                    lblHeading.Text = modifyTranHeading(mTFind) & " (All Challans)"
                End If
            ElseIf kycode = Keys.F7 And (modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "B") Then
                Call design_EwayPanel()
                eDGV.Focus()

            ElseIf kycode = Keys.F8 Then
                ' F8 opens the voucher behind the current bill in read-only modify mode. Val turns
                ' the voucher cell into a number, so a non-numeric cell gives 0.
                If meChallan = False Then
                    VFindex = VFindex + 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).myVoucherNo = Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).meNewModify = "modify"
                    newVchForm(VFindex).meLoadAs = Me.Name
                    newVchForm(VFindex).meCallFrom = Me
                    newVchForm(VFindex).meFocusTo = DGV
                    ' The calls run in a fixed order: VoucherModify loads before Show, then the
                    ' list loads using the row's unid, the grid is updated, and the controls are
                    ' disabled. Only the button panel stays usable.
                    newVchForm(VFindex).VoucherModify(Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value), "")
                    newVchForm(VFindex).Show()
                    newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value), "", Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty))
                    newVchForm(VFindex).VoucherModify_GridUpdate()
                    newVchForm(VFindex).controldisable()
                    newVchForm(VFindex).txtCD.Visible = False
                    newVchForm(VFindex).panelButtons.Visible = True
                    newVchForm(VFindex).btnNext.Focus()
                    Me.Visible = False
                End If
            ElseIf kycode = Keys.F10 Then
                ' The entry-by filter list is built once. After the first pass EntryByList no
                ' longer equals "All", so later F10 presses reuse it.
                If EntryByList = "All" Then
                    For Each lDr As DataRow In myDt.Rows
                        ' InStr is a substring test, so an encrypted value that already appears
                        ' inside an earlier one is treated as present and skipped.
                        If InStr(EntryByListEncrypted, lDr.Item("ceby")) = 0 Then
                            EntryByListEncrypted += ",'" & lDr.Item("ceby") & "'"
                            EntryByList += "," & EncryptDecrypt.DecryptData(lDr.Item("ceby"))
                        End If
                    Next
                End If
                DGV.Enabled = False
                panelSearch.Enabled = False
                panelFooterLeft.Enabled = False
                cmbGraphStyle.Enabled = False
                ' The filter panel runs modally: grid, search, footer and graph selector are
                ' disabled until it is closed. Sending Home puts the cursor at the start of the
                ' date box.
                panelFilter.Visible = True
                Dim dtx As String
                dtx = "filter"
                shado(dtx)
                txtFiltDateFrom.Focus()
                SendKeys.Send("{Home}")
            ElseIf kycode = Keys.F11 Then
                panelSearch.Enabled = False
                DGV.Enabled = False
                panelMenu.Visible = True
                ' The extra date-status call is made only when comptype contains "WINE STORE".
                If InStr(comptype, "WINE STORE") > 0 Then
                    GetDateStatusFrom_IEMS()
                End If
                Dim dtx As String
                dtx = "menu"
                shado(dtx)
                btnPrintLabel.Focus()

            End If
            ' Setting kycode to 0 means every non-navigation key is marked handled below, whether
            ' or not a branch above acted on it.
            kycode = 0
        End If

        ' Here 40 is Keys.Down and 38 is Keys.Up. The sound plays when the cursor is already on
        ' the last or first row, before the grid tries to move.
        If kycode = 40 AndAlso DGV.CurrentRow IsNot Nothing Then
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                Play_LastRecordSound()
            End If
        ElseIf kycode = 38 AndAlso DGV.CurrentRow IsNot Nothing Then
            If DGV.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
        ' Handled keys are withheld from the grid's default processing, so, for example, Enter
        ' does not also move the cursor down a row.
        If kycode = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
