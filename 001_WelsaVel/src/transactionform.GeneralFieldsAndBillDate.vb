' Keyboard and focus handling for the transaction header fields and the bill and stock-receipt
' dates. Escape on the general fields either hands control back to the last grid row of the
' current form, when ModifyDirectType is "all", or moves to the status box. Enter walks the fields
' in turn and finally enables the grid, either opening the excise panel or loading pending
' transactions. CallLedger and the txtGeneral4 keys disable this form behind an overlay and open a
' lookup or create form. Shared counters (ledIndex, IndexShadow) and newTranForm(TFindex) tie each
' opened form to its slot and to the active transaction form.
Imports QuasaVio

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtGeneral3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneral3.KeyPress
        ' Escape is code 27 and Enter is code 13; the handler branches on those two only and
        ' passes every other key through unchanged.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            ' In "all" mode Escape leaves the header for good: the header is disabled, focus goes
            ' to the last grid row, and the mode is cleared so a later Escape only moves to
            ' txtStatus. The grid must hold at least one row, because Rows.Count - 1 indexes it
            ' directly.
            If ModifyDirectType = "all" Then
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                txtStatus.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' Petrol-pump companies pick the bill-to party next; with no name yet entered, the
            ' form is disabled while CallLedger opens a lookup.
            If InStr(comptype, "PETROL PUMP") > 0 Then
                If Trim(txtBillToName.Text) = "" Then
                    Me.Enabled = False
                    Me.Focus()
                    CallLedger()
                Else
                    If txtBillToCode.Visible = True Then
                        txtBillToCode.Focus()
                    Else
                        txtBillToName.Focus()
                    End If
                End If
            Else
                ' With AskDoctor set, Enter continues to txtGeneral4; otherwise the header is
                ' closed here by the same steps that txtGeneral4 and txtGeneral6 use.
                If Setting.AskDoctor = "Y" Then
                    txtGeneral4.Focus()
                Else
                    DGV.Enabled = True
                    If ModifyDirectType <> "all" Then
                        ' Outside "all" mode a single fresh row is added and selected at row 0; in
                        ' "all" mode the existing rows are kept as they are.
                        DGV.Rows.Add(1)
                        DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                    End If
                    ' Both excise settings must be "Y" for the excise panel to come first, and the
                    ' grid stays disabled until that panel is done; otherwise pending transactions
                    ' for the party and type are loaded. Concatenating String.Empty turns a
                    ' Nothing challan list into an empty string.
                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    Else
                        Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                        DGV.Focus()
                    End If
                    ' Party code "2001" forces the status text to "CASH" whichever branch ran
                    ' above.
                    If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                    panelHeader.Enabled = False
                End If
            End If
        End If
        ' KeyAscii is written back, and a value of zero marks the key as handled so that it is not
        ' typed into the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGeneral4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGeneral4.KeyDown
        ' VB's And and Or evaluate both sides here: Space opens the list only while the box is
        ' blank, whereas F3 opens it at any time.
        If (e.KeyCode = Keys.Space And txtGeneral4.Text.Trim.Length = 0) Or e.KeyCode = Keys.F3 Then
            If InStr(comptype, "TRANSPORT") > 0 Then
                Me.Enabled = False
                Me.Focus()
                ' The transaction type and the Realcust setting pick the filter string handed to
                ' saveformload: "C6" or "D31" when Realcust is "Y", and "All" when it is not.
                If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    If Setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If
                Else
                    If Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If
                ' Closing and then showing the default ShadowForm instance puts a fresh overlay
                ' behind the new ledger list.
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each opened ledger list takes the next slot of newLedgerForm, so ledIndex always
                ' names the list most recently opened.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "transactionGene4"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                newLedgerForm(ledIndex).lblSearch.Text = String.Empty
                ' The new list is positioned on the current party by its id.
                newLedgerForm(ledIndex).DGV_DirectSeek(MyPartyCode, "id")
                Exit Sub
            Else
                Me.Enabled = False
                ' Each doctor or create form gets its own new overlay in the next newShadowForm
                ' slot.
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                DoctorListForm.meCallFrom = Me.Name
                newShadowForm(IndexShadow).ShadoAlign(DoctorListForm)
                DoctorListForm.load_DoctorList()
                Exit Sub
            End If
        ElseIf (e.KeyCode = Keys.F2) Then
            ' F2 creates a doctor entry only for non-transport companies; for transport companies
            ' it does nothing.
            If InStr(comptype, "TRANSPORT") = 0 Then

                Me.Enabled = False
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                DoctorCreateForm.meLoadAs = "new"
                DoctorCreateForm.meLoadFrom = Me
                newShadowForm(IndexShadow).ShadoAlign(DoctorCreateForm)
                DoctorCreateForm.txtCode.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub txtGeneral4_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneral4.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            If ModifyDirectType = "all" Then
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                txtStatus.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' A non-empty txtGeneral4 leads on to txtGeneral5 and then txtGeneral6; a blank one
            ' closes the header at once.
            If txtGeneral4.TextLength > 0 Then
                txtGeneral5.Focus()
            Else
                DGV.Enabled = True
                If ModifyDirectType <> "all" Then
                    DGV.Rows.Add(1)
                    DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                End If
                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                    DGV.Enabled = False
                    shado("ExciseDetail")
                    panelExciseDetail.Visible = True
                    txtExciseOn.Focus()
                Else
                    Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                    DGV.Focus()
                End If
                If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                ' Only this path clears mySaleUnder and myTaxUnder, and it does so only when the
                ' type is "LOCAL".
                If txtType.Text = "LOCAL" Then
                    mySaleUnder = "" : myTaxUnder = ""
                End If
                panelHeader.Enabled = False
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGeneral5_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneral5.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            If ModifyDirectType = "all" Then
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                txtStatus.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' txtGeneral5 has no closing branch of its own; Enter always moves on to txtGeneral6.
            txtGeneral6.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGeneral6_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneral6.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then


            If ModifyDirectType = "all" Then
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()

                ModifyDirectType = ""
            Else
                txtStatus.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' Enter on the last general field always closes the header; no value is checked first.
            DGV.Enabled = True
            If ModifyDirectType <> "all" Then
                DGV.Rows.Add(1)
                DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
            End If
            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                DGV.Enabled = False
                shado("ExciseDetail")
                panelExciseDetail.Visible = True
                txtExciseOn.Focus()
            Else
                Call Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                DGV.Focus()
            End If
            If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
            panelHeader.Enabled = False
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the notice only for a new transaction of a type other than "P" whose bill date differs
    ''' from today, and it returns focus to txtBox when dismissed.
    ''' </summary>
    Private Sub MessageForDateMissMatch(ByVal txtBox As TextBox)
        If MyCheckTransaction = "new" AndAlso Convert.ToDateTime(txtBillDate.Text) <> Today.Date And mdistype(TFindex) <> "P" Then
            MessageForm.meLoadFrom = Me
            MessageForm.meFocusTo = txtBox
            MessageForm.msg1 = "Please Check !"
            MessageForm.msg2 = "Date is Not Match With Your Computer Date"
            MessageForm.msg3 = "Press ANY key to continue"
            MessageForm.Show()
        End If
    End Sub

    Public Sub CallLedger()
        Try
            Dim ok As Boolean = True
            ' An unregistered copy is checked first: if Regvalidation leaves validation False, the
            ' main form is disabled, the registration form is shown, and no lookup opens.
            If regdt = "Un/Reg" Then
                Regvalidation()
                If validation = False Then
                    mainform.Enabled = False
                    registrationform.Show()
                    ok = False
                Else
                    ok = True
                End If
            End If
            If ok = True Then
                ' For types "S" and "L", BillToAreaRout "A" opens a multi-select area list and "R"
                ' opens a route list; any other value falls through to the bill-to code or the
                ' ledger list.
                If Setting.BillToAreaRout = "A" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    AreaListForm.meLoadAs = "multiselect"
                    AreaListForm.meLoadFrom = "transaction"
                    ShadowForm2.ShadoAlign(AreaListForm)
                    AreaListForm.DirectSerch()
                    AreaListForm.Focus()
                Else
                    If Setting.BillToAreaRout = "R" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        RouteListForm.meLoadAs = "multiselect"
                        RouteListForm.meLoadFrom = "transaction"
                        ShadowForm2.ShadoAlign(RouteListForm)
                        RouteListForm.DirectSerch()
                        RouteListForm.Focus()
                    Else
                        ' A visible bill-to code box takes the input instead of a list, so the
                        ' transaction form is enabled again to receive focus.
                        If newTranForm(TFindex).txtBillToCode.Visible = True Then
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).txtBillToCode.Focus()
                        Else

                            ' This list of types is wider than the one in txtGeneral4_KeyDown: it
                            ' also includes "DS" and "CS".
                            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS" Or mdistype(TFindex) = "V" Then
                                If Setting.Realcust = "Y" Then
                                    real = "C6"
                                Else
                                    real = "All"
                                End If
                            Else
                                If Setting.Realcust = "Y" Then
                                    real = "D31"
                                Else
                                    real = "All"
                                End If
                            End If
                            ShadowForm.Close()
                            ShadowForm.Show()
                            ledIndex = ledIndex + 1
                            newLedgerForm(ledIndex) = New ledgerform
                            newLedgerForm(ledIndex).meLoadAs = "transaction"
                            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                            newLedgerForm(ledIndex).saveformload(Trim(real))
                            newLedgerForm(ledIndex).DGV.Focus()
                            ' A bill-date text that Convert.ToDateTime cannot read throws here,
                            ' and the Catch below reports it in a message box with the exception
                            ' text.
                            If Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text) <> Today.Date And mdistype(TFindex) <> "P" Then
                                MessageForm.meLoadFrom = newLedgerForm(ledIndex)
                                MessageForm.meFocusTo = newLedgerForm(ledIndex).DGV
                                MessageForm.msg1 = "Please Check !"
                                MessageForm.msg2 = "Date is Not Match With Your Computer Date"
                                MessageForm.msg3 = "Press ANY key to continue"
                                MessageForm.Show()
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Text_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStockRecDate.Enter, txtBillToCode.Enter, txtGeneral4.Enter, txtGeneral5.Enter, txtGeneral6.Enter, txtGeneral3.Enter, txtGeneral2.Enter, txtGeneral1.Enter, txtType.Enter, txtBillDate.Enter, txtBillToName.Enter, txtStatus.Enter, txtBillNo.Enter, txtSalesMan.Enter
        ' eventSender is an Object, so the colour properties are set through late binding. For the
        ' two date boxes, a Home key is sent to put the caret at the start of the text.
        eventSender.BackColor = colorMybaseSelectedBack
        eventSender.ForeColor = colorMybaseSelectedFore
        If eventSender.Name = "txtBillDate" Or eventSender.Name = "txtStockRecDate" Then SendKeys.Send("{Home}")
    End Sub

    Private Sub Text_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStockRecDate.Leave, txtBillToCode.Leave, txtGeneral4.Leave, txtGeneral5.Leave, txtGeneral6.Leave, txtGeneral3.Leave, txtGeneral2.Leave, txtGeneral1.Leave, txtType.Leave, txtBillToName.Leave, txtStatus.Leave, txtBillNo.Leave, txtSalesMan.Leave
        eventSender.BackColor = colorMybaseBack
        eventSender.ForeColor = colorMybaseTextFore
        ' The bill number is checked on leave unless an automatic re-save is running or the check
        ' is already in progress.
        If eventSender.NAME = "txtBillNo" Then
            If meAutoReSave <> "yes" Then
                ' A blank bill number keeps the focus unless the user left it with Escape.
                If BillNoChangeProcessStatus = False Then
                    If Trim(txtBillNo.Text) = String.Empty Then
                        If meEscFromBillNo = False Then
                            MsgBox("Blank Bill No. Not Allowed")
                            txtBillNo.Focus() : Exit Sub
                        End If
                    End If
                    ' The flag is set before validation runs, so any Leave fired during
                    ' TxtBillNo_ValidationEvent skips the check. Nothing in this handler sets it
                    ' back.
                    BillNoChangeProcessStatus = True
                    TxtBillNo_ValidationEvent()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' txtBillDate is left out of the shared Leave handler, and its own handler only restores the
    ''' colours.
    ''' </summary>
    Private Sub txtBillDate_Leave(sender As Object, e As EventArgs) Handles txtBillDate.Leave
        sender.backcolor = colorMybaseBack
        sender.forecolor = colorMybaseTextFore
    End Sub

    ' The bill and stock-receipt dates, checked as their Enter moves focus on: a text that is no
    ' dd-MM-yyyy date keeps the focus; a date is moved into the financial year and written back.
    ' Validated sets dateValidated, which the Enter handlers read after moving focus.
    Private Sub txtBillDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtBillDate.Validating, txtStockRecDate.Validating
        Dim res As Date
        ' The exact pattern needs two-digit day and month and a four-digit year; Nothing as the
        ' provider uses the current culture, so a single-digit day fails the parse.
        If Not Date.TryParseExact(sender.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, res) Then
            MsgBox("PLEASE FEED A VALID DATE")
            ' Cancelling keeps focus in the date box until a valid date is typed.
            e.Cancel = True
            sender.Focus()
        Else
            ' The parsed date passes through Check_DateFromValidated, and the result is written
            ' back in the same pattern.
            sender.Text = Format(Check_DateFromValidated(res), "dd-MM-yyyy")
        End If
    End Sub

    Private Sub txtBillDate_Validated(sender As Object, e As EventArgs) Handles txtBillDate.Validated, txtStockRecDate.Validated
        ' Runs only after Validating did not cancel, so dateValidated becomes True only once a
        ' date has parsed; nothing shown here resets it.
        dateValidated = True
    End Sub


End Class
