' Drives keyboard entry on an options form. Each box is highlighted while it has focus, and Enter
' and Up arrow walk a fixed chain of fields from the date range down through the transfer choices.
' Escape from any box closes the form and hands control back to the main form. The two date boxes
' are checked on leaving and moved into the financial year held in financialyearfrom and
' financialyearto. For the transfer boxes that read YES, when the matching Setting flag is Y,
' Enter opens MultiSeriesForm as a multi-select picker over a shadow form instead of moving on.
Partial Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every option box and both date boxes. Because sender is an Object, the colour
    ''' properties are set late-bound, so every control listed must expose BackColor and ForeColor.
    ''' Sending HOME puts the caret at the start of the text on entry.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInventory.Enter, txtExported.Enter, txtTfReceipt.Enter, txtTfPurchase.Enter, txtTfPayment.Enter, txtTfSales.Enter, txtOpening.Enter, txtReceived.Enter, txtDateTo.Enter, txtDateFrom.Enter, txtDuplicate.Enter, txtImportOpening.Enter, txtTfJournal.Enter, txtTfDrNote.Enter, txtTfCrNote.Enter, txtDupDateWise.Enter, txtTfPR.Enter, txtTfSR.Enter, TxtTfOR.Enter, TxtTfOI.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{HOME}")
    End Sub
    ''' <summary>
    ''' Restores the normal colours. The two date boxes are left out of this list because their own
    ''' Leave handlers validate first and then restore the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInventory.Leave, txtExported.Leave, txtTfReceipt.Leave, txtTfPurchase.Leave, txtTfPayment.Leave, txtTfSales.Leave, txtOpening.Leave, txtReceived.Leave, txtDuplicate.Leave, txtImportOpening.Leave, txtTfJournal.Leave, txtTfDrNote.Leave, txtTfCrNote.Leave, txtDupDateWise.Leave, txtTfPR.Leave, txtTfSR.Leave, TxtTfOR.Leave, TxtTfOI.Leave
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' Text that IsDate rejects shows a message and returns focus to the box, so the range
        ' check below only runs on parseable text.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' The day and month are kept and only the year is swapped. With a year running
            ' 01-04-2023 to 31-03-2024, 15-01-2023 falls before the start and becomes 15-01-2024,
            ' and 15-05-2024 falls after the end and becomes 15-05-2023. A date still outside (two
            ' or more years out) is refused.
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        ' Colours are reset on every path, including the invalid-date one where focus was just
        ' sent back.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy

    End Sub

    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' Same validation as the start date: unparseable text is refused and focus is returned to
        ' the box.
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            ' Example: 10-02-2023 before a 01-04-2023 start becomes 10-02-2024.
            SwapDateIntoFinancialYear(txtDateTo)
        End If
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Escape from any box ends the form. The main form is re-enabled before Activate and the focus
    ''' call, because controls on a disabled form cannot take focus.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInventory.KeyDown, txtExported.KeyDown, txtTfReceipt.KeyDown, txtTfPurchase.KeyDown, txtTfPayment.KeyDown, txtTfSales.KeyDown, txtOpening.KeyDown, txtReceived.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown, txtDuplicate.KeyDown, txtImportOpening.KeyDown, txtTfJournal.KeyDown, txtTfDrNote.KeyDown, txtTfCrNote.KeyDown, txtDupDateWise.KeyDown, txtTfPR.KeyDown, txtTfSR.KeyDown, TxtTfOR.KeyDown, TxtTfOI.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The date boxes are also in the shared KeyDown list above, so Escape still closes the form
    ''' from here; this handler only adds forward movement.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter leads on to the option boxes and Up returns to the start date. The same pattern, Enter
    ''' forward and Up back, repeats through every box below.
    ''' </summary>
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtInventory.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtInventory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInventory.KeyDown
        ' The key and the comma-separated list of allowed values go to ChangeTextForAll before any
        ' navigation. The text this box holds when Enter is tested is therefore whatever that call
        ' leaves.
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtInventory, "WITH INVENTORY,ONLY")
        If mykey = Keys.Enter Then
            txtExported.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtExported_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExported.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtExported, "NO,YES")
        If mykey = Keys.Enter Then
            txtReceived.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtInventory.Focus()
        End If
    End Sub
    Private Sub txtReceived_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReceived.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtReceived, "YES,NO")
        If mykey = Keys.Enter Then
            txtOpening.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtExported.Focus()
        End If
    End Sub

    Private Sub txtOpening_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpening.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtOpening, "YES,NO")
        If mykey = Keys.Enter Then
            txtTfSales.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtReceived.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sales is the first box that can branch: the value ChangeTextForAll has just left in the box
    ''' decides whether Enter opens the series picker or moves on.
    ''' </summary>
    Private Sub txtTfSales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTfSales.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtTfSales, "YES,NO")
        If mykey = Keys.Enter Then
            ' Both conditions are needed: the setting must enable series selection for sales, and
            ' the box must read YES. For example, a setting of Y with NO in the box clears the
            ' chosen series and goes straight to purchases.
            If Setting.Series_Sale = "Y" And txtTfSales.Text = "YES" Then
                ' This form is disabled while the picker is open, and ShadowForm3 is closed before
                ' being shown again so any earlier instance is not left open.
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                ' Before ShadoAlign places the picker and its grid takes focus, the picker is
                ' given its mode, the calling form's name and reference, the series code SB and
                ' the control to focus afterwards.
                MultiSeriesForm.meLoadAs = "multiselect"
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.mySeriesFor = "SB"
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = txtTfPurchase
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                ' Without series selection, both the label and the stored sale series are cleared,
                ' so no earlier choice remains shown or stored.
                lblSale.Text = String.Empty
                mySeries = String.Empty
                txtTfPurchase.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtOpening.Focus()
        End If
    End Sub

    Private Sub txtTfPurchase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTfPurchase.KeyDown
        ' Purchases have no series branch, so Enter always goes on to the sales-return box.
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtTfPurchase, "YES,NO")
        If mykey = Keys.Enter Then
            txtTfSR.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtTfSales.Focus()
        End If
    End Sub

    Private Sub txtTfSR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTfSR.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtTfSR, "YES,NO")
        If mykey = Keys.Enter Then
            ' Same branch for sales returns, with code SR; the Else path moves to the
            ' purchase-return box.
            If Setting.Series_SR = "Y" And txtTfSR.Text = "YES" Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "multiselect"
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.mySeriesFor = "SR"
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = txtTfPurchase
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                lblSR.Text = String.Empty
                mySeriesSR = String.Empty
                txtTfPR.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtTfPurchase.Focus()
        End If
    End Sub
    Private Sub txtTfPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTfPR.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, txtTfPR, "YES,NO")
        If mykey = Keys.Enter Then
            ' Purchase returns use code PR and continue to TxtTfOI, either through the picker's
            ' focus target or directly.
            If Setting.Series_PR = "Y" And txtTfPR.Text = "YES" Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "multiselect"
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.mySeriesFor = "PR"
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = TxtTfOI
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                lblPR.Text = String.Empty
                mySeriesPR = String.Empty
                TxtTfOI.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtTfSR.Focus()
        End If
    End Sub
    Private Sub TxtTfOI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTfOI.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, TxtTfOI, "YES,NO")
        If mykey = Keys.Enter Then
            ' Code OI; the next box is TxtTfOR on both paths.
            If Setting.Series_OI = "Y" And TxtTfOI.Text = "YES" Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "multiselect"
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.mySeriesFor = "OI"
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = TxtTfOR
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                LblOI.Text = String.Empty
                mySeriesOI = String.Empty
                TxtTfOR.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtTfPR.Focus()
        End If
    End Sub
    Private Sub TxtTfOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTfOR.KeyDown
        Dim mykey As Integer = e.KeyCode
        ChangeTextForAll(Me, mykey, TxtTfOR, "YES,NO")
        If mykey = Keys.Enter Then
            ' Code OR is the last branching box, and both paths end at txtTfReceipt.
            If Setting.Series_OR = "Y" And TxtTfOR.Text = "YES" Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "multiselect"
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.mySeriesFor = "OR"
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = txtTfReceipt
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            Else
                LblOR.Text = String.Empty
                mySeriesOR = String.Empty
                txtTfReceipt.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            TxtTfOI.Focus()
        End If
    End Sub
End Class
