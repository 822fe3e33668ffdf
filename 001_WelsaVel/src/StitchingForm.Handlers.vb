Imports System.ComponentModel
Imports System.Data.OleDb

' The boxes, buttons and pop-up panels of the stitching entry, as rentForm's: Enter walks the boxes in the
' screen's order, F2 or Space opens the list a box takes its value from (the ledger list for the party and the
' tailor, the salesmen for M.R., the dress items, the choices for task and status), a dress's line is added
' after its measurement, and the footer's net follows the lines, the discount and the security (Calculate_Net).
Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

    ' The colours a box had before it took the focus, given back when it leaves.
    Dim myLeaveBack As Color
    Dim myLeaveFore As Color

    ''' <summary>
    ''' A new entry starts with its boxes empty and the pop-up panels closed; they open over the
    ''' centre of the screen.
    ''' </summary>
    Private Sub Clear_Entry()
        For Each p As Panel In {panelShadow, panelPrint, panelSave, panelModify, panelDelete, panelCancel, panelMes, panelPay}
            p.Visible = False
            If p IsNot panelPay AndAlso p IsNot panelModify Then p.Left = (Me.Width - p.Width) / 2 : p.Top = (Me.Height - p.Height) / 2
        Next
        If meLoadAs <> "new" Then Exit Sub
        For Each t As TextBox In {txtEntryNo, txtPartyName, txtMR, txtPatName, txtMobile, txtAddPat, txtRemark, txtDress, txtTailor, txtItemAmount}
            t.Text = ""
        Next
        Clear_Mes()
    End Sub

    Private Sub Clear_Mes()
        For Each t As TextBox In {txtM1, txtM2, txtM3, txtM4, txtM5, txtM6, txtM7, txtM8, txtM9, txtM10, txtM11, txtM12, txtM13, txtM14}
            t.Text = ""
        Next
    End Sub

    Private Sub Box_Enter(sender As Object, e As EventArgs) Handles txtTask.Enter, txtEntryNo.Enter, txtEntryDate.Enter, txtStatus.Enter, txtPartyName.Enter, txtMR.Enter, txtPatName.Enter, txtMobile.Enter, txtAddPat.Enter,
        txtDress.Enter, txtTailor.Enter, txtTrialDate.Enter, txtDelDate.Enter, txtItemAmount.Enter, txtSubTotal.Enter, txtDisPer.Enter, txtDisAmo.Enter, txtSecurity.Enter, txtAdvance.Enter, txtNetAmount.Enter, txtRemark.Enter,
        txtM1.Enter, txtM2.Enter, txtM3.Enter, txtM4.Enter, txtM5.Enter, txtM6.Enter, txtM7.Enter, txtM8.Enter, txtM9.Enter, txtM10.Enter, txtM11.Enter, txtM12.Enter, txtM13.Enter, txtM14.Enter,
        txtPayTask.Enter, txtPayDate.Enter, txtPayAmount.Enter, txtPayRemark.Enter, btnSave.Enter, btnQuit.Enter, btnPrint.Enter, btnView.Enter, btnPrintQuit.Enter,
        btnModifyNext.Enter, btnModifyModify.Enter, btnModifyPrint.Enter, btnModifyDelete.Enter, btnModifyCancel.Enter, btnModifyView.Enter, btnModifyExit.Enter,
        btnDeleteYes.Enter, btnDeleteNo.Enter, btnCancelYes.Enter, btnCancelNo.Enter, btnPaySave.Enter, btnPayQuit.Enter, btnPaymentAdd.Enter, btnPaymentEdit.Enter, btnPaymentDelete.Enter
        myLeaveBack = sender.BackColor : myLeaveFore = sender.ForeColor
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub Box_Leave(sender As Object, e As EventArgs) Handles txtTask.Leave, txtEntryNo.Leave, txtEntryDate.Leave, txtStatus.Leave, txtPartyName.Leave, txtMR.Leave, txtPatName.Leave, txtMobile.Leave, txtAddPat.Leave,
        txtDress.Leave, txtTailor.Leave, txtTrialDate.Leave, txtDelDate.Leave, txtItemAmount.Leave, txtSubTotal.Leave, txtDisPer.Leave, txtDisAmo.Leave, txtSecurity.Leave, txtAdvance.Leave, txtNetAmount.Leave, txtRemark.Leave,
        txtM1.Leave, txtM2.Leave, txtM3.Leave, txtM4.Leave, txtM5.Leave, txtM6.Leave, txtM7.Leave, txtM8.Leave, txtM9.Leave, txtM10.Leave, txtM11.Leave, txtM12.Leave, txtM13.Leave, txtM14.Leave,
        txtPayTask.Leave, txtPayDate.Leave, txtPayAmount.Leave, txtPayRemark.Leave, btnSave.Leave, btnQuit.Leave, btnPrint.Leave, btnView.Leave, btnPrintQuit.Leave,
        btnModifyNext.Leave, btnModifyModify.Leave, btnModifyPrint.Leave, btnModifyDelete.Leave, btnModifyCancel.Leave, btnModifyView.Leave, btnModifyExit.Leave,
        btnDeleteYes.Leave, btnDeleteNo.Leave, btnCancelYes.Leave, btnCancelNo.Leave, btnPaySave.Leave, btnPayQuit.Leave, btnPaymentAdd.Leave, btnPaymentEdit.Leave, btnPaymentDelete.Leave
        If myLeaveBack.IsEmpty Then Exit Sub
        sender.BackColor = myLeaveBack
        sender.ForeColor = myLeaveFore
    End Sub

    ''' <summary>
    ''' Enter takes each box on to the next one (the item's measurement, the lists and the date checks on the
    ''' way), Up goes back one box, Escape leaves the entry from its header and steps back elsewhere.
    ''' </summary>
    Private Sub Box_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTask.KeyDown, txtEntryNo.KeyDown, txtEntryDate.KeyDown, txtStatus.KeyDown, txtPartyName.KeyDown, txtMR.KeyDown, txtPatName.KeyDown, txtMobile.KeyDown, txtAddPat.KeyDown,
        txtDress.KeyDown, txtTailor.KeyDown, txtTrialDate.KeyDown, txtDelDate.KeyDown, txtItemAmount.KeyDown, txtSubTotal.KeyDown, txtDisPer.KeyDown, txtDisAmo.KeyDown, txtSecurity.KeyDown, txtAdvance.KeyDown, txtNetAmount.KeyDown, txtRemark.KeyDown,
        txtM1.KeyDown, txtM2.KeyDown, txtM3.KeyDown, txtM4.KeyDown, txtM5.KeyDown, txtM6.KeyDown, txtM7.KeyDown, txtM8.KeyDown, txtM9.KeyDown, txtM10.KeyDown, txtM11.KeyDown, txtM12.KeyDown, txtM13.KeyDown, txtM14.KeyDown,
        txtPayTask.KeyDown, txtPayDate.KeyDown, txtPayAmount.KeyDown, txtPayRemark.KeyDown
        Dim box As Control = sender
        Dim picks As Boolean = e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Space
        If box.Parent Is panelMes Then
            If e.KeyCode = Keys.Escape Then
                panelMes.Visible = False : txtItemAmount.Focus()
            ElseIf e.KeyCode = Keys.Enter And box Is txtM14 Or e.KeyCode = Keys.PageDown Then
                Add_Line()
            ElseIf e.KeyCode = Keys.Enter Then
                panelMes.SelectNextControl(box, True, True, False, True)
            End If
            Exit Sub
        End If
        If box.Parent Is panelPay Then
            If e.KeyCode = Keys.Escape Then
                btnPayQuit.PerformClick()
            ElseIf box Is txtPayTask And e.KeyCode = Keys.Space Then
                ChangeTextForAll(Me, 32, txtPayTask, "Receipt,Payment")
            ElseIf e.KeyCode = Keys.Enter Then
                If box Is txtPayDate AndAlso Not IsDate(txtPayDate.Text) Then MsgBox("PLEASE FEED A VALID DATE") : Exit Sub
                If box Is txtPayTask Then txtPayDate.Focus() Else If box Is txtPayDate Then txtPayAmount.Focus() Else btnPaySave.Focus()
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            box.Parent.SelectNextControl(box, False, True, False, True)
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            If box.Parent Is panelHeader Then Me.Close() Else txtDress.Focus()
            Exit Sub
        End If

        If box Is txtTask Then
            If e.KeyCode = Keys.Space Then ChangeTextForAll(Me, 32, txtTask, "Booking,Issue,Receive")
            If e.KeyCode = Keys.Enter Then If txtTask.Text = "Booking" And meLoadAs = "new" Then txtEntryDate.Focus() Else txtEntryNo.Focus()
        ElseIf box Is txtEntryNo Then
            ' An issue or a return is keyed against its booking, read by its number.
            If e.KeyCode = Keys.Enter Then
                If txtTask.Text <> "Booking" And meLoadAs = "new" Then Load_AllDetail(txtEntryNo.Text) Else txtEntryDate.Focus()
            End If
        ElseIf box Is txtEntryDate Then
            If e.KeyCode = Keys.Enter Then
                If Not IsDate(txtEntryDate.Text) Then MsgBox("PLEASE FEED A VALID DATE") : Exit Sub
                txtStatus.Focus()
            End If
        ElseIf box Is txtStatus Then
            If e.KeyCode = Keys.Space Then ChangeTextForAll(Me, 32, txtStatus, "CASH,CREDIT,SPLIT")
            If e.KeyCode = Keys.Enter Then txtPartyName.Focus()
        ElseIf box Is txtPartyName Then
            If picks Or e.KeyCode = Keys.Enter And txtPartyName.Text.Trim.Length = 0 Then
                ' The ledger list hands the party back (ledgerform, meLoadAs StitchingForm) and moves on to M.R.
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("C6")
                newLedgerForm(ledIndex).DGV.Focus()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter Then
                txtMR.Focus()
            End If
        ElseIf box Is txtMR Then
            If picks Then
                ' The salesmen list hands the M.R. back (SalesManForm, meLoadAs StitchingForm) and moves on to the customer.
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = Me.Name
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter Then
                txtPatName.Focus()
            End If
        ElseIf box Is txtDress And picks Then
            ' The dress items (the items of the DRESS category) hand the dress back (itemform, meLoadAs
            ' StitchingForm) and move on to the trial date.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            itemform.meLoadAs = Me.Name
            itemform.myDressCode = Dress_Category()
            ShadowForm.ShadoAlign(itemform)
            itemform.ItemList_grid()
            itemform.DGV.Focus()
            e.Handled = True
        ElseIf box Is txtTailor And picks Then
            Pick_Tailor()
            e.Handled = True
        ElseIf box Is txtAdvance And picks Then
            ' The advance is what the payments hold: F2 or Space opens the payment panel.
            btnPaymentAdd.PerformClick()
            e.Handled = True
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        ElseIf box Is txtPatName Then
            txtMobile.Focus()
        ElseIf box Is txtMobile Then
            txtAddPat.Focus()
        ElseIf box Is txtAddPat Then
            txtDress.Focus()
        ElseIf box Is txtDress Then
            If txtDress.Text.Trim.Length = 0 Then
                If checked.Checked Then txtSubTotal.Focus() Else txtDisPer.Focus()
            Else
                txtTrialDate.Focus()
            End If
        ElseIf box Is txtTrialDate Then
            If Not IsDate(txtTrialDate.Text) Then MsgBox("PLEASE FEED A VALID DATE") : Exit Sub
            txtDelDate.Focus()
        ElseIf box Is txtDelDate Then
            If Not IsDate(txtDelDate.Text) Then MsgBox("PLEASE FEED A VALID DATE") : Exit Sub
            If CDate(txtDelDate.Text) < CDate(txtTrialDate.Text) Then MsgBox("DELIVERY DATE MUST GREATER THEN OR EQUAL TO TRIAL DATE") : Exit Sub
            txtTailor.Focus()
        ElseIf box Is txtTailor Then
            If txtTailor.Text.Trim.Length = 0 Then Pick_Tailor() Else txtItemAmount.Focus()
        ElseIf box Is txtItemAmount Then
            ' The line's measurement is asked before it is added.
            panelMes.Visible = True
            panelMes.BringToFront()
            txtM1.Focus()
        ElseIf box Is txtSubTotal Then
            txtDisPer.Focus()
        ElseIf box Is txtDisPer Then
            txtDisAmo.Focus()
        ElseIf box Is txtDisAmo Then
            txtSecurity.Focus()
        ElseIf box Is txtSecurity Then
            txtAdvance.Focus()
        ElseIf box Is txtAdvance Then
            txtNetAmount.Focus()
        ElseIf box Is txtNetAmount Then
            txtRemark.Focus()
        ElseIf box Is txtRemark Then
            Call Shadow("save")
            btnSave.Focus()
        End If
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' The ledger list hands the tailor back (ledgerform, meLoadAs StitchingFormTailor) and moves on to the amount.
    ''' </summary>
    Private Sub Pick_Tailor()
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = Me.Name & "Tailor"
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload("All")
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' The item category of the dresses, as StitchingTailorDressMappingForm reads it.
    ''' </summary>
    Private Function Dress_Category() As String
        If myCategcode Is Nothing Then
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                myCategcode = New OleDbCommand("select code from supportall where parnam='DRESS' and sgcode='CATEG'", cn).ExecuteScalar() & String.Empty
            End Using
        End If
        Return myCategcode
    End Function

    ''' <summary>
    ''' Adds the dress in the boxes as a line with its measurement (the boxes' values joined), then clears the
    ''' dress and measurement boxes for the next one.
    ''' </summary>
    Private Sub Add_Line()
        Dim mes As New List(Of String)
        For Each t As TextBox In {txtM1, txtM2, txtM3, txtM4, txtM5, txtM6, txtM7, txtM8, txtM9, txtM10, txtM11, txtM12, txtM13, txtM14}
            If t.Text.Trim.Length > 0 Then mes.Add(t.Text.Trim)
        Next
        DGV.Rows.Add()
        Dim r As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
        r.Cells("sno").Value = DGV.Rows.Count
        r.Cells("code").Value = MyItemCode
        r.Cells("dress").Value = txtDress.Text
        r.Cells("tailor").Value = txtTailor.Text
        r.Cells("dsm").Value = MyTailorCode
        r.Cells("qty").Value = 1
        r.Cells("trialDate").Value = txtTrialDate.Text
        r.Cells("delDate").Value = txtDelDate.Text
        r.Cells("amount").Value = Format(Val(txtItemAmount.Text), "0.00")
        r.Cells("mes").Value = String.Join(",", mes)
        r.Cells("chkIssue").Value = txtTask.Text = "Issue"
        r.Cells("chkRec").Value = False
        panelMes.Visible = False
        Clear_Mes()
        txtDress.Text = "" : txtTailor.Text = "" : txtItemAmount.Text = ""
        Calculate_Net()
        txtDress.Focus()
    End Sub

    ''' <summary>
    ''' The footer follows the lines: the sub total is their amounts (unless ticked to be keyed), the net the sub
    ''' total less the discount with the security added, and the advance what the payment lines received less
    ''' what they paid.
    ''' </summary>
    Private Sub Calculate_Net()
        Dim total As Double = 0
        For Each r As DataGridViewRow In DGV.Rows
            total += Val(r.Cells("amount").Value & String.Empty)
        Next
        lblTotal.Text = Format(total, "0.00")
        If Not checked.Checked Then txtSubTotal.Text = Format(total, "0.00")
        Dim advance As Double = 0
        For Each r As DataGridViewRow In DGV_Payment.Rows
            advance += Val(r.Cells("debit").Value & String.Empty) - Val(r.Cells("credit").Value & String.Empty)
        Next
        txtAdvance.Text = Format(advance, "0.00")
        txtNetAmount.Text = Format(Val(txtSubTotal.Text) - Val(txtDisAmo.Text) + Val(txtSecurity.Text), "0.00")
    End Sub

    ''' <summary>
    ''' A trial date left that is no date is told at once, as the Enter key's check tells it.
    ''' </summary>
    Private Sub txtTrialDate_Validated(sender As Object, e As EventArgs) Handles txtTrialDate.Validated
        If txtTrialDate.MaskFull AndAlso Not IsDate(txtTrialDate.Text) Then MsgBox("PLEASE FEED A VALID DATE")
    End Sub

    Private Sub txtDisPer_Validating(sender As Object, e As CancelEventArgs) Handles txtDisPer.Validating
        txtDisAmo.Text = Format(Val(txtSubTotal.Text) * Val(txtDisPer.Text) / 100, "0.00")
        Calculate_Net()
    End Sub

    Private Sub txtDisAmo_Validating(sender As Object, e As CancelEventArgs) Handles txtDisAmo.Validating
        txtDisPer.Text = Format(IIf(Val(txtSubTotal.Text) = 0, 0, Val(txtDisAmo.Text) * 100 / Val(txtSubTotal.Text)), "0.00")
        Calculate_Net()
    End Sub

    Private Sub txtSecurity_Validating(sender As Object, e As CancelEventArgs) Handles txtSecurity.Validating
        txtSecurity.Text = Format(Val(txtSecurity.Text), "0.00")
        Calculate_Net()
    End Sub

    ''' <summary>
    ''' Ticked, the sub total is keyed (a package price, saved with otheffect1 Y and read back so); unticked it
    ''' is the lines' total.
    ''' </summary>
    Private Sub checked_CheckedChanged(sender As Object, e As EventArgs) Handles checked.CheckedChanged
        txtSubTotal.ReadOnly = Not checked.Checked
        Calculate_Net()
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Color.White
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' In the lines: Space ticks the line issued (Issue) or received (Receive), Delete drops a line of a
    ''' booking, Escape goes back to the dress.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If DGV.CurrentRow Is Nothing Then
            If e.KeyCode = Keys.Escape Then txtDress.Focus()
            Exit Sub
        End If
        Dim i As Integer = DGV.CurrentRow.Index
        If e.KeyCode = Keys.Space Then
            If txtTask.Text = "Issue" Then DGV.Item("chkIssue", i).Value = Not CBool(DGV.Item("chkIssue", i).Value)
            If txtTask.Text = "Receive" And CBool(DGV.Item("chkIssue", i).Value) Then DGV.Item("chkRec", i).Value = Not CBool(DGV.Item("chkRec", i).Value)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete And txtTask.Text = "Booking" Then
            DGV.Rows.RemoveAt(i)
            For Each r As DataGridViewRow In DGV.Rows
                r.Cells("sno").Value = r.Index + 1
            Next
            Calculate_Net()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            txtDress.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A click on a tick box of the lines is kept at once, as Space keeps it.
    ''' </summary>
    Private Sub DGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellContentClick
        If e.RowIndex < 0 Then Exit Sub
        If DGV.Columns(e.ColumnIndex).Name = "chkIssue" Or DGV.Columns(e.ColumnIndex).Name = "chkRec" Then DGV.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Shows how many of the entry's lines are booked, issued and received (Load_AllDetail counts them).
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblDetail.Text = "Booked : " & bk & "   Issued : " & isu & "   Received : " & rec
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        PictureBox1.Visible = False
    End Sub

#Region "Payments"
    Private Sub btnPaymentAdd_Click(sender As Object, e As EventArgs) Handles btnPaymentAdd.Click
        payEdit = False
        txtPayTask.Text = "Receipt"
        txtPayDate.Text = Format(Today, "dd/MM/yyyy")
        txtPayAmount.Text = Format(Math.Max(Val(txtNetAmount.Text) - Val(txtAdvance.Text), 0), "0.00")
        panelPay.Visible = True
        panelPay.BringToFront()
        txtPayAmount.Focus()
    End Sub

    Private Sub btnPaymentEdit_Click(sender As Object, e As EventArgs) Handles btnPaymentEdit.Click
        If DGV_Payment.CurrentRow Is Nothing Then Exit Sub
        Dim r As DataGridViewRow = DGV_Payment.CurrentRow
        payEdit = True
        txtPayTask.Text = IIf(Val(r.Cells("credit").Value & String.Empty) > 0, "Payment", "Receipt")
        txtPayDate.Text = Format(Convert.ToDateTime(r.Cells("pdate").Value), "dd/MM/yyyy")
        txtPayAmount.Text = Format(Val(r.Cells("debit").Value & String.Empty) + Val(r.Cells("credit").Value & String.Empty), "0.00")
        txtPayRemark.Text = r.Cells("remark").Value & String.Empty
        panelPay.Visible = True
        panelPay.BringToFront()
        txtPayAmount.Focus()
    End Sub

    Private Sub btnPaymentDelete_Click(sender As Object, e As EventArgs) Handles btnPaymentDelete.Click
        If DGV_Payment.CurrentRow Is Nothing Then Exit Sub
        DGV_Payment.Rows.RemoveAt(DGV_Payment.CurrentRow.Index)
        Calculate_Net()
    End Sub

    ''' <summary>
    ''' Keeps the payment keyed as a line of the payment grid (a receipt under Received, a payment under Paid),
    ''' which Save_Voucher writes; the advance follows.
    ''' </summary>
    Private Sub btnPaySave_Click(sender As Object, e As EventArgs) Handles btnPaySave.Click
        If Not IsDate(txtPayDate.Text) Then MsgBox("PLEASE FEED A VALID DATE") : txtPayDate.Focus() : Exit Sub
        If Val(txtPayAmount.Text) <= 0 Then txtPayAmount.Focus() : Exit Sub
        If Not payEdit Or DGV_Payment.CurrentRow Is Nothing Then DGV_Payment.Rows.Add()
        Dim r As DataGridViewRow = IIf(payEdit And DGV_Payment.CurrentRow IsNot Nothing, DGV_Payment.CurrentRow, DGV_Payment.Rows(DGV_Payment.Rows.Count - 1))
        r.Cells("pdate").Value = Format(CDate(txtPayDate.Text), "dd-MMM-yyyy")
        r.Cells("debit").Value = IIf(txtPayTask.Text = "Payment", Nothing, Format(Val(txtPayAmount.Text), "0.00"))
        r.Cells("credit").Value = IIf(txtPayTask.Text = "Payment", Format(Val(txtPayAmount.Text), "0.00"), Nothing)
        r.Cells("remark").Value = txtPayRemark.Text
        panelPay.Visible = False
        Calculate_Net()
        txtNetAmount.Focus()
    End Sub

    Private Sub btnPayQuit_Click(sender As Object, e As EventArgs) Handles btnPayQuit.Click
        panelPay.Visible = False
        txtAdvance.Focus()
    End Sub

    Private Sub DGV_Payment_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Payment.KeyDown
        If e.KeyCode = Keys.Insert Or e.KeyCode = Keys.F2 Then
            btnPaymentAdd.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            btnPaymentEdit.PerformClick()
        ElseIf e.KeyCode = Keys.Delete Then
            btnPaymentDelete.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Then
            txtAdvance.Focus()
        Else
            Exit Sub
        End If
        e.Handled = True
    End Sub
#End Region

#Region "Save, print, modify"
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        txtRemark.Focus()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click, btnModifyPrint.Click
        Print_Entry("print", sender)
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click, btnModifyView.Click
        Print_Entry("view", sender)
    End Sub

    Private Sub Print_Entry(pp As String, focusTo As Control)
        Print_Slip(Me, focusTo, DGV, pp, txtTask.Text & " No. " & txtEntryNo.Text & "   Date " & txtEntryDate.Text,
            {"Party : " & txtPartyName.Text, "Customer : " & txtPatName.Text & "  " & txtMobile.Text, txtAddPat.Text},
            {"dress", "tailor", "trialDate", "delDate", "amount"},
            {"Sub Total : " & txtSubTotal.Text, "Discount : " & txtDisAmo.Text, "Security : " & txtSecurity.Text, "Net Amount : " & txtNetAmount.Text, "Advance : " & txtAdvance.Text})
    End Sub

    Private Sub btnPrintQuit_Click(sender As Object, e As EventArgs) Handles btnPrintQuit.Click, btnModifyExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape on a button of a pop-up steps back as its No or Quit does.
    ''' </summary>
    Private Sub Buttons_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPrint.KeyDown, btnView.KeyDown, btnPrintQuit.KeyDown,
        btnModifyNext.KeyDown, btnModifyModify.KeyDown, btnModifyPrint.KeyDown, btnModifyDelete.KeyDown, btnModifyCancel.KeyDown, btnModifyView.KeyDown, btnModifyExit.KeyDown,
        btnDeleteYes.KeyDown, btnDeleteNo.KeyDown, btnCancelYes.KeyDown, btnCancelNo.KeyDown
        If e.KeyCode <> Keys.Escape Then Exit Sub
        If sender.Parent Is panelDelete Then
            btnDeleteNo.PerformClick()
        ElseIf sender.Parent Is panelCancel Then
            btnCancelNo.PerformClick()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' An entry opened from the modify list first offers what to do with it; Modify opens its boxes.
    ''' </summary>
    Private Sub btnModifyModify_Click(sender As Object, e As EventArgs) Handles btnModifyModify.Click
        panelModify.Visible = False
        panelShadow.Visible = False
        Enable_Disable_All(True)
        txtDress.Focus()
    End Sub

    Private Sub btnModifyDelete_Click(sender As Object, e As EventArgs) Handles btnModifyDelete.Click
        Call Shadow("delete")
        btnDeleteNo.Focus()
    End Sub

    Private Sub btnModifyCancel_Click(sender As Object, e As EventArgs) Handles btnModifyCancel.Click
        Call Shadow("cancel")
        btnCancelNo.Focus()
    End Sub

    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click, btnCancelNo.Click
        Call Shadow("modify")
        btnModifyModify.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the entry as a modify's save first does (its stock taken back, header, lines and payments gone).
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        Call Delete_Old(1)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks the entry cancelled (mdis canc, written N by the save).
    ''' </summary>
    Private Sub btnCancelYes_Click(sender As Object, e As EventArgs) Handles btnCancelYes.Click
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("update mdis set canc='Y' where voucher=?", cn)
            cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
            cmd.ExecuteNonQuery()
        End Using
        meCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The next entry of the modify list (the one below this) opens in its place.
    ''' </summary>
    Private Sub btnModifyNext_Click(sender As Object, e As EventArgs) Handles btnModifyNext.Click
        If meLoadFrom <> StitchingModifyForm.Name Then Exit Sub
        Dim list As DataGridView = StitchingModifyForm.DGV
        If list.CurrentRow Is Nothing OrElse list.CurrentRow.Index >= list.Rows.Count - 1 Then Exit Sub
        list.CurrentCell = list.Rows(list.CurrentRow.Index + 1).Cells("challan")
        txtEntryNo.Text = list.CurrentRow.Cells("challan").Value & String.Empty
        Load_AllDetail(txtEntryNo.Text)
    End Sub
#End Region

    ''' <summary>
    ''' The entry's slip, for this form and rentForm: the company, the title and head lines, a line for each grid
    ''' row (the columns named) and the footer's figures; "view" previews it (PrintPriviewForm gives the form
    ''' back), any other asks the printer.
    ''' </summary>
    Friend Shared Sub Print_Slip(owner As Form, focusTo As Control, grid As DataGridView, pp As String, title As String, head As String(), cols As String(), foot As String())
        Dim pd As New Printing.PrintDocument
        AddHandler pd.PrintPage, Sub(s As Object, ev As Printing.PrintPageEventArgs)
                                     Dim y As Single = 30
                                     Using f As New Font("Courier New", 10), fHead As New Font("Times New Roman", 18, FontStyle.Bold)
                                         ev.Graphics.DrawString(compname, fHead, Brushes.Black, 50, y)
                                         y += 40
                                         For Each l As String In New String() {title}.Concat(head)
                                             ev.Graphics.DrawString(l, f, Brushes.Black, 50, y) : y += 18
                                         Next
                                         y += 10
                                         For Each r As DataGridViewRow In grid.Rows
                                             ev.Graphics.DrawString(String.Join("  ", cols.Select(Function(c) r.Cells(c).Value & String.Empty)), f, Brushes.Black, 50, y) : y += 18
                                         Next
                                         y += 10
                                         For Each l As String In foot
                                             ev.Graphics.DrawString(l, f, Brushes.Black, 450, y) : y += 18
                                         Next
                                     End Using
                                 End Sub
        If pp = "view" Then
            owner.Enabled = False
            PrintPriviewForm.totalPage = 1
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = owner
            PrintPriviewForm.FromFormFocus = focusTo
            PrintPriviewForm.PrintPreviewControl1.Document = pd
        Else
            pd.Print()
        End If
    End Sub

End Class
