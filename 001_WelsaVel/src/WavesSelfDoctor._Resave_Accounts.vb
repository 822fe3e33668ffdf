Imports System.Data.OleDb

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Posts again the account entries of the bills listed in vouchers ("0,12,15": the bills the
    ''' check found unbalanced or unposted): each live bill kept in accounts is rebuilt from its
    ''' lines and pay modes (BillUpdate_Accounts) and its vouchers are written over the old ones.
    ''' </summary>
    Private Async Sub _Resave_Accounts(ByVal vouchers As String)
        Dim ids As New List(Of Double)
        For Each v As String In vouchers.Split(","c)
            If Val(v) > 0 Then ids.Add(Val(v))
        Next
        If ids.Count = 0 Then Exit Sub
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cmd As New OleDbCommand("select * from mdis where voucher in(" & String.Join(",", ids.Select(Function(x) "?")) & ") and vcn<>'' and account='Y' and canc='N'", cn)
        For Each id As Double In ids
            cmd.Parameters.AddWithValue("@v", id)
        Next
        Dim dtBills As New DataTable
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(dtBills)
        For Each bill As DataRow In dtBills.Rows
            Dim dtBill As DataTable = dtBills.Clone
            dtBill.ImportRow(bill)
            cmd = New OleDbCommand("select * from dis where voucher=? and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL'", cn)
            cmd.Parameters.AddWithValue("@voucher", bill("voucher"))
            cmd.Parameters.AddWithValue("@vcn", bill("vcn") & String.Empty)
            Dim dtLines As New DataTable
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtLines)
            If dtLines.Rows.Count = 0 Then Continue For
            cmd = New OleDbCommand("select * from paymodes where voucher=? and unid=? and vcn=?", cn)
            cmd.Parameters.AddWithValue("@voucher", bill("voucher"))
            cmd.Parameters.AddWithValue("@unid", bill("unid") & String.Empty)
            cmd.Parameters.AddWithValue("@vcn", bill("vcn") & String.Empty)
            Dim dtPay As New DataTable
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtPay)
            Dim entries As List(Of AccountVoucherClass) = Await BillUpdate_Accounts(bill("voucher"), bill("vcn") & String.Empty, bill("type") & String.Empty, dtBill, dtLines, dtPay)
            If entries IsNot Nothing AndAlso entries.Count > 0 Then InsertAccountingVoucher("modify", entries)
        Next
        cn.Close()
    End Sub

End Module
