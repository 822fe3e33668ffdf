Imports System.Data.OleDb

Partial Public Class AccountSingleEntryForm

    ''' <summary>
    ''' The opener sets meAsPDC, meNewModify and the cash book (through the ledger list). The grid's
    ''' columns are those VoucherModify_GridUpdate fills; the lines are kept in a temporary voucher
    ''' table (funListUpdate) until the save. The entry starts on the Dr/Cr box of the first row,
    ''' dated the last accounts date.
    ''' </summary>
    Private Sub AccountSingleEntryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        ColorMybaseBack = ColorFormBack
        ColorMybaseFore = ColorTextFore
        ColorMybaseSelectedBack = ColorSelectedBack
        ColorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        lblTitle.Text = If(meAsPDC = "REC", "P.D.C. RECEIPT", If(meAsPDC = "PAY", "P.D.C. PAYMENT", "SINGLE ENTRY"))
        For Each c As String In {"cd", "vchno", "voucher", "e_date", "pname", "debit", "credit", "remark", "remark1", "pcode", "pcode1", "book", "type", "e_no", "eno", "ceby", "cedt", "cmby", "cmbdt"}
            DGV.Columns.Add(c, c)
            DGV.Columns(c).Visible = (c = "cd" Or c = "vchno" Or c = "e_date" Or c = "pname" Or c = "debit" Or c = "credit")
        Next
        DGV.Rows.Add()
        di = 0
        myDt = Outstanding_Adjust_TableStructure().Clone
        If meNewModify = "new" Then
            myVoucherNo = GetVoucherNo()
            tempVoucherFileName = "tempvoucher" & Format(Now, "HHmmss")
            CreateTempVoucher(tempVoucherFileName)
        End If
        txtDate.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        panelSave.Visible = False : panelShadow.Visible = False : panelChq.Visible = False : panelPrint.Visible = False
        txtParty.Visible = False : txtDebit.Visible = False : txtCredit.Visible = False
        txtDebitShort.Visible = False : txtCreditShort.Visible = False
        DGV_SelectionChanged()
        txtCD.Text = If(meAsPDC = "PAY", "Dr", "Cr")
        txtCD.Visible = True
        Me.ActiveControl = txtCD
    End Sub

    ''' <summary>The boxes take the selection colours while the cursor is in them.</summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtCD.Enter, txtDate.Enter, txtParty.Enter, txtDebit.Enter, txtCredit.Enter,
                                                                    txtDebitShort.Enter, txtCreditShort.Enter, txtRemark1.Enter, txtRemark2.Enter,
                                                                    txtSalMan.Enter, txtShortRec.Enter, txtShortPay.Enter
        sender.BackColor = ColorMybaseSelectedBack
        sender.ForeColor = ColorMybaseSelectedFore
        If sender Is txtRemark1 Or sender Is txtRemark2 Then MainMdi.ssCommand.Text = "F11-Narrations" Else MainMdi.ssCommand.Text = ""
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtCD.Leave, txtDate.Leave, txtParty.Leave, txtDebit.Leave, txtCredit.Leave,
                                                                    txtDebitShort.Leave, txtCreditShort.Leave, txtRemark1.Leave, txtRemark2.Leave,
                                                                    txtSalMan.Leave, txtShortRec.Leave, txtShortPay.Leave
        sender.BackColor = ColorMybaseBack
        sender.ForeColor = ColorMybaseFore
    End Sub

    ''' <summary>Opens the ledger list as loadAs (the party, or the receipt or payment account), this form waiting.</summary>
    Private Sub Open_LedgerList(ByVal loadAs As String, ByVal group As String)
        Me.Enabled = False
        real = group
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = loadAs
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>Shows the save question over the form.</summary>
    Private Sub Show_Save()
        txtCD.Visible = False
        panelShadow.Width = panelSave.Width : panelShadow.Height = panelSave.Height
        panelShadow.Left = panelSave.Left + 15 : panelShadow.Top = panelSave.Top + 15
        panelShadow.Visible = True
        panelSave.Visible = True
        panelSave.BringToFront()
        btnSaveYes.Focus()
    End Sub

    ''' <summary>
    ''' Dr/Cr box: C, D or Space choose the side (Cr is a receipt from the party, Dr a payment to
    ''' it); Enter opens the party list; Escape asks to save the lines entered, or leaves when
    ''' there are none.
    ''' </summary>
    Private Sub txtCD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCD.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtCD, "Cr,Dr")
        If e.KeyCode = Keys.C Then txtCD.Text = "Cr"
        If e.KeyCode = Keys.D Then txtCD.Text = "Dr"
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtParty.Text = "" : txtDebit.Text = "" : txtCredit.Text = ""
            Open_LedgerList("acsingleentry_L", "All")
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            If dtot + ctot > 0 Then Show_Save() Else btnExitYes_Click(btnExitYes, New EventArgs)
        End If
    End Sub

    ''' <summary>The party box takes no typing; Enter or F2 opens the party list again.</summary>
    Private Sub txtParty_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParty.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F2 Then
            e.Handled = True
            Open_LedgerList("acsingleentry_L", "All")
        ElseIf e.KeyCode = Keys.Escape Then
            txtParty.Visible = False : txtCD.Focus()
        End If
    End Sub

    Private Sub txtReadOnly_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtParty.KeyPress, txtSalMan.KeyPress, txtShortRec.KeyPress, txtShortPay.KeyPress,
                                                                                  txtDebitShort.KeyPress, txtCreditShort.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>Enter on the date moves to the amount of the line's side; Escape back to Dr/Cr.</summary>
    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            dateValidated = False
            If txtCD.Text = "Cr" Then txtDebit.Visible = True : txtDebit.Focus() Else txtCredit.Visible = True : txtCredit.Focus()
            If Not dateValidated Then txtDate.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtCD.Focus()
        End If
    End Sub

    ''' <summary>A date must be a date of the financial year.</summary>
    Private Sub txtDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDate.Validating
        Dim dt As Date
        If Not Date.TryParseExact(txtDate.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) _
           OrElse dt < financialyearfrom OrElse dt > financialyearto Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
        End If
    End Sub

    Private Sub txtDate_Validated(sender As Object, e As EventArgs) Handles txtDate.Validated
        dateValidated = True
    End Sub

    ''' <summary>
    ''' Amount boxes take digits and a point. Enter with an amount takes the line: the cash book
    ''' picked on opening is the other side unless another account was chosen (txtShortRec or
    ''' txtShortPay); then the remarks, or the line goes straight into the list (funListUpdate).
    ''' </summary>
    Private Sub txtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDebit.KeyPress, txtCredit.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            e.Handled = True
            If Val(sender.Text) <= 0 Then Exit Sub
            sender.Text = Format(Val(sender.Text), "0.00")
            If sender Is txtDebit Then
                If Trim(myDShCode & String.Empty).Length = 0 Then myDShCode = myCBcode : myDShgroup = myCBgroup : txtShortRec.Text = Mid(myCBname & String.Empty, 1, 5)
            Else
                If Trim(myCShCode & String.Empty).Length = 0 Then myCShCode = myCBcode : myCShgroup = myCBgroup : txtShortPay.Text = Mid(myCBname & String.Empty, 1, 5)
            End If
            If Setting.RemarkInSingleEntry = "Y" Then
                panelRemark.Enabled = True : txtRemark1.Enabled = True : txtRemark2.Enabled = True
                txtRemark1.Focus()
            Else
                funListUpdate(di)
            End If
        ElseIf (KeyAscii < 48 Or KeyAscii > 57) AndAlso KeyAscii <> 46 AndAlso KeyAscii <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDebit.KeyDown, txtCredit.KeyDown
        If e.KeyCode = Keys.Escape Then
            sender.Text = "" : sender.Visible = False : txtCD.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtDate.Visible = True : txtDate.Focus()
        End If
    End Sub

    ''' <summary>Enter or F2 on a short account box (or the headers) picks the receipt or payment account from the list.</summary>
    Private Sub txtShort_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDebitShort.KeyDown, txtCreditShort.KeyDown, txtShortRec.KeyDown, txtShortPay.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F2 Then
            e.Handled = True
            Open_LedgerList(If(sender Is txtDebitShort Or sender Is txtShortRec, "acsingleentry_R", "acsingleentry_P"), "CB")
        ElseIf e.KeyCode = Keys.Escape Then
            txtCD.Focus()
        End If
    End Sub

    ''' <summary>The voucher number box shows the number of a modified voucher; Enter goes to the lines.</summary>
    Private Sub txtSalMan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalMan.KeyDown
        If e.KeyCode = Keys.Enter Then txtCD.Visible = True : txtCD.Focus()
    End Sub

    ''' <summary>Remarks: Enter moves from the first to the second; on the second it takes the pending line, or asks to save.</summary>
    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark1.KeyDown, txtRemark2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If sender Is txtRemark1 Then
                txtRemark2.Focus()
            ElseIf Val(txtDebit.Text) + Val(txtCredit.Text) > 0 Then
                funListUpdate(di)
            Else
                Show_Save()
            End If
        ElseIf e.KeyCode = Keys.Up And sender Is txtRemark2 Then
            txtRemark1.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            txtCD.Visible = True : txtCD.Focus()
        End If
    End Sub

    Private Sub txtRemark_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRemark1.KeyPress, txtRemark2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        JetLoad_KeyPress(KeyAscii, sender, Me)
    End Sub

    Private Sub btn_Enter(sender As Object, e As EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnExitYes.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btn_Leave(sender As Object, e As EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnExitYes.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Left and Right move between the panel's buttons; Escape answers No.</summary>
    Private Sub btn_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown, btnExitYes.KeyDown
        If e.KeyCode = Keys.Left Then Me.SelectNextControl(sender, False, True, True, True)
        If e.KeyCode = Keys.Right Then Me.SelectNextControl(sender, True, True, True, True)
        If e.KeyCode = Keys.Escape Then btnSaveNo_Click(btnSaveNo, New EventArgs)
    End Sub

    ''' <summary>No goes back to the lines.</summary>
    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False : panelShadow.Visible = False
        txtCD.Visible = True : txtCD.Focus()
    End Sub

    ''' <summary>
    ''' Yes writes the lines of the temporary table as vouchers (over the old lines when it is
    ''' modified), posts the ledgers' balances (Update_Bill_Ledger) and starts a new entry.
    ''' </summary>
    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        Dim codes As New List(Of String)
        Try
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim old As New OleDbCommand("select distinct pcode from vouchers where voucher=?", cn)
                old.Parameters.AddWithValue("@voucher", myVoucherNo)
                Using rd = old.ExecuteReader()
                    While rd.Read() : codes.Add(rd(0) & String.Empty) : End While
                End Using
                Dim del As New OleDbCommand("delete from vouchers where voucher=?", cn)
                del.Parameters.AddWithValue("@voucher", myVoucherNo)
                del.ExecuteNonQuery()
                Dim lines As New DataTable
                Dim da As New OleDbDataAdapter("select * from " & tempVoucherFileName & " order by e_no,eno", cn)
                da.Fill(lines)
                ' Each entry (e_no) is a receipt or payment of its own: the first keeps the form's
                ' voucher number, the others take the next ones.
                Dim entryVoucher As New Dictionary(Of String, Double)
                For Each r As DataRow In lines.Rows
                    Dim entry As String = r("e_no") & String.Empty
                    If Not entryVoucher.ContainsKey(entry) Then entryVoucher(entry) = If(entryVoucher.Count = 0, myVoucherNo, GetVoucherNo())
                    Dim cmd As New OleDbCommand("insert into vouchers(e_date,vchno,voucher,pcode,pcode1,book,type,cd,remark,remark1,eno,e_no,ceby,debit,credit,pdc,cdt,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
                    For Each c As String In {"e_date", "vchno", "voucher", "pcode", "pcode1", "book", "type", "cd", "remark", "remark1", "eno", "e_no", "ceby", "debit", "credit"}
                        cmd.Parameters.AddWithValue("@" & c, If(c = "voucher", CObj(entryVoucher(entry)), r(c)))
                    Next
                    cmd.Parameters.AddWithValue("@pdc", If(meAsPDC = "REC" Or meAsPDC = "PAY", "Y", "N"))
                    ' As the voucher entry writes them: the entry time, not yet synced, an own-books line (no5 0).
                    cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@no5", 0)
                    cmd.ExecuteNonQuery()
                    If Not codes.Contains(r("pcode") & String.Empty) Then codes.Add(r("pcode") & String.Empty)
                Next
                Dim clear As New OleDbCommand("delete from " & tempVoucherFileName, cn)
                clear.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        If codes.Count > 0 Then Update_Bill_Ledger("", "'" & String.Join("','", codes) & "'")
        If myLastTransactionDateAccounts < Convert.ToDateTime(txtDate.Text, DateCulture) Then myLastTransactionDateAccounts = Convert.ToDateTime(txtDate.Text, DateCulture)
        panelSave.Visible = False : panelShadow.Visible = False
        meNewModify = "new"
        myVoucherNo = GetVoucherNo()
        DGV.Rows.Clear() : DGV.Rows.Add() : di = 0
        dtot = 0 : ctot = 0 : lblTotalDr.Text = "0.00" : lblTotalCr.Text = "0.00"
        txtRemark1.Text = "" : txtRemark2.Text = "" : txtSalMan.Text = ""
        DGV_SelectionChanged()
        txtCD.Visible = True : txtCD.Focus()
    End Sub

    ''' <summary>Exit leaves the entry (the temporary table is dropped) for the form that opened it.</summary>
    Private Sub btnExitYes_Click(sender As Object, e As EventArgs) Handles btnExitYes.Click
        Try
            If Trim(tempVoucherFileName & String.Empty).Length > 0 Then
                Using cn As New OleDbConnection(connectionString)
                    cn.Open()
                    Dim drop As New OleDbCommand("drop table " & tempVoucherFileName, cn)
                    drop.ExecuteNonQuery()
                End Using
            End If
        Catch ex As Exception
        End Try
        Me.Close()
        SEindex = SEindex - 1
        If meCallFrom IsNot Nothing Then
            If TypeOf meCallFrom Is mainform Then loadframe()
            meCallFrom.Enabled = True
            meCallFrom.Activate()
        End If
    End Sub

End Class
