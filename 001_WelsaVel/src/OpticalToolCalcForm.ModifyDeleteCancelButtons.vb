' Provides the action bar that an open job record shows after it is loaded, and the actions behind
' its buttons. The bar is laid out along the bottom of the form, and its buttons depend on the
' record's converted state and the user's delete power. The buttons lead to modify, print, cancel,
' delete, detail, or a step to the next row of OpticalJobListForm's grid. Cancel and delete first
' open a Yes/No panel; Yes logs the action when logging is on, runs Cancel_Job or Delete_Job,
' refills the list grid and closes the form. Every path that leaves the form re-enables the list
' form, closes newItemListForm(ifIndex), decrements ifIndex and then closes Me.
' MODIFY_BILL_BUTTONS reads meChallanConverted, so in the Next path it runs after Load_JobDetail.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports MaterialSkin
Partial Public Class OpticalToolCalcForm
    Inherits Form


    ''' <summary>
    ''' Fills myFormatNameJOB with the distinct "JOB CARD" format names from dtMdoc as one
    ''' comma-separated string, and shows the default job format (frmtype DEFAULT, sno 28) in
    ''' txtFormatNameJOB.
    ''' </summary>
    Sub LoadFormatName_Job()
        myFormatNameJOB = String.Empty
        txtFormatNameJOB.Text = "Not Found"

        ' Grouping on name and type makes each name appear once, in sorted order; for example,
        ' rows A, B, A typed JOB CARD give the list "A,B".
        Dim v = (From p In dtMdoc
               Group By frmname = p.Field(Of String)("frmname"), frmtype = p.Field(Of String)("frmtype")
                    Into g = Group
               Where frmtype = "JOB CARD"
                Order By frmname
                Select New With {.frmname = frmname})

        For Each r In v
            myFormatNameJOB = myFormatNameJOB + r.frmname + ","
        Next
        ' Drops the trailing comma. The length check skips the trim when no JOB CARD rows exist,
        ' because Mid would otherwise get a negative length.
        If myFormatNameJOB.Length > 0 Then
            myFormatNameJOB = Mid(myFormatNameJOB, 1, Len(myFormatNameJOB) - 1)
        End If

        Dim foundRows As DataRow()
        foundRows = dtMdoc.Select("frmtype='DEFAULT' and sno=28")
        Dim i As Integer
        ' If several DEFAULT rows with sno 28 exist, the last one wins; if none exist, the text
        ' stays "Not Found".
        For i = 0 To foundRows.Length - 1
            txtFormatNameJOB.Text = foundRows(i).Item("frmname")
        Next
    End Sub

    ''' <summary>
    ''' Puts the form into view mode: lays out the action bar, locks both entry panels and hides
    ''' Save/Exit, so nothing can be edited until MODIFY is chosen. Focus goes to PRINT for a
    ''' converted or user-held challan, otherwise to the NEXT button.
    ''' </summary>
    Sub MODIFY_BILL_BUTTONS()
        Call buttonnames()
        panelModify.Visible = True
        panelEntryItem.Enabled = False
        panelEntryMain.Enabled = False
        btnSave.Visible = False
        btnExitMain.Visible = False
        panelModify.Enabled = True
        If meChallanConverted = "C" Or meChallanConverted = "S" Then
            btnPrintTransation.Focus()
        Else
            btnModifyExitTransaction.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sizes and positions the action bar and its buttons from the record state. Holders of delete
    ''' power "H" get five button slots instead of six.
    ''' </summary>
    Private Sub buttonnames()
        Dim mypower As String = String.Empty
        mypower = UserPower.TransactionMenu.SaleChallaDelete
        panelModify.BackColor = Color.LightBlue
        panelModify.Width = mainwidth + 20
        panelModify.Left = 0
        ' Pins the panel to the bottom edge of the form, using the form's current height.
        panelModify.Top = Me.Height - panelModify.Height
        ' These four buttons start hidden. The layout further down only sets their text, size and
        ' position; it never makes them visible.
        btnModifyDateTransaction.Visible = False
        btnModifyBillNoTransaction.Visible = False
        btnModifyPartyTransaction.Visible = False
        btnModifyStatusTransaction.Visible = False
        panelModify.BringToFront()
        Dim top As Integer = btnModifyTransaction.Top
        Dim buttonwidth, buttonheight As Integer
        buttonheight = btnModifyTransaction.Height
        ' Button width is the form width less 18, split into 5 or 6 slots; for example, a 918-wide
        ' form gives 180 with "H" and 150 otherwise.
        If mypower = "H" Then
            buttonwidth = (Me.Width - 18) / 5
        Else
            buttonwidth = (Me.Width - 18) / 6
        End If
        ' "C" (converted into a bill) and "S" (loaded by another user) leave only PRINT and EXIT.
        ' The label to their right states the reason.
        If meChallanConverted = "C" Or meChallanConverted = "S" Then
            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = buttonwidth
            btnPrintTransation.Height = buttonheight
            btnPrintTransation.Top = top
            btnPrintTransation.Left = 5

            btnModifyExitTransaction.Text = "&EXIT"
            btnModifyExitTransaction.Width = buttonwidth
            btnModifyExitTransaction.Height = buttonheight
            btnModifyExitTransaction.Top = top
            btnModifyExitTransaction.Left = btnPrintTransation.Left + btnPrintTransation.Width + 2

            btnModifyTransaction.Visible = False
            btnCancelTransaction.Visible = False
            btnDeleteTransaction.Visible = False
            btnDetailTransaction.Visible = False
            btnModifyBillNoTransaction.Visible = False
            btnModifyDateTransaction.Visible = False
            btnModifyPartyTransaction.Visible = False
            btnModifyStatusTransaction.Visible = False
            lblConverted.Visible = True
            lblConverted.Top = 0
            lblConverted.Left = btnModifyExitTransaction.Left + btnModifyExitTransaction.Width + 5
            ' The label takes whatever width remains in the panel to the right of EXIT.
            lblConverted.Width = panelModify.Width - lblConverted.Left
            If meChallanConverted = "C" Then
                lblConverted.Text = "CHALLAN CONVERTED INTO BILL NO.-> " + meChallanConvertedInToNO + "  Date -> " + Format(meChallanConvertedInToDt, "dd-MM-yyyy")
            Else
                lblConverted.Text = "OTHER USER LOAD THIS CHALLAN IN BILL"
            End If
        Else

            ' In the editable state the exit button becomes NEXT and sits first. Each later
            ' button's Left is the previous Left + Width + 2. With width 150, the positions are
            ' NEXT 0, MODIFY 152, PRINT 304, CANCEL 456, DELETE 608, DETAIL 760.
            btnModifyExitTransaction.Text = "&NEXT"
            btnModifyExitTransaction.Width = buttonwidth
            btnModifyExitTransaction.Height = buttonheight
            btnModifyExitTransaction.Top = top
            btnModifyExitTransaction.Left = 0

            btnModifyTransaction.Text = "&MODIFY"
            btnModifyTransaction.Width = buttonwidth
            btnModifyTransaction.Height = buttonheight
            btnModifyTransaction.Top = top
            btnModifyTransaction.Left = btnModifyExitTransaction.Left + btnModifyExitTransaction.Width + 2

            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = buttonwidth
            btnPrintTransation.Height = buttonheight
            btnPrintTransation.Top = top
            btnPrintTransation.Left = btnModifyTransaction.Left + btnModifyTransaction.Width + 2


            btnCancelTransaction.Text = "&CANCEL"
            btnCancelTransaction.Width = buttonwidth
            btnCancelTransaction.Height = buttonheight
            btnCancelTransaction.Top = top
            btnCancelTransaction.Left = btnPrintTransation.Left + btnPrintTransation.Width + 2

            btnDeleteTransaction.Text = "&DELETE"
            ' With "H", DELETE gets zero width and is hidden. DETAIL then starts 4 px after
            ' CANCEL, because both 2 px gaps still apply.
            If mypower = "H" Then
                btnDeleteTransaction.Width = 0
                btnDeleteTransaction.Visible = False
            Else
                btnDeleteTransaction.Width = buttonwidth
            End If
            btnDeleteTransaction.Height = buttonheight
            btnDeleteTransaction.Top = top
            btnDeleteTransaction.Left = btnCancelTransaction.Left + btnCancelTransaction.Width + 2

            btnDetailTransaction.Text = "DE&TAIL"
            btnDetailTransaction.Width = buttonwidth
            btnDetailTransaction.Height = buttonheight
            btnDetailTransaction.Top = top
            btnDetailTransaction.Left = btnDeleteTransaction.Left + btnDeleteTransaction.Width + 2

            btnModifyBillNoTransaction.Text = "&NUMBER"
            btnModifyBillNoTransaction.Width = buttonwidth
            btnModifyBillNoTransaction.Height = buttonheight
            btnModifyBillNoTransaction.Top = top
            btnModifyBillNoTransaction.Left = btnDetailTransaction.Left + btnDetailTransaction.Width + 2

            btnModifyDateTransaction.Text = "&DATE"
            btnModifyDateTransaction.Width = buttonwidth
            btnModifyDateTransaction.Height = buttonheight
            btnModifyDateTransaction.Top = top
            btnModifyDateTransaction.Left = btnModifyBillNoTransaction.Left + btnModifyBillNoTransaction.Width + 2

            btnModifyPartyTransaction.Text = "&PARTY"
            btnModifyPartyTransaction.Width = buttonwidth
            btnModifyPartyTransaction.Height = buttonheight
            btnModifyPartyTransaction.Top = top
            btnModifyPartyTransaction.Left = btnModifyDateTransaction.Left + btnModifyDateTransaction.Width + 2

            btnModifyStatusTransaction.Text = "&STATUS"
            btnModifyStatusTransaction.Width = buttonwidth
            btnModifyStatusTransaction.Height = buttonheight
            btnModifyStatusTransaction.Top = top
            btnModifyStatusTransaction.Left = btnModifyPartyTransaction.Left + btnModifyPartyTransaction.Width + 2
        End If

    End Sub

    ''' <summary>
    ''' Highlights whichever action button has focus, so keyboard navigation shows the current
    ''' choice.
    ''' </summary>
    Private Sub ModifyButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnModifyTransaction.Enter, btnPrintTransation.Enter, btnCancelTransaction.Enter, btnDeleteTransaction.Enter, btnDetailTransaction.Enter, btnModifyBillNoTransaction.Enter, btnModifyDateTransaction.Enter, btnModifyPartyTransaction.Enter, btnModifyStatusTransaction.Enter, btnModifyExitTransaction.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.OrangeRed
    End Sub

    Private Sub ModifyButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnModifyTransaction.Leave, btnPrintTransation.Leave, btnCancelTransaction.Leave, btnDeleteTransaction.Leave, btnDetailTransaction.Leave, btnModifyBillNoTransaction.Leave, btnModifyDateTransaction.Leave, btnModifyPartyTransaction.Leave, btnModifyStatusTransaction.Leave, btnModifyExitTransaction.Leave
        Sender.ForeColor = Color.Blue
        Sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Esc (27) on any action button leaves the form the same way as EXIT. The list grid is
    ''' refilled only when meModifyOrNot is True.
    ''' </summary>
    Private Sub ModifyButtons_KeyPress(Sender As Object, eventArgs As KeyPressEventArgs) Handles btnModifyTransaction.KeyPress, btnPrintTransation.KeyPress, btnCancelTransaction.KeyPress, btnDeleteTransaction.KeyPress, btnDetailTransaction.KeyPress, btnModifyBillNoTransaction.KeyPress, btnModifyDateTransaction.KeyPress, btnModifyPartyTransaction.KeyPress, btnModifyStatusTransaction.KeyPress, btnModifyExitTransaction.KeyPress
        If Asc(eventArgs.KeyChar) = 27 Then
            OpticalJobListForm.Enabled = True
            If meModifyOrNot = True Then
                OpticalJobListForm.DGV_Fill()
            End If
            OpticalJobListForm.DGV.Focus()
            ' The entry at ifIndex must be closed before the index is decremented; the other order
            ' would close the wrong entry.
            newItemListForm(ifIndex).Close()
            ifIndex = ifIndex - 1
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Switches from view mode to edit mode when the date and power checks allow it; otherwise it
    ''' shows StopForm over a shadow.
    ''' </summary>
    Private Sub btnModifyTransaction_Click(eventSender As Object, eventArgs As EventArgs) Handles btnModifyTransaction.Click
        power()
        Dim Val1 As Integer = 999
        Dim powermodify As String = String.Empty
        powermodify = UserPower.TransactionMenu.SaleChallanModify
        ' A limit of 999 means no day limit. Any smaller value is the number of days after which
        ' editing is refused.
        Val1 = Val(UserPower.SaleChallanModifyUptoDays)
        ' And binds tighter than Or, so the test is (limit < 999 And limit <= age) Or power N Or
        ' power H. Age is the days from the entry date to myLastTransactionDateInventoryChallan.
        ' For example, with limit 7, entry on the 1st and last transaction on the 10th, the age is
        ' 9, so the edit is blocked.
        If Val(Val1) < 999 And Val(Val1) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtEntryDate.Text, DateCulture), myLastTransactionDateInventoryChallan) Or powermodify = "N" Or powermodify = "H" Then
            ' Disables this form while StopForm is up. meFocusTo sends focus back to MODIFY when
            ' the message closes.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            If Val(Val1) = 0 Or powermodify = "N" Or powermodify = "H" Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                ' Shows the earliest date still editable, which is the last transaction date minus
                ' the limit; in the example above, the 3rd.
                StopForm.lblMsg1.Text = "Allowed upto " + CStr(DateAdd(DateInterval.Day, Val(Val1) * -1, myLastTransactionDateInventoryChallan))
            End If
            StopForm.lblMsg2.Text = "You can't Modify"
            StopForm.meFocusTo = btnModifyTransaction
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        ' Unlocks the entry panels and restores Save/Exit. Hiding the bar returns the form to
        ' normal editing.
        btnSave.Visible = True
        btnExitMain.Visible = True
        panelEntryMain.Enabled = True
        panelEntryItem.Enabled = True
        panelTotals.Enabled = True
        panelModify.Visible = False
        txtEntryDate.Focus()
    End Sub

    ''' <summary>
    ''' Hides the bar, locks the main entry panel and shows the print shadow. Focus goes to the
    ''' format box when it is visible, otherwise to the single preview button.
    ''' </summary>
    Private Sub btnPrintTransation_Click(eventSender As Object, eventArgs As EventArgs) Handles btnPrintTransation.Click
        panelModify.Visible = False
        panelEntryMain.Enabled = False
        shado("print")
        If txtFormatNameJOB.Visible = True Then
            txtFormatNameJOB.Focus()
            Exit Sub
        End If
        btnJobPreviewSingle.Focus()
    End Sub

    ''' <summary>
    ''' Opens the cancel confirmation and disables the bar behind it. Focus starts on No, so
    ''' pressing Enter declines.
    ''' </summary>
    Private Sub btnCancelTransaction_Click(sender As Object, e As EventArgs) Handles btnCancelTransaction.Click
        panelModify.Enabled = False
        panelCancel.Visible = True
        shado("Cancel")
        btnCancelNo.Focus()
    End Sub

    ''' <summary>
    ''' Checks delete power again at click time. Layout only hides DELETE for "H", so "N" is refused
    ''' only here.
    ''' </summary>
    Private Sub btnDeleteTransaction_Click(sender As Object, e As EventArgs) Handles btnDeleteTransaction.Click
        Dim powerdelete As String = String.Empty
        powerdelete = UserPower.TransactionMenu.SaleChallaDelete
        If powerdelete = "N" Or powerdelete = "H" Then
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "You Dont have permission"
            StopForm.lblMsg2.Text = "You can't Delete"
            StopForm.meFocusTo = btnDeleteTransaction
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        panelModify.Enabled = False
        panelDelete.Visible = True
        shado("Delete")
        btnDeleteNo.Focus()
    End Sub

    ''' <summary>
    ''' Opens the other-detail form over a shadow for this voucher, entry number and date, flagged
    ''' as a challan. It is read-only at first, with its button panel active.
    ''' </summary>
    Private Sub btnDetailTransaction_Click(sender As Object, e As EventArgs) Handles btnDetailTransaction.Click
        Me.Enabled = False
        Me.Focus()
        panelModify.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        transaction_OtherDetailform.meLoadAs = Me.Name
        transaction_OtherDetailform.myVoucher = MyVoucherNo
        transaction_OtherDetailform.myEntryno = txtEntryNo.Text
        ' The entry date text is parsed with DateCulture; text that cannot be parsed makes
        ' Convert.ToDateTime throw.
        transaction_OtherDetailform.myDate = Convert.ToDateTime(txtEntryDate.Text, DateCulture)
        transaction_OtherDetailform.meChallan = True
        ' Tells the detail form which panel to re-enable and which button to refocus when it
        ' returns.
        transaction_OtherDetailform.meEnabledTo = panelModify
        transaction_OtherDetailform.meFocusTo = btnDetailTransaction
        ShadowForm.ShadoAlign(transaction_OtherDetailform)
        transaction_OtherDetailform.panelMain.Enabled = False
        transaction_OtherDetailform.panelButton.Visible = True
        transaction_OtherDetailform.panelButton.Enabled = True
        transaction_OtherDetailform.btnModify.Focus()
    End Sub

    ''' <summary>
    ''' Loads the next grid row in place when the record is unconverted ("N") and a later row
    ''' exists; otherwise it leaves the form. For example, with 10 rows, index 8 moves to 9, while
    ''' index 9 (9 &gt; 9 is false) leaves.
    ''' </summary>
    Private Sub btnModifyExitTransaction_Click(eventSender As Object, eventArgs As EventArgs) Handles btnModifyExitTransaction.Click
        If meChallanConverted = "N" And OpticalJobListForm.DGV.Rows.Count - 1 > OpticalJobListForm.DGV.CurrentRow.Index Then
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Loading Next"
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            align()

            ' Setting CurrentCell moves CurrentRow, and the lines below read the voucher and
            ' challan from that new row.
            OpticalJobListForm.DGV.CurrentCell = OpticalJobListForm.DGV.Rows(OpticalJobListForm.DGV.CurrentRow.Index + 1).Cells("challan")
            modifyBillVoucher = OpticalJobListForm.DGV.Item("voucher", OpticalJobListForm.DGV.CurrentRow.Index).Value
            meLoadAs = "modify"
            Me.Refresh()
            MyVoucherNo = OpticalJobListForm.DGV.Item("voucher", OpticalJobListForm.DGV.CurrentRow.Index).Value
            Call Load_JobDetail(modifyBillVoucher, OpticalJobListForm.DGV.Item("challan", OpticalJobListForm.DGV.CurrentRow.Index).Value) 'Load main record
            ' Lays the bar out again because the newly loaded record may have a different
            ' converted state.
            Call MODIFY_BILL_BUTTONS()
            pleasewaitform.Close()
            WaitShadow.Close()
        Else
            OpticalJobListForm.Enabled = True
            If meModifyOrNot = True Then
                OpticalJobListForm.DGV_Fill()
            End If
            OpticalJobListForm.DGV.Focus()
            newItemListForm(ifIndex).Close()
            ifIndex = ifIndex - 1
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Confirmation buttons use green for focus, unlike the orange-red of the action bar.
    ''' </summary>
    Private Sub DeleteButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Enter, btnDeleteNo.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub
    Private Sub DeleteButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Leave, btnDeleteNo.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub


    ''' <summary>
    ''' Esc in the delete confirmation behaves like No: it hides the panel and shadow and returns
    ''' focus to DELETE.
    ''' </summary>
    Private Sub DeleteButton_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles btnDeleteYes.KeyPress, btnDeleteNo.KeyPress
        If Asc(eventArgs.KeyChar) = 27 Then
            panelDelete.Visible = False
            panelPrintShadow.Visible = False
            panelModify.Enabled = True
            btnDeleteTransaction.Focus()
        End If
    End Sub

    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        panelDelete.Visible = False
        panelPrintShadow.Visible = False
        panelModify.Enabled = True
        btnDeleteTransaction.Focus()
    End Sub

    ''' <summary>
    ''' Confirms deletion. When LogBook is "M" or "B", a log entry is built from the on-screen
    ''' fields before Delete_Job runs. The list grid is then always refilled, unlike the plain exit.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        Dim mytrantype As String = String.Empty
        mytrantype = "Job"
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            Dim aEntry As New UserLogBookClass With {
                    .WorkType = "Delete",
                    .Ext = compid,
                    .TranType = mytrantype,
                    .TranNo = txtEntryNo.Text,
                    .TranDt = txtEntryDate.Text,
                    .TranAmt = txtNetAmo.Text,
                    .TranStatus = txtStatus.Text,
                    .TranParty = txtPartyName.Text + ", " + lblCity.Text,
                    .Misc1 = "O",
                    .Misc2 = "",
                    .Misc3 = "",
                    .Misc4 = ""}
            LogIn_LogOut(aEntry)
        End If
        ' Deletes using the voucher and entry number held by this form; afterwards the form closes
        ' and control returns to the list.
        Call Delete_Job(MyVoucherNo, txtEntryNo.Text)
        OpticalJobListForm.Enabled = True
        OpticalJobListForm.DGV_Fill()
        OpticalJobListForm.DGV.Focus()
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
        Me.Close()
    End Sub

    Private Sub CancelButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnCancelYes.Enter, btnCancelNo.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub
    Private Sub CancelButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnCancelYes.Leave, btnCancelNo.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Esc in the cancel confirmation behaves like No.
    ''' </summary>
    Private Sub CancelButton_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles btnCancelYes.KeyPress, btnCancelNo.KeyPress
        If Asc(eventArgs.KeyChar) = 27 Then
            panelCancel.Visible = False
            panelPrintShadow.Visible = False
            panelModify.Enabled = True
            btnCancelTransaction.Focus()
        End If
    End Sub
    Private Sub btnCancelNo_Click(sender As Object, e As EventArgs) Handles btnCancelNo.Click
        panelCancel.Visible = False
        panelPrintShadow.Visible = False
        panelModify.Enabled = True
        btnCancelTransaction.Focus()
    End Sub

    ''' <summary>
    ''' Confirms cancellation. Logging follows the same rule as delete with WorkType "Cancel", then
    ''' Cancel_Job runs and the form closes to a refilled list.
    ''' </summary>
    Private Sub btnCancelYes_Click(sender As Object, e As EventArgs) Handles btnCancelYes.Click
        Dim mytrantype As String = String.Empty
        mytrantype = "Job"
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            Dim aEntry As New UserLogBookClass With {
                    .WorkType = "Cancel",
                    .Ext = compid,
                    .TranType = mytrantype,
                    .TranNo = txtEntryNo.Text,
                    .TranDt = txtEntryDate.Text,
                    .TranAmt = txtNetAmo.Text,
                    .TranStatus = txtStatus.Text,
                    .TranParty = txtPartyName.Text + ", " + lblCity.Text,
                    .Misc1 = "O",
                    .Misc2 = "",
                    .Misc3 = "",
                    .Misc4 = ""}
            LogIn_LogOut(aEntry)
        End If
        Call Cancel_Job(MyVoucherNo, txtEntryNo.Text)
        OpticalJobListForm.Enabled = True
        OpticalJobListForm.DGV_Fill()
        OpticalJobListForm.DGV.Focus()
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
        Me.Close()
    End Sub


    Private Sub txtR_qty_Validating(sender As Object, e As CancelEventArgs) Handles txtR_qty.Validating
    End Sub

    Private Sub txtL_qty_Validating(sender As Object, e As CancelEventArgs) Handles txtL_qty.Validating

    End Sub

End Class
