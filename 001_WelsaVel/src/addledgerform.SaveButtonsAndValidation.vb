' Handles the save and delete confirmation panels of the ledger entry form and checks several
' fields as they are left. A confirmed save may first require an SMS one-time password. It then
' picks a branch from meLoadAs and lastkeycode (F2 for a new ledger, F3 for an edit) and calls
' ledadd or ledupdate. When needed it reloads the ledger table through dataTable_Ledgers and hands
' focus back to the form that opened this one, found through ledIndex, alIndex or mTFind. Closing
' pairs Me.Close with ShadowForm1.Close, and MyLedgerId carries the saved row's id back to the
' caller.
Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If password verification fails, Exit Sub leaves the save panel showing and nothing is saved;
    ''' the branch dispatch below runs only after verification passes or is skipped.
    ''' </summary>
    Private Sub btnSaveYes_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveYes.Click
        Dim MySentOtp As String
        Dim MyCkOtp As Integer
        Dim OtpNo As String
        ' A password is asked only when OtpInCreditBill is "M", a phone number exists in txtPhMo
        ' or in the old log book's Misc2, and MyOrdno is neither "C1" nor "C2". When only Misc2
        ' has a value, the code still goes to SmsAdminNo, because the target below looks at
        ' txtPhMo alone.
        If setting.OtpInCreditBill = "M" And (txtPhMo.Text.Length > 0 Or MyUserLogBook.OldBook.Misc2.Length > 0) And (MyOrdno <> "C1" And MyOrdno <> "C2") Then

            ' The title is "Ledger Creation" for add mode or F2, otherwise "Ledger Modify"; the
            ' same txtPhMo-or-admin number is used again for the prompt and the check.
            MySentOtp = SmsModule.CreditBillOtp_Send(IIf(txtPhMo.Text.Length > 0, txtPhMo.Text, setting.SmsAdminNo),
                                                     0, 0, "Ledger", txtLName.Text, "Ledger" &
                                                     IIf(meLoadAs = "add" Or lastkeycode = Keys.F2, " Creation", " Modify"))

            ' A returned "NO" skips verification entirely and the save goes ahead.
            If MySentOtp <> "NO" Then
                MyCkOtp = 1
                Do
                    ' InputBox gives an empty string when cancelled, so cancelling counts as a
                    ' failed attempt in the Else branch.
                    OtpNo = InputBox("OTP Sended to " & IIf(txtPhMo.Text.Length > 0, txtPhMo.Text, setting.SmsAdminNo) &
                                           vbCrLf & vbCrLf & vbCrLf & vbCrLf & "Type OTP", "Verify OTP")
                    If OtpNo.Length > 0 Then
                        ' Only the exact reply "Yes" ends the loop.
                        If SmsModule.CreditBillOtp_Varify(IIf(txtPhMo.Text.Length > 0, txtPhMo.Text, setting.SmsAdminNo),
                                                       0, "Ledger", MySentOtp, OtpNo) = "Yes" Then Exit Do
                        ' Trace: MyCkOtp starts at 1 and the first three failures show a message
                        ' and raise it to 2, 3 and 4. The fourth failure finds 4 > 3 and leaves
                        ' silently, so the user gets four tries.
                        If MyCkOtp > 3 Then Exit Sub
                        MsgBox("Otp Not Varified")
                        MyCkOtp += 1
                    Else
                        If MyCkOtp > 3 Then Exit Sub
                        MsgBox("Otp Not Varified")
                        MyCkOtp += 1
                    End If
                Loop
            End If
        End If

        ' Branch order matters: F2 is tested first, so it takes the add path even when meLoadAs is
        ' "edit" or "salesman_Add".
        If meLoadAs = "add" Or lastkeycode = Keys.F2 Then
            ' A new name typed from the all-ledger list goes into that list's search label; any
            ' other F2 caller gets it in newLedgerForm(ledIndex).
            If lastkeycode = Keys.F2 AndAlso meLoadAs = AllLedgerFormNew.Name Then
                newAllLedgerForm(alIndex).lblSearch.Text = txtLName.Text
            ElseIf lastkeycode = Keys.F2 Then
                newLedgerForm(ledIndex).lblSearch.Text = txtLName.Text
            End If
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            ' Refresh repaints the "Saving Ledger" message before ledadd blocks the UI thread.
            Me.Refresh()
            Call ledadd()
            panelMessage.Visible = False
            panelShadow.Visible = False
            ' tabControlS is added back only when exactly two pages remain, so it is never added
            ' twice.
            If TabContol1.TabCount = 2 Then TabContol1.TabPages.Add(tabControlS)
            ' When opened from the employee master, the new ledger becomes the employee record.
            ' meLoadFrom and myEmpId must be set before fill_MyDetails reads them.
            If meLoadAs = "empmaster_edit" Then
                Call dataTable_Ledgers()
                newLedgerForm(ledIndex).saveformload(meReal)
                ' IndexShadow is raised before the new ShadowForm is stored, so it takes a fresh
                ' slot rather than replacing the current shadow.
                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()


                EmployeeMasterForm.meLoadFrom = Me.Name
                EmployeeMasterForm.myEmpId = MyLedgerId
                EmployeeMasterForm.fill_MyDetails()

                newShadowForm(IndexShadow).ShadoAlign(EmployeeMasterForm)
                EmployeeMasterForm.txtFather.Focus()

                ' Exit Sub skips align below, because this form is closing rather than resetting
                ' for another entry.
                Me.Close()
                ShadowForm1.Close()
                Exit Sub

            End If

            ' The add path keeps the form open and resets it for the next ledger.
            Call align()
            TabContol1.Enabled = True
            txtLName.Focus()
        ElseIf meLoadAs = "edit" Or lastkeycode = Keys.F3 Then
            If lastkeycode = Keys.F3 Then
                newLedgerForm(ledIndex).lblSearch.Text = txtLName.Text
            End If
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledupdate()
            ' The list is reloaded only when ledupdate set myDataChange to "yes".
            If myDataChange = "yes" Then
                Call dataTable_Ledgers()
                newLedgerForm(ledIndex).saveformload(meReal)
            End If

            ' This tests the caller list's meLoadAs, not this form's own.
            If newLedgerForm(ledIndex).meLoadAs = "empmaster_edit" Then

                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()

                EmployeeMasterForm.meLoadFrom = Me.Name
                EmployeeMasterForm.myEmpId = MyLedgerId
                EmployeeMasterForm.fill_MyDetails()
                newShadowForm(IndexShadow).ShadoAlign(EmployeeMasterForm)

                EmployeeMasterForm.txtFather.Focus()

                Me.Close()
                ShadowForm1.Close()
                Exit Sub

            End If
            ' After an edit the list re-enables, seeks the grid to MyLedgerId by its "id" column
            ' and clears its search text.
            Me.Close()
            ShadowForm1.Close()
            newLedgerForm(ledIndex).Enabled = True
            newLedgerForm(ledIndex).DGV_DirectSeek(MyLedgerId, "id")
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadAs = "salesman_Add" Then
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledadd()
            panelMessage.Visible = False
            panelShadow.Visible = False
            Call align()
            TabContol1.Enabled = True
            txtLName.Focus()
        ElseIf meLoadAs = "salesman_Edit" Then
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledupdate()
            If myDataChange = "yes" Then Call dataTable_Ledgers()
            Me.Close()
            ShadowForm1.Close()
            ' Load_SalesMan runs whether or not anything changed.
            SalesManForm.Load_SalesMan()
            SalesManForm.DirectSerch()
            SalesManForm.Enabled = True
            SalesManForm.DGV.Focus()
        ElseIf meLoadAs = "AllLedgerFormNew" Then
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledupdate()
            If myDataChange = "yes" Then
                Call dataTable_Ledgers()
                newAllLedgerForm(alIndex).updateAlllist()
            End If
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV_DirectSeek(MyLedgerId, "id")
            newAllLedgerForm(alIndex).DGV.Focus()
            Me.Close()
            ShadowForm1.Close()
        ElseIf meLoadAs = "ledgeropeningbalanceform" Then
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledupdate()
            If myDataChange = "yes" Then
                Call dataTable_Ledgers()
                ledgeropeningbalanceform.load_ledgerList()
            End If
            ledgeropeningbalanceform.Enabled = True
            ledgeropeningbalanceform.DGV.Focus()
            Me.Close()
            ShadowForm1.Close()
        ElseIf meLoadAs = modifyTransactionform.Name Then
            panelSave.Visible = False
            panelShadow.Visible = False
            Shadow("msg")
            lblMsg.Text = "Saving Ledger"
            Me.Refresh()
            Call ledupdate()
            If myDataChange = "yes" Then
                Call dataTable_Ledgers()
                ' Refills the transaction form with its own current series so it shows the changed
                ' ledger.
                modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)

            End If
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).DGV.Focus()
            Me.Close()
            ShadowForm1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Add-style modes only hide the panel and keep editing; edit-style modes close and hand focus
    ''' back to their caller, in the same branch order as the save handler.
    ''' </summary>
    Private Sub btnSaveNo_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveNo.Click
        If meLoadAs = "add" Or lastkeycode = Keys.F2 Then
            panelSave.Visible = False
            panelShadow.Visible = False
            TabContol1.Enabled = True
            txtLName.Focus()
        ElseIf meLoadAs = "edit" Or lastkeycode = Keys.F3 Then
            Me.Close()
            ShadowForm1.Close()
            newLedgerForm(ledIndex).Enabled = True
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadAs = "salesman_Add" Then
            panelSave.Visible = False
            panelShadow.Visible = False
            TabContol1.Enabled = True
            txtLName.Focus()
        ElseIf meLoadAs = "salesman_Edit" Then
            Me.Close()
            ShadowForm1.Close()
            SalesManForm.Enabled = True
            SalesManForm.Load_SalesMan()
            SalesManForm.DGV.Enabled = True
            SalesManForm.DGV.Focus()
        ElseIf meLoadAs = "AllLedgerFormNew" Then
            Me.Close()
            ShadowForm1.Close()
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf meLoadAs = "ledgeropeningbalanceform" Then
            Me.Close()
            ShadowForm1.Close()
            ledgeropeningbalanceform.Enabled = True
            ledgeropeningbalanceform.DGV.Enabled = True
            ledgeropeningbalanceform.DGV.Focus()
        ElseIf meLoadAs = modifyTransactionform.Name Then
            Me.Close()
            ShadowForm1.Close()
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' dataTable_Ledgers runs on every delete, unlike the save path, which reloads only on a
    ''' change.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteYes.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        Shadow("msg")
        lblMsg.Text = "Deleting Item"
        Me.Refresh()
        Call delledger()
        dataTable_Ledgers()
        panelMessage.Visible = False
        panelShadow.Visible = False
        ' Callers other than "del" and the all-ledger list get no refresh; the form just closes.
        If meLoadAs = "del" Then
            newLedgerForm(ledIndex).Enabled = True
            newLedgerForm(ledIndex).saveformload(meReal)
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadAs = AllLedgerFormNew.Name Then
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        End If
        Me.Close()
        ShadowForm1.Close()
    End Sub

    ''' <summary>
    ''' Cancelling a delete closes this form in every mode; only the two list callers are
    ''' re-enabled.
    ''' </summary>
    Private Sub btnDeleteNo_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteNo.Click
        If meLoadAs = "del" Then
            newLedgerForm(ledIndex).Enabled = True
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadAs = AllLedgerFormNew.Name Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        End If
        Me.Close()
        ShadowForm1.Close()
    End Sub

    ''' <summary>
    ''' sender is typed Object, so ForeColor and BackColor are resolved late at run time. The Enter
    ''' and Leave pair marks whichever of the four buttons has focus.
    ''' </summary>
    Private Sub btnSaveYes_Enter(sender As Object, e As System.EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnDeleteYes.Enter, btnDeleteNo.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnSaveYes_Leave(sender As Object, e As System.EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnDeleteYes.Leave, btnDeleteNo.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Fills the form from the first customer row whose code matches. An empty address, city or
    ''' mobile field fills as blank. Any other exception ends the fill with a message, and fields
    ''' set before it keep their values.
    ''' </summary>
    Public Sub FillDetail_FromCRM(ByVal code As String)
        Try
            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = conn
            ' OleDb binds "?" placeholders by position, so the "@code" name is ignored. Rows are
            ' ordered by cname, so with duplicate codes the alphabetically first customer fills
            ' the form.
            cmd.CommandText = "select * from customer where code=? order by cname"
            cmd.Parameters.AddWithValue("@code", code)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            conn.Close()
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    ' cname and code are assigned without ToString, so a null in either raises and
                    ' goes to the Catch.
                    txtLName.Text = .Item("cname")
                    txtLcode.Text = .Item("code")
                    txtAdd1.Text = .Item("add1").ToString()
                    txtAdd2.Text = .Item("add2").ToString()
                    txtCity.Text = .Item("city").ToString()
                    txtPhMo.Text = .Item("mobile").ToString()
                End With
            End If
        Catch ex As Exception
            MsgBox("Customer details could not be loaded: " & ex.Message)
        End Try
    End Sub
    Private Sub txtLcode_Validated(sender As System.Object, e As System.EventArgs) Handles txtLcode.Validated
        If txtLcode.Text.Trim.Length > 0 Then
            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = conn
            ' The code must be unique across ledgers; outside add mode the ledger's own row is
            ' excluded so an unchanged code does not flag itself.
            cmd.CommandText = "select lname from ledgername where scode=? "
            If lastkeycode <> Keys.F2 AndAlso meLoadAs <> "add" Then
                cmd.CommandText = cmd.CommandText & " AND id<>? "
            End If
            ' Parameters bind by position, so the code must be added before the id to match the
            ' order of the "?" marks.
            cmd.Parameters.AddWithValue("@code", txtLcode.Text)
            If lastkeycode <> Keys.F2 AndAlso meLoadAs <> "add" Then
                ' A Nothing MyLedgerId is sent as an empty string.
                cmd.Parameters.AddWithValue("@id", If(MyLedgerId, ""))
            End If
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            conn.Close()
            ' Validated cannot cancel, so a duplicate only warns and refocuses the field; it does
            ' not block a save.
            If dt.Rows.Count > 0 Then
                MsgBox("Code Allready Exist in Ledger " & dt.Rows(0).Item("lname"))
                txtLcode.Focus()
            End If
        End If
    End Sub

    Private Sub txtAcGroup_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAcGroup.TextChanged
        ' The match is exact and case-sensitive; any other group gets the tax-number captions.
        If txtAcGroup.Text = "BANK ACCOUNTS" Then
            txtVatHead.Text = "A/C NO."
            txtLstHed.Text = "IFS CODE"
            txtRegHed.Text = "MICR CODE"
        Else
            txtVatHead.Text = "TIN NO."
            txtLstHed.Text = "LST/CST"
            txtRegHed.Text = "REG."
        End If
    End Sub

    Private Sub txtGstin_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtGstin.Validating
        ' A non-blank GSTIN must be exactly 15 characters after trimming; a blank one passes
        ' unchecked.
        If txtGstin.Text.Trim.Length > 0 And txtGstin.Text.Trim.Length <> 15 Then
            MsgBox("Please enter proper GSTIN")
            txtGstin.Focus()
        ElseIf txtGstin.Text.Trim.Length > 0 Then
            ' The state text must be longer than two characters, so a two-character state gets the
            ' "enter STATE" message. Its first two characters must equal the GSTIN's first two.
            If txtState.Text.Trim.Length > 2 Then
                ' e.Cancel is never set, so these checks only warn and move focus.
                If txtGstin.Text.Trim.Substring(0, 2) <> txtState.Text.Trim.Substring(0, 2) Then
                    MsgBox("Please enter proper STATE as per GSTIN")
                    txtState.Focus()
                End If
            Else
                MsgBox("Please enter STATE as per GSTIN")
                txtState.Focus()
            End If
        End If
    End Sub
    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        ' A new Font is built on each hover; leaving restores size 17 regular with yellow text on
        ' the title's colour.
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub

    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Sends an Esc keystroke to the active window instead of closing directly, so the form's
        ' Esc handling decides what happens.
        SendKeys.Send("{Esc}")
    End Sub
End Class
