' Captures GST line entries for the voucher form at newVchForm(VFindex) and stores them in its
' dtGst table. The header fields (LOCAL/CENTRAL type, entry number, invoice number and date) are
' filled in order by pressing Enter. Each line then takes an account, HSN/SAC, quantity, unit,
' amount, taxable value and tax split. Enter on the last tax field calls Update_DT, which writes
' the line into the dtGst row whose srno equals mySrno, and then Update_DGV, which rebuilds the
' grid and totals from every row. Account and HSN/SAC lookups open in new ledger and HSN list
' forms, using the shared counters ledIndex, hsnIndex and IndexShadow. Enter on the party amount
' posts the voucher, using a separate routine for RC and RV books.
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared KeyDown handler for the entry boxes. Escape hides them and returns to txtType, and Up
    ''' sends Shift+Tab to move back one control. sender is an Object, so sender.Name is resolved at
    ''' run time.
    ''' </summary>
    Private Sub txtdgv_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHsnSac.KeyDown, txtUnit.KeyDown, txtTax.KeyDown, txtTaxType.KeyDown, txtAmount.KeyDown, txtQty.KeyDown, txtTaxable.KeyDown, txtSgst.KeyDown, txtCgst.KeyDown, txtAccount.KeyDown
        If e.KeyCode = Keys.Escape Then
            VisibleText(False)
            txtType.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter Then
            If sender.Name = "txtUnit" Then
                ' The length is tested after trimming, but Mid cuts the untrimmed text. For
                ' example, "BOXES" becomes "BOX", while "PCS " trims to three characters and is
                ' kept as it is.
                If txtUnit.Text.Trim.Length > 3 Then
                    txtUnit.Text = Mid(txtUnit.Text, 1, 3)
                End If
                txtAmount.Focus()
            End If
        End If

    End Sub

    Private Sub txtType_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtType.KeyPress
        ' The key code is passed to ChangeTextForAll together with the two values allowed in this
        ' box, "LOCAL,CENTRAL".
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtType, "LOCAL,CENTRAL")
        If KeyAscii = 13 Then
            ' RC and RV books skip the entry number and invoice fields and start line entry at
            ' once: the party is cleared, the entry boxes are shown and the HSN/SAC list opens.
            ' All other books go on to txtEntryNo.
            If newVchForm(VFindex).myBook = "RC" Or newVchForm(VFindex).myBook = "RV" Then
                myPartyCode = "0"
                myPartyName = ""
                txtAccount.Text = ""

                VisibleText(True)

                ' Each lookup takes the next slot of newHSNSACList and newShadowForm. It is told
                ' this form's name through meCallFrom and given loadFor "select".
                hsnIndex += 1
                newHSNSACList(hsnIndex) = New HsnSacListForm
                newHSNSACList(hsnIndex).meCallFrom = Me.Name
                newHSNSACList(hsnIndex).loadFor = "select"
                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
                newHSNSACList(hsnIndex).Show()
                newHSNSACList(hsnIndex).load_HSNLIST()

                newHSNSACList(hsnIndex).DGV.Focus()

            Else
                txtEntryNo.Focus()
            End If
        End If
    End Sub

    Private Sub txtType_TextChanged(sender As Object, e As EventArgs) Handles txtType.TextChanged
        ' This also runs when Update_DGV sets txtType while loading a saved voucher, so the layout
        ' follows each loaded row.
        AlignMe()
        DgvColumnWidth()
    End Sub

    Private Sub txtEntryNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryNo.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' The entry number must not be blank before the invoice number can be reached.
            If txtEntryNo.Text.Trim.Length > 0 Then
                txtInvNo.Focus()
            Else
                MsgBox("Blank Not Allowed")
            End If
        End If
    End Sub

    Private Sub txtInvNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call GetInvDate()
            txtInvDate.Focus()
        End If
    End Sub

    Private Sub txtInvDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInvDate.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' The test is on txtEntryNo, not on the date itself. When modifyHeader is set, the
            ' header is copied onto every dtGst row and focus returns to the grid. Otherwise a
            ' ledger lookup opens if lblAccountHead is visible, or else the same HSN path used in
            ' txtType_KeyPress.
            If txtEntryNo.Text.Trim.Length > 0 Then
                If modifyHeader Then
                    For Each r As DataRow In newVchForm(VFindex).dtGst.Rows
                        r("vcn") = txtEntryNo.Text
                        r("etype") = txtType.Text
                        r("invno") = txtInvNo.Text
                        r("invdate") = txtInvDate.Text
                    Next
                    DGV.Enabled = True
                    DGV.Focus()
                Else
                    If lblAccountHead.Visible Then
                        ' This form stays disabled while the ledger list is open. The default
                        ' ShadowForm instance is closed, reshown and aligned here, unlike the
                        ' indexed newShadowForm array used for HSN lookups.
                        Me.Enabled = False
                        real = "AE"
                        ledIndex += 1
                        newLedgerForm(ledIndex) = New ledgerform
                        newLedgerForm(ledIndex).meLoadAs = Me.Name
                        ShadowForm.Close()
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                        newLedgerForm(ledIndex).saveformload("AE")
                        newLedgerForm(ledIndex).DGV.Focus()

                    Else
                        myPartyCode = "0"
                        myPartyName = ""
                        txtAccount.Text = ""

                        VisibleText(True)

                        hsnIndex += 1
                        newHSNSACList(hsnIndex) = New HsnSacListForm
                        newHSNSACList(hsnIndex).meCallFrom = Me.Name


                        newHSNSACList(hsnIndex).loadFor = "select"
                        IndexShadow += 1
                        newShadowForm(IndexShadow) = New ShadowForm
                        newShadowForm(IndexShadow).Show()
                        newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
                        newHSNSACList(hsnIndex).Show()
                        newHSNSACList(hsnIndex).load_HSNLIST()

                        newHSNSACList(hsnIndex).DGV.Focus()

                    End If
                End If
            Else
                MsgBox("Blank Not Allowed")
            End If
        End If
    End Sub
    Private Sub txtAccount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAccount.KeyPress
        ' Enter moves on to HSN/SAC. Any other key except Escape (27) opens the ledger list, with
        ' real set to "AE" before saveformload("AE").
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            txtHsnSac.Focus()
        ElseIf AscW(e.KeyChar) <> 27 Then
            Me.Enabled = False
            real = "AE"
            ledIndex += 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("AE")
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    Private Sub txtHsnSac_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHsnSac.KeyPress
        ' Enter moves to quantity, and any other key except Escape opens the HSN list. Unlike the
        ' txtType and txtInvDate paths, this path disables the form first.
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            txtQty.Focus()
        ElseIf AscW(e.KeyChar) <> 27 Then
            Me.Enabled = False

            hsnIndex += 1
            newHSNSACList(hsnIndex) = New HsnSacListForm
            newHSNSACList(hsnIndex).meCallFrom = Me.Name


            newHSNSACList(hsnIndex).loadFor = "select"
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
            newHSNSACList(hsnIndex).Show()
            newHSNSACList(hsnIndex).load_HSNLIST()

            newHSNSACList(hsnIndex).DGV.Focus()

        End If
    End Sub
    Private Sub txtTax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTax.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            txtQty.Focus()
        End If
    End Sub

    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress
        ' The line entry order is quantity, unit, amount, taxable, SGST, then CGST.
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            txtUnit.Focus()
        End If
    End Sub

    Private Sub txtUnit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnit.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            txtAmount.Focus()
        End If
    End Sub

    Private Sub txtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmount.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' The amount is treated as tax-inclusive, so taxable = amount / ((tax + 100) / 100).
            ' For example, 1180 at 18% gives 1180 / 1.18 = 1000.00. A LOCAL line then splits the
            ' tax into SGST 90.00 and CGST 90.00. Any other type puts the whole 180.00 in txtSgst
            ' and leaves CGST blank. A blank tax box gives a divisor of 1, so taxable equals the
            ' amount.
            txtAmount.Text = Format(Val(txtAmount.Text), "0.00")
            txtTaxable.Text = Format(Val(txtAmount.Text) / Val(((Val(txtTax.Text) + 100) / 100)), "0.00")

            If txtType.Text = "LOCAL" Then
                txtSgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100 / 2, "0.00")
                txtCgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100 / 2, "0.00")
            Else
                txtSgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100, "0.00")
                txtCgst.Text = ""
            End If
            txtTaxable.Focus()
        End If
    End Sub

    Private Sub txtTaxable_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTaxable.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' A typed taxable value overrides the derived one, and the tax is recomputed from it.
            ' For example, 1000 at 5% LOCAL gives 25.00 SGST and 25.00 CGST.
            txtTaxable.Text = Format(Val(txtTaxable.Text), "0.00")
            If txtType.Text = "LOCAL" Then
                txtSgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100 / 2, "0.00")
                txtCgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100 / 2, "0.00")
            Else
                txtSgst.Text = Format(Val(txtTaxable.Text) * Val(txtTax.Text) / 100, "0.00")
                txtCgst.Text = ""
            End If

            ' When the tax type starts with "E", the line is saved at once. Otherwise focus moves
            ' to SGST so the computed tax can be adjusted by hand.
            If Mid(txtTaxType.Text, 1, 1) = "E" Then ' Tax Exclusive
                Update_DT()
                Update_DGV(mySrno)
            Else
                txtSgst.Focus()
            End If
        End If
    End Sub

    Private Sub txtSgst_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSgst.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' For non-LOCAL lines the SGST box holds the IGST amount and there is no CGST, so
            ' Enter here saves the line.
            If txtType.Text = "LOCAL" Then
                txtCgst.Focus()
            Else
                Update_DT()
                Update_DGV(mySrno)
            End If
        End If
    End Sub

    Private Sub txtCgst_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCgst.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' CGST is the last field of a LOCAL line, so Enter saves the line and redraws the
            ' grid.
            Update_DT()
            Update_DGV(mySrno)
        End If
    End Sub

    Private Sub txtPartyAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPartyAmount.KeyPress
        If AscW(e.KeyChar) = 13 Then ' Enter Key Pressed
            ' The same party amount is stored on every dtGst row before posting.
            For Each r As DataRow In newVchForm(VFindex).dtGst.Rows
                r("pamount") = Val(txtPartyAmount.Text)
            Next

            If newVchForm(VFindex).myBook = "RC" Or newVchForm(VFindex).myBook = "RV" Then
                Call Update_Voucher_ReverseCharge()
            Else
                Call Update_Voucher()
            End If
        Else
            ' Escape goes back to the grid without posting.
            If AscW(e.KeyChar) = 27 Then
                DGV.Enabled = True
                DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the entry boxes into the dtGst rows with srno = mySrno, or appends a new row when
    ''' none match or the table is empty. The percentages come from myHsnGst, not from txtTax: igstp
    ''' gets the full rate and sgstp and cgstp half each, so 18 becomes 9 and 9. A LOCAL line stores
    ''' SGST and CGST with IGST at 0; any other type stores txtSgst as IGST and zeroes the other
    ''' two.
    ''' </summary>
    Sub Update_DT()
        Dim vFound As Boolean
        vFound = False
        If newVchForm(VFindex).dtGst.Rows.Count > 0 Then
            ' The filter is built by joining strings, so it matches the rows whose srno equals
            ' mySrno.
            For Each r As DataRow In newVchForm(VFindex).dtGst.Select("srno=" & mySrno)
                r("vchno") = newVchForm(VFindex).txtVchNo.Text
                r("vcn") = txtEntryNo.Text
                r("invno") = txtInvNo.Text
                r("invdate") = txtInvDate.Text
                r("pcode") = myPartyCode
                ' Convert.ToDateTime throws FormatException if the voucher form's date text is not
                ' a valid date.
                r("pdate") = Convert.ToDateTime(newVchForm(VFindex).txtDate.Text)
                r("etype") = txtType.Text
                r("hsnid") = myHsnId
                r("gsttype") = txtTaxType.Text
                r("igstp") = myHsnGst
                r("sgstp") = myHsnGst / 2
                r("cgstp") = myHsnGst / 2
                r("qty") = Val(txtQty.Text)
                r("unit") = txtUnit.Text
                r("amount") = Val(txtAmount.Text)
                r("taxable") = Val(txtTaxable.Text)
                If txtType.Text = "LOCAL" Then
                    'Local GST
                    r("igsta") = 0
                    r("sgsta") = Val(txtSgst.Text)
                    r("cgsta") = Val(txtCgst.Text)
                Else
                    'central GST
                    r("igsta") = Val(txtSgst.Text)
                    r("sgsta") = 0
                    r("cgsta") = 0
                End If
                r("mybook") = newVchForm(VFindex).myBook
                r("mytype") = newVchForm(VFindex).myType
                r("pname") = myPartyName
                r("hsncode") = myHsnCode
                vFound = True
            Next
        End If
        If vFound = False Then
            ' Rows.Add() with no values appends a row of defaults, and then the last row is filled
            ' in. The voucher, unid and srno columns are set only here, never on update.
            newVchForm(VFindex).dtGst.Rows.Add()
            With newVchForm(VFindex).dtGst.Rows(newVchForm(VFindex).dtGst.Rows.Count - 1)
                .Item("voucher") = newVchForm(VFindex).myVoucherNo
                .Item("unid") = newVchForm(VFindex).myUniqueId
                .Item("srno") = mySrno
                .Item("vchno") = newVchForm(VFindex).txtVchNo.Text
                .Item("vcn") = txtEntryNo.Text
                .Item("invno") = txtInvNo.Text
                .Item("invdate") = txtInvDate.Text
                .Item("pcode") = myPartyCode
                .Item("pdate") = Convert.ToDateTime(newVchForm(VFindex).txtDate.Text)
                .Item("etype") = txtType.Text
                .Item("hsnid") = myHsnId
                .Item("gsttype") = txtTaxType.Text
                .Item("igstp") = myHsnGst
                .Item("sgstp") = myHsnGst / 2
                .Item("cgstp") = myHsnGst / 2
                .Item("qty") = Val(txtQty.Text)
                .Item("unit") = txtUnit.Text
                .Item("amount") = Val(txtAmount.Text)
                .Item("taxable") = Val(txtTaxable.Text)
                If txtType.Text = "LOCAL" Then
                    'Local GST
                    .Item("igsta") = 0
                    .Item("sgsta") = Val(txtSgst.Text)
                    .Item("cgsta") = Val(txtCgst.Text)
                Else
                    'central GST
                    .Item("igsta") = Val(txtSgst.Text)
                    .Item("sgsta") = 0
                    .Item("cgsta") = 0
                End If
                .Item("mybook") = newVchForm(VFindex).myBook
                .Item("mytype") = newVchForm(VFindex).myType
                .Item("pname") = myPartyName
                .Item("hsncode") = myHsnCode
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from every dtGst row, not just the edited one, and recomputes the totals.
    ''' totTax adds sgsta and igsta together, because Update_DT leaves only one of them non-zero per
    ''' row. The net is taxable + tax + CGST; for example, one LOCAL row of 1000 taxable with 90
    ''' SGST and 90 CGST gives 1180.00.
    ''' </summary>
    Public Sub Update_DGV(ByVal srno As Integer)
        Dim totQty, totAmount, totTaxable, totTax, totCgst, partyAmount As Double
        totQty = 0
        totAmount = 0
        totTaxable = 0
        totTax = 0
        totCgst = 0
        DGV.Rows.Clear()
        partyAmount = 0
        For Each r As DataRow In newVchForm(VFindex).dtGst.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("aname").Value = r("pname")
                .Cells("hsncode").Value = r("hsncode")
                .Cells("gsttype").Value = r("gsttype")
                .Cells("tax").Value = Format(r("igstp"), "0.00")
                .Cells("qty").Value = r("qty")
                .Cells("unit").Value = r("unit")
                .Cells("amount").Value = Format(r("amount"), "0.00")
                .Cells("taxable").Value = Format(r("taxable"), "0.00")
                If txtType.Text = "LOCAL" Then
                    .Cells("sgst").Value = Format(r("sgsta"), "0.00")
                    .Cells("cgst").Value = Format(r("cgsta"), "0.00")
                Else
                    .Cells("sgst").Value = Format(r("igsta"), "0.00")
                    .Cells("cgst").Value = ""
                End If
                ' These additions on DataRow values depend on late-bound arithmetic.
                totQty += r("qty")
                totAmount += r("amount")
                totTaxable += r("taxable")
                totTax = totTax + r("sgsta") + r("igsta")
                totCgst += r("cgsta")
                ' Joining with String.Empty turns DBNull into an empty string, so Val gives 0.
                ' Only the last row's pamount is kept, and when it is non-zero it replaces the
                ' computed net in txtPartyAmount.
                partyAmount = Val(r("pamount") & String.Empty)
            End With
            ' For a voucher that is not "new", the header boxes are reloaded from each row in
            ' turn, so the last row's values remain.
            If newVchForm(VFindex).meNewModify <> "new" Then
                txtType.Text = r("etype")
                txtEntryNo.Text = r("vcn")
                txtInvNo.Text = r("invno") & String.Empty
                txtInvDate.Text = r("invdate") & String.Empty
            End If
        Next
        lblTotalQty.Text = Format(totQty, "0")
        lblTotalAmount.Text = Format(totAmount, "0.00")
        lblTotalTaxable.Text = Format(totTaxable, "0.00")
        lblTotalSgst.Text = Format(totTax, "0.00")
        txtTotalCgst.Text = Format(totCgst, "0.00")
        lblNetAmount.Text = Format(totTaxable + totTax + totCgst, "0.00")
        txtPartyAmount.Text = Format(totTaxable + totTax + totCgst, "0.00")
        If partyAmount <> 0 Then
            txtPartyAmount.Text = Format(partyAmount, "0.00")
        End If
        ' A blank trailing row is added for the next entry. mySrno is used directly as a grid row
        ' index, so it must lie between 0 and the dtGst row count, or setting CurrentCell throws.
        DGV.Rows.Add()
        DGV.CurrentCell = DGV.Rows(mySrno).Cells("hsncode")
        DGV.Focus()
        Call VisibleText(False)
    End Sub

    ''' <summary>
    ''' Loads the dtGst row whose srno equals mySrno back into the entry boxes and shared variables
    ''' for editing, with txtTax taken from igstp. It also writes to the row: it zeroes igsta, or
    ''' sgsta and cgsta, according to the current txtType, and restamps mybook and mytype.
    ''' </summary>
    Private Sub ModifyDGV()
        For Each dr As DataRow In newVchForm(VFindex).dtGst.Select("srno=" & mySrno)
            myPartyCode = dr("pcode")
            myHsnId = dr("hsnid")
            txtTaxType.Text = dr("gsttype")
            myHsnGst = dr("igstp")
            txtTax.Text = dr("igstp")
            txtQty.Text = dr("qty")
            txtUnit.Text = dr("unit")
            txtAmount.Text = dr("amount")
            txtTaxable.Text = dr("taxable")
            If txtType.Text = "LOCAL" Then
                'Local GST
                dr("igsta") = 0
                txtSgst.Text = dr("sgsta")
                txtCgst.Text = dr("cgsta")
            Else
                'central GST
                txtSgst.Text = dr("igsta")
                dr("sgsta") = 0
                dr("cgsta") = 0
            End If
            dr("mybook") = newVchForm(VFindex).myBook
            dr("mytype") = newVchForm(VFindex).myType
            myPartyName = dr("pname")
            myHsnCode = dr("hsncode")
            txtAccount.Text = dr("pname")
            txtHsnSac.Text = dr("hsncode")
        Next
    End Sub

    ''' <summary>
    ''' Entering the grid locks the header boxes and clears modifyHeader. After this, Enter on the
    ''' invoice date takes the line-entry path instead of rewriting the header on every row.
    ''' </summary>
    Private Sub DGV_Enter(sender As System.Object, e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.DarkGreen
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
        txtType.Enabled = False
        txtEntryNo.Enabled = False
        txtPartyAmount.Enabled = False
        modifyHeader = False
    End Sub

    Private Sub DGV_Leave(sender As System.Object, e As System.EventArgs) Handles DGV.Leave
        ' Once the grid loses focus, the selection background matches the form, so only the blue
        ' text marks the selected cells.
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub
End Class
