' Opens an outstanding entry for editing in one of two child forms, chosen by the book name and
' type code passed in. Bill-style entries go to a new transactionform stored at slot TFindex. That
' form's type code and challan flag pick a permission from UserPower.TransactionMenu, and a value
' of "H" undoes the slot and shows StopForm instead. Voucher-style entries go to a new
' VoucherEntryForm at slot VFindex, loaded in modify mode with its controls disabled. Either way
' this form hides once the child is shown, and a pair that matches neither list does nothing.
Partial Public Class OutStandingForm
    Inherits Form

    ''' <summary>
    ''' CheckBook and CheckType must match one listed pair exactly: "Sale" with "Y" takes the first
    ''' branch, while "Sale" with " A" takes the voucher branch. OpenVcn and OpenUnid are used only
    ''' by the first branch.
    ''' </summary>
    Public Sub OpenTransactionAndVoucher(ByVal CheckBook As String, ByVal CheckType As String, ByVal OpenVoucher As Double, ByVal OpenVcn As String, ByVal OpenUnid As String)

        'CheckBook only Seleting Books after that Found Which Transactions

        If (CheckBook = "Sale" And (CheckType = "YA" Or CheckType = "Y")) _
              Or (CheckBook = "Purc" And CheckType = "YE") _
               Or (CheckBook = "D/N" And CheckType = "YB") _
               Or (CheckBook = "C/N" And CheckType = "YF") Then

            'Open Transaction Form And Modify on Click


            'Step 1
            TFindex = TFindex + 1

            'Step 2

            newTranForm(TFindex) = New transactionform
            ' MeAsChallan is reset before getTransTypeDetail runs, so it is True below only if
            ' that call sets it for this voucher.
            newTranForm(TFindex).MeAsChallan = False

            ' The shared modifyBillVoucher is set here and passed again to ModifyBill below, so it
            ' must still hold OpenVoucher at that point.
            modifyBillVoucher = OpenVoucher
            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, OpenVcn, "", "")

            ' This stays empty when no type code matches. Empty is not "H", so the form still
            ' opens.
            Dim meModifyPass As String = String.Empty
            ' mdistype(TFindex) is read only after getTransTypeDetail, for the same slot. The bill
            ' list maps eight codes; the challan list adds "L", "D", "V" and "X".
            If newTranForm(TFindex).MeAsChallan = False Then
                If mdistype(TFindex) = "S" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SaleBillModify
                ElseIf mdistype(TFindex) = "P" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PurchaseBillModify
                ElseIf mdistype(TFindex) = "R" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SRBillModify
                ElseIf mdistype(TFindex) = "B" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PRBillModify
                ElseIf mdistype(TFindex) = "W" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleRetExpBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SRWSBillModify
                ElseIf mdistype(TFindex) = "Q" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PRWSBillModify
                ElseIf mdistype(TFindex) = "O" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.RepIssuBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.ReplaceIssueModify
                ElseIf mdistype(TFindex) = "C" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.RepRecBillModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.ReplaceReceiveModify
                End If
            ElseIf newTranForm(TFindex).MeAsChallan = True Then
                If mdistype(TFindex) = "S" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SaleChallanModify
                ElseIf mdistype(TFindex) = "P" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PurchaseChallanModify
                ElseIf mdistype(TFindex) = "R" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleRetChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SRChallanModify
                ElseIf mdistype(TFindex) = "B" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PRChallanModify
                ElseIf mdistype(TFindex) = "W" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SRWSChallanModify
                ElseIf mdistype(TFindex) = "Q" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PRWSChallanModify
                ElseIf mdistype(TFindex) = "O" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.RepIssuChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.ReplaceIssueChallanModify
                ElseIf mdistype(TFindex) = "C" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.RepRecChallanModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.ReplaceReceiveChallanModify

                ElseIf mdistype(TFindex) = "L" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.OtherIssueModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.OtherIssueModify

                ElseIf mdistype(TFindex) = "D" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.OtherRecModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.OtherReceiveModify
                ElseIf mdistype(TFindex) = "V" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.SaleOrderModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.SaleOrderModify
                ElseIf mdistype(TFindex) = "X" Then
                    Dim MeModifyUptoDays As Integer = Val(UserPower.PurchaseOrderModifyUptoDays)
                    meModifyPass = UserPower.TransactionMenu.PurchaseOrderModify

                End If
            End If
            ' Only "H" blocks opening; any other value lets the entry open.
            If meModifyPass = "H" Then
                newTranForm(TFindex).Close()
                ' Stepping TFindex back leaves the slot counter as it was before this call, so the
                ' next open reuses the index.
                TFindex = TFindex - 1
                ' This form is disabled while StopForm shows. StopForm gets this form as
                ' meLoadFrom and the DGV grid as meFocusTo.
                Me.Enabled = False
                Me.Focus()

                ' WaitShadow is closed before Show so it is shown fresh even if it was already
                ' open. ShadoAlign then places StopForm on it.
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.lblMsg1.Text = "You Dont have permission"
                StopForm.lblMsg2.Text = "You can't View"
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If
            'Step 3
            newTranForm(TFindex).Show()

            'Step 4
            newTranForm(TFindex).MyCheckTransaction = "OutStanding"
            ' The transaction form is told it was opened from the outstanding list and is given
            ' the voucher number. ModifyBill runs after Show with the same voucher, Vcn and Unid.
            newTranForm(TFindex).MyVoucherNo = OpenVoucher

            newTranForm(TFindex).ModifyBill(modifyBillVoucher, OpenVcn, OpenUnid, Nothing)
            newTranForm(TFindex).MODIFY_BILL_BUTTONS()
            ' The form is hidden, not closed, so its state is still there when the child is done.
            Me.Visible = False


        ElseIf (CheckBook = "Rcpt" And CheckType = " C") _
              Or (CheckBook = "Pymt" And CheckType = " G") _
               Or (CheckBook = "Jrnl" And CheckType = " Z") _
               Or (CheckBook = "Cont" And CheckType = " D") _
               Or (CheckBook = "D/N" And CheckType = " B") _
               Or (CheckBook = "C/N" And CheckType = " F") _
               Or (CheckBook = "Sale" And CheckType = " A") _
               Or (CheckBook = "Purc" And CheckType = " E") _
               Or (CheckBook = "Brks" And CheckType = "B") Then

            ' Voucher forms use their own counter and array, separate from TFindex and
            ' newTranForm. This branch has no permission check.
            VFindex += 1
            newVchForm(VFindex) = New VoucherEntryForm
            ' meCallFrom and meFocusTo give the voucher form this form and its DGV grid, matching
            ' what StopForm receives above.
            newVchForm(VFindex).myVoucherNo = OpenVoucher
            newVchForm(VFindex).meNewModify = "modify"
            newVchForm(VFindex).meLoadAs = "OutStanding"
            newVchForm(VFindex).meCallFrom = Me
            newVchForm(VFindex).meFocusTo = DGV
            ' VoucherModify runs before Show. VoucherModify_LoadList and VoucherModify_GridUpdate
            ' run after it, in that order.
            newVchForm(VFindex).VoucherModify(OpenVoucher, "")
            newVchForm(VFindex).Show()
            newVchForm(VFindex).VoucherModify_LoadList(OpenVoucher, "", "")
            newVchForm(VFindex).VoucherModify_GridUpdate()
            ' After the controls are disabled, txtCD is hidden and the button panel is shown, with
            ' focus on btnNext.
            newVchForm(VFindex).controldisable()
            newVchForm(VFindex).txtCD.Visible = False
            newVchForm(VFindex).panelButtons.Visible = True
            newVchForm(VFindex).btnNext.Focus()
            Me.Visible = False


        End If

    End Sub

End Class
