''' <summary>
''' The price list's events that the designer wires and no code handled: the close label, F4's
''' choice (Register: the period panel, Accept the item's ledger; Batch Detail: the item's batches
''' in Batchform, as the stock status does), the GST panel that Modify_GST opens (its boxes and the
''' save on the IGST box) and the print panel's button colours.
''' </summary>
Partial Class RateListform

    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
    End Sub

    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Clicking the close label replays Escape through DGV_KeyDown, so closing by mouse re-enables
    ''' mainform and focuses its first button exactly as the key does.
    ''' </summary>
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' One handler serves eight buttons; sender is an Object, so setting BackColor and ForeColor on
    ''' it is late-bound and needs Option Strict Off.
    ''' </summary>
    Private Sub btnAll_Enter(sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancelLedger.Enter, btnRegister.Enter, btnBatchDetail.Enter, btnCancel.Enter, btnExport.Enter, btnPreviewFinal.Enter, btnPrintFinal.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAll_Leave(sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancelLedger.Leave, btnRegister.Leave, btnBatchDetail.Leave, btnCancel.Leave, btnExport.Leave, btnPreviewFinal.Leave, btnPrintFinal.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub

#Region "Register and batches"
    ''' <summary>
    ''' Escape on either choice button acts as Cancel, which hides the panels and re-enables the
    ''' grid that F4 disabled.
    ''' </summary>
    Private Sub btnChoice_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRegister.KeyDown, btnBatchDetail.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelLedger_Click(btnCancelLedger, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Register swaps the choice panel for the period panel through shado("select"), the same step
    ''' F4 takes when batch asking is off.
    ''' </summary>
    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        panelChoice.Visible = False
        shado("select")
        txtDateFromLedger.Focus()
    End Sub

    ''' <summary>The item's batches with their rates (Batchform's RateListform_ branches).</summary>
    Private Sub btnBatchDetail_Click(sender As Object, e As EventArgs) Handles btnBatchDetail.Click
        ' Both panels are hidden, but the form and the grid stay disabled; nothing in this handler
        ' re-enables them.
        panelChoice.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False
        ShadowForm1.Close()
        ShadowForm1.Show()
        Batchform.myItemCode = myItemCode
        ' Concatenating String.Empty turns a null billname into an empty string, so the assignment
        ' does not fail.
        Batchform.myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value & String.Empty
        ' The current load mode travels in meLoadFrom, giving "RateListform_all" or
        ' "RateListform_datewise".
        Batchform.meLoadFrom = "RateListform_" & meLoadAs
        ShadowForm1.ShadoAlign(Batchform)
        Batchform.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Cancel undoes F4: all three panels are hidden and the grid is enabled and focused again.
    ''' </summary>
    Private Sub btnCancelLedger_Click(sender As Object, e As EventArgs) Handles btnCancelLedger.Click
        panelChoice.Visible = False
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>The item's ledger (SingleItemLedgerForm) for the period; none found says so and comes back.</summary>
    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' Each ledger takes the next slot of newSingleItemLedgerForm; an empty result gives the
        ' slot back below.
        silIndex = silIndex + 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        With newSingleItemLedgerForm(silIndex)
            ' Both dates are read in dd-MM-yyyy, the same format txtLedgerDate_Leave checks.
            .myFromDate = DateTime.ParseExact(txtDateFromLedger.Text, "dd-MM-yyyy", Nothing)
            .myToDate = DateTime.ParseExact(txtDateToLedger.Text, "dd-MM-yyyy", Nothing)
            .myItemCode = myItemCode
            .myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value & String.Empty
            ' Val turns a blank or non-numeric pack into 0.
            .myItemPack = Val(GetItemDetailsAsClass(myItemCode).Pack)
            .myBatchSearch = ""
            .myBatch = ""
            .meLoadFrom = Me.Name
            ' The vouchers are loaded before the form is shown, so the row count below decides
            ' whether the ledger opens at all.
            .loadVoucherOf_Single_ledgerItem()
        End With
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            newSingleItemLedgerForm(silIndex).Close()
            ' Stepping the index back lets the next ledger reuse the slot of the closed, empty
            ' one.
            silIndex = silIndex - 1
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub txtLedgerDate_Enter(sender As Object, e As EventArgs) Handles txtDateFromLedger.Enter, txtDateToLedger.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>An invalid date is refused; one outside the financial year takes the year's other end year (as the stock status).</summary>
    Private Sub txtLedgerDate_Leave(sender As Object, e As EventArgs) Handles txtDateFromLedger.Leave, txtDateToLedger.Leave
        Dim box As MaskedTextBox = sender
        Dim d As Date
        ' The parse is exact with no style flags, so a day that does not exist in its month is
        ' refused and focus returns to the box.
        If Not Date.TryParseExact(box.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, d) Then
            MsgBox("PLEASE FEED A VALID DATE")
            box.Focus()
        ElseIf d < financialyearfrom Then
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearto)
        ElseIf d > financialyearto Then
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearfrom)
        End If
        ' The leave colours are applied even when the date was refused.
        box.BackColor = Color.BurlyWood
        box.ForeColor = Color.Navy
    End Sub

    Private Sub txtLedgerDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFromLedger.KeyDown, txtDateToLedger.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelLedger_Click(btnCancelLedger, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter walks from the from-date to the to-date and then to Accept.
            If sender Is txtDateFromLedger Then txtDateToLedger.Focus() Else btnAccept.Focus()
        End If
    End Sub
#End Region

#Region "GST panel"
    Private Sub txtGST_Enter(sender As Object, e As EventArgs) Handles txtGstType.Enter, txtItemType.Enter, txtHSNSAC.Enter, txtIGSt.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtGST_Leave(sender As Object, e As EventArgs) Handles txtGstType.Leave, txtItemType.Leave, txtHSNSAC.Leave, txtIGSt.Leave
        sender.BackColor = Color.BurlyWood
        sender.ForeColor = Color.Navy
    End Sub

    ''' <summary>GST type and item type take their choices from a key (as the item group's); the IGST % takes digits and the point.</summary>
    Private Sub txtGST_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGstType.KeyPress, txtItemType.KeyPress, txtHSNSAC.KeyPress, txtIGSt.KeyPress
        ' k is the character code, not a Keys value.
        Dim k As Integer = Asc(e.KeyChar)
        If sender Is txtGstType Then
            ' Taxpaid is offered only when AskTaxPaid is "Y"; Handled keeps the typed character
            ' out of the box, so only the listed choices can appear.
            ChangeTextForAll(Me, k, txtGstType, IIf(Setting.AskTaxPaid = "Y", "Taxable,Taxpaid,Exempted", "Taxable,Exempted"))
            e.Handled = True
        ElseIf sender Is txtItemType Then
            ChangeTextForAll(Me, k, txtItemType, "Goods,Service")
            e.Handled = True
        ElseIf sender Is txtIGSt Then
            ' The IGST box keeps digits, 46 (the point) and 8 (Backspace) and drops everything
            ' else; the HSN/SAC box falls through unfiltered.
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or k = 46 Or k = 8)
        End If
    End Sub

    ''' <summary>Enter moves on and, on the IGST %, saves (every item in the list after Insert); Up goes back; Escape closes.</summary>
    Private Sub txtGST_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGstType.KeyDown, txtItemType.KeyDown, txtHSNSAC.KeyDown, txtIGSt.KeyDown
        ' The array fixes the field order for both Enter, which moves forward, and Up, which moves
        ' back.
        Dim order As TextBox() = {txtGstType, txtItemType, txtHSNSAC, txtIGSt}
        Dim i As Integer = Array.IndexOf(order, sender)
        If e.KeyCode = Keys.Escape Then
            GST_Close()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter on IGST, the last box, saves instead of advancing, so order(i + 1) never runs
            ' past the end of the array.
            If sender Is txtIGSt Then Update_GST() Else order(i + 1).Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up And i > 0 Then
            order(i - 1).Focus()
        End If
    End Sub

    Private Sub GST_Close()
        ' Clearing the flag ends the all-items mode that Insert set, so the next edit touches one
        ' row only.
        updateAllItemsRateInList = ""
        panelGST.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>The GST type, item type, HSN/SAC and IGST % (CGST and SGST its halves) of the item, or of every item listed.</summary>
    Private Sub Update_GST()
        ' IGST 18 with DecimalGSTper 2 formats as "9.00", and 5 gives "2.50"; Val of this one
        ' rounded text feeds both CGST and SGST.
        Dim half As String = Format(Val(txtIGSt.Text) / 2, "0." & New String("0", Setting.DecimalGSTper))
        ' When the flag is "yes", every grid row is updated; otherwise only the row at DgvSrno is.
        Dim rows As IEnumerable(Of DataGridViewRow) = If(updateAllItemsRateInList = "yes", DGV.Rows.Cast(Of DataGridViewRow)(), {DGV.Rows(DgvSrno)})
        ' One connection serves all rows, and Using closes it even if a command throws.
        Using cn As New OleDb.OleDbConnection(connectionString)
            cn.Open()
            For Each r As DataGridViewRow In rows
                ' Rows with a null code, the blank rows used for inserting, are skipped.
                If IsDBNull(r.Cells("code").Value) Then Continue For
                ' OleDb binds the ? placeholders by position, so the AddWithValue calls must stay
                ' in this exact order; the names are ignored.
                Dim cmd As New OleDb.OleDbCommand("update items set gsttype=?,itemtype=?,hsn=?,igst=?,cgst=?,sgst=? where code=?", cn)
                cmd.Parameters.AddWithValue("@gsttype", txtGstType.Text)
                cmd.Parameters.AddWithValue("@itemtype", txtItemType.Text)
                cmd.Parameters.AddWithValue("@hsn", txtHSNSAC.Text.Trim)
                cmd.Parameters.AddWithValue("@igst", Val(txtIGSt.Text))
                cmd.Parameters.AddWithValue("@cgst", Val(half))
                cmd.Parameters.AddWithValue("@sgst", Val(half))
                cmd.Parameters.AddWithValue("@code", r.Cells("code").Value)
                cmd.ExecuteNonQuery()
                ' The grid cells are set to the saved values so the list shows them without a
                ' reload; the cgst and sgst cells are not touched.
                r.Cells("gsttype").Value = txtGstType.Text
                r.Cells("itemtype").Value = txtItemType.Text
                r.Cells("hsn").Value = txtHSNSAC.Text.Trim
                r.Cells("igst").Value = Val(txtIGSt.Text)
            Next
        End Using
        ' After saving, the same close path clears the all-items flag and returns focus to the
        ' grid.
        GST_Close()
    End Sub
#End Region

End Class
