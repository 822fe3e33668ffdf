' Runs the button strip at the bottom of the optical job form when an existing job is opened. It
' also looks up a patient by mobile number. MODIFY_BILL_BUTTONS locks the entry panels and calls
' buttonnames, which builds one of two layouts depending on meChallanConverted. "C" or "S" gets
' only print, exit and a status label; any other value gets the full
' next/modify/print/cancel/delete/detail row. Modify and delete are gated on UserPower settings
' and reject through StopForm over WaitShadow, while cancel and delete confirm through their own
' panels. Every path that leaves the form closes newItemListForm(ifIndex), decrements ifIndex and
' closes this form, so ifIndex must point at this form's item list entry.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports WelsaVel.CompanyModule
Imports WelsaVel.Inventory_Module
Imports WelsaVel.ItemListModule
Imports WelsaVel.OtherVoucher
Imports WelsaVel.Purchase_SaleModule
Imports WelsaVel.ReportModule
Imports WelsaVel.Module1
Imports WelsaVel.PowerModule
Imports WelsaVel.setupmodule
Imports WelsaVel.TransactionModule
Imports WelsaVel.item_module
Imports WelsaVel.UserPowerModule


Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the customer whose mobile equals txtPatMobile.Text when auto is True, and uses the
    ''' first returned row if several match. On a hit it fills the myCust* fields and the patient
    ''' name and address boxes. Focus then goes to the doctor box if it is visible, to the right
    ''' lens item box if that already has text, or else the item list opens in "LenseR" mode. On a
    ''' miss it opens the new-customer form with the mobile prefilled. Exceptions are shown in a
    ''' message box.
    ''' </summary>
    Public Sub myCustomerLoad(auto As Boolean)
        Try
            Dim Da As OleDbDataAdapter
            Dim DaTa As DataTable
            Dim Cn As New OleDbConnection
            Dim Cmd As OleDbCommand
            Cn.ConnectionString = connectionString
            Cn.Open()
            Cmd = New OleDbCommand
            Cmd.Connection = Cn
            If auto = True Then
                Cmd.CommandText = "select cid,cname,Mobile,city from customer where mobile=? "
                ' OleDb binds parameters by position to the ? placeholders, so the "@mobile" name
                ' is only a label and the order of AddWithValue calls is what counts.
                Cmd.Parameters.AddWithValue("@mobile", txtPatMobile.Text)
            End If
            Da = New OleDbDataAdapter(Cmd)
            DaTa = New DataTable
            ' The inner Finally closes the connection even when Fill throws; the outer Catch then
            ' reports the error.
            Try
                Da.Fill(DaTa)
            Finally
                Cn.Close()
            End Try

            If DaTa.Rows.Count > 0 Then
                ' Appending String.Empty turns a DBNull column into an empty string instead of
                ' failing on conversion.
                myCustCode = DaTa.Rows(0)("cid") & String.Empty
                myCustName = DaTa.Rows(0)("cname") & String.Empty
                myCustAdd = DaTa.Rows(0)("city") & String.Empty
                myCustMobile = DaTa.Rows(0)("mobile") & String.Empty
                txtPatName.Text = DaTa.Rows(0)("cname") & String.Empty
                txtPatAdd.Text = DaTa.Rows(0)("city") & String.Empty
                If txtDoctName.Visible = True Then
                    txtDoctName.Focus()
                Else
                    If txtItemNameR.Text.Length > 0 Then
                        txtItemNameR.Focus()
                        Exit Sub
                    End If
                    Me.Focus()
                    ' meLoadAs carries this form's name plus "LenseR" so the item list knows which
                    ' caller and field the chosen item belongs to.
                    newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                    newItemListForm(ifIndex).myLoadRate = myPartyRate
                    newItemListForm(ifIndex).Show()
                    newItemListForm(ifIndex).AlignMe_TransactionFrom()
                    newItemListForm(ifIndex).ItemList_grid()
                    newItemListForm(ifIndex).DGV.Focus()
                    newItemListForm(ifIndex).lblSearch.Text = ""
                    ' This form is disabled so keyboard input stays on the item list grid that was
                    ' just focused.
                    Me.Enabled = False
                End If
            Else
                Me.Enabled = False
                ' Closing and reshowing ShadowForm3 restarts the overlay before ShadoAlign places
                ' the new-customer form on it.
                ShadowForm3.Close()
                ShadowForm3.Show()
                CrmCustomerNewForm.meLoadAs = "new"
                ' meLoadFrom gives the new-customer form this form's name as its caller.
                CrmCustomerNewForm.meLoadFrom = Me.Name
                ShadowForm3.ShadoAlign(CrmCustomerNewForm)
                CrmCustomerNewForm.txtMobile.Text = txtPatMobile.Text
                CrmCustomerNewForm.txtCname.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Puts the form into view mode for a saved job: entry, totals and party panels are disabled,
    ''' save and exit are hidden, and the button strip is shown. Converted ("C") or "S" challans get
    ''' focus on print because their layout has no modify button; otherwise focus goes to the
    ''' leftmost button, NEXT.
    ''' </summary>
    Public Sub MODIFY_BILL_BUTTONS()
        buttonnames()
        panelModify.Visible = True
        panelEntryItem.Enabled = False
        panelEntryMain.Enabled = False
        panelTotals.Enabled = False
        panelPartyDetail.Enabled = False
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
    ''' Places the visible buttons left to right. Each one takes the previous button's Left + Width
    ''' + 2 and shares btnModifyTransaction's Top and Height.
    ''' </summary>
    Private Sub buttonnames()
        Dim myToolBar As String = String.Empty
        ' The sale challan delete power decides both the button width and whether delete is shown:
        ' "H" removes delete from the row, so only five slots are needed.
        myToolBar = UserPower.TransactionMenu.SaleChallaDelete
        panelModify.BackColor = Color.LightBlue
        panelModify.Width = mainwidth + 20
        panelModify.Left = 0
        panelModify.Top = Me.Height - panelModify.Height
        btnModifyDateTransaction.Visible = False
        btnModifyBillNoTransaction.Visible = False
        btnModifyPartyTransaction.Visible = False
        btnModifyStatusTransaction.Visible = False
        panelModify.BringToFront()
        Dim mytop As Integer = btnModifyTransaction.Top
        Dim myHeight As Integer = btnModifyTransaction.Height
        Dim mywidth As Integer
        ' VB's / gives a Double that is rounded on assignment to Integer. Example: Me.Width 1018
        ' gives (1018-18)/5 = 200 per button with "H"; otherwise 1000/6 = 166.67, which becomes
        ' 167.
        If myToolBar = "H" Then
            mywidth = (Me.Width - 18) / 5
        Else
            mywidth = (Me.Width - 18) / 6
        End If
        ' Converted layout: print takes the left slot and exit sits right after it. Every editing
        ' button is hidden so the job cannot be changed here.
        If meChallanConverted = "C" Or meChallanConverted = "S" Then
            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = mywidth
            btnPrintTransation.Height = myHeight
            btnPrintTransation.Top = mytop
            btnPrintTransation.Left = 5

            btnModifyExitTransaction.Text = "&EXIT"
            btnModifyExitTransaction.Width = mywidth
            btnModifyExitTransaction.Height = myHeight
            btnModifyExitTransaction.Top = mytop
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
            ' The label takes whatever width of the panel remains to the right of the exit button.
            lblConverted.Width = panelModify.Width - lblConverted.Left
            ' "C" shows the bill number and date the challan went into; any other value reaching
            ' this branch ("S") shows a fixed message.
            If meChallanConverted = "C" Then
                lblConverted.Text = "CHALLAN CONVERTED INTO BILL NO.-> " & meChallanConvertedInToNO & "  Date -> " & Format(meChallanConvertedInToDt, "dd-MM-yyyy")

            Else
                lblConverted.Text = "OTHER USER LOAD THIS CHALLAN IN BILL"

            End If

        Else
            ' In the editable layout the exit button is captioned NEXT and takes the leftmost
            ' slot; its click handler steps to the next job row.
            btnModifyExitTransaction.Text = "&NEXT"
            btnModifyExitTransaction.Width = mywidth
            btnModifyExitTransaction.Height = myHeight
            btnModifyExitTransaction.Top = mytop
            btnModifyExitTransaction.Left = 0

            btnModifyTransaction.Text = "&MODIFY"
            btnModifyTransaction.Width = mywidth
            btnModifyTransaction.Height = myHeight
            btnModifyTransaction.Top = mytop
            btnModifyTransaction.Left = btnModifyExitTransaction.Left + btnModifyExitTransaction.Width + 2

            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = mywidth
            btnPrintTransation.Height = myHeight
            btnPrintTransation.Top = mytop
            btnPrintTransation.Left = btnModifyTransaction.Left + btnModifyTransaction.Width + 2

            btnCancelTransaction.Text = "&CANCEL"
            btnCancelTransaction.Width = mywidth
            btnCancelTransaction.Height = myHeight
            btnCancelTransaction.Top = mytop
            btnCancelTransaction.Left = btnPrintTransation.Left + btnPrintTransation.Width + 2

            btnDeleteTransaction.Text = "&DELETE"
            ' With "H", delete gets width 0 and is hidden. Detail then starts at delete's Left + 0
            ' + 2, which leaves a 4-pixel gap after cancel instead of 2.
            If myToolBar = "H" Then
                btnDeleteTransaction.Width = 0
                btnDeleteTransaction.Visible = False
            Else
                btnDeleteTransaction.Width = mywidth
            End If

            btnDeleteTransaction.Height = myHeight
            btnDeleteTransaction.Top = mytop
            btnDeleteTransaction.Left = btnCancelTransaction.Left + btnCancelTransaction.Width + 2

            btnDetailTransaction.Text = "DE&TAIL"
            btnDetailTransaction.Width = mywidth
            btnDetailTransaction.Height = myHeight
            btnDetailTransaction.Top = mytop
            btnDetailTransaction.Left = btnDeleteTransaction.Left + btnDeleteTransaction.Width + 2

            ' Number, date, party and status are sized and placed, but they were hidden at the top
            ' of this method and are not shown again, so they stay invisible.
            btnModifyBillNoTransaction.Text = "&NUMBER"
            btnModifyBillNoTransaction.Width = mywidth
            btnModifyBillNoTransaction.Height = myHeight
            btnModifyBillNoTransaction.Top = mytop
            btnModifyBillNoTransaction.Left = btnDetailTransaction.Left + btnDetailTransaction.Width + 2

            btnModifyDateTransaction.Text = "&DATE"
            btnModifyDateTransaction.Width = mywidth
            btnModifyDateTransaction.Height = myHeight
            btnModifyDateTransaction.Top = mytop
            btnModifyDateTransaction.Left = btnModifyBillNoTransaction.Left + btnModifyBillNoTransaction.Width + 2

            btnModifyPartyTransaction.Text = "&PARTY"
            btnModifyPartyTransaction.Width = mywidth
            btnModifyPartyTransaction.Height = myHeight
            btnModifyPartyTransaction.Top = mytop
            btnModifyPartyTransaction.Left = btnModifyDateTransaction.Left + btnModifyDateTransaction.Width + 2

            btnModifyStatusTransaction.Text = "&STATUS"
            btnModifyStatusTransaction.Width = mywidth
            btnModifyStatusTransaction.Height = myHeight
            btnModifyStatusTransaction.Top = mytop
            btnModifyStatusTransaction.Left = btnModifyPartyTransaction.Left + btnModifyPartyTransaction.Width + 2
        End If

    End Sub
    ''' <summary>
    ''' The focused strip button is drawn white on orange-red, and the Leave handler below restores
    ''' blue on white.
    ''' </summary>
    Private Sub ModifyButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnModifyExitTransaction.Enter, btnModifyBillNoTransaction.Enter, btnModifyStatusTransaction.Enter, btnModifyPartyTransaction.Enter, btnModifyDateTransaction.Enter, btnDetailTransaction.Enter, btnDeleteTransaction.Enter, btnCancelTransaction.Enter, btnPrintTransation.Enter, btnModifyTransaction.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.OrangeRed
    End Sub
    Private Sub ModifyButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnModifyExitTransaction.Leave, btnModifyBillNoTransaction.Leave, btnModifyStatusTransaction.Leave, btnModifyPartyTransaction.Leave, btnModifyDateTransaction.Leave, btnDetailTransaction.Leave, btnDeleteTransaction.Leave, btnCancelTransaction.Leave, btnPrintTransation.Leave, btnModifyTransaction.Leave
        Sender.ForeColor = Color.Blue
        Sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Escape on any strip button leaves the form. The list form is re-enabled and its grid is
    ''' refilled only when meModifyOrNot is True. The item list at ifIndex is closed before ifIndex
    ''' is decremented, and this form is closed last.
    ''' </summary>
    Private Sub ModifyButtons_KeyPress(Sender As Object, eventArgs As KeyPressEventArgs) Handles btnModifyExitTransaction.KeyPress, btnModifyBillNoTransaction.KeyPress, btnModifyStatusTransaction.KeyPress, btnModifyPartyTransaction.KeyPress, btnModifyDateTransaction.KeyPress, btnDetailTransaction.KeyPress, btnDeleteTransaction.KeyPress, btnCancelTransaction.KeyPress, btnPrintTransation.KeyPress, btnModifyTransaction.KeyPress
        Select Case Asc(eventArgs.KeyChar)
            Case Keys.Escape
                OpticalJobListForm.Enabled = True
                If meModifyOrNot = True Then
                    OpticalJobListForm.DGV_Fill()
                End If
                OpticalJobListForm.DGV.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                Me.Close()
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Modify is refused when the power is "N" or "H". It is also refused when the day limit is
    ''' below 999 (999 means no limit) and the entry date is at least that many days before
    ''' myLastTransactionDateInventoryChallan.
    ''' </summary>
    Private Sub btnModifyTransaction_Click(eventSender As Object, eventArgs As EventArgs) Handles btnModifyTransaction.Click
        power()
        Dim myPeriod As Integer = 999
        Dim myToolBar As String = String.Empty
        myToolBar = UserPower.TransactionMenu.SaleChallanModify
        myPeriod = Val(UserPower.SaleChallanModifyUptoDays)
        ' And binds tighter than Or, so this reads (limit < 999 And limit <= days) Or "N" Or "H".
        ' Example: limit 30 with an entry 40 days older gives 30 <= 40, so the change is blocked.
        If Val(myPeriod) < 999 And Val(myPeriod) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtEntryDate.Text, DateCulture), myLastTransactionDateInventoryChallan) Or myToolBar = "N" Or myToolBar = "H" Then
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            ' A limit of 0 counts as no permission. Otherwise the message shows the earliest
            ' allowed date; with limit 30 that is 30 days before the last transaction date.
            If Val(myPeriod) = 0 Or myToolBar = "N" Or myToolBar = "H" Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, Val(myPeriod) * -1, myLastTransactionDateInventoryChallan)
            End If
            StopForm.lblMsg2.Text = "You can't Modify"
            StopForm.meFocusTo = btnModifyTransaction
            WaitShadow.ShadoAlign(StopForm)
        Else
            ' On approval the entry panels and save/exit return, but panelPartyDetail stays
            ' disabled from MODIFY_BILL_BUTTONS.
            btnSave.Visible = True
            btnExitMain.Visible = True
            panelEntryMain.Enabled = True
            panelEntryItem.Enabled = True
            panelTotals.Enabled = True
            panelModify.Visible = False
            txtEntryDate.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Print hides the strip and opens the print overlay. Focus goes to the format name box when it
    ''' is visible, otherwise to the single preview button.
    ''' </summary>
    Private Sub btnPrintTransation_Click(eventSender As Object, eventArgs As EventArgs) Handles btnPrintTransation.Click
        panelModify.Visible = False
        panelEntryMain.Enabled = False
        shado("print")
        If txtFormatNameJOB.Visible = True Then
            txtFormatNameJOB.Focus()
        Else
            btnJobPreviewSingle.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Cancel shows its confirm panel with focus on No, so a stray Enter does not cancel the job.
    ''' </summary>
    Private Sub btnCancelTransaction_Click(sender As Object, e As EventArgs) Handles btnCancelTransaction.Click
        panelModify.Enabled = False
        panelCancel.Visible = True
        shado("Cancel")
        btnCancelNo.Focus()
    End Sub
    ''' <summary>
    ''' Delete uses the same "N"/"H" power check as the layout. Refusal goes through StopForm, and
    ''' meFocusTo returns focus to this button afterwards.
    ''' </summary>
    Private Sub btnDeleteTransaction_Click(sender As Object, e As EventArgs) Handles btnDeleteTransaction.Click
        Dim myToolBar As String = String.Empty
        myToolBar = UserPower.TransactionMenu.SaleChallaDelete
        If myToolBar = "N" Or myToolBar = "H" Then
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.lblMsg1.Text = "You Dont have permission"
            StopForm.lblMsg2.Text = "You can't Delete"
            StopForm.meFocusTo = btnDeleteTransaction
            WaitShadow.ShadoAlign(StopForm)
        Else
            panelModify.Enabled = False
            panelDelete.Visible = True
            shado("Delete")
            btnDeleteNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the other-detail form read-only: its main panel is disabled and only its button panel
    ''' is active. meEnabledTo and meFocusTo hand back panelModify and this button when it finishes.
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
        ' Convert.ToDateTime throws a FormatException if txtEntryDate.Text is not a date in
        ' DateCulture.
        transaction_OtherDetailform.myDate = Convert.ToDateTime(txtEntryDate.Text, DateCulture)
        transaction_OtherDetailform.meChallan = True
        transaction_OtherDetailform.meEnabledTo = panelModify
        transaction_OtherDetailform.meFocusTo = btnDetailTransaction
        ShadowForm.ShadoAlign(transaction_OtherDetailform)
        transaction_OtherDetailform.panelMain.Enabled = False
        transaction_OtherDetailform.panelButton.Visible = True
        transaction_OtherDetailform.panelButton.Enabled = True
        transaction_OtherDetailform.btnModify.Focus()

    End Sub
    Private Sub btnModifyExitTransaction_Click(eventSender As Object, eventArgs As EventArgs) Handles btnModifyExitTransaction.Click
        ' NEXT advances only for an unconverted ("N") job that is not on the last grid row.
        ' Example: Count 5 at index 3 gives 4 > 3, so row 4 loads; at index 4 the test fails and
        ' the form closes. For "C"/"S" this button is EXIT and always closes.
        If meChallanConverted = "N" And OpticalJobListForm.DGV.Rows.Count - 1 > OpticalJobListForm.DGV.CurrentRow.Index Then
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Loading Next"
            ' The explicit Refresh calls paint the wait message before the blocking load runs on
            ' the UI thread.
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            align()
            ' Setting CurrentCell moves CurrentRow, so the CurrentRow.Index reads that follow all
            ' see the new row.
            OpticalJobListForm.DGV.CurrentCell = OpticalJobListForm.DGV.Rows(OpticalJobListForm.DGV.CurrentRow.Index + 1).Cells("challan")
            modifyBillVoucher = OpticalJobListForm.DGV("voucher", OpticalJobListForm.DGV.CurrentRow.Index).Value
            meLoadAs = "modify"
            Me.Refresh()
            MyVoucherNo = OpticalJobListForm.DGV("voucher", OpticalJobListForm.DGV.CurrentRow.Index).Value
            Load_JobDetail(modifyBillVoucher, OpticalJobListForm.DGV("challan", OpticalJobListForm.DGV.CurrentRow.Index).Value)
            ' The layout is rebuilt because the newly loaded job may have a different
            ' meChallanConverted.
            MODIFY_BILL_BUTTONS()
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
    Private Sub DeleteButtons_Enter(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Enter, btnDeleteNo.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub
    Private Sub DeleteButtons_Leave(Sender As Object, eventArgs As EventArgs) Handles btnDeleteYes.Leave, btnDeleteNo.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Escape on either delete confirm button behaves like No: it hides the panel and shadow,
    ''' re-enables the strip and refocuses delete.
    ''' </summary>
    Private Sub DeleteButton_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles btnDeleteYes.KeyPress, btnDeleteNo.KeyPress
        Select Case Asc(eventArgs.KeyChar)
            Case Keys.Escape
                panelDelete.Visible = False
                panelPrintShadow.Visible = False
                panelModify.Enabled = True
                btnDeleteTransaction.Focus()
            Case Else
        End Select
    End Sub
    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        panelDelete.Visible = False
        panelPrintShadow.Visible = False
        panelModify.Enabled = True
        btnDeleteTransaction.Focus()
    End Sub
    ''' <summary>
    ''' After the optional log-book entry (LogBook "M" or "B"), the job is deleted. The list grid is
    ''' always refilled here, unlike exit, which refills only when meModifyOrNot is True. The same
    ''' close order as exit follows.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        Dim mytran As String = String.Empty
        mytran = "Job"
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            LogIn_LogOut(New PowerModule.UserLogBookClass With {.WorkType = "Delete", .Ext = compid,
                                                           .TranType = mytran, .TranNo = txtEntryNo.Text,
                                                           .TranDt = txtEntryDate.Text,
                                                           .TranAmt = txtNetAmo.Text, .TranStatus = txtStatus.Text,
                                                           .TranParty = txtPartyName.Text + ", " + lblCity.Text,
                                                           .Misc1 = "O", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
        End If
        Delete_Job(MyVoucherNo, txtEntryNo.Text)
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
    ''' Escape on either cancel confirm button behaves like No: it hides the panel and shadow,
    ''' re-enables the strip and refocuses cancel.
    ''' </summary>
    Private Sub CancelButton_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles btnCancelYes.KeyPress, btnCancelNo.KeyPress
        Select Case Asc(eventArgs.KeyChar)
            Case Keys.Escape
                panelCancel.Visible = False
                panelPrintShadow.Visible = False
                panelModify.Enabled = True
                btnCancelTransaction.Focus()
            Case Else
        End Select
    End Sub
    Private Sub btnCancelNo_Click(sender As Object, e As EventArgs) Handles btnCancelNo.Click
        panelCancel.Visible = False
        panelPrintShadow.Visible = False
        panelModify.Enabled = True
        btnCancelTransaction.Focus()
    End Sub
    ''' <summary>
    ''' Mirrors the confirmed delete but writes a "Cancel" log entry and calls Cancel_Job. It then
    ''' always refills the list and closes the item list at ifIndex before decrementing ifIndex.
    ''' </summary>
    Private Sub btnCancelYes_Click(sender As Object, e As EventArgs) Handles btnCancelYes.Click
        Dim mytran As String = String.Empty
        mytran = "Job"
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            LogIn_LogOut(New PowerModule.UserLogBookClass With {.WorkType = "Cancel", .Ext = compid,
                                                          .TranType = mytran, .TranNo = txtEntryNo.Text,
                                                          .TranDt = txtEntryDate.Text,
                                                          .TranAmt = txtNetAmo.Text, .TranStatus = txtStatus.Text,
                                                          .TranParty = txtPartyName.Text + ", " + lblCity.Text,
                                                          .Misc1 = "O", .Misc2 = "", .Misc3 = "", .Misc4 = ""})

        End If
        Cancel_Job(MyVoucherNo, txtEntryNo.Text)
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
