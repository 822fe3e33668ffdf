' Drives the voucher entry form's confirmation panels and its voucher-type picker grid, and writes
' outstanding records for a saved voucher. The save, exit and print panels sit over panelShadow.
' Declining a panel, or pressing Escape on the save and exit buttons, hides the panels and returns
' the grid to the "cd" cell of row di with txtCD focused. The print handlers fill fields on
' VoucherPrintingForm and disable this form behind ShadowForm3. Exit picks its return path from
' meLoadAs, and Update_OutStanding turns the rows of myDt into pend and pendings inserts before
' refreshing each distinct order's ledger outstanding.
Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Undoes the save prompt and calls DGV_SelectionChanged so the state that depends on the
    ''' current cell is refreshed before txtCD takes focus again.
    ''' </summary>
    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        ' Unlike the Escape handler, this has no fallback, so di must be a valid row index or
        ' Rows(di) throws.
        DGV.CurrentCell = DGV.Rows(di).Cells("cd")
        DGV_SelectionChanged()
        txtCD.Visible = True
        txtCD.Focus()
    End Sub

    ''' <summary>
    ''' When setting.QtyInVoucherEntry is "Y", this form disables itself and passes control to
    ''' InventoryInAccountsForm with meLoadFrom set to this form's name, and this handler does not
    ''' call SAVE_BUTTON. With any other value it saves at once.
    ''' </summary>
    Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        If setting.QtyInVoucherEntry = "Y" Then
            Me.Enabled = False
            ' Closing the default ShadowForm3 instance before showing it means the overlay that
            ' ShadoAlign positions is a fresh one rather than one left over from an earlier
            ' prompt.
            ShadowForm3.Close()
            InventoryInAccountsForm.meLoadFrom = Me.Name


            ShadowForm3.Show()
            ShadowForm3.ShadoAlign(InventoryInAccountsForm)

            InventoryInAccountsForm.TextBox1.Focus()
        Else
            SAVE_BUTTON()
        End If

    End Sub


    ''' <summary>
    ''' Escape on any print choice, including "No", ends the voucher through ExitVoucher, the same
    ''' as clicking btnPrintNo.
    ''' </summary>
    Private Sub btnPrintYes_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPrintNo.KeyDown, btnPrintReceiptYes.KeyDown, btnPrintAdviseYes.KeyDown, btnPrintVoucherYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            ExitVoucher()
        End If
    End Sub


    ''' <summary>
    ''' The three print handlers differ only in meFocusTo (the button clicked) and meLoadAs
    ''' ("receipt", "voucher" or "advise"). Every field is set before ShadoAlign and the focus call
    ''' on txtFormatName.
    ''' </summary>
    Private Sub btnPrintReceiptYes_Click(sender As Object, e As EventArgs) Handles btnPrintReceiptYes.Click
        Me.Enabled = False
        ShadowForm3.Close()

        ShadowForm3.Show()
        ' myVoucherNo, myUniqueId and myPartyMobile are copied as they stand, so they must already
        ' hold the saved voucher's values when the print prompt is shown.
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintReceiptYes
        VoucherPrintingForm.meLoadAs = "receipt"
        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub


    ''' <summary>
    ''' Same hand-off as the receipt handler, with meLoadAs "voucher".
    ''' </summary>
    Private Sub btnPrintVoucherYes_Click(sender As Object, e As EventArgs) Handles btnPrintVoucherYes.Click
        Me.Enabled = False
        ShadowForm3.Close()

        ShadowForm3.Show()
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintVoucherYes
        VoucherPrintingForm.meLoadAs = "voucher"
        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub


    ''' <summary>
    ''' Same hand-off as the receipt handler, with meLoadAs "advise".
    ''' </summary>
    Private Sub btnPrintAdviseYes_Click(sender As Object, e As EventArgs) Handles btnPrintAdviseYes.Click
        Me.Enabled = False
        ShadowForm3.Close()

        ShadowForm3.Show()
        VoucherPrintingForm.myVoucherNo = myVoucherNo
        VoucherPrintingForm.myUnId = myUniqueId
        VoucherPrintingForm.myPartyMobile = myPartyMobile
        VoucherPrintingForm.meLoadFrom = Me.Name
        VoucherPrintingForm.meFocusTo = btnPrintAdviseYes
        VoucherPrintingForm.meLoadAs = "advise"
        ShadowForm3.ShadoAlign(VoucherPrintingForm)
        VoucherPrintingForm.txtFormatName.Focus()
    End Sub


    ''' <summary>
    ''' Declining to print ends the voucher the same way Escape does.
    ''' </summary>
    Sub btnPrintNo_Click(sender As Object, e As EventArgs) Handles btnPrintNo.Click
        ExitVoucher()
    End Sub
    ''' <summary>
    ''' Cancels the exit prompt and restores the row-di "cd" cell and txtCD focus in the same way as
    ''' btnSaveNo_Click, again with no fallback for an invalid di.
    ''' </summary>
    Private Sub btnExitNo_Click(sender As Object, e As EventArgs) Handles btnExitNo.Click
        panelExit.Visible = False
        panelShadow.Visible = False
        DGV.CurrentCell = DGV.Rows(di).Cells("cd")
        DGV_SelectionChanged()
        txtCD.Visible = True
        txtCD.Focus()
    End Sub

    ''' <summary>
    ''' meLoadAs picks where control returns. "MainForm" keeps this form open and resets it for a
    ''' new entry. Each other known value closes newVchForm(VFindex) and revives the caller. Any
    ''' unlisted value does nothing, so the exit panel stays up.
    ''' </summary>
    Private Sub btnExitYes_Click(sender As Object, e As EventArgs) Handles btnExitYes.Click
        If meLoadAs = "MainForm" Then
            align()
            DGV_Load()
            DGV_SelectionChanged()
            panelTop.Enabled = True
            txtDate.Focus()
        ElseIf meLoadAs = "Ledger" Then
            ' newVchForm(VFindex) must still address this form when Close runs, so VFindex is
            ' decremented only afterwards, leaving it pointing at the previous voucher form slot.
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            newSingleLedgerDisplayForm(slIndex).Enabled = True
            newSingleLedgerDisplayForm(slIndex).Visible = True

            ' A ledger window filtered as "pdc" is reloaded with the PDC variant of the loader,
            ' and any other filter uses the plain loader.
            If newSingleLedgerDisplayForm(slIndex).myPosFilt = "pdc" Then
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger_PDC()
            Else
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            End If

            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        ElseIf meLoadAs = "OutStanding" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            newOutStandingForm(OutIndex).Visible = True
            newOutStandingForm(OutIndex).AlignMe()
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).DGV.Focus()
        ElseIf meLoadAs = "Transaction" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).DGV.Focus()
        ElseIf meLoadAs = "DayBook" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            Entrybookform.loadlistOf_entrybooks()
            Entrybookform.DGV.Focus()
        ElseIf meLoadAs = "ImportOrderForm" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            ImportOrderForm.Enabled = True
            If ImportOrderForm.meLoadAs = "order" Then
                ImportOrderForm.DGV.Enabled = True
                ImportOrderForm.DGV.Focus()
            Else
                ImportOrderForm.DGV_Accounts.Enabled = True
                ImportOrderForm.DGV_Accounts.Focus()
            End If

        ElseIf meLoadAs = "newadmissionform" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            newStudAdmForm(stdIndex).Enabled = True
            newStudAdmForm(stdIndex).txtSName.Focus()
        ElseIf meLoadAs = "taxClubing" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared by all eight confirm buttons to highlight the focused one. sender is typed Object, so
    ''' BackColor and ForeColor are reached through late binding.
    ''' </summary>
    Private Sub btnSaveNo_Enter(sender As Object, e As EventArgs) Handles btnExitNo.Enter, btnExitYes.Enter, btnPrintVoucherYes.Enter, btnPrintReceiptYes.Enter, btnPrintAdviseYes.Enter, btnPrintNo.Enter, btnSaveYes.Enter, btnSaveNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Restores the unfocused colours, the inverse of the Enter handler.
    ''' </summary>
    Private Sub btnSaveNo_Leave(sender As Object, e As EventArgs) Handles btnExitNo.Leave, btnExitYes.Leave, btnPrintVoucherYes.Leave, btnPrintReceiptYes.Leave, btnPrintAdviseYes.Leave, btnPrintNo.Leave, btnSaveYes.Leave, btnSaveNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape hides both the save and exit panels whichever one is open. If Rows(di) fails, row di
    ''' - 1 is used. For example, with 5 rows and di = 5, Rows(5) throws and the cell on Rows(4) is
    ''' selected. If di - 1 is invalid too, that second call throws with no handler.
    ''' </summary>
    Private Sub btnSaveNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnExitNo.KeyDown, btnExitYes.KeyDown, btnSaveYes.KeyDown, btnSaveNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSave.Visible = False
            panelExit.Visible = False
            panelShadow.Visible = False
            Try
                DGV.CurrentCell = DGV.Rows(di).Cells("cd")
            Catch ex As Exception
                DGV.CurrentCell = DGV.Rows(di - 1).Cells("cd")
            End Try
            DGV_SelectionChanged()
            txtCD.Visible = True
            txtCD.Focus()
        End If
    End Sub
    Private Sub txtCD_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCD.KeyPress
        ' Passes the character code, the text box and this form to the shared JetLoad_KeyPress
        ' routine.
        Call JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)
    End Sub
    ''' <summary>
    ''' Highlights txtVchType in green while the type grid has focus.
    ''' </summary>
    Private Sub DGV_Type_Enter(sender As Object, e As EventArgs) Handles DGV_Type.Enter
        txtVchType.ForeColor = Color.White
        txtVchType.BackColor = Color.DarkGreen
    End Sub
    ''' <summary>
    ''' Closes the picker and re-enables panelTop. Escape and the Enter path ending on txtVchNo both
    ''' move focus away, so this also runs after them, and for a "MainForm" load the voucher grid is
    ''' re-aligned and reloaded each time.
    ''' </summary>
    Private Sub DGV_Type_Leave(sender As Object, e As EventArgs) Handles DGV_Type.Leave
        txtVchType.ForeColor = Color.Blue
        txtVchType.BackColor = Me.BackColor
        panelShadow.Visible = False
        panelVchType.Visible = False
        panelTop.Enabled = True
        If meLoadAs = "MainForm" Then
            align()
            DGV_Load()
        End If
        txtVchNo.Focus()
    End Sub
    ''' <summary>
    ''' Escape adds no type handling of its own, but SelectionChanged has already copied the
    ''' highlighted row into meVoucherBook and txtVchType, so the last highlighted type stays.
    ''' </summary>
    Private Sub DGV_Type_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Type.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelVchType.Visible = False
            panelTop.Enabled = True
            txtVchNo.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' For example, if the title is "VOUCHER MODIFY Sales" and Purchase is picked, InStr
            ' returns 0 and the title becomes "VOUCHER MODIFY Sales to Purchase". Picking Sales
            ' again finds the text and resets the title to "VOUCHER MODIFY Sales".
            If meNewModify = "New" Then
                lblTitle.Text = "VOUCHER ENTRY " & txtVchType.Text
            Else
                If InStr(lblTitle.Text, txtVchType.Text) = 0 Then
                    lblTitle.Text = lblTitle.Text + " to " & txtVchType.Text
                Else
                    lblTitle.Text = "VOUCHER MODIFY " & txtVchType.Text
                End If

            End If
            panelShadow.Visible = False
            panelVchType.Visible = False
            panelTop.Enabled = True
            ' The chosen typ value is stored before Get__BookType runs, and the series check that
            ' follows reads myBook and myType.
            meVoucherBook = DGV_Type.Item("typ", DGV_Type.CurrentRow.Index).Value
            txtVchType.Text = meVoucherBook
            If meNewModify = "New" Then

                align()
                Call Get__BookType()

            Else
                Call Get__BookType()
            End If
            ' And does not short-circuit, so _Check_Account_Series_Allowed runs even when
            ' modifying. Only for a new voucher does a VoucherSeriesForm open, in the next
            ' newVoucherSeriesForm slot under its own new shadow at IndexShadow + 1, with this
            ' form disabled until it returns.
            If _Check_Account_Series_Allowed(myBook, myType) = True And meNewModify = "New" Then

                vsIndex += 1


                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = Me.Name
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                newVoucherSeriesForm(vsIndex).myBook = myBook
                newVoucherSeriesForm(vsIndex).myType = myType
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))

                newVoucherSeriesForm(vsIndex).DGV.Focus()
                Me.Enabled = False
            Else
                txtVchNo.Focus()
            End If

            ' Marks the Enter key as handled once the choice has been applied.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only while the picker is visible does moving the highlight update meVoucherBook and
    ''' txtVchType live, so selection changes made while the panel is hidden leave the chosen type
    ''' alone.
    ''' </summary>
    Private Sub DGV_Type_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Type.SelectionChanged
        If panelVchType.Visible = True Then
            meVoucherBook = DGV_Type.Item("typ", DGV_Type.CurrentRow.Index).Value
            txtVchType.Text = meVoucherBook
        End If
    End Sub
    ''' <summary>
    ''' For each row of myDt, a nonzero advance writes one pend row of type "A". Otherwise a type
    ''' "N" row writes a pendings row plus a matching pend row. Any other row writes nothing but
    ''' still adds its order number. Each distinct non-empty order number is then passed to
    ''' Ledger_Outstanding_Update.
    ''' </summary>
    Sub Update_OutStanding()
        ' A single connection is opened and closed around each insert. On an exception it is
        ' closed and the message is shown, and inserts already executed remain because no
        ' transaction wraps them.
        Dim ordcn As OleDb.OleDbConnection = New OleDb.OleDbConnection
        ordcn.ConnectionString = connectionString
        Try
            Dim ordcmd As New OleDb.OleDbCommand


            Dim olist As New List(Of OrdnoClass)

            Dim ordnew As OrdnoClass
            ' The advance test comes first, so a row with a nonzero advance gets only the advance
            ' entry even when its type is "N".
            For Each ROW As DataRow In myDt.Rows

                ordnew = New OrdnoClass

                'insert into  voucher pendings table with negative balance
                If ROW("advance") <> 0 Then
                    ordcmd = New OleDb.OleDbCommand
                    ordcmd.Connection = ordcn

                    ' OleDb binds the ? placeholders by position, so the parameter names are
                    ' ignored and the AddWithValue calls must follow the column order of the
                    ' insert.
                    ordcmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "


                    ordcmd.Parameters.AddWithValue("@ord", ROW("ord"))
                    ordcmd.Parameters.AddWithValue("@ddate", ROW("ddate"))
                    ordcmd.Parameters.AddWithValue("@vcn", ROW("vcn"))

                    ' A credit advance is stored negated, so an advance of 500 with cd "Cr" is
                    ' written as final -500, and a debit advance is written as +500.
                    If ROW("cd") = "Cr" Then
                        ordcmd.Parameters.AddWithValue("@final", ROW("advance") * -1)
                    Else
                        ordcmd.Parameters.AddWithValue("@final", ROW("advance"))
                    End If


                    ordcmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                    ordcmd.Parameters.AddWithValue("@duedays", 0)
                    ordcmd.Parameters.AddWithValue("@adjvoucher", ROW("voucher"))
                    ordcmd.Parameters.AddWithValue("@type", "A")
                    ordcmd.Parameters.AddWithValue("@svoucher", ROW("svoucher"))
                    ordcmd.Parameters.AddWithValue("@mr", ROW("mr"))
                    ordcmd.Parameters.AddWithValue("@rout", ROW("rout"))
                    ordcmd.Parameters.AddWithValue("@area", ROW("area"))
                    ordcmd.Parameters.AddWithValue("@remark", ROW("remark"))
                    ordcmd.Parameters.AddWithValue("@syncs", "N")
                    ' AndAlso checks for Nothing before the comparison, and pdc is "Y" only for a
                    ' post-dated entry, otherwise an empty string.
                    If meAsPDC IsNot Nothing AndAlso meAsPDC = "Y" Then
                        ordcmd.Parameters.AddWithValue("@pdc", "Y")
                    Else
                        ordcmd.Parameters.AddWithValue("@pdc", "")
                    End If
                    ordcmd.Parameters.AddWithValue("@unid", myUniqueId)
                    ordcn.Open()
                    ordcmd.ExecuteNonQuery()
                    ordcn.Close()

                ElseIf ROW("type") = "N" Then

                    ' One number from GetVoucherNo_Pend becomes the svoucher of both the pendings
                    ' row and its pend row, which links the pair.
                    Dim vcount As Double = GetVoucherNo_Pend()

                    ordcmd = New OleDb.OleDbCommand
                    ordcmd.Connection = ordcn

                    ' The new pendings row starts with balance equal to final, with pdless,
                    ' itemiss and itemope at 0 and readydate equal to duedate.
                    ordcmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "

                    ordcmd.Parameters.AddWithValue("@ord", ROW("ord"))
                    ordcmd.Parameters.AddWithValue("@ddate", ROW("ddate"))
                    ordcmd.Parameters.AddWithValue("@vcn", ROW("vcn"))

                    ordcmd.Parameters.AddWithValue("@invtype", "I")

                    ordcmd.Parameters.AddWithValue("@final", ROW("final"))
                    ordcmd.Parameters.AddWithValue("@balance", ROW("final"))

                    ordcmd.Parameters.AddWithValue("@acgroup", ROW("acgroup"))

                    ordcmd.Parameters.AddWithValue("@voucher", ROW("voucher"))
                    ordcmd.Parameters.AddWithValue("@duedays", ROW("duedays"))
                    ordcmd.Parameters.AddWithValue("@duedate", ROW("duedate"))
                    ordcmd.Parameters.AddWithValue("@pdless", 0)
                    ordcmd.Parameters.AddWithValue("@svoucher", vcount)
                    ordcmd.Parameters.AddWithValue("@mr", ROW("mr"))
                    ordcmd.Parameters.AddWithValue("@rout", ROW("rout"))
                    ordcmd.Parameters.AddWithValue("@area", ROW("area"))
                    ordcmd.Parameters.AddWithValue("@itemiss", 0)
                    ordcmd.Parameters.AddWithValue("@itemope", 0)
                    ordcmd.Parameters.AddWithValue("@readydate", ROW("duedate"))
                    ordcmd.Parameters.AddWithValue("@remark", ROW("remark"))
                    ordcmd.Parameters.AddWithValue("@syncs", "N")
                    If meAsPDC IsNot Nothing AndAlso meAsPDC = "Y" Then
                        ordcmd.Parameters.AddWithValue("@pdc", "Y")
                    Else
                        ordcmd.Parameters.AddWithValue("@pdc", "")
                    End If
                    ordcmd.Parameters.AddWithValue("@unid", myUniqueId)
                    ordcn.Open()
                    ordcmd.ExecuteNonQuery()
                    ordcn.Close()


                    'insert into  ledger pend 

                    ordcmd = New OleDb.OleDbCommand
                    ordcmd.Connection = ordcn

                    ordcmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "


                    ordcmd.Parameters.AddWithValue("@ord", ROW("ord"))
                    ordcmd.Parameters.AddWithValue("@ddate", ROW("ddate"))
                    ordcmd.Parameters.AddWithValue("@vcn", ROW("vcn"))

                    ordcmd.Parameters.AddWithValue("@final", ROW("final"))
                    ordcmd.Parameters.AddWithValue("@voucher", ROW("voucher"))
                    ordcmd.Parameters.AddWithValue("@duedays", 0)
                    ordcmd.Parameters.AddWithValue("@adjvoucher", ROW("voucher"))
                    ordcmd.Parameters.AddWithValue("@type", "N")
                    ordcmd.Parameters.AddWithValue("@svoucher", vcount)
                    ordcmd.Parameters.AddWithValue("@mr", ROW("mr"))
                    ordcmd.Parameters.AddWithValue("@rout", ROW("rout"))
                    ordcmd.Parameters.AddWithValue("@area", ROW("area"))
                    ordcmd.Parameters.AddWithValue("@remark", ROW("remark"))
                    ordcmd.Parameters.AddWithValue("@syncs", "N")
                    If meAsPDC IsNot Nothing AndAlso meAsPDC = "Y" Then
                        ordcmd.Parameters.AddWithValue("@pdc", "Y")
                    Else
                        ordcmd.Parameters.AddWithValue("@pdc", "")
                    End If
                    ordcmd.Parameters.AddWithValue("@unid", myUniqueId)
                    ordcn.Open()
                    ordcmd.ExecuteNonQuery()
                    ordcn.Close()

                End If
                'insert into order no class


                Dim ordExists As Boolean = False
                ' Linear duplicate check: with order numbers A, B, A in myDt, olist ends as A, B.
                ' A new OrdnoClass is created for every row but added only the first time its
                ' number appears.
                For Each ordItem As OrdnoClass In olist
                    If ordItem.Ordno = ROW("ord") Then
                        ordExists = True
                    End If
                Next

                If ordExists = False Then
                    ordnew.Ordno = ROW("ord")
                    olist.Add(ordnew)
                End If

            Next

            For Each ele3 As OrdnoClass In olist
                ' Rows with an empty order number are collected but skipped here.
                If ele3.Ordno.Length > 0 Then
                    Call Ledger_Outstanding_Update(ele3.Ordno, "")

                End If
            Next

        Catch ex As Exception
            ordcn.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' vchValidate is cleared first and set again only in Validated, which runs only if validation
    ''' is not cancelled. The duplicate check applies only to a non-empty number, when
    ''' setting.VoucherNoOnEntryNo is "N" and the last key in myVchKey was Enter.
    ''' </summary>
    Private Sub txtVchNo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtVchNo.Validating
        vchValidate = False
        If txtVchNo.Text.Trim.Length > 0 And setting.VoucherNoOnEntryNo = "N" And myVchKey = Keys.Enter Then
            Dim exi As Boolean = False
            If meNewModify = "New" Then
                exi = CheckOldRecord("vouchers", "vchno", txtVchNo.Text, 1)

            ElseIf meNewModify = "modify" Then
                ' When modifying, the check excludes this voucher's own record (voucher <>
                ' myVoucherNo), so keeping the current number does not count as a duplicate.
                exi = CheckOldRecord_2Field("vouchers", "vchno", txtVchNo.Text, "=", "voucher", myVoucherNo, "<>", 1, 1)
            End If
            If exi = True Then
                ' Cancelling keeps focus in txtVchNo and shows the error beside it until a free
                ' number is entered.
                e.Cancel = True
                ErrorProvider1.SetError(sender, "Allready Exist : " & txtVchNo.Text)
                txtVchNo.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only after validation succeeds, clearing any earlier duplicate error.
    ''' </summary>
    Private Sub txtVchNo_Validated(sender As Object, e As EventArgs) Handles txtVchNo.Validated
        ErrorProvider1.SetError(sender, "")
        vchValidate = True
    End Sub
End Class
