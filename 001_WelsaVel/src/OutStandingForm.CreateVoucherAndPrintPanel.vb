' Posts penalty vouchers for ticked grid rows, shows the filter and print panels with a drop
' shadow, and routes keyboard and button input on the outstanding screen. CreateVoucher asks for a
' date and confirmation. Then, for each checked row with a positive pdc value, it writes a penalty
' record, a debit and a credit line in vouchers, and records in pendings and pend, using one
' transaction per row. The filter panel's OK either refills the grid through Fill or opens a
' multiselect picker form, passing this form's name so the picker knows where to return. The
' print, view and export buttons all hand a mode string to _Do.
Imports System.Data.OleDb

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written unless four gates pass in order: the input box returns text, the text is
    ''' not empty, IsDate accepts it, and the user presses OK on the confirmation. InputBox returns
    ''' an empty string when cancelled, so cancelling ends at the Length check.
    ''' </summary>
    Public Sub CreateVoucher()
        Dim vDate As String
        vDate = ""
        ' The box is pre-filled with today's date as dd-MM-yyyy. The text is checked with IsDate
        ' but converted with DateCulture at every insert, so both must accept the same format.
        vDate = InputBox("Date", "Voucher Date", Format(Today.Date, "dd-MM-yyyy"))
        If vDate IsNot Nothing Then
            If vDate.Length > 0 Then
                If IsDate(vDate) = True Then
                    reply = MsgBox("Confirm ?", MsgBoxStyle.OkCancel, "Waves")
                    If reply = vbOK Then
                        ' The shadow is closed before Show so that it is shown fresh, and the wait
                        ' form's label is set before it appears. Refresh paints the message before
                        ' the database work blocks the UI thread.
                        WaitShadow.Close()
                        pleasewaitform.lblMsg1.Text = "Saving Entry"
                        WaitShadow.Show()
                        WaitShadow.ShadoAlign(pleasewaitform)
                        pleasewaitform.Refresh()
                        Dim loadConn As New OleDb.OleDbConnection
                        loadConn.ConnectionString = connectionString
                        Dim loadCmd As New OleDb.OleDbCommand

                        ' No is written as the voucher number and lastsale as the secondary
                        ' voucher number in all five inserts for a row, which is what links the
                        ' penalty, voucher and pending records to each other.
                        Dim lastsale, No As Double
                        Dim daterow As Integer

                        'This following commands insert data in the table
                        Dim voucherCmd As OleDbCommand
                        ' The connection is opened once for the whole loop, and the Finally block
                        ' closes it even when an insert throws partway through the rows.
                        loadConn.Open()
                        Try
                        For Each nr As DataGridViewRow In DGV.Rows
                            ' A row is posted only if its check cell is True and Val of its pdc
                            ' cell is above zero. For example, pdc "250" is posted, while "0",
                            ' blank or non-numeric text gives Val 0 and the row is skipped.
                            If nr.Cells("check").Value = True Then
                                If Val(nr.Cells("pdc").Value) > 0 Then
                                    ' Both numbers are fetched again for every qualifying row,
                                    ' before that row's transaction begins, so each row gets its
                                    ' own pair.
                                    No = GetVoucherNo()
                                    lastsale = GetVoucherNo_Pend()
                                    ' Each row gets its own transaction and commits on its own.
                                    ' Rows committed before a later failure stay in the database.
                                    Dim rowTrans As OleDbTransaction = loadConn.BeginTransaction()
                                    voucherCmd = New OleDb.OleDbCommand

                                    voucherCmd.Connection = loadConn
                                    voucherCmd.Transaction = rowTrans
                                    ' OleDb binds ? placeholders by position, not by parameter
                                    ' name. The order of AddWithValue calls must match the column
                                    ' list exactly; here that is 16 columns and 16 values.
                                    ' Mismatched names such as @cdt for cedt have no effect.
                                    voucherCmd.CommandText = "INSERT INTO penalty(edate,emidate, vcn, code, voucher, svoucher, pnltvoucher, pnltSvoucher, overdays , emidue, intonemi, pnltamount, ceby, cedt, cmby, cmdt) VALUES(? , ? , ? , ? , ? , ? , ? , ? ,?, ?,?,?,?,?,?,?)"
                                    voucherCmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(vDate, DateCulture))
                                    ' The row's Date cell is the instalment date being penalised,
                                    ' converted with the same DateCulture as the voucher date.
                                    voucherCmd.Parameters.AddWithValue("@emidate", Convert.ToDateTime(nr.Cells("Date").Value, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@vcn", nr.Cells("vcn").Value)
                                    voucherCmd.Parameters.AddWithValue("@code", nr.Cells("codep").Value)
                                    voucherCmd.Parameters.AddWithValue("@voucher", nr.Cells("Voucher").Value)
                                    voucherCmd.Parameters.AddWithValue("@svoucher", nr.Cells("sVoucher").Value)
                                    voucherCmd.Parameters.AddWithValue("@pnltvoucher", No)
                                    voucherCmd.Parameters.AddWithValue("@pnltSvoucher", lastsale)
                                    voucherCmd.Parameters.AddWithValue("@overdays", nr.Cells("over").Value)
                                    voucherCmd.Parameters.AddWithValue("@emidue", Val(nr.Cells("final").Value))
                                    ' intonemi is always written as 2 for entries created here.
                                    voucherCmd.Parameters.AddWithValue("@intonemi", 2)
                                    voucherCmd.Parameters.AddWithValue("@pnltamount", nr.Cells("pdc").Value)
                                    ' The creator's name and a dd-MM-yyyy HH:mm:ss timestamp are
                                    ' stored through EncryptDecrypt.EncryptData. The modifier
                                    ' fields get the encrypted form of an empty string, since the
                                    ' record has not been modified yet.
                                    voucherCmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                    voucherCmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    voucherCmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                    voucherCmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                                    ' The five inserts for a row share one open connection and
                                    ' one transaction, so a row is stored whole or not at all.
                                    voucherCmd.ExecuteNonQuery()

                                    voucherCmd = New OleDb.OleDbCommand

                                    voucherCmd.Connection = loadConn
                                    voucherCmd.Transaction = rowTrans
                                    ' This first of two vouchers lines is the debit side. The
                                    ' row's party code goes in pcode with the fixed code "187" as
                                    ' pcode1, and the pdc amount is the debit, with eno and e_no
                                    ' set to 1. The 27 parameters below must stay in column order.
                                    voucherCmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    voucherCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@vchno", "")
                                    voucherCmd.Parameters.AddWithValue("@voucher", No)
                                    voucherCmd.Parameters.AddWithValue("@pcode", nr.Cells("codep").Value)
                                    voucherCmd.Parameters.AddWithValue("@ordno", nr.Cells("ordno").Value)
                                    ' The same fixed "187" appears as pcode1 here and as pcode in
                                    ' the credit line, so the two lines point at each other's
                                    ' account.
                                    voucherCmd.Parameters.AddWithValue("@pcode1", "187")
                                    voucherCmd.Parameters.AddWithValue("@book", "J")
                                    voucherCmd.Parameters.AddWithValue("@type", " Z")
                                    voucherCmd.Parameters.AddWithValue("@cd", "Dr")
                                    voucherCmd.Parameters.AddWithValue("@remark", nr.Cells("no").Value)
                                    ' The remark text concatenates the raw Date cell value, so it
                                    ' is formatted by the cell value's own string conversion
                                    ' rather than by DateCulture.
                                    voucherCmd.Parameters.AddWithValue("@remark1", "Penalty on Emi of Date " & nr.Cells("Date").Value)
                                    voucherCmd.Parameters.AddWithValue("@chqno", "")
                                    voucherCmd.Parameters.AddWithValue("@bankn", "")
                                    voucherCmd.Parameters.AddWithValue("@bankb", "")
                                    voucherCmd.Parameters.AddWithValue("@eno", 1)
                                    voucherCmd.Parameters.AddWithValue("@e_no", 1)
                                    voucherCmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                    voucherCmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    voucherCmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                    voucherCmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                                    voucherCmd.Parameters.AddWithValue("@debit", Val(nr.Cells("pdc").Value))
                                    voucherCmd.Parameters.AddWithValue("@credit", 0)
                                    voucherCmd.Parameters.AddWithValue("@syncs", "N")
                                    voucherCmd.Parameters.AddWithValue("@pdc", "")
                                    voucherCmd.Parameters.AddWithValue("@GENE1", "")
                                    voucherCmd.Parameters.AddWithValue("@ccode", "")
                                    voucherCmd.Parameters.AddWithValue("@no5", 0)
                                    voucherCmd.ExecuteNonQuery()

                                    voucherCmd = New OleDb.OleDbCommand

                                    voucherCmd.Connection = loadConn
                                    voucherCmd.Transaction = rowTrans
                                    ' This second line mirrors the first with the codes swapped
                                    ' and eno and e_no set to 2. For pdc 250 the debit line
                                    ' carries debit 250, credit 0, and this line carries debit 0,
                                    ' credit 250, so the pair nets to zero under the same voucher
                                    ' number No.
                                    voucherCmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    voucherCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@vchno", "")
                                    voucherCmd.Parameters.AddWithValue("@voucher", No)
                                    voucherCmd.Parameters.AddWithValue("@pcode", "187")
                                    ' ordno is the fixed "J3" on the credit side, while the debit
                                    ' side takes ordno from the row's cell.
                                    voucherCmd.Parameters.AddWithValue("@ordno", "J3")
                                    voucherCmd.Parameters.AddWithValue("@pcode1", nr.Cells("codep").Value)
                                    voucherCmd.Parameters.AddWithValue("@book", "J")
                                    voucherCmd.Parameters.AddWithValue("@type", " Z")
                                    voucherCmd.Parameters.AddWithValue("@cd", "Cr")
                                    voucherCmd.Parameters.AddWithValue("@remark", nr.Cells("no").Value)
                                    voucherCmd.Parameters.AddWithValue("@remark1", "Penalty on Emi of Date " & nr.Cells("Date").Value)
                                    voucherCmd.Parameters.AddWithValue("@chqno", "")
                                    voucherCmd.Parameters.AddWithValue("@bankn", "")
                                    voucherCmd.Parameters.AddWithValue("@bankb", "")
                                    voucherCmd.Parameters.AddWithValue("@eno", 2)
                                    voucherCmd.Parameters.AddWithValue("@e_no", 2)
                                    voucherCmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                                    voucherCmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    voucherCmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                                    voucherCmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                                    voucherCmd.Parameters.AddWithValue("@debit", 0)
                                    voucherCmd.Parameters.AddWithValue("@credit", Val(nr.Cells("pdc").Value))
                                    voucherCmd.Parameters.AddWithValue("@syncs", "N")
                                    voucherCmd.Parameters.AddWithValue("@pdc", "")
                                    voucherCmd.Parameters.AddWithValue("@GENE1", "")
                                    voucherCmd.Parameters.AddWithValue("@ccode", "")
                                    voucherCmd.Parameters.AddWithValue("@no5", 0)
                                    voucherCmd.ExecuteNonQuery()

                                    voucherCmd = New OleDb.OleDbCommand

                                    voucherCmd.Connection = loadConn
                                    voucherCmd.Transaction = rowTrans
                                    ' The penalty amount is added to pendings as a new item. Both
                                    ' final and balance start at the pdc value, and the due date
                                    ' and ready date equal the voucher date, with zero due days.
                                    ' The 21 parameters follow the column order.
                                    voucherCmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,syncs,gene1,rough) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                    voucherCmd.Parameters.AddWithValue("@ord", nr.Cells("codep").Value)
                                    voucherCmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@vcn", nr.Cells("no").Value)
                                    voucherCmd.Parameters.AddWithValue("@invtype", "I")
                                    voucherCmd.Parameters.AddWithValue("@final", Val(nr.Cells("pdc").Value))
                                    voucherCmd.Parameters.AddWithValue("@balance", Val(nr.Cells("pdc").Value))
                                    voucherCmd.Parameters.AddWithValue("@acgroup", "C6")
                                    voucherCmd.Parameters.AddWithValue("@voucher", No)
                                    voucherCmd.Parameters.AddWithValue("@duedays", 0)
                                    voucherCmd.Parameters.AddWithValue("@duedate", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@pdless", 0)
                                    voucherCmd.Parameters.AddWithValue("@svoucher", lastsale)
                                    voucherCmd.Parameters.AddWithValue("@mr", "")
                                    voucherCmd.Parameters.AddWithValue("@rout", "")
                                    voucherCmd.Parameters.AddWithValue("@area", "")
                                    voucherCmd.Parameters.AddWithValue("@itemiss", 0)
                                    voucherCmd.Parameters.AddWithValue("@itemope", 0)
                                    voucherCmd.Parameters.AddWithValue("@readydate", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@syncs", "N")
                                    voucherCmd.Parameters.AddWithValue("@gene1", "")
                                    voucherCmd.Parameters.AddWithValue("@rough", 0)
                                    voucherCmd.ExecuteNonQuery()

                                    voucherCmd = New OleDb.OleDbCommand

                                    voucherCmd.Connection = loadConn
                                    voucherCmd.Transaction = rowTrans
                                    ' The pend record uses No as both voucher and adjvoucher, with
                                    ' type "N". Its 14 parameters follow the column order.
                                    voucherCmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                    voucherCmd.Parameters.AddWithValue("@ord", nr.Cells("codep").Value)
                                    voucherCmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(vDate, DateCulture))
                                    voucherCmd.Parameters.AddWithValue("@vcn", nr.Cells("no").Value)
                                    voucherCmd.Parameters.AddWithValue("@final", Val(nr.Cells("pdc").Value))
                                    voucherCmd.Parameters.AddWithValue("@voucher", No)
                                    voucherCmd.Parameters.AddWithValue("@duedays", 0)
                                    voucherCmd.Parameters.AddWithValue("@adjvoucher", No)
                                    voucherCmd.Parameters.AddWithValue("@type", "N")
                                    voucherCmd.Parameters.AddWithValue("@svoucher", lastsale)
                                    voucherCmd.Parameters.AddWithValue("@mr", "")
                                    voucherCmd.Parameters.AddWithValue("@rout", "")
                                    voucherCmd.Parameters.AddWithValue("@area", "")
                                    voucherCmd.Parameters.AddWithValue("@syncs", "N")
                                    voucherCmd.Parameters.AddWithValue("@gene1", "")
                                    voucherCmd.ExecuteNonQuery()
                                    ' Commit is reached only after all five ExecuteNonQuery calls
                                    ' succeed for this row.
                                    rowTrans.Commit()


                                End If
                            End If
                        Next
                        Finally
                            loadConn.Close()
                        End Try
                        ' The wait shadow and wait form are closed only after the loop and the
                        ' Finally block finish.
                        WaitShadow.Close()
                        pleasewaitform.Close()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This places panelShadow behind a panel to fake a drop shadow. It takes the panel's exact
    ''' size and is offset 15 pixels right and down; for example, panelControl at Left 100, Top 40
    ''' puts the shadow at 115, 55. Only "control" and "print" are handled, and any other value
    ''' changes nothing.
    ''' </summary>
    Public Sub Shadow(ByVal nm As String)
        If nm = "control" Then
            panelShadow.Width = panelControl.Width
            panelShadow.Height = panelControl.Height
            panelShadow.Left = panelControl.Left + 15
            panelShadow.Top = panelControl.Top + 15
            panelShadow.Visible = True
            panelControl.Visible = True
        ElseIf nm = "print" Then
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            ' For print, the print panel is made visible before the shadow, while the control
            ' branch shows the shadow first.
            panelPrintControl.Visible = True
            panelShadow.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all nine filter boxes and marks the focused box dark green with white
    ''' text. sender is Object and its properties are reached by late binding, which needs Option
    ''' Strict Off.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As Object, e As System.EventArgs) Handles txtDay.Enter, txtCheque.Enter, txtFrom.Enter, txtBills.Enter, txtDateTo.Enter, txtDateFrom.Enter, txtODday.Enter, txtAdjusment.Enter, TxtDiscontinue.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' This restores the resting mint cream and blue colours when a filter box loses focus.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDay.Leave, txtCheque.Leave, txtFrom.Leave, txtBills.Leave, txtDateTo.Leave, txtDateFrom.Leave, txtODday.Leave, txtAdjusment.Leave, TxtDiscontinue.Leave
        sender.BackColor = Color.MintCream
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape closes the panel. When the panel belongs to this form ("direct") it returns focus to
    ''' the grid. Otherwise it reloads through loadframe, re-enables and activates the calling form
    ''' meLoadFrom, focuses meFocusTo, and closes this form.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDay.KeyDown, txtCheque.KeyDown, txtFrom.KeyDown, txtBills.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown, txtODday.KeyDown, txtAdjusment.KeyDown, TxtDiscontinue.KeyDown
        If e.KeyCode = Keys.Escape Then
            If myFilterFrom = "direct" Then
                panelControl.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
            Else
                loadframe()
                meLoadFrom.Enabled = True
                meLoadFrom.Activate()
                meFocusTo.focus()
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            ' Up sends Shift+Tab to move focus to the previous box. Return sends Tab and then Home
            ' so the caret starts at the beginning of the next box.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Return Then
            SendKeys.Send("{Tab}")
            SendKeys.Send("{Home}")
        ElseIf e.KeyCode = Keys.Next Then
            btnOk_Click(btnOk, New System.EventArgs())
        End If

        ' The choice list is selected by the sender's TabIndex, so reordering tabs in the designer
        ' changes which box gets which list. Each call passes the key, the target box and a
        ' comma-separated list of allowed values to ChangeTextForAll. TabIndex values with no
        ' branch, such as 1, 2 and 7, get no list.
        If sender.TabIndex = 0 Then
            ChangeTextForAll(Me, e.KeyCode, txtAdjusment, "ALL,PENDING")
        ElseIf sender.TabIndex = 3 Then
            ChangeTextForAll(Me, e.KeyCode, txtFrom, "BILL DATE,DUE DATE")
        ElseIf sender.TabIndex = 4 Then
            ChangeTextForAll(Me, e.KeyCode, txtBills, "WHOLE,DUE")
        ElseIf sender.TabIndex = 5 Then
            ChangeTextForAll(Me, e.KeyCode, txtCheque, "LESS PDC,WITH PDC")
        ElseIf sender.TabIndex = 6 Then
            ' The day list puts "8. ALL" first, ahead of the numbered weekdays.
            ChangeTextForAll(Me, e.KeyCode, txtDay, "8. ALL,1. MONDAY,2. TUESDAY,3. WEDNESDAY,4. THURSDAY,5. FRIDAY,6. SATURDAY,7. SUNDAY")
        ElseIf sender.TabIndex = 8 Then
            ChangeTextForAll(Me, e.KeyCode, TxtDiscontinue, "YES,NO,ONLY")
        End If
    End Sub
    ''' <summary>
    ''' Cancel follows the same two paths as Escape in the key handler.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If myFilterFrom = "direct" Then
            panelControl.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Else
            loadframe()
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
            meFocusTo.focus()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The filter panel is hidden and both forms are repainted before the work starts, so the panel
    ''' does not linger on screen during a long Fill. The next step depends on myFilterFrom and then
    ''' on meLoadAs.
    ''' </summary>
    Public Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        panelControl.Visible = False
        panelShadow.Visible = False

        Me.Refresh()
        mainform.Refresh()

        ' In direct mode, and in the final Else, the grid is refilled at once and gets focus back.
        If myFilterFrom = "direct" Then
            Fill()
            DGV.Enabled = True
            DGV.Focus()
        ElseIf meLoadAs = "mr" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = "multiselect"
            SalesManForm.meLoadFrom = Me.Name.ToString
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.DGV.Focus()
        ElseIf meLoadAs = "area" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            AreaListForm.meLoadAs = "multiselect"
            AreaListForm.meLoadFrom = Me.Name.ToString
            ShadowForm2.ShadoAlign(AreaListForm)
            AreaListForm.DGV.Focus()
            Me.Enabled = False
        ElseIf meLoadAs = "rout" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            RouteListForm.meLoadAs = "multiselect"
            RouteListForm.meLoadFrom = Me.Name.ToString
            ShadowForm2.ShadoAlign(RouteListForm)
            RouteListForm.DGV.Focus()
            Me.Enabled = False
        ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
            ' IIf picks the account group passed to saveformload: "debparty" gives "C6", and
            ' anything else reaching here ("creparty") gives "D31".
            real = IIf(meLoadAs = "debparty", "C6", "D31")
            ShadowForm.Close()
            ShadowForm.Show()
            ' Each call opens a new ledgerform in the next slot of newLedgerForm, using the shared
            ' counter ledIndex. Earlier slots keep their forms.
            ledIndex += 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(real)
            newLedgerForm(ledIndex).DGV.Focus()
            Me.Enabled = False
        Else
            Fill()
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub btnCancel_Enter(sender As System.Object, e As System.EventArgs) Handles btnCancel.Enter, btnOk.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCancel_Leave(sender As System.Object, e As System.EventArgs) Handles btnCancel.Leave, btnOk.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Disabling the button panel and the grid leaves only the print panel usable until it is
    ''' cancelled. The print panel then gets its shadow and focus moves to the page box.
    ''' </summary>
    Private Sub pbPrint_Click(sender As System.Object, e As System.EventArgs) Handles pbPrint.Click
        panelButton.Enabled = False
        DGV.Enabled = False
        Shadow("print")
        txtPage.Focus()
    End Sub

    ''' <summary>
    ''' This reverses pbPrint_Click: it hides the print panel and its shadow, re-enables the buttons
    ''' and grid, and returns focus to the grid.
    ''' </summary>
    Private Sub btnCancelPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelButton.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' This handler is wired to btnPrintOut, not to a control named btnOkPrint. It and the two
    ''' handlers after it differ only in the mode string passed to _Do.
    ''' </summary>
    Private Sub btnOkPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintOut.Click
        _Do("PRINT")
    End Sub

    Private Sub btnView_Click(sender As System.Object, e As System.EventArgs) Handles btnView.Click
        _Do("VIEW")
    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        _Do("EXCEL")
    End Sub

    ''' <summary>
    ''' On leaving, a print option box takes the print panel's own background colour, so only the
    ''' focused box stands out.
    ''' </summary>
    Private Sub txtAll_Leave(sender As Object, e As System.EventArgs) Handles txtNoDues.Leave, txtPage.Leave, txtNoDuesSign.Leave, txtIndexOnPrint.Leave, txtDay1.Leave, txtDay2.Leave, txtDay3.Leave, txtDay4.Leave, txtLastRec.Leave, TxtPrintEmi.Leave, txtAddress.Leave
        sender.BackColor = panelPrintControl.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' The focused print option box is shown in blue with white text.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As System.EventArgs) Handles txtNoDues.Enter, txtPage.Enter, txtNoDuesSign.Enter, txtIndexOnPrint.Enter, txtDay1.Enter, txtDay2.Enter, txtDay3.Enter, txtDay4.Enter, txtLastRec.Enter, TxtPrintEmi.Enter, txtAddress.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

End Class
