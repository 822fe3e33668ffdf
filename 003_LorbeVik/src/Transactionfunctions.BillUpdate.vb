' Writes a saved bill to the database through OleDb, each step on its own connection and in its
' own ReadCommitted transaction. BillUpdate stamps the chosen item lines with the bill's unid,
' voucher, number, date and party, and copies them into DisTransactionClass objects. It then
' inserts the header row and the lines through InsertRowColumns, which builds a parameterised
' insert from whichever columns hold values. InsertPayModes and InsertAccountVouchers each prepare
' one positional insert command and rerun it for every list item with new values. BillUpdate rolls
' back and rethrows on failure, while the other two show the message and return False. A later
' step that fails does not undo an earlier step that has already committed.
Imports System.Data.OleDb
Imports LorbeVik.TransactionDataClasses

Partial Module Transactionfunctions

    ''' <summary>
    ''' Saves the bill header (row 0 of mdisDt) and its item lines (disDt, in misc1 order, DELETE
    ''' lines only when stp_DeletedItems is "Y") in one transaction, and returns the lines as
    ''' DisTransactionClass. Each line is stamped with the bill's unid,
    ''' voucher, number, date and party. Pay modes and account vouchers are written afterwards
    ''' (DisTransactionClass.writePragati, insertIntoVoucherEntry). A failed save rolls back
    ''' and throws; the caller shows the message and reports the bill not saved.
    ''' </summary>
    Public Function BillUpdate(ByVal unid As String, ByVal voucherno As Double, ByVal tranno As String, ByVal mdistype As String, ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByVal series As String, ByVal billdate As Date) As List(Of DisTransactionClass)
        ' The list is filled from the stamped rows before anything is inserted. It is returned
        ' only when the transaction commits; on a failure the exception propagates and the list is
        ' dropped.
        Dim disList As New List(Of DisTransactionClass)
        ' Row 0 is taken as the header, so an empty mdisDt throws here before anything is written.
        ' Any further rows in mdisDt are ignored.
        Dim hdr As DataRow = mdisDt.Rows(0)
        ' The party code is read once from the header and copied onto every line, so the saved
        ' lines always carry the header's party.
        Dim partyCode As String = Trim(hdr("codep") & String.Empty)
        ' DisField_ListString is a comma-separated list of bracketed column names. Stripping the
        ' brackets and splitting on commas gives bare names; for example "[code], [qty]" gives
        ' "code" and " qty". InsertRowColumns then trims each name and adds the brackets back.
        Dim disColumns() As String = DisField_ListString.Replace("[", "").Replace("]", "").Split(","c)
        ' Only rows with misc1 of 1 or more are saved, sorted by misc1. Rows whose mfritem is
        ' DELETE are dropped unless stp_DeletedItems is "Y". For any other setting the filter
        ' reads misc1>=1 and mfritem<>'DELETE'.
        Dim lines() As DataRow = disDt.Select("misc1>=1" & IIf(stp_DeletedItems = "Y", "", " and mfritem<>'DELETE'"), "misc1")
        ' The stamping below writes into disDt's own rows, so the caller's table is changed even
        ' if the save later fails.
        For Each extractrow As DataRow In lines
            extractrow("unid") = unid
            extractrow("voucher") = voucherno
            extractrow("vcn") = Trim(tranno)
            extractrow("codep") = partyCode
            ' A line without a valid date takes the bill date. A line that already has a date
            ' keeps it, and that is the date its DisTransactionClass shows.
            If Not IsDate(extractrow("date")) Then extractrow("date") = billdate
            Dim poststock As New DisTransactionClass
            With poststock
                .Unid = unid
                .Flg = Trim(extractrow("flg") & String.Empty)
                .Flag = Trim(extractrow("flag") & String.Empty)
                .Vcn = Trim(tranno)
                ' Date is held as text in dd-MM-yyyy form: two-digit day, two-digit month,
                ' four-digit year.
                .Date = Format(Convert.ToDateTime(extractrow("date")), "dd-MM-yyyy")
                .Voucher = voucherno
                .Codep = partyCode
                ' The & String.Empty turns DBNull into an empty string. Val then reads only the
                ' leading number and gives 0 for blank or non-numeric text, so "12abc" becomes 12
                ' and a blank cell becomes 0 rather than raising an error.
                .Code = Val(extractrow("code") & String.Empty)
                .Pack = Val(extractrow("pack") & String.Empty)
                .Quantity.Qty = Val(extractrow("qty") & String.Empty)
                .Quantity.Free = Val(extractrow("free") & String.Empty)
                .Sed = Val(extractrow("sed") & String.Empty)
                .Mrp = Val(extractrow("mrp") & String.Empty)
                .Rate = Val(extractrow("rate") & String.Empty)
                .Batch = Trim(extractrow("batch") & String.Empty)
                .Taxes.Tax = Trim(extractrow("tax") & String.Empty)
                .Taxes.Ssta = Val(extractrow("ssta") & String.Empty)
                .Taxes.Sstaamo = Val(extractrow("sstaamo") & String.Empty)
                .Rate_qty = Val(extractrow("rate_qty") & String.Empty)
                .Rate_qty_dis = Val(extractrow("rate_qty_dis") & String.Empty)
                .Amount = Val(extractrow("amount") & String.Empty)
                .Misc1 = Val(extractrow("misc1") & String.Empty)
                .Mfritem = Trim(extractrow("mfritem") & String.Empty)
                .Godwon = Trim(extractrow("godwon") & String.Empty)
                ' Mtype comes from the mdistype argument, not from any column of the line row.
                .Mtype = mdistype
            End With
            disList.Add(poststock)
        Next

        ' The header and all lines share one transaction, so either the whole bill is written or
        ' none of it is.
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Using transaction1 As OleDbTransaction = cn.BeginTransaction(IsolationLevel.ReadCommitted)
                Try
                    ' The header is inserted with every column of mdisDt, while the lines use only
                    ' the DisField_ListString columns. In both cases columns that are missing from
                    ' the row or hold null are skipped.
                    InsertRowColumns(cn, transaction1, "mdis", hdr, (From c As DataColumn In mdisDt.Columns Select c.ColumnName).ToArray)
                    For Each extractrow As DataRow In lines
                        InsertRowColumns(cn, transaction1, "dis", extractrow, disColumns)
                    Next
                    ' Commit is reached only after the header and every line have been inserted.
                    transaction1.Commit()
                Catch ex As Exception
                    Try
                        ' The rollback is wrapped in its own Try, so a failure there cannot hide
                        ' the original exception. Throw then rethrows that exception with its
                        ' stack intact.
                        transaction1.Rollback()
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using
        Return disList
    End Function

    ''' <summary>
    ''' Inserts the given columns of row into table, the values as parameters; null values are
    ''' left to the table's defaults.
    ''' </summary>
    Private Sub InsertRowColumns(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal table As String, ByVal row As DataRow, ByVal columns() As String)
        ' A new command is built for each row, so its parameter set matches exactly the non-null
        ' columns of that row.
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        Dim names As New List(Of String)
        For Each col As String In columns
            col = col.Trim
            ' A column is used only when the row's table has it and its value is not DBNull. A
            ' listed name that is missing from the table is skipped without any error.
            If row.Table.Columns.Contains(col) AndAlso Not IsDBNull(row(col)) AndAlso row(col) IsNot Nothing Then
                names.Add("[" & col & "]")
                If TypeOf row(col) Is Date Then
                    ' Jet takes dates as OleDbType.Date; the DBTimeStamp that AddWithValue picks
                    ' fails on times with milliseconds.
                    cmd.Parameters.Add("@" & col, OleDbType.Date).Value = row(col)
                Else
                    ' Any other value takes its OleDb type from the .NET type of the value itself.
                    cmd.Parameters.AddWithValue("@" & col, row(col))
                End If
            End If
        Next
        ' OleDb binds ? markers by position, so they follow the parameters in the order the loop
        ' added them. For example, two usable columns code and qty give insert into
        ' dis([code],[qty]) values(?,?).
        cmd.CommandText = "insert into " & table & "(" & String.Join(",", names) & ") values(" & String.Join(",", Enumerable.Repeat("?", names.Count)) & ")"
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Inserts a bill's pay modes in one transaction, as InsertTransactionMdis does; False after a rollback.
    ''' </summary>
    Public Function InsertPayModes(ByVal MyPayModesList As List(Of PayModesClass)) As Boolean
        ' Success stays False unless the commit is reached.
        Dim Success As Boolean = False
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Using transaction1 As OleDbTransaction = cn.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.Transaction = transaction1
                Try
                    ' An empty list inserts nothing, but it still commits and returns True.
                    If MyPayModesList.Count > 0 Then

                        ' Clears the dis parameters so the 15 paymodes parameters start at index
                        ' 0.
                        cmd.Parameters.Clear()
                        ' The column list, the 15 ? markers, the Add calls and the index
                        ' assignments in the loop all follow the same order. A column added in one
                        ' place must be added in all four.
                        cmd.CommandText = "insert into paymodes(unid, voucher, vcn, [date], codep, ordno, amount, retamo, netamo, ceby, cedt, cmby, cmdt, mf1, mf2) " &
                                          "values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "

                        ' Add declares each type without a value. The values are assigned per row
                        ' below, in the order of the 15 columns.
                        cmd.Parameters.Add("@unid", OleDbType.VarChar)
                        cmd.Parameters.Add("@voucher", OleDbType.VarChar)
                        cmd.Parameters.Add("@vcn", OleDbType.VarChar)
                        cmd.Parameters.Add("@date", OleDbType.[Date])
                        cmd.Parameters.Add("@codep", OleDbType.VarChar)
                        cmd.Parameters.Add("@ordno", OleDbType.VarChar)
                        cmd.Parameters.Add("@amount", OleDbType.Double)
                        cmd.Parameters.Add("@retamo", OleDbType.Double)
                        cmd.Parameters.Add("@netamo", OleDbType.Double)

                        cmd.Parameters.Add("@ceby", OleDbType.VarChar)
                        cmd.Parameters.Add("@cedt", OleDbType.VarChar)
                        cmd.Parameters.Add("@cmby", OleDbType.VarChar)
                        cmd.Parameters.Add("@cmdt", OleDbType.VarChar)
                        cmd.Parameters.Add("@mf1", OleDbType.VarChar)
                        cmd.Parameters.Add("@mf2", OleDbType.VarChar)

                        For Each myPayModesClass In MyPayModesList
                            ' The one command is reused for every pay mode and only its values
                            ' change, so each row goes through the same statement inside the same
                            ' transaction.
                            cmd.Parameters(0).Value = myPayModesClass.Unid
                            cmd.Parameters(1).Value = myPayModesClass.Voucher
                            cmd.Parameters(2).Value = myPayModesClass.Vcn
                            ' A payment date that is not a valid date throws, and the whole save
                            ' rolls back.
                            cmd.Parameters(3).Value = Convert.ToDateTime(myPayModesClass.Date)
                            cmd.Parameters(4).Value = myPayModesClass.Codep
                            cmd.Parameters(5).Value = myPayModesClass.Ordno
                            cmd.Parameters(6).Value = myPayModesClass.Amount
                            cmd.Parameters(7).Value = myPayModesClass.Retamo
                            cmd.Parameters(8).Value = myPayModesClass.Netamo

                            cmd.Parameters(9).Value = myPayModesClass.Ceby
                            cmd.Parameters(10).Value = myPayModesClass.Cedt
                            cmd.Parameters(11).Value = myPayModesClass.Cmby
                            cmd.Parameters(12).Value = myPayModesClass.Cmdt
                            cmd.Parameters(13).Value = myPayModesClass.Mf1
                            cmd.Parameters(14).Value = myPayModesClass.Mf2

                            cmd.ExecuteNonQuery()
                        Next

                    End If
                    ' The commit follows the loop, so either all pay modes are saved or none are.
                    transaction1.Commit()
                    Success = True
                Catch ex As Exception
                    Try
                        transaction1.Rollback()
                    Catch
                    End Try
                    ' The error is shown here and not rethrown, so the caller sees only the False
                    ' result.
                    MsgBox(ex.Message)
                End Try
            End Using
        End Using
        Return Success
    End Function

    ''' <summary>
    ''' Inserts a bill's account vouchers in one transaction, as InsertTransactionMdis does; False after a rollback.
    ''' </summary>
    Public Function InsertAccountVouchers(ByVal MyAccountVoucherList As List(Of AccountVoucherClass)) As Boolean
        ' Success turns True only after the inserts and the optional pcode1 update have all
        ' committed.
        Dim Success As Boolean = False
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Using transaction1 As OleDbTransaction = cn.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.Transaction = transaction1
                Try

                    ' An empty list commits without writing anything, returns True, and never runs
                    ' the pcode1 update.
                    If MyAccountVoucherList.Count > 0 Then
                        ' Clears the paymodes parameters so the 36 voucher parameters start at
                        ' index 0.
                        cmd.Parameters.Clear()
                        ' With a text command OleDb ignores the names given to Add and binds each
                        ' ? by position only. The order of the columns is therefore the only link
                        ' between a column and its value.
                        cmd.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb) " &
                            "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"


                        ' The 36 parameters match the 36 columns by position, and the loop fills
                        ' them by index 0 to 35.
                        cmd.Parameters.Add("@unid", OleDbType.VarChar)
                        cmd.Parameters.Add("@vchno", OleDbType.VarChar)
                        cmd.Parameters.Add("@voucher", OleDbType.[Double])
                        cmd.Parameters.Add("@pcode", OleDbType.VarChar)
                        cmd.Parameters.Add("@e_date", OleDbType.[Date])
                        cmd.Parameters.Add("@cd", OleDbType.VarChar)
                        cmd.Parameters.Add("@debit", OleDbType.Double)
                        cmd.Parameters.Add("@credit", OleDbType.Double)
                        cmd.Parameters.Add("@pcode1", OleDbType.VarChar)
                        cmd.Parameters.Add("@ceby", OleDbType.VarChar)
                        cmd.Parameters.Add("@cdt", OleDbType.VarChar)
                        cmd.Parameters.Add("@cmby", OleDbType.VarChar)
                        cmd.Parameters.Add("@mdt", OleDbType.VarChar)
                        cmd.Parameters.Add("@e_no", OleDbType.VarChar)
                        cmd.Parameters.Add("@eno", OleDbType.VarChar)
                        cmd.Parameters.Add("@book", OleDbType.VarChar)
                        cmd.Parameters.Add("@type", OleDbType.VarChar)
                        cmd.Parameters.Add("@remark", OleDbType.VarChar)
                        cmd.Parameters.Add("@remark1", OleDbType.VarChar)
                        cmd.Parameters.Add("@mr", OleDbType.VarChar)
                        cmd.Parameters.Add("@syncs", OleDbType.VarChar)
                        cmd.Parameters.Add("@gene1", OleDbType.VarChar)
                        cmd.Parameters.Add("@ccode", OleDbType.VarChar)
                        cmd.Parameters.Add("@icode", OleDbType.VarChar)
                        cmd.Parameters.Add("@iqty", OleDbType.[Double])
                        cmd.Parameters.Add("@irate", OleDbType.[Double])
                        cmd.Parameters.Add("@no5", OleDbType.VarChar)
                        cmd.Parameters.Add("@ordno", OleDbType.VarChar)
                        cmd.Parameters.Add("@pdc", OleDbType.VarChar)
                        cmd.Parameters.Add("@entryNo", OleDbType.VarChar)
                        ' entrySno is the only parameter bound as Integer. The other counters
                        ' here, such as entryNo and e_no, are bound as text.
                        cmd.Parameters.Add("@entrySno", OleDbType.Integer)
                        cmd.Parameters.Add("@remark3", OleDbType.VarChar)
                        cmd.Parameters.Add("@no1", OleDbType.VarChar)
                        cmd.Parameters.Add("@chqno", OleDbType.VarChar)
                        cmd.Parameters.Add("@bankn", OleDbType.VarChar)
                        cmd.Parameters.Add("@bankb", OleDbType.VarChar)

                        ' These hold the ledger code, voucher and unid for the pcode1 update that
                        ' follows the inserts.
                        Dim TempPCode1 As String = String.Empty
                        Dim TempUnid As String = String.Empty
                        Dim TempVoucher As Double = 0.0

                        ' Every account voucher is inserted with the same prepared command, and
                        ' all of them share one transaction.
                        For Each accountVoucher In MyAccountVoucherList
                            cmd.Parameters(0).Value = accountVoucher.Unid
                            cmd.Parameters(1).Value = accountVoucher.Vchno
                            cmd.Parameters(2).Value = accountVoucher.Voucher
                            cmd.Parameters(3).Value = accountVoucher.Pcode
                            ' The entry date is stored as NULL when blank or unparsable.
                            If accountVoucher.E_date <> Nothing AndAlso IsDate(accountVoucher.E_date) Then
                                cmd.Parameters(4).Value = Convert.ToDateTime(accountVoucher.E_date)
                            Else
                                cmd.Parameters(4).Value = System.DBNull.Value
                            End If

                            cmd.Parameters(5).Value = accountVoucher.Cd
                            cmd.Parameters(6).Value = accountVoucher.Debit
                            cmd.Parameters(7).Value = accountVoucher.Credit
                            cmd.Parameters(8).Value = accountVoucher.Pcode1
                            cmd.Parameters(9).Value = accountVoucher.Ceby
                            cmd.Parameters(10).Value = accountVoucher.Cdt
                            cmd.Parameters(11).Value = accountVoucher.Cmby
                            cmd.Parameters(12).Value = accountVoucher.Mdt
                            cmd.Parameters(13).Value = accountVoucher.E_no
                            cmd.Parameters(14).Value = accountVoucher.Eno
                            cmd.Parameters(15).Value = accountVoucher.Book
                            cmd.Parameters(16).Value = accountVoucher.Type
                            cmd.Parameters(17).Value = accountVoucher.Remark
                            cmd.Parameters(18).Value = accountVoucher.Remark1
                            cmd.Parameters(19).Value = accountVoucher.Mr
                            cmd.Parameters(20).Value = accountVoucher.Syncs
                            cmd.Parameters(21).Value = accountVoucher.Gene1
                            cmd.Parameters(22).Value = accountVoucher.Ccode
                            cmd.Parameters(23).Value = accountVoucher.Icode
                            cmd.Parameters(24).Value = accountVoucher.Iqty
                            cmd.Parameters(25).Value = accountVoucher.Irate
                            cmd.Parameters(26).Value = accountVoucher.No5
                            cmd.Parameters(27).Value = accountVoucher.Ordno
                            cmd.Parameters(28).Value = accountVoucher.Pdc
                            cmd.Parameters(29).Value = accountVoucher.Entryno
                            cmd.Parameters(30).Value = accountVoucher.EntrySno
                            cmd.Parameters(31).Value = accountVoucher.Remark3
                            cmd.Parameters(32).Value = accountVoucher.No1
                            cmd.Parameters(33).Value = accountVoucher.Chqno
                            cmd.Parameters(34).Value = accountVoucher.Bankn
                            cmd.Parameters(35).Value = accountVoucher.Bankb
                            ' If several vouchers carry a TempLedgerPCode1, the last one in the
                            ' list wins. Its code, voucher and unid are the only ones used by the
                            ' update below.
                            If accountVoucher.TempLedgerPCode1.Length > 0 Then
                                TempPCode1 = accountVoucher.TempLedgerPCode1
                                TempVoucher = accountVoucher.Voucher
                                TempUnid = accountVoucher.Unid
                            End If
                            cmd.ExecuteNonQuery()
                        Next
                        ' The update runs only after all voucher rows are inserted, so it also
                        ' reaches the rows added in this call.
                        If String.IsNullOrEmpty(TempPCode1) = False Then
                            ' Clearing drops the 36 insert parameters. The three values added next
                            ' then bind, in order, to pcode1, voucher and unid in the update.
                            cmd.Parameters.Clear()
                            ' Only rows whose pcode1 is an empty string are filled. Rows that
                            ' already have a pcode1 keep it, and rows where it is NULL do not
                            ' match '' and are left unchanged.
                            cmd.CommandText = "update vouchers set pcode1=? where voucher=? and unid=? and pcode1='' "
                            ' AddWithValue types each parameter from its value: TempVoucher binds
                            ' as Double, and the code and unid bind as strings.
                            cmd.Parameters.AddWithValue("@a", TempPCode1)
                            cmd.Parameters.AddWithValue("@b", TempVoucher)
                            cmd.Parameters.AddWithValue("@c", TempUnid)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                    ' The voucher inserts and the pcode1 update commit together, so a failure in
                    ' either one leaves the vouchers table unchanged.
                    transaction1.Commit()
                    Success = True
                Catch ex As Exception
                    Try
                        transaction1.Rollback()
                    Catch
                    End Try
                    ' As in InsertPayModes, the message is shown and not rethrown, and the
                    ' function returns False.
                    MsgBox(ex.Message)
                End Try
            End Using
        End Using
        Return Success
    End Function
End Module
