' Writes batches of rows to an OLE DB database, each batch on its own connection opened from the
' module-level connectionString and inside one ReadCommitted transaction. InsertTransactionDis
' turns each DisTransactionClass into one positional insert into dis, flattening its nested
' quantity, discount, tax and excise-duty groups into columns. InsertAccountingVoucher, when
' editing, first deletes the stored rows for the list's voucher, then inserts every
' AccountVoucherClass into vouchers and back-fills a primary-ledger code. Both functions return
' True only after the commit. On any exception they show the message, return False, and the
' uncommitted work is dropped when the connection is disposed.
Partial Module transactionmodule
    ''' <summary>
    ''' Inserts one dis row per list item in a single transaction, so either the whole batch is
    ''' written or none of it is. An empty list runs no insert, commits an empty transaction and
    ''' returns True.
    ''' </summary>
    Public Function InsertTransactionDis(myDisTranClassList As List(Of DisTransactionClass)) As Boolean

        ' The result starts as False so that every exit through the Catch block reports failure
        ' without further assignment.
        InsertTransactionDis = False
        Dim myConnection As New OleDb.OleDbConnection
        Try
            myConnection.ConnectionString = connectionString
            myConnection.Open()



            Dim mysqlTran As System.Data.OleDb.OleDbTransaction
            ' OLE DB refuses to run a command on a connection with a pending local transaction
            ' unless that command's Transaction is set. For that reason each command below is tied
            ' to mysqlTran before it executes.
            mysqlTran = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)



            Dim myCommand As New OleDb.OleDbCommand

            For Each Item In myDisTranClassList
                ' A new command is built for each item so its parameter collection starts empty.
                ' Reusing one command would append another full parameter set on every pass and
                ' misalign the placeholders.
                myCommand = New OleDb.OleDbCommand
                myCommand.Connection = myConnection
                myCommand.Transaction = mysqlTran

                ' OLE DB binds ? placeholders by position and ignores the parameter names. The
                ' AddWithValue calls below must therefore follow this column order exactly, and a
                ' new column needs a ? and a parameter at the same position. date is bracketed as
                ' a reserved word.
                myCommand.CommandText = "insert into dis(unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,othexp,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate) " &
                                      "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                With Item
                    myCommand.Parameters.AddWithValue("@unid", .Unid)
                    myCommand.Parameters.AddWithValue("@flg", .Flg)
                    myCommand.Parameters.AddWithValue("@flag", .Flag)
                    myCommand.Parameters.AddWithValue("@vcn", .Vcn)
                    ' The date is converted without any check, so an unparseable or missing value
                    ' throws here and aborts the whole batch. Exp, Mfd and Cdate below fall back
                    ' to null instead.
                    myCommand.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                    myCommand.Parameters.AddWithValue("@voucher", .Voucher)
                    myCommand.Parameters.AddWithValue("@codep", .Codep)
                    myCommand.Parameters.AddWithValue("@code", .Code)
                    myCommand.Parameters.AddWithValue("@pack", .Pack)
                    myCommand.Parameters.AddWithValue("@ssex", .Ssex)
                    myCommand.Parameters.AddWithValue("@nera", .Nera)

                    ' Inside this nested With, a leading dot refers to the item's Quantity object.
                    ' The item's own members are reached again after End With; the Discount, Taxes
                    ' and ExciseDuty blocks work the same way.
                    With .Quantity
                        myCommand.Parameters.AddWithValue("@qty", .Qty)
                        myCommand.Parameters.AddWithValue("@free", .Free)
                        myCommand.Parameters.AddWithValue("@wtQty", .WtQty)
                        myCommand.Parameters.AddWithValue("@htQty", .HtQty)
                        myCommand.Parameters.AddWithValue("@lnQty", .LnQty)
                        myCommand.Parameters.AddWithValue("@pcsQty", .PcsQty)
                        myCommand.Parameters.AddWithValue("@qtyOnUnit", .QtyOnUnit)
                    End With

                    myCommand.Parameters.AddWithValue("@sed", .Sed)
                    myCommand.Parameters.AddWithValue("@mrp", .Mrp)
                    myCommand.Parameters.AddWithValue("@rate", .Rate)
                    myCommand.Parameters.AddWithValue("@lprate", .Lprate)
                    myCommand.Parameters.AddWithValue("@sfrate", .Sfrate)

                    With .Discount
                        myCommand.Parameters.AddWithValue("@disc1", .Disc1)
                        myCommand.Parameters.AddWithValue("@discamo1", .Discamo1)
                        myCommand.Parameters.AddWithValue("@disc2", .Disc2)
                        myCommand.Parameters.AddWithValue("@discamo2", .Discamo2)
                        myCommand.Parameters.AddWithValue("@vdisT1", .VdisT1)
                        myCommand.Parameters.AddWithValue("@svdis", .Svdis)
                        myCommand.Parameters.AddWithValue("@vdisT2", .VdisT2)
                        myCommand.Parameters.AddWithValue("@svdis1", .Svdis1)
                        myCommand.Parameters.AddWithValue("@vdisamo", .Vdisamo)
                        myCommand.Parameters.AddWithValue("@addis", .Addis)
                        myCommand.Parameters.AddWithValue("@bddis", .Bddis)
                        myCommand.Parameters.AddWithValue("@addisamo", .Addisamo)
                        myCommand.Parameters.AddWithValue("@bddisamo", .Bddisamo)
                        myCommand.Parameters.AddWithValue("@abcsamo", .Abcsamo)
                    End With

                    myCommand.Parameters.AddWithValue("@othexp", .Othexp)
                    myCommand.Parameters.AddWithValue("@batch", .Batch)
                    ' Exp, Mfd and Cdate are optional. A value that is Nothing, or one that IsDate
                    ' rejects such as the text "n/a", is stored as DBNull rather than failing the
                    ' insert.
                    If .Exp <> Nothing AndAlso IsDate(.Exp) Then
                        myCommand.Parameters.AddWithValue("@exp", Convert.ToDateTime(.Exp))
                    Else
                        myCommand.Parameters.AddWithValue("@exp", DBNull.Value)
                    End If
                    If .Mfd <> Nothing AndAlso IsDate(.Mfd) Then
                        myCommand.Parameters.AddWithValue("@mfd", Convert.ToDateTime(.Mfd))
                    Else
                        myCommand.Parameters.AddWithValue("@mfd", DBNull.Value)
                    End If
                    myCommand.Parameters.AddWithValue("@mfrmisc1", .Mfrmisc1)
                    With .Taxes
                        myCommand.Parameters.AddWithValue("@ssta", .Ssta)
                        myCommand.Parameters.AddWithValue("@tax", .Tax)
                        myCommand.Parameters.AddWithValue("@sstaamo", .Sstaamo)
                        myCommand.Parameters.AddWithValue("@igstt", .Igstt)
                        myCommand.Parameters.AddWithValue("@igstp", .Igstp)
                        myCommand.Parameters.AddWithValue("@sgstt", .Sgstt)
                        myCommand.Parameters.AddWithValue("@sgstp", .Sgstp)
                        myCommand.Parameters.AddWithValue("@cgstt", .Cgstt)
                        myCommand.Parameters.AddWithValue("@cgstp", .Cgstp)
                        myCommand.Parameters.AddWithValue("@lbtp", .Lbtp)
                        myCommand.Parameters.AddWithValue("@lbta", .Lbta)
                    End With

                    myCommand.Parameters.AddWithValue("@rate_qty", .Rate_qty)
                    myCommand.Parameters.AddWithValue("@rate_qty_dis", .Rate_qty_dis)
                    myCommand.Parameters.AddWithValue("@amount", .Amount)
                    myCommand.Parameters.AddWithValue("@ammmount", .Ammmount)
                    myCommand.Parameters.AddWithValue("@misc1", .Misc1)
                    myCommand.Parameters.AddWithValue("@misc2", .Misc2)
                    myCommand.Parameters.AddWithValue("@misc3", .Misc3)
                    myCommand.Parameters.AddWithValue("@mfritem", .Mfritem)
                    myCommand.Parameters.AddWithValue("@godwon", .Godwon)
                    myCommand.Parameters.AddWithValue("@clmamt", .Clmamt)
                    myCommand.Parameters.AddWithValue("@clmqty", .Clmqty)
                    myCommand.Parameters.AddWithValue("@rem1", .Rem1)
                    myCommand.Parameters.AddWithValue("@rem2", .Rem2)
                    myCommand.Parameters.AddWithValue("@rem3", .Rem3)
                    myCommand.Parameters.AddWithValue("@rem4", .Rem4)
                    myCommand.Parameters.AddWithValue("@rem5", .Rem5)
                    myCommand.Parameters.AddWithValue("@rem6", .Rem6)
                    myCommand.Parameters.AddWithValue("@rem7", .Rem7)
                    myCommand.Parameters.AddWithValue("@rem8", .Rem8)
                    myCommand.Parameters.AddWithValue("@sph", .Sph)
                    myCommand.Parameters.AddWithValue("@cyl", .Cyl)
                    myCommand.Parameters.AddWithValue("@axis", .Axis)
                    myCommand.Parameters.AddWithValue("@addd", .Addd)
                    With .ExciseDuty
                        myCommand.Parameters.AddWithValue("@bedyn", .Bedyn)
                        myCommand.Parameters.AddWithValue("@bedonp", .Bedonp)
                        myCommand.Parameters.AddWithValue("@assval", .Assval)
                        myCommand.Parameters.AddWithValue("@bedp", .Bedp)
                        myCommand.Parameters.AddWithValue("@beda", .Beda)
                        myCommand.Parameters.AddWithValue("@ecessp", .Ecessp)
                        myCommand.Parameters.AddWithValue("@ecessa", .Ecessa)
                        myCommand.Parameters.AddWithValue("@hecessp", .Hecessp)
                        myCommand.Parameters.AddWithValue("@hecessa", .Hecessa)
                        myCommand.Parameters.AddWithValue("@exiamo", .Exiamo)
                    End With

                    myCommand.Parameters.AddWithValue("@mr", .Mr)
                    myCommand.Parameters.AddWithValue("@area", .Area)
                    myCommand.Parameters.AddWithValue("@rout", .Rout)
                    myCommand.Parameters.AddWithValue("@asm", .Asm)
                    myCommand.Parameters.AddWithValue("@rsm", .Rsm)
                    myCommand.Parameters.AddWithValue("@misc4", .Misc4)
                    myCommand.Parameters.AddWithValue("@misc5", .Misc5)
                    myCommand.Parameters.AddWithValue("@ceby", .Ceby)
                    ' Cedt and Cmdt are passed through unconverted, unlike the date-checked
                    ' fields, so the provider infers the parameter type from the value's own
                    ' runtime type.
                    myCommand.Parameters.AddWithValue("@cedt", .Cedt)
                    myCommand.Parameters.AddWithValue("@cmby", .Cmby)
                    myCommand.Parameters.AddWithValue("@cmdt", .Cmdt)
                    myCommand.Parameters.AddWithValue("@uncheck", .Uncheck)
                    myCommand.Parameters.AddWithValue("@mtype", .Mtype)
                    myCommand.Parameters.AddWithValue("@isbachat", .Isbachat)
                    myCommand.Parameters.AddWithValue("@cardno", .Cardno)
                    myCommand.Parameters.AddWithValue("@challan", .Challan)

                    If .Cdate <> Nothing AndAlso IsDate(.Cdate) Then
                        myCommand.Parameters.AddWithValue("@cdate", Convert.ToDateTime(.Cdate))
                    Else
                        myCommand.Parameters.AddWithValue("@cdate", DBNull.Value)
                    End If
                End With
                ' If this throws on any item, control jumps to Catch before the commit, so rows
                ' already inserted for earlier items are not kept either.
                myCommand.ExecuteNonQuery()

            Next


            ' The commit runs only after every item has executed; the connection is then closed
            ' before success is reported.
            mysqlTran.Commit()
            myConnection.Close()

            InsertTransactionDis = True
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so callers learn of the failure
            ' only through the False result.
            MsgBox(ex.Message)

        Finally
            ' Disposing the connection also rolls back a transaction that was not committed.
            myConnection.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Any NewModify value other than "new" is treated as an edit of an existing voucher: stored
    ''' rows are deleted first, then every item is inserted and the primary ledger is filled, all in
    ''' one transaction.
    ''' </summary>
    Public Function InsertAccountingVoucher(ByVal NewModify As String, ByVal MyVoucherList As List(Of AccountVoucherClass)) As Boolean

        InsertAccountingVoucher = False
        Dim myConnection As New OleDb.OleDbConnection
        Try

            ' These three values record the last list item that carries a TempLedgerPCode1. After
            ' the insert loop they are used to stamp that code into pcode1.
            Dim TempLedgerPCode As String = String.Empty
            Dim TempLedgerUNID As String = String.Empty
            Dim TempLedgerVoucher As Double = 0

            myConnection.ConnectionString = connectionString
            myConnection.Open()


            Dim mysqlTran As System.Data.OleDb.OleDbTransaction
            mysqlTran = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)


            Dim myCommand As New OleDb.OleDbCommand

            ' The deletes use only the first item's voucher and unid, so the list is expected to
            ' describe a single voucher. An empty list skips the deletes and the insert loop, and
            ' nothing changes.
            If NewModify <> "new" Then
                '---Delete From vouchers

                If MyVoucherList.Count > 0 Then
                    myCommand = New OleDb.OleDbCommand
                    myCommand.Connection = myConnection
                    myCommand.Transaction = mysqlTran
                    ' When the first item has a unid, only rows with that unid or with an empty or
                    ' null unid are removed. With an empty unid, every row carrying that voucher
                    ' value is deleted. The second placeholder is added only in the same case, so
                    ' the ? count and the parameter count always match.
                    myCommand.CommandText = "delete from vouchers where voucher=?" & IIf(MyVoucherList(0).Unid.Length > 0, " And (unid=? or unid='' or unid is null) ", "")
                    myCommand.Parameters.AddWithValue("@b", MyVoucherList(0).Voucher)
                    If MyVoucherList(0).Unid.Length > 0 Then
                        myCommand.Parameters.AddWithValue("@c", MyVoucherList(0).Unid)
                    End If
                    myCommand.ExecuteNonQuery()

                    myCommand = New OleDb.OleDbCommand
                    myCommand.Connection = myConnection
                    myCommand.Transaction = mysqlTran
                    myCommand.CommandText = "delete from pend where voucher=? " & IIf(MyVoucherList(0).Unid.Length > 0, " And (unid=? or unid='' or unid is null)", "")
                    myCommand.Parameters.AddWithValue("@b", TempLedgerVoucher)
                    If MyVoucherList(0).Unid.Length > 0 Then
                        myCommand.Parameters.AddWithValue("@c", TempLedgerUNID)
                    End If
                    myCommand.ExecuteNonQuery()
                    myCommand = New OleDb.OleDbCommand
                    myCommand.Connection = myConnection
                    myCommand.Transaction = mysqlTran

                    myCommand.CommandText = "delete from pendings where voucher=? " & IIf(MyVoucherList(0).Unid.Length > 0, " And (unid=? or unid='' or unid is null) ", "")
                    myCommand.Parameters.AddWithValue("@b", TempLedgerVoucher)
                    If MyVoucherList(0).Unid.Length > 0 Then
                        myCommand.Parameters.AddWithValue("@c", TempLedgerUNID)
                    End If
                    myCommand.ExecuteNonQuery()
                    myCommand = New OleDb.OleDbCommand
                    myCommand.Connection = myConnection
                    myCommand.Transaction = mysqlTran
                    myCommand.CommandText = "delete from gstdetail where voucher=? "
                    myCommand.Parameters.AddWithValue("@b", TempLedgerVoucher)
                    myCommand.ExecuteNonQuery()
                End If

            End If

            ' Each item becomes one vouchers row, with the same positional binding rule as the dis
            ' insert. The parameters below must stay in the column order of the statement.
            For Each Item In MyVoucherList
                myCommand = New OleDb.OleDbCommand
                myCommand.Connection = myConnection
                myCommand.Transaction = mysqlTran

                ' type is bracketed as a reserved word. The 37 column names and the ? list must
                ' grow and shrink together.
                myCommand.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1," &
                                        "ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb,rdate) " &
                                        "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"


                With Item
                    myCommand.Parameters.AddWithValue("@unid", .Unid)
                    myCommand.Parameters.AddWithValue("@vchno", .Vchno)
                    myCommand.Parameters.AddWithValue("@voucher", .Voucher)
                    myCommand.Parameters.AddWithValue("@pcode", .Pcode)
                    ' E_date is passed as it is, unlike Rdate below, so its parameter type comes
                    ' from whatever type the class holds.
                    myCommand.Parameters.AddWithValue("@e_date", .E_date)
                    myCommand.Parameters.AddWithValue("@cd", .Cd)
                    myCommand.Parameters.AddWithValue("@debit", .Debit)
                    myCommand.Parameters.AddWithValue("@credit", .Credit)
                    myCommand.Parameters.AddWithValue("@pcode1", .Pcode1)

                    myCommand.Parameters.AddWithValue("@ceby", .Ceby)
                    myCommand.Parameters.AddWithValue("@cdt", .Cdt)
                    myCommand.Parameters.AddWithValue("@cmby", .Cmby)
                    myCommand.Parameters.AddWithValue("@mdt", .Mdt)
                    myCommand.Parameters.AddWithValue("@e_no", .E_no)
                    myCommand.Parameters.AddWithValue("@eno", .Eno)
                    myCommand.Parameters.AddWithValue("@book", .Book)
                    myCommand.Parameters.AddWithValue("@type", .Type)
                    myCommand.Parameters.AddWithValue("@remark", .Remark)
                    myCommand.Parameters.AddWithValue("@remark1", .Remark1)

                    myCommand.Parameters.AddWithValue("@mr", .Mr)
                    myCommand.Parameters.AddWithValue("@syncs", .Syncs)
                    myCommand.Parameters.AddWithValue("@gene1", .Gene1)
                    myCommand.Parameters.AddWithValue("@ccode", .Ccode)
                    myCommand.Parameters.AddWithValue("@icode", .Icode)
                    myCommand.Parameters.AddWithValue("@iqty", .Iqty)
                    myCommand.Parameters.AddWithValue("@irate", .Irate)

                    myCommand.Parameters.AddWithValue("@no5", .No5)
                    myCommand.Parameters.AddWithValue("@ordno", .Ordno)
                    myCommand.Parameters.AddWithValue("@pdc", .Pdc)
                    myCommand.Parameters.AddWithValue("@entryno", .Entryno)
                    myCommand.Parameters.AddWithValue("@entrySno", .EntrySno)

                    myCommand.Parameters.AddWithValue("@remark3", .Remark3)
                    myCommand.Parameters.AddWithValue("@no1", .No1)
                    myCommand.Parameters.AddWithValue("@chqno", .Chqno)
                    myCommand.Parameters.AddWithValue("@bankn", .Bankn)
                    myCommand.Parameters.AddWithValue("@bankb", .Bankb)
                    ' Rdate has no Nothing test; anything IsDate rejects, including a missing
                    ' value, is stored as null instead of failing the insert.
                    If IsDate(.Rdate) Then
                        myCommand.Parameters.AddWithValue("@rdate", Convert.ToDateTime(.Rdate))
                    Else
                        myCommand.Parameters.AddWithValue("@rdate", DBNull.Value)
                    End If

                End With
                myCommand.ExecuteNonQuery()
                ' This runs after each insert, so later items overwrite earlier ones. For example,
                ' if the second and fifth items both carry a code, the fifth item's code, voucher
                ' and unid are the ones used for the update.
                If Item.TempLedgerPCode1.Length > 0 Then
                    TempLedgerPCode = Item.TempLedgerPCode1
                    TempLedgerVoucher = Item.Voucher
                    TempLedgerUNID = Item.Unid
                End If
            Next
            '---Update Primary Ledger
            If TempLedgerPCode.Length > 0 Then
                ' The update runs only when some item carried a code. It fills pcode1 only on that
                ' voucher's rows with the matching unid whose pcode1 is an empty string. Rows with
                ' a null pcode1 do not match = '', and rows that already have a code keep it.
                myCommand = New OleDb.OleDbCommand
                myCommand.Connection = myConnection
                myCommand.Transaction = mysqlTran
                myCommand.CommandText = "update vouchers set pcode1=? where voucher=? and unid=? and pcode1='' "
                myCommand.Parameters.AddWithValue("@a", TempLedgerPCode)
                myCommand.Parameters.AddWithValue("@b", TempLedgerVoucher)
                myCommand.Parameters.AddWithValue("@c", TempLedgerUNID)
                myCommand.ExecuteNonQuery()
            End If


            ' The deletes, inserts and ledger update become visible together here; a failure at
            ' any earlier step leaves the stored voucher unchanged.
            mysqlTran.Commit()
            myConnection.Close()

            InsertAccountingVoucher = True
        Catch ex As Exception
            ' As in InsertTransactionDis, the message is shown and swallowed, and the caller sees
            ' only the False result.
            MsgBox(ex.Message)

        Finally
            ' Disposing the connection also rolls back a transaction that was not committed.
            myConnection.Dispose()
        End Try


    End Function

End Module
