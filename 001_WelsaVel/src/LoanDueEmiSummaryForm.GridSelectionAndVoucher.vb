' Handles the loan EMI grid and posts penalty entries. Selecting a row shows its party details in
' the bottom labels, and clicking a row toggles its check cell. The penalty editor box writes a
' formatted amount into the row's pdc cell. CreateVoucher then walks the checked rows whose pdc is
' positive and, inside one transaction per row, writes a penalty record, a balanced debit and
' credit voucher pair, and rows in pendings and pend that all share the same voucher numbers. The
' remaining handlers drive the filter panel: Shadow draws a drop-shadow panel behind it, the input
' boxes highlight on focus and respond to navigation keys, and Escape or Cancel either hides the
' panel or closes the form, depending on myFilterFrom.
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current row's name, address, city, contact and phone into the bottom labels. Any
    ''' exception is swallowed, such as when there is no current row or a DBNull cell cannot convert
    ''' to text. Labels after the failing one then keep their previous text.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            lblNameBot.Text = DGV.Item("Name", DGV.CurrentRow.Index).Value
            lblAdd1.Text = DGV.Item("Add1", DGV.CurrentRow.Index).Value
            lblAdd2.Text = DGV.Item("Add2", DGV.CurrentRow.Index).Value
            lblCity.Text = DGV.Item("City", DGV.CurrentRow.Index).Value
            lblCont.Text = DGV.Item("Contact", DGV.CurrentRow.Index).Value
            lblPhone.Text = DGV.Item("Phone", DGV.CurrentRow.Index).Value


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggles the current row's check cell on each click, and CreateVoucher posts only rows whose
    ''' check is True. An empty cell does not compare as True, so its first click sets it to True.
    ''' With no current row, the exception is swallowed and nothing changes.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        Try
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If


        Catch ex As Exception

        End Try
    End Sub


    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
    End Sub

    Private Sub txtPenalty_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPenalty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then

            ' Enter (13) stores the typed penalty as text with Setting.Deci decimal places. For
            ' example, Deci = 2 and "15.5" gives "15.50", while non-numeric text becomes 0 through
            ' Val. The grid is then re-enabled and refocused, and the editor is hidden.
            DGV.Item("pdc", DGV.CurrentRow.Index).Value = Format(Val(txtPenalty.Text), "0." & New String("0", Setting.Deci))
            DGV.Enabled = True
            DGV.Focus()
            txtPenalty.Visible = False

        ElseIf KeyAscii = 27 Then
            ' Escape (27) discards the typed value and leaves the pdc cell unchanged; it only
            ' restores the grid and hides the editor.
            DGV.Enabled = True
            DGV.Focus()
            txtPenalty.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Posts penalty entries for the checked grid rows after asking for a voucher date, which
    ''' defaults to today in dd-MM-yyyy, and for a confirmation.
    ''' </summary>
    Sub CreateVoucher()


        Dim voucherDate = InputBox("Date", "Voucher Date", Format(Today.Date, "dd-MM-yyyy"))

        If Not voucherDate Is Nothing Then

            ' InputBox returns an empty string when cancelled, so Cancel and a blank entry both
            ' save nothing. Text that IsDate rejects is also ignored, with no message shown.
            If voucherDate.Length > 0 Then
                If IsDate(voucherDate) Then

                    reply = MsgBox("Confirm ?", vbOKCancel, "Waves")

                    If reply = vbOK Then
                        ' Closes any shadow already shown before showing it again over the wait
                        ' form with the "Saving Entry" message.
                        WaitShadow.Close()

                        pleasewaitform.lblMsg1.Text = "Saving Entry"
                        WaitShadow.Show()
                        WaitShadow.ShadoAlign(pleasewaitform)
                        pleasewaitform.Refresh()

                        ' One connection serves every row, and the Finally below closes it whether
                        ' or not a row throws.
                        Dim SqlConnection1 As New OleDb.OleDbConnection
                        SqlConnection1.ConnectionString = connectionString
                        Dim cmd As New OleDb.OleDbCommand

                        SqlConnection1.Open()
                        Try
                        For Each row As DataGridViewRow In DGV.Rows
                            If row.Cells("check").Value = True Then
                                ' Rows whose pdc is blank, zero or non-numeric are skipped even
                                ' when checked, because Val gives 0 for them.
                                If Val(row.Cells("pdc").Value) > 0 Then

                                    ' Fresh voucher numbers are taken for each posted row before
                                    ' its transaction starts. novc and novc_pend are reused across
                                    ' all five inserts, so the penalty, voucher and pending rows
                                    ' can be matched on them.
                                    Dim novc As Double = GetVoucherNo()
                                    Dim novc_pend = GetVoucherNo_Pend()
                                    Dim rowTrans As OleDb.OleDbTransaction = SqlConnection1.BeginTransaction()

                                    Dim cmdpnlty As New OleDb.OleDbCommand
                                    cmdpnlty.Connection = SqlConnection1
                                    cmdpnlty.Transaction = rowTrans
                                    ' OleDb binds ? placeholders by position, not by parameter
                                    ' name. The AddWithValue calls must therefore stay in the same
                                    ' order as the column list, here and in each insert below.
                                    cmdpnlty.CommandText = "INSERT INTO penalty(edate,emidate, vcn, code, voucher, svoucher, pnltvoucher, pnltSvoucher, overdays , emidue, intonemi, pnltamount, ceby, cedt, cmby, cmdt) VALUES(? , ? , ? , ? , ? , ? , ? , ? ,?, ?,?,?,?,?,?,?)"
                                    ' edate is the entered voucher date, while emidate comes from
                                    ' the row's Date cell; both are parsed with DateCulture.
                                    cmdpnlty.Parameters.AddWithValue("@edate", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmdpnlty.Parameters.AddWithValue("@emidate", Convert.ToDateTime(row.Cells("Date").Value, DateCulture))
                                    cmdpnlty.Parameters.AddWithValue("@vcn", row.Cells("vcn").Value)
                                    cmdpnlty.Parameters.AddWithValue("@code", row.Cells("codep").Value)
                                    cmdpnlty.Parameters.AddWithValue("@voucher", row.Cells("Voucher").Value)
                                    cmdpnlty.Parameters.AddWithValue("@svoucher", row.Cells("sVoucher").Value)
                                    cmdpnlty.Parameters.AddWithValue("@pnltvoucher", novc)
                                    cmdpnlty.Parameters.AddWithValue("@pnltSvoucher", novc_pend)
                                    cmdpnlty.Parameters.AddWithValue("@overdays", row.Cells("over").Value)
                                    cmdpnlty.Parameters.AddWithValue("@emidue", Val(row.Cells("final").Value))
                                    cmdpnlty.Parameters.AddWithValue("@intonemi", 2)
                                    cmdpnlty.Parameters.AddWithValue("@pnltamount", row.Cells("pdc").Value)
                                    ' Audit fields are stored encrypted: the creating user and a
                                    ' dd-MM-yyyy HH:mm:ss timestamp, with the modify fields as
                                    ' encrypted empty strings.
                                    cmdpnlty.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                                    cmdpnlty.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    cmdpnlty.Parameters.AddWithValue("@cmby", EncryptData(""))
                                    cmdpnlty.Parameters.AddWithValue("@mdt", EncryptData(""))
                                    ' The five inserts for a row share one open connection and
                                    ' one transaction, so a row is stored whole or not at all.
                                    cmdpnlty.ExecuteNonQuery()

                                    ' First journal line (eno 1) debits the penalty to the row's
                                    ' party code, with "187" as the contra code.
                                    Dim cmd_ As New OleDb.OleDbCommand
                                    Dim txt As String
                                    cmd_.Connection = SqlConnection1
                                    cmd_.Transaction = rowTrans
                                    txt = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                    cmd_.CommandText = txt
                                    cmd_.Parameters.AddWithValue("@e_date", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd_.Parameters.AddWithValue("@vchno", "")
                                    cmd_.Parameters.AddWithValue("@voucher", novc)
                                    cmd_.Parameters.AddWithValue("@pcode", row.Cells("codep").Value)
                                    cmd_.Parameters.AddWithValue("@ordno", row.Cells("ordno").Value)
                                    cmd_.Parameters.AddWithValue("@pcode1", "187")
                                    cmd_.Parameters.AddWithValue("@book", "J")
                                    cmd_.Parameters.AddWithValue("@type", " Z")
                                    cmd_.Parameters.AddWithValue("@cd", "Dr")
                                    cmd_.Parameters.AddWithValue("@remark", row.Cells("no").Value)
                                    cmd_.Parameters.AddWithValue("@remark1", "Penalty on Emi of Date " & row.Cells("Date").Value)
                                    cmd_.Parameters.AddWithValue("@chqno", "")
                                    cmd_.Parameters.AddWithValue("@bankn", "")
                                    cmd_.Parameters.AddWithValue("@bankb", "")
                                    cmd_.Parameters.AddWithValue("@eno", 1)
                                    cmd_.Parameters.AddWithValue("@e_no", 1)
                                    cmd_.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                                    cmd_.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    cmd_.Parameters.AddWithValue("@cmby", EncryptData(""))
                                    cmd_.Parameters.AddWithValue("@mdt", EncryptData(""))
                                    ' Worked example: a pdc of "250" gives a debit of 250 here and
                                    ' a credit of 250 on the second line, so the pair balances.
                                    cmd_.Parameters.AddWithValue("@debit", Val(row.Cells("pdc").Value))
                                    cmd_.Parameters.AddWithValue("@credit", 0)
                                    cmd_.Parameters.AddWithValue("@syncs", "N")
                                    cmd_.Parameters.AddWithValue("@pdc", "")
                                    cmd_.Parameters.AddWithValue("@GENE1", "")
                                    cmd_.Parameters.AddWithValue("@ccode", "")

                                    cmd_.Parameters.AddWithValue("@no5", 0)
                                    cmd_.ExecuteNonQuery()

                                    ' Second journal line (eno 2) mirrors the first under the same
                                    ' voucher number novc, with the two codes swapped and the
                                    ' amount on the credit side.
                                    Dim cmd2 As New OleDb.OleDbCommand
                                    cmd2.Connection = SqlConnection1
                                    cmd2.Transaction = rowTrans
                                    cmd2.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                    cmd2.Parameters.AddWithValue("@e_date", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd2.Parameters.AddWithValue("@vchno", "")
                                    cmd2.Parameters.AddWithValue("@voucher", novc)
                                    cmd2.Parameters.AddWithValue("@pcode", "187")
                                    cmd2.Parameters.AddWithValue("@ordno", "J3")
                                    cmd2.Parameters.AddWithValue("@pcode1", row.Cells("codep").Value)
                                    cmd2.Parameters.AddWithValue("@book", "J")
                                    cmd2.Parameters.AddWithValue("@type", " Z")
                                    cmd2.Parameters.AddWithValue("@cd", "Cr")
                                    cmd2.Parameters.AddWithValue("@remark", row.Cells("no").Value)
                                    cmd2.Parameters.AddWithValue("@remark1", "Penalty on Emi of Date " & row.Cells("Date").Value)
                                    cmd2.Parameters.AddWithValue("@chqno", "")
                                    cmd2.Parameters.AddWithValue("@bankn", "")
                                    cmd2.Parameters.AddWithValue("@bankb", "")
                                    cmd2.Parameters.AddWithValue("@eno", 2)
                                    cmd2.Parameters.AddWithValue("@e_no", 2)
                                    cmd2.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                                    cmd2.Parameters.AddWithValue("@cdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                                    cmd2.Parameters.AddWithValue("@cmby", EncryptData(""))
                                    cmd2.Parameters.AddWithValue("@mdt", EncryptData(""))
                                    cmd2.Parameters.AddWithValue("@debit", 0)
                                    cmd2.Parameters.AddWithValue("@credit", Val(row.Cells("pdc").Value))
                                    cmd2.Parameters.AddWithValue("@syncs", "N")
                                    cmd2.Parameters.AddWithValue("@pdc", "")
                                    cmd2.Parameters.AddWithValue("@GENE1", "")
                                    cmd2.Parameters.AddWithValue("@ccode", "")

                                    cmd2.Parameters.AddWithValue("@no5", 0)
                                    cmd2.ExecuteNonQuery()

                                    ' Opens the penalty as an outstanding item: final and balance
                                    ' both equal the penalty, due on the voucher date with zero
                                    ' due days.
                                    Dim cmd1 As New OleDb.OleDbCommand
                                    cmd1.Connection = SqlConnection1
                                    cmd1.Transaction = rowTrans
                                    cmd1.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,syncs,gene1,rough) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "

                                    cmd1.Parameters.AddWithValue("@ord", row.Cells("codep").Value)
                                    cmd1.Parameters.AddWithValue("@ddate", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd1.Parameters.AddWithValue("@vcn", row.Cells("no").Value)
                                    cmd1.Parameters.AddWithValue("@invtype", "I")
                                    cmd1.Parameters.AddWithValue("@final", Val(row.Cells("pdc").Value))
                                    cmd1.Parameters.AddWithValue("@balance", Val(row.Cells("pdc").Value))
                                    cmd1.Parameters.AddWithValue("@acgroup", "C6")
                                    cmd1.Parameters.AddWithValue("@voucher", novc)
                                    cmd1.Parameters.AddWithValue("@duedays", 0)
                                    cmd1.Parameters.AddWithValue("@duedate", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd1.Parameters.AddWithValue("@pdless", 0)
                                    cmd1.Parameters.AddWithValue("@svoucher", novc_pend)
                                    cmd1.Parameters.AddWithValue("@mr", "")
                                    cmd1.Parameters.AddWithValue("@rout", "")
                                    cmd1.Parameters.AddWithValue("@area", "")
                                    cmd1.Parameters.AddWithValue("@itemiss", 0)
                                    cmd1.Parameters.AddWithValue("@itemope", 0)
                                    cmd1.Parameters.AddWithValue("@readydate", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd1.Parameters.AddWithValue("@syncs", "N")
                                    cmd1.Parameters.AddWithValue("@gene1", "")

                                    cmd1.Parameters.AddWithValue("@rough", 0)
                                    cmd1.ExecuteNonQuery()

                                    ' Companion pend record carrying the same amount and voucher
                                    ' numbers, with adjvoucher set to novc itself.
                                    Dim cmd_pend As New OleDb.OleDbCommand
                                    cmd_pend.Connection = SqlConnection1
                                    cmd_pend.Transaction = rowTrans
                                    cmd_pend.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                    cmd_pend.Parameters.AddWithValue("@ord", row.Cells("codep").Value)
                                    cmd_pend.Parameters.AddWithValue("@ddate", Convert.ToDateTime(voucherDate, DateCulture))
                                    cmd_pend.Parameters.AddWithValue("@vcn", row.Cells("no").Value)
                                    cmd_pend.Parameters.AddWithValue("@final", Val(row.Cells("pdc").Value))
                                    cmd_pend.Parameters.AddWithValue("@voucher", novc)
                                    cmd_pend.Parameters.AddWithValue("@duedays", 0)
                                    cmd_pend.Parameters.AddWithValue("@adjvoucher", novc)
                                    cmd_pend.Parameters.AddWithValue("@type", "N")
                                    cmd_pend.Parameters.AddWithValue("@svoucher", novc_pend)
                                    cmd_pend.Parameters.AddWithValue("@mr", "")
                                    cmd_pend.Parameters.AddWithValue("@rout", "")
                                    cmd_pend.Parameters.AddWithValue("@area", "")
                                    cmd_pend.Parameters.AddWithValue("@syncs", "N")
                                    cmd_pend.Parameters.AddWithValue("@gene1", "")

                                    cmd_pend.ExecuteNonQuery()
                                    ' Commits only after all five inserts succeed. Each row's
                                    ' entries are saved independently, so rows committed before a
                                    ' later failure stay saved.
                                    rowTrans.Commit()
                                End If
                            End If
                        Next
                        Finally
                            SqlConnection1.Close()
                        End Try
                        WaitShadow.Close()
                        pleasewaitform.Close()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sizes panelShadow to match the named panel and offsets it 15 pixels right and down to form a
    ''' drop shadow, then shows both. "control" uses panelControl and "print" uses
    ''' panelPrintControl; any other value does nothing.
    ''' </summary>
    Sub Shadow(ByVal nm As String)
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
            panelPrintControl.Visible = True
            panelShadow.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Shared focus highlight for the filter boxes. Because sender is typed as Object, its colour
    ''' properties are set through late binding.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As System.Object, e As System.EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtBills.Enter, TxtDiscontinue.Enter, txtAdjusment.Enter, txtFrom.Enter, txtCheque.Enter, txtDay.Enter, txtODday.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Restores the resting colours when a filter box loses focus, undoing the highlight set on
    ''' Enter.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtBills.Leave, TxtDiscontinue.Leave, txtAdjusment.Leave, txtFrom.Leave, txtCheque.Leave, txtDay.Leave, txtODday.Leave
        sender.BackColor = Color.MintCream
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtBills.KeyDown, TxtDiscontinue.KeyDown, txtAdjusment.KeyDown, txtFrom.KeyDown, txtCheque.KeyDown, txtDay.KeyDown, txtODday.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' In "direct" mode the panel is only hidden and control returns to the grid. Otherwise
            ' the calling form is reloaded, re-enabled and focused before this form closes.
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
            ' Up moves to the previous control with Shift+Tab. Enter moves to the next control and
            ' sends Home so the caret starts at the beginning of the text. PageDown runs the OK
            ' handler as if the button were clicked.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
            SendKeys.Send("{Home}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnOk_Click(btnOk, New System.EventArgs)
        End If


        ' This check runs for every key, after the navigation above, and chooses the option list
        ' by the sender's TabIndex. Reordering tabs in the designer therefore changes which box
        ' gets which list, and TabIndex values not listed get none. Each target box is fixed and
        ' is passed to ChangeTextForAll with a comma-separated list of its allowed values.
        If sender.TabIndex = 0 Then
            ChangeTextForAll(Me, e.KeyCode, txtAdjusment, "ALL,PENDING")
        ElseIf sender.TabIndex = 3 Then
            ChangeTextForAll(Me, e.KeyCode, txtFrom, "BILL DATE,DUE DATE")
        ElseIf sender.TabIndex = 4 Then
            ChangeTextForAll(Me, e.KeyCode, txtBills, "WHOLE,DUE")
        ElseIf sender.TabIndex = 5 Then
            ChangeTextForAll(Me, e.KeyCode, txtCheque, "LESS PDC,WITH PDC")
        ElseIf sender.TabIndex = 6 Then
            ChangeTextForAll(Me, e.KeyCode, txtDay, "8. ALL,1. MONDAY,2. TUESDAY,3. WEDNESDAY,4. THURSDAY,5. FRIDAY,6. SATURDAY,7. SUNDAY")
        ElseIf sender.TabIndex = 8 Then
            ChangeTextForAll(Me, e.KeyCode, TxtDiscontinue, "YES,NO,ONLY")
        End If
    End Sub
    ''' <summary>
    ''' Cancel follows the same two paths as Escape in the filter boxes, chosen by myFilterFrom.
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


End Class
