''' <summary>
''' Writes invoice and payment data for an order into the F_order_payment and F_order_master tables
''' on a SQL Server database, reached through OLE DB using the Import* connection settings.
''' Update_InvoiceDetail attaches an invoice to an order, either by filling a matching payment row
''' or by inserting a new one. UpdatePaymentStatus_OnServer records or clears a received amount
''' keyed by voucher number. It then recomputes every order's received total and switches
''' order_status between 'N' and 'Y' by comparing ADV_AMOUNT with that total. Each call opens its
''' own connection and disposes it in Finally.
''' </summary>
Module Track_Integration_Module

    ''' <summary>
    ''' st selects the mode: "new" or "modify"; any other value opens the connection and writes
    ''' nothing. oldbillno is read only in "modify", to find the row that holds the earlier invoice
    ''' number.
    ''' </summary>
    Public Sub Update_InvoiceDetail(ByVal st As String, ByVal orderno As String, ByVal billno As String, ByVal billdate As Date, ByVal billamt As Double, ByVal oldbillno As String)
        ' Declared outside Try so that Finally can dispose it even when building or opening the
        ' connection fails.
        Dim cnn As New System.Data.OleDb.OleDbConnection
        Try
            ' Runs only for TRACK integration from a server source with a non-empty order number;
            ' otherwise no database work happens.
            If ImportExportWithSoftware = "TRACK" And ImportDataFrom = "server" And orderno <> String.Empty Then
                cnn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ImportServerPath & ";Initial Catalog=" & ImportServerDataBase & _
                ";uid=" & ImportServerUserId & ";password=" & ImportServerUserPass
                cnn.Open()
                Dim cmd As New System.Data.OleDb.OleDbCommand
                Dim adp As New System.Data.OleDb.OleDbDataAdapter
                Dim ds As New DataSet

                If st = "new" Then
                    cmd = New System.Data.OleDb.OleDbCommand
                    cmd.Connection = cnn
                    ' The CASE yields 0 only when order_no equals the parameter, and a NULL
                    ' order_no yields 1, so such rows are excluded. Rows with a NULL invoice_no
                    ' are payment rows not yet invoiced.
                    cmd.CommandText = "select opid,order_no from F_order_payment where (case when order_no=? then 0 else 1 end)=0 and invoice_no is null "
                    ' OleDb binds each ? by position, so the AddWithValue calls must follow the
                    ' placeholder order; the names are only labels.
                    cmd.Parameters.AddWithValue("@ord", orderno)
                    adp = New System.Data.OleDb.OleDbDataAdapter(cmd)
                    ds = New DataSet
                    adp.Fill(ds, "order")
                    If ds.Tables("order").Rows.Count > 0 Then
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        ' Only the first returned row (Rows(0)) gets the invoice, so further
                        ' uninvoiced rows for the same order keep invoice_no NULL. opid is joined
                        ' into the SQL text, while the other values are bound.
                        cmd.CommandText = "update F_order_payment set invoice_no=?,invoice_date=?,invoice_amt=? where (case when order_no=? then 0 else 1 end)=0 and invoice_no is null and opid=" & ds.Tables("order").Rows(0).Item("opid")
                        cmd.Parameters.AddWithValue("@no", billno)
                        cmd.Parameters.AddWithValue("@date", billdate)
                        cmd.Parameters.AddWithValue("@amt", billamt)
                        cmd.Parameters.AddWithValue("@ord", orderno)
                        cmd.ExecuteNonQuery()
                    Else
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        ' With no uninvoiced row, a fresh row carrying only the invoice fields and
                        ' the order number is added.
                        cmd.CommandText = "insert into F_order_payment (invoice_no,invoice_date,invoice_amt,order_no) values(?,?,?,?) "
                        cmd.Parameters.AddWithValue("@no", billno)
                        cmd.Parameters.AddWithValue("@date", billdate)
                        cmd.Parameters.AddWithValue("@amt", billamt)
                        cmd.Parameters.AddWithValue("@ord", orderno)
                        cmd.ExecuteNonQuery()
                    End If

                ElseIf st = "modify" Then
                    cmd = New System.Data.OleDb.OleDbCommand
                    cmd.Connection = cnn
                    ' Looking up the row by the previous invoice number makes a renumbered invoice
                    ' overwrite its old row instead of adding a second one.
                    cmd.CommandText = "select opid,order_no from F_order_payment where (case when order_no=? then 0 else 1 end)=0 and invoice_no=?  "
                    cmd.Parameters.AddWithValue("@ord", orderno)
                    cmd.Parameters.AddWithValue("@old", oldbillno)
                    adp = New System.Data.OleDb.OleDbDataAdapter(cmd)
                    ds = New DataSet
                    adp.Fill(ds, "order")
                    If ds.Tables("order").Rows.Count > 0 Then
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        cmd.CommandText = "update F_order_payment set invoice_no=?,invoice_date=?,invoice_amt=? where (case when order_no=? then 0 else 1 end)=0 and invoice_no=?  and opid=" & ds.Tables("order").Rows(0).Item("opid")
                        cmd.Parameters.AddWithValue("@no", billno)
                        cmd.Parameters.AddWithValue("@date", billdate)
                        cmd.Parameters.AddWithValue("@amt", billamt)
                        cmd.Parameters.AddWithValue("@ord", orderno)
                        cmd.Parameters.AddWithValue("@old", oldbillno)
                        cmd.ExecuteNonQuery()
                    Else
                        ' If the old invoice number is not found, this falls back to the same
                        ' insert as "new".
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        cmd.CommandText = "insert into F_order_payment (invoice_no,invoice_date,invoice_amt,order_no) values(?,?,?,?) "
                        cmd.Parameters.AddWithValue("@no", billno)
                        cmd.Parameters.AddWithValue("@date", billdate)
                        cmd.Parameters.AddWithValue("@amt", billamt)
                        cmd.Parameters.AddWithValue("@ord", orderno)
                        cmd.ExecuteNonQuery()
                    End If
                End If
            End If
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so the caller continues as if the
            ' call succeeded.
            MsgBox(ex.Message)
        Finally
            cnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' status "add" records a payment; any other value clears the amounts of rows whose fno equals
    ''' voucher. The voucher number is what is stored in fno.
    ''' </summary>
    Public Sub UpdatePaymentStatus_OnServer(ByVal amount As Double, ByVal dt As Date, ByVal status As String, ByVal ordno As String, ByVal voucher As Double)
        Dim cnn As New System.Data.OleDb.OleDbConnection
        Try
            ' The untrimmed length of ordno later sets how many leading characters of order_no are
            ' compared.
            Dim ln As Integer = Len(ordno)
            If ImportDataFrom = "server" Then
                cnn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ImportServerPath & ";Initial Catalog=" & ImportServerDataBase & _
                ";uid=" & ImportServerUserId & ";password=" & ImportServerUserPass
                cnn.Open()
                Dim cmd As New System.Data.OleDb.OleDbCommand
                Dim adp As New System.Data.OleDb.OleDbDataAdapter
                Dim ds As New DataSet

                If status = "add" Then
                    cmd = New System.Data.OleDb.OleDbCommand
                    cmd.Connection = cnn
                    ' recvd_amt=0 picks a row of this order that has no payment yet; only the
                    ' first such row is updated.
                    cmd.CommandText = "select opid,order_no,fno from F_order_payment where (case when order_no=? then 0 else 1 end)=0 and recvd_amt=0 "
                    cmd.Parameters.AddWithValue("@ord", ordno)
                    adp = New System.Data.OleDb.OleDbDataAdapter(cmd)
                    ds = New DataSet
                    adp.Fill(ds, "order")
                    If ds.Tables("order").Rows.Count > 0 Then
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        cmd.CommandText = "update F_order_payment set recvd_amt=?,recvd_date=?,fno=? where (case when order_no=? then 0 else 1 end)=0 and opid=" & ds.Tables("order").Rows(0).Item("opid")

                        cmd.Parameters.AddWithValue("@amt", amount)
                        cmd.Parameters.AddWithValue("@dt", dt)
                        ' The third positional slot is fno, so voucher lands there even though the
                        ' label repeats "@dt".
                        cmd.Parameters.AddWithValue("@dt", voucher)
                        cmd.Parameters.AddWithValue("@ord", ordno)
                        cmd.ExecuteNonQuery()
                    Else
                        cmd = New System.Data.OleDb.OleDbCommand
                        cmd.Connection = cnn
                        cmd.CommandText = "insert into F_order_payment (order_no,recvd_amt,recvd_date,fno) values(?,?,?,?) "
                        cmd.Parameters.AddWithValue("@ord", ordno)
                        cmd.Parameters.AddWithValue("@amt", amount)
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(dt))
                        cmd.Parameters.AddWithValue("@fno", voucher)
                        cmd.ExecuteNonQuery()
                    End If
                Else
                    cmd = New System.Data.OleDb.OleDbCommand
                    cmd.Connection = cnn
                    ' The payment is zeroed and its date set to NULL rather than the row being
                    ' deleted. Because recvd_amt becomes 0, a later "add" for the same order can
                    ' reuse this row.
                    cmd.CommandText = "update F_order_payment set recvd_amt=?,recvd_date=? where (case when order_no=? then 0 else 1 end)=0 and fno=" & voucher
                    cmd.Parameters.AddWithValue("@amt", 0)
                    cmd.Parameters.AddWithValue("@dt", DBNull.Value)
                    cmd.Parameters.AddWithValue("@ord", ordno)
                    cmd.ExecuteNonQuery()

                End If

                cmd = New System.Data.OleDb.OleDbCommand
                cmd.Connection = cnn
                ' Recomputes payment_rec for every order, not only ordno. COALESCE turns an order
                ' with no payment rows into 0 instead of NULL.
                cmd.CommandText = "update F_order_master set payment_rec=coalesce((select sum(b.recvd_amt) from f_order_payment b where b.order_no=F_order_master.order_no),0)"
                cmd.ExecuteNonQuery()

                cmd = New System.Data.OleDb.OleDbCommand
                cmd.Connection = cnn
                ' Example: ADV_AMOUNT 5000 with payment_rec 5000 gives 0, which is <= 0, so 'N'
                ' becomes 'Y'. The prefix test with ln = 3 and ordno "A12" matches both "A12" and
                ' "A123".
                cmd.CommandText = "update F_order_master set order_status='Y' WHERE order_status='N' and (ADV_AMOUNT-payment_rec)<=0 and substring(order_no,1," & ln & ")=?"
                cmd.Parameters.AddWithValue("@a", Trim(ordno))
                cmd.ExecuteNonQuery()

                cmd = New System.Data.OleDb.OleDbCommand
                cmd.Connection = cnn
                ' Example: payment_rec 3000 against ADV_AMOUNT 5000 leaves 2000 > 0, so 'Y' goes
                ' back to 'N'. The two conditions exclude each other, so a row set to 'Y' by the
                ' previous update is not changed here.
                cmd.CommandText = "update F_order_master set order_status='N' WHERE order_status='Y' and (ADV_AMOUNT-payment_rec)>0 and substring(order_no,1," & ln & ")=?"
                cmd.Parameters.AddWithValue("@a", Trim(ordno))
                cmd.ExecuteNonQuery()

            End If
        Catch ex As Exception
        Finally
            ' Runs on both success and failure, so the connection opened above is released.
            cnn.Dispose()
        End Try
    End Sub

End Module
