Imports System.Data.OleDb

Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears what an earlier save of this entry wrote under myVoucherNo, so the save that follows
    ''' writes it again: the stock of the old lines is taken back first, then the mdis header and
    ''' the dis lines go, and with delVouchers = 1 also the payment lines in vouchers.
    ''' </summary>
    Private Sub Delete_Old(ByVal delVouchers As Integer)
        If meLoadAs = "modify" Then Call rentUpdate_Stocks("del", myVoucherNo)
        Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
        cn.Open()
        Try
        Dim sqls As New List(Of String) From {"delete from mdis where voucher=?", "delete from dis where voucher=?"}
        If delVouchers = 1 Then sqls.Add("delete from vouchers where voucher=?")
        For Each sql As String In sqls
            Dim cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
            cmd.ExecuteNonQuery()
        Next
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the payments of this entry into vouchers under myVoucherNo, one cash line (pcode
    ''' 2001) and its party line each, as Load_AllDetail reads them back: the "debit" column of the
    ''' payment grid is the credit of the cash line, the "credit" column its debit. With no rows in
    ''' the grid, an advance above zero is written as one receipt of the entry date.
    ''' </summary>
    Private Sub Save_Voucher()
        Dim pays As New List(Of Object())
        For Each r As DataGridViewRow In DGV_Payment.Rows
            If r.IsNewRow Then Continue For
            Dim cashCr As Double = Val(r.Cells("debit").Value & String.Empty)
            Dim cashDr As Double = Val(r.Cells("credit").Value & String.Empty)
            If cashCr = 0 And cashDr = 0 Then Continue For
            pays.Add(New Object() {Convert.ToDateTime(r.Cells("pdate").Value), cashDr, cashCr, r.Cells("remark").Value & String.Empty})
        Next
        If pays.Count = 0 AndAlso Val(txtAdvance.Text) > 0 Then
            pays.Add(New Object() {Convert.ToDateTime(txtEntryDate.Text).Date, 0.0, Val(txtAdvance.Text), "Advance " & myEntryNo})
        End If
        If pays.Count = 0 Then Exit Sub

        Dim cn As New OleDbConnection With {.ConnectionString = connectionString}
        cn.Open()
        Try
        Dim eno As Integer = 0
        For Each p As Object() In pays
            eno += 1
            ' The cash line and the party line mirror each other.
            For Each side As Object() In New Object() {New Object() {"2001", myPartyCode, p(1), p(2)}, New Object() {myPartyCode, "2001", p(2), p(1)}}
                Dim cmd As New OleDbCommand("insert into vouchers(e_date,vchno,voucher,pcode,pcode1,book,type,cd,remark,remark1,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
                cmd.Parameters.AddWithValue("@e_date", p(0))
                cmd.Parameters.AddWithValue("@vchno", myEntryNo)
                cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                cmd.Parameters.AddWithValue("@pcode", side(0))
                cmd.Parameters.AddWithValue("@pcode1", side(1))
                cmd.Parameters.AddWithValue("@book", "C")
                cmd.Parameters.AddWithValue("@type", myMdisType)
                cmd.Parameters.AddWithValue("@cd", IIf(Val(side(2)) > 0, "Dr", "Cr"))
                cmd.Parameters.AddWithValue("@remark", myEntryNo)
                cmd.Parameters.AddWithValue("@remark1", p(3))
                cmd.Parameters.AddWithValue("@eno", eno)
                cmd.Parameters.AddWithValue("@e_no", eno)
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@debit", Val(side(2)))
                cmd.Parameters.AddWithValue("@credit", Val(side(3)))
                cmd.Parameters.AddWithValue("@syncs", "N")
                cmd.ExecuteNonQuery()
            Next
        Next
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Tells the customer the entry was saved: the task, entry number, date and net amount, signed
    ''' with Setting.SmsSignature. SmsRentSendAsk "Y" fills the SMS form instead of sending.
    ''' </summary>
    Private Sub SendSmsJob()
        Dim mobile As String = txtMobile.Text.Trim
        If mobile.Length = 0 Then
            If Setting.SmsResponceMessage = "Y" Then MsgBox("Customer Mobile No. not available")
            Exit Sub
        End If
        Dim msg As String = "Dear " & IIf(txtPatName.Text.Trim.Length > 0, txtPatName.Text.Trim, "Sir") & ", " & txtTask.Text.Trim &
            " No. " & myEntryNo & " dt. " & Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM-yyyy") &
            " Amount Rs." & Val(txtNetAmount.Text) & ". From " & Setting.SmsSignature
        If Setting.SmsRentSendAsk = "Y" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            WavesSMSForm.meLoadFrom = Me.Name
            WavesSMSForm.meFocusTo = btnPrint
            WavesSMSForm.txtTo.Text = mobile
            WavesSMSForm.txtMessage.Text = msg
            ShadowForm2.ShadoAlign(WavesSMSForm)
            WavesSMSForm.txtTo.Focus()
        Else
            Try
                EmailSharedFunction.SmsSend(Setting.SmsSenderid, mobile, msg, False, "")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
End Class
