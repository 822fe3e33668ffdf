Imports System.Data.OleDb

Partial Public Class AccountSingleEntryForm

    ''' <summary>
    ''' Takes the entry typed on grid row rowIndex into the voucher: the party (myPartyCode) on the
    ''' side in txtCD and its cash/bank account on the other side, for the amount typed. A party
    ''' credited (Cr) is a receipt: the amount is in txtDebit and the account is the receipt one
    ''' (myDShCode, picked by "acsingleentry_R"); a party debited (Dr) is a payment: txtCredit and
    ''' the payment account (myCShCode). Both lines go to the temporary voucher table under entry
    ''' rowIndex + 1, replacing what that entry held, with the remarks; then the grid and totals
    ''' are redrawn from the table (VoucherModify_GridUpdate) and the cursor moves to a new row.
    ''' </summary>
    Public Sub funListUpdate(ByVal rowIndex As Short)
        Dim isReceipt As Boolean = (Trim(txtCD.Text) = "Cr")
        Dim amount As Double = IIf(isReceipt, Val(txtDebit.Text), Val(txtCredit.Text))
        Dim cashCode As String = IIf(isReceipt, myDShCode, myCShCode)
        ' A post-dated cheque received (meAsPDC "REC") has no bank yet: the bank takes it when the
        ' cheque is deposited (PDCpostForm), so only the party's line is kept.
        Dim noCash As Boolean = (meAsPDC = "REC" AndAlso Trim(cashCode & String.Empty).Length = 0)
        If noCash Then cashCode = String.Empty
        If amount <= 0 OrElse Trim(myPartyCode & String.Empty).Length = 0 OrElse (Trim(cashCode & String.Empty).Length = 0 AndAlso Not noCash) Then Exit Sub

        Try
            If Trim(tempVoucherFileName & String.Empty).Length = 0 Then
                tempVoucherFileName = "tempvoucher" & Format(Now, "HHmmss")
                CreateTempVoucher(tempVoucherFileName)
            End If
            Dim entryDate As Date = Convert.ToDateTime(txtDate.Text, DateCulture)
            Dim book As String = IIf(isReceipt, "R", "P")
            Dim vchType As String = IIf(isReceipt, " C", " G")
            Dim entryNo As Integer = rowIndex + 1
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Dim del As New OleDbCommand("delete from " & tempVoucherFileName & " where e_no=?", cn)
                del.Parameters.AddWithValue("@e_no", entryNo)
                del.ExecuteNonQuery()
                ' The party line first, then its cash/bank line on the other side.
                Dim lines As Object()() = {New Object() {myPartyCode, txtParty.Text, cashCode, IIf(isReceipt, "Cr", "Dr"), 1},
                                           New Object() {cashCode, IIf(isReceipt, txtShortRec.Text, txtShortPay.Text), myPartyCode, IIf(isReceipt, "Dr", "Cr"), 2}}
                For Each line As Object() In lines
                    If noCash AndAlso line(4) = 2 Then Exit For
                    Dim cmd As New OleDbCommand("insert into " & tempVoucherFileName & "(e_date,vchno,voucher,pcode,pname,pcode1,book,type,cd,remark,remark1,eno,e_no,ceby,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
                    cmd.Parameters.AddWithValue("@e_date", entryDate)
                    cmd.Parameters.AddWithValue("@vchno", Trim(txtVchNo.Text))
                    cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                    cmd.Parameters.AddWithValue("@pcode", line(0))
                    cmd.Parameters.AddWithValue("@pname", line(1))
                    cmd.Parameters.AddWithValue("@pcode1", line(2))
                    cmd.Parameters.AddWithValue("@book", book)
                    cmd.Parameters.AddWithValue("@type", vchType)
                    cmd.Parameters.AddWithValue("@cd", line(3))
                    cmd.Parameters.AddWithValue("@remark", UCase(Trim(txtRemark1.Text)))
                    cmd.Parameters.AddWithValue("@remark1", UCase(Trim(txtRemark2.Text)))
                    cmd.Parameters.AddWithValue("@eno", line(4))
                    cmd.Parameters.AddWithValue("@e_no", entryNo)
                    cmd.Parameters.AddWithValue("@ceby", currentuserID)
                    cmd.Parameters.AddWithValue("@debit", IIf(line(3) = "Dr", amount, 0))
                    cmd.Parameters.AddWithValue("@credit", IIf(line(3) = "Cr", amount, 0))
                    cmd.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        VoucherModify_GridUpdate()
        txtDebit.Text = "" : txtCredit.Text = "" : txtParty.Text = ""
        DGV.Rows.Add()
        di = DGV.Rows.Count - 1
        DGV_SelectionChanged()
        txtCD.Text = IIf(isReceipt, "Cr", "Dr")
        txtCD.Visible = True
        txtCD.Focus()
    End Sub
End Class
