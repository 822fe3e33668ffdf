' Writes a loan in one pass over a single open connection: first the header, then the schedule
' lines with the dues of each, then the disbursal entries, then the attachments. Each statement
' executes on its own, so an exception part way leaves the rows already written in place. Edit
' mode reuses myVoucher after clearing it and keeps the creator stamps read by LoadLoanDetails.
' New mode takes a fresh voucher number. Every command uses positional "?" parameters, so the
' order of the values must match the column list exactly.
Imports System.Data.OleDb

Partial Public Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the loan under one voucher, in the tables LoanListForm.DeleteLoan clears and the
    ''' loan import (DataTransferAll) writes: the mloan row, one dloan row per schedule line and,
    ''' for each EMI, its due in pendings and pend (invoice type "I", svoucher numbering the EMI);
    ''' then the disbursal in vouchers as the import writes it: the party debited the loan amount,
    ''' cash (2001, C2) credited the amount less the file charges and 186 (J3) the file charges; and the attachments
    ''' in imgLoan (SaveDocuments). An edit first removes what the loan's voucher held.
    ''' </summary>
    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        If meLoadAs = "edit" Then
            ' An edit deletes everything stored under the voucher before anything is inserted
            ' again.
            LoanListForm.DeleteLoan(myVoucher)
        Else
            myVoucher = GetVoucherNo()
        End If
        ' The entry date is parsed under the current culture; text that is not a date throws here,
        ' before any insert.
        Dim entryDate As Date = Convert.ToDateTime(txtEntryDate.Text)
        ' A new loan gets the current user and time as creator and an encrypted empty string as
        ' modifier.
        Dim ceby As String = EncryptDecrypt.EncryptData(currentuserNAME)
        Dim cedt As String = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
        Dim cmby As String = EncryptDecrypt.EncryptData("")
        Dim cmdt As String = EncryptDecrypt.EncryptData("")
        If meLoadAs = "edit" Then
            ' An edit keeps the creator values exactly as stored, which are already encrypted, and
            ' stamps the current user as modifier.
            ceby = oldEntryBy : cedt = oldEntryDate : cmby = EncryptDecrypt.EncryptData(currentuserNAME) : cmdt = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
        End If
        Dim boxes As TextBox() = {txtMake, txtModel, txtEngineNo, txtChasisNo, txtKeyNo, txtVehicleNo, txtDealerName, txtDealerAddress,
            txtBillNo, txtBillDate, txtInsBy, txtInsAgent, txtCoverNote, txtInsAmount, txtInsPremium, txtPolicyNo, txtPolicyDate,
            txtG1name, txtG1address, txtG1city, txtG1occup, txtG1phone, txtG1mobile, txtG2name, txtG2address, txtG2city, txtG2occup, txtG2phone, txtG2mobile}

        Dim con As New OleDbConnection With {.ConnectionString = connectionString}
        con.Open()
        Dim cmd As New OleDbCommand("INSERT INTO mloan(vcn, [edate], ltype, code, loanamount, loanint, loanPeriod, loanPeriodType, emiperyear, sno, emifromdate, extrapayment, emiAmount, schEmi, actuleEmi, totalInt, fileCharge, voucher, ceby, cedt, cmby, cmdt, " &
            String.Join(", ", boxes.Select(Function(b) b.Name)) & ", txtG1list, txtG2list) VALUES(" & String.Join(",", Enumerable.Repeat("?", 22 + boxes.Length + 2)) & ")", con)
        ' Val yields a Double and stops at the first character it cannot read, so an empty box
        ' stores 0; the from date goes in as the typed text.
        For Each v As Object In New Object() {txtLoanNumber.Text, entryDate, "L", myLedgerCode, Val(txtLoanAmount.Text), Val(txtIntRate.Text), Val(txtYear.Text), txtPeriodType.Text,
                Val(txtEMIperYear.Text), 0, txtFromDate.Text, Val(txtExtraPayment.Text), Val(txtEmiAmount.Text), Val(txtEMInumber.Text), Val(txtActEmiNumner.Text),
                Val(txtTotalInt.Text), Val(txtFileCharges.Text), myVoucher, ceby, cedt, cmby, cmdt}
            cmd.Parameters.AddWithValue("?", v)
        Next
        For Each b As TextBox In boxes
            cmd.Parameters.AddWithValue("?", b.Text)
        Next
        ' The two guarantor list columns are always written empty.
        cmd.Parameters.AddWithValue("?", String.Empty)
        cmd.Parameters.AddWithValue("?", String.Empty)
        cmd.ExecuteNonQuery()

        For Each r As DataGridViewRow In DGV.Rows
            If r.IsNewRow Then Continue For
            Dim due As Date = Convert.ToDateTime(r.Cells("pdate").Value)
            cmd = New OleDbCommand("insert into dloan(vcn, edate, code, pdate, begbal, schpymt, extpymt, totpymt, interest, principal, endbal, intcom, sno, voucher, ceby, cedt, cmby, cmdt) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", con)
            ' Commas are stripped from the opening balance before Val, because Val stops at a
            ' comma: "1,00,000" would read as 1 without stripping and 100000 with it. The other
            ' cells go to Val as they are.
            For Each v As Object In New Object() {txtLoanNumber.Text, entryDate, myLedgerCode, due, Val(Replace(r.Cells("begbal").Value & String.Empty, ",", "")),
                    Val(r.Cells("schpymt").Value & String.Empty), Val(r.Cells("extpymt").Value & String.Empty), Val(r.Cells("totpymt").Value & String.Empty),
                    Val(r.Cells("interest").Value & String.Empty), Val(r.Cells("principal").Value & String.Empty), Val(r.Cells("endbal").Value & String.Empty),
                    Val(r.Cells("intcom").Value & String.Empty), Val(r.Cells("sno").Value & String.Empty), myVoucher, ceby, cedt, cmby, cmdt}
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()

            ' The due recorded for each line is its total payment, EMI plus any extra payment.
            Dim emi As Double = Val(r.Cells("totpymt").Value & String.Empty)
            ' A fresh pend voucher number for each line ties that line's pendings row to its pend
            ' row.
            Dim svoucher As Double = GetVoucherNo_Pend()
            cmd = New OleDbCommand("insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,syncs,gene1,rough) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            ' Final and balance both start at the full due; rough carries the line's interest.
            For Each v As Object In New Object() {myLedgerCode, due, txtLoanNumber.Text, "I", emi, emi, myLedgerOrdno, myVoucher, 0, due, 0, svoucher, "", "", "", 0, 0, due, "N", "",
                    Val(r.Cells("interest").Value & String.Empty)}
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            For Each v As Object In New Object() {myLedgerCode, due, txtLoanNumber.Text, emi, myVoucher, 0, myVoucher, "N", svoucher, "", "", "", "N", ""}
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        Next

        Dim amount As Double = Val(txtLoanAmount.Text)
        Dim charges As Double = Val(txtFileCharges.Text)
        ' The ledger lines balance: the party is debited the amount, cash is credited the amount
        ' less charges, and 186 the charges. For example, 100000 with 2000 charges gives Dr 100000
        ' against Cr 98000 + Cr 2000.
        Dim lines As New List(Of Object()) From {New Object() {myLedgerCode, myLedgerOrdno, "2001", "Dr", amount, 0.0},
                                                 New Object() {"2001", "C2", myLedgerCode, "Cr", 0.0, amount - charges}}
        ' With zero charges only two lines are written, and cash is credited the full amount.
        If charges > 0 Then lines.Add(New Object() {"186", "J3", myLedgerCode, "Cr", 0.0, charges})
        Dim eno As Integer = 0
        For Each l As Object() In lines
            eno += 1
            cmd = New OleDbCommand("insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", con)
            For Each v As Object In New Object() {entryDate, "", myVoucher, l(0), l(1), l(2), "P", " G", l(3), txtLoanNumber.Text, "", "", "", "", eno, eno, ceby, cedt, cmby, cmdt, l(4), l(5), "N", "", "", "", 0}
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        Next
        ' The attachments are written on the same open connection, before it closes.
        SaveDocuments(con)
        con.Close()
        createEMI_pendings = False
        panelSave.Visible = False
        panelShadow.Visible = False
    End Sub

End Class
