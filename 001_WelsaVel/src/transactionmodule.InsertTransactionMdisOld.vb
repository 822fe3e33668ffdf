' Saves one document as a single database transaction. For an edit, it first deletes the
' document's existing rows from vouchers, pendings, pend, dis, mdis and paymodes, and from
' ISPbills for one company type. It then inserts the header into mdis, one dis row per line item,
' one paymodes row per payment and one vouchers row per accounting entry. All statements run on
' one OleDb connection inside one ReadCommitted transaction, and each step builds a fresh command
' bound to both. A final update fills an empty pcode1 with a ledger code found while looping the
' account entries. The method commits and returns True only when every step after the deletes
' succeeds; otherwise it rolls back and returns False.
Imports System.Data.OleDb

Partial Module transactionmodule

    ''' <summary>
    ''' NewModify equal to "new" skips the delete phase, and any other value treats the call as a
    ''' change to an existing voucher. An empty list simply inserts no rows of that kind. A list
    ''' that is Nothing makes its For Each throw, which rolls the whole save back.
    ''' </summary>
    Public Function InsertTransactionMdis_Old(NewModify As String, myMdisTranClass As MdisTransactionClass,
                        myDisTranClassList As List(Of DisTransactionClass), MyAccountVoucherList As List(Of AccountVoucherClass), MyPayModesList As List(Of PayModesClass)) As Boolean
        Dim Result As Boolean = False
        ' The connection is opened and the transaction begun before the outer Try. A failure here
        ' is thrown to the caller instead of becoming a False result.
        Dim mycon As New OleDbConnection
        mycon.ConnectionString = connectionString
        mycon.Open()
        Dim myTran As OleDbTransaction
        ' Every command below sets Transaction to myTran. OleDb refuses to run a command on a
        ' connection with a pending local transaction unless the command is enlisted in it.
        myTran = mycon.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim cmd As New OleDbCommand
        Try
            ' These hold the ledger code, unid and voucher number captured in the account-entry
            ' loop for the closing pcode1 update. They keep their empty and zero defaults when no
            ' entry carries a TempLedgerPCode1.
            Dim ledPCode As String = String.Empty
            Dim temunid As String = String.Empty
            Dim TTempvoucher As Double = 0
            ' An exception from any delete statement is caught here and discarded. Control then
            ' moves on to the inserts with the transaction still open, and deletes that already
            ' ran stay in it.
            Try
                If NewModify <> "new" Then

                    ' Each statement gets a new command so that parameters added for one statement
                    ' never reach the positional ? markers of the next.
                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' Voucher is placed into the SQL text while Unid goes through a parameter. For
                    ' Voucher 105 with InvtypeOld "V", the text is "delete from vouchers where
                    ' voucher=105", which removes every vouchers row with that number. For any
                    ' other InvtypeOld it becomes "...voucher=105 and unid=?", so only rows of
                    ' this Unid go.
                    cmd.CommandText = "delete from vouchers where voucher=" & myMdisTranClass.Voucher & IIf(myMdisTranClass.InvtypeOld = "V", "", " and unid=? ")
                    If myMdisTranClass.InvtypeOld <> "V" Then
                        cmd.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' With an empty Unid, every pendings row of the voucher is removed. With Unid
                    ' "A1", the filter keeps rows whose unid is "A1", empty or null, so rows saved
                    ' without a unid are cleared too. A Unid of Nothing throws on Length, and the
                    ' Catch above then skips the remaining deletes.
                    cmd.CommandText = "delete from pendings where voucher=" & myMdisTranClass.Voucher
                    If myMdisTranClass.Unid.Length > 0 Then
                        cmd.CommandText &= " and (unid=? or unid='' or unid is null) "
                        cmd.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' Uses the same voucher-and-unid filter as the pendings delete, applied to
                    ' pend.
                    cmd.CommandText = "delete from pend where voucher=" & myMdisTranClass.Voucher
                    If myMdisTranClass.Unid.Length > 0 Then
                        cmd.CommandText &= " and (unid=? or unid='' or unid is null) "
                        cmd.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' Old line rows are removed with the same filter so the loop below can
                    ' re-insert the current lines without leaving earlier copies beside them.
                    cmd.CommandText = "delete from dis where voucher=" & myMdisTranClass.Voucher & " "
                    If myMdisTranClass.Unid.Length > 0 Then
                        cmd.CommandText &= " and (unid=? or unid='' or unid is null) "
                        cmd.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' Rows whose account column is 'C' survive this delete on either branch. Only
                    ' the other mdis header rows matching the voucher and unid filter are removed
                    ' before the new header insert.
                    If myMdisTranClass.Account = "Y" Then
                        cmd.CommandText = "delete from mdis where account<>'C' and voucher=" & myMdisTranClass.Voucher & " "
                    Else
                        cmd.CommandText = "delete from mdis where account<>'C' and voucher=" & myMdisTranClass.Voucher & " "
                    End If
                    If myMdisTranClass.Unid.Length > 0 Then
                        cmd.CommandText &= " and (unid=? or unid='' or unid is null) "
                        cmd.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand
                    cmd.Connection = mycon
                    cmd.Transaction = myTran
                    ' Unlike the deletes above, both unid and voucher must match exactly here. An
                    ' empty Unid therefore only removes paymodes rows whose unid equals the empty
                    ' string.
                    cmd.CommandText = "delete from paymodes where unid=? and voucher=? "
                    cmd.Parameters.AddWithValue("@a", myMdisTranClass.Unid)
                    cmd.Parameters.AddWithValue("@b", myMdisTranClass.Voucher)
                    cmd.ExecuteNonQuery()


                    ' comptype is read from module-level state. ISPbills rows for the voucher are
                    ' removed only when comptype contains "INTERNET SERVICE PROVIDER", and this
                    ' method inserts no ISPbills rows back.
                    If InStr(comptype, "INTERNET SERVICE PROVIDER") > 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = mycon
                        cmd.Transaction = myTran
                        cmd.CommandText = "delete from ISPbills where voucher=" & myMdisTranClass.Voucher
                        cmd.ExecuteNonQuery()
                    End If
                End If
            Catch ex As Exception

            End Try


            ' The header insert runs outside the inner Try. From here on, any failure reaches the
            ' outer Catch and rolls back the whole transaction, deletes included.
            cmd = New OleDbCommand
            cmd.Connection = mycon
            cmd.Transaction = myTran
            With myMdisTranClass

                ' MeAsChallan chooses the column list. The two lists are the same up to pdate and
                ' differ only in their last two columns: chdate and challan versus [date] and vcn.
                ' The parameters bound below are the same in both cases.
                If .MeAsChallan Then
                    cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5  ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,chdate,challan) " &
                                                        " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Else
                    cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,[date],vcn) " &
                                                "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                End If

                ' OleDb ignores the names given to AddWithValue and binds values to the ? markers
                ' strictly by position. Each parameter must stay at the same place as its column
                ' in the list above, so adding or moving a column means moving its AddWithValue to
                ' the matching spot.
                cmd.Parameters.AddWithValue("@unid", .Unid)
                cmd.Parameters.AddWithValue("@invtype", .Invtype)
                cmd.Parameters.AddWithValue("@type", .Type)
                cmd.Parameters.AddWithValue("@codep", .Codep)
                cmd.Parameters.AddWithValue("@ccode", .Ccode)
                cmd.Parameters.AddWithValue("@dcode", .Dcode)
                cmd.Parameters.AddWithValue("@voucher", .Voucher)
                cmd.Parameters.AddWithValue("@svoucher", .Svoucher)
                cmd.Parameters.AddWithValue("@godwon", .Godwon)
                cmd.Parameters.AddWithValue("@godwonto", .Godwonto)

                ' The amount totals are read from the header's nested Taxes object, not from the
                ' header's own fields.
                cmd.Parameters.AddWithValue("@amountp", .Taxes.Amountp)
                cmd.Parameters.AddWithValue("@amounte", .Taxes.Amounte)
                cmd.Parameters.AddWithValue("@amountt", .Taxes.Amountt)

                cmd.Parameters.AddWithValue("@ceby", .Ceby)
                cmd.Parameters.AddWithValue("@cedt", .Cedt)
                cmd.Parameters.AddWithValue("@cmby", .Cmby)
                cmd.Parameters.AddWithValue("@cmdt", .Cmdt)

                cmd.Parameters.AddWithValue("@taxamo", .Taxes.Taxamo)
                cmd.Parameters.AddWithValue("@igstt", .Taxes.Igstt)
                cmd.Parameters.AddWithValue("@sgstt", .Taxes.Sgstt)
                cmd.Parameters.AddWithValue("@cgstt", .Taxes.Cgstt)

                cmd.Parameters.AddWithValue("@itemdis", .Discount.Itemdis)
                cmd.Parameters.AddWithValue("@addis", .Discount.Addis)
                cmd.Parameters.AddWithValue("@bddis", .Discount.Bddis)
                cmd.Parameters.AddWithValue("@addisamo", .Discount.Addisamo)
                cmd.Parameters.AddWithValue("@bddisamo", .Discount.Bddisamo)
                cmd.Parameters.AddWithValue("@discount", .Discount.Discount)



                ' The three other add/less slots are always written as a fixed set of name, code,
                ' amount and effect, in slot order 1, 2, 3.
                With .OtherAddLess
                    cmd.Parameters.AddWithValue("@othname1", .Othname1)
                    cmd.Parameters.AddWithValue("@othcode1", .Othcode1)
                    cmd.Parameters.AddWithValue("@othamt1", .Othamt1)
                    cmd.Parameters.AddWithValue("@otheffect1", .Otheffect1)
                    cmd.Parameters.AddWithValue("@othname2", .Othname2)
                    cmd.Parameters.AddWithValue("@othcode2", .Othcode2)
                    cmd.Parameters.AddWithValue("@othamt2", .Othamt2)
                    cmd.Parameters.AddWithValue("@otheffect2", .Otheffect2)
                    cmd.Parameters.AddWithValue("@othname3", .Othname3)
                    cmd.Parameters.AddWithValue("@othcode3", .Othcode3)
                    cmd.Parameters.AddWithValue("@othamt3", .Othamt3)
                    cmd.Parameters.AddWithValue("@otheffect3", .Otheffect3)
                End With

                cmd.Parameters.AddWithValue("@round", .Round)
                cmd.Parameters.AddWithValue("@cash", .Cash)
                cmd.Parameters.AddWithValue("@final", .Final)
                cmd.Parameters.AddWithValue("@ltype", .Ltype)
                cmd.Parameters.AddWithValue("@accout", .Account)
                cmd.Parameters.AddWithValue("@status", .Status)
                cmd.Parameters.AddWithValue("@mr", .Mr)
                cmd.Parameters.AddWithValue("@area", .Area)
                cmd.Parameters.AddWithValue("@rout", .Rout)

                With .TransportDetail
                    cmd.Parameters.AddWithValue("@form", .Form)
                    cmd.Parameters.AddWithValue("@formno", .Formno)
                    cmd.Parameters.AddWithValue("@duedays", .Duedays)
                    cmd.Parameters.AddWithValue("@ewaybill", .Ewaybill)
                    ' An e-way bill date equal to Nothing is stored as NULL. Any other value goes
                    ' through Convert.ToDateTime, which throws on text it cannot parse and so
                    ' rolls back the save.
                    If .Ewaybilldate <> Nothing Then
                        cmd.Parameters.AddWithValue("@ewaybilldate", Convert.ToDateTime(.Ewaybilldate))
                    Else
                        cmd.Parameters.AddWithValue("@ewaybilldate", DBNull.Value)
                    End If


                    cmd.Parameters.AddWithValue("@eInvoiceNo", .EInvoiceNo)
                    ' Follows the same rule as the e-way bill date: unset becomes NULL, and
                    ' anything else must convert to a date.
                    If .EInvoiceDate <> Nothing Then
                        cmd.Parameters.AddWithValue("@eInvoiceDate", Convert.ToDateTime(.EInvoiceDate))
                    Else
                        cmd.Parameters.AddWithValue("@eInvoiceDate", DBNull.Value)
                    End If


                    cmd.Parameters.AddWithValue("@IRN", .IRN)
                    cmd.Parameters.AddWithValue("@transport", .Transport)
                    cmd.Parameters.AddWithValue("@docu1", .Docu1)
                    cmd.Parameters.AddWithValue("@docu2", .Docu2)
                    cmd.Parameters.AddWithValue("@lrno", .Lrno)
                    ' The lorry-receipt date falls back to the header Date when it is unset or not
                    ' a valid date, so this column is never left NULL. For example, an Lrda of
                    ' "abc" fails IsDate and the header Date is stored instead.
                    If .Lrda <> Nothing AndAlso IsDate(.Lrda) Then
                        cmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(.Lrda))
                    Else
                        cmd.Parameters.AddWithValue("@lrda", myMdisTranClass.Date)
                    End If
                    cmd.Parameters.AddWithValue("@nocs", .Nocs)
                    cmd.Parameters.AddWithValue("@pm", .Pm)
                    ' Book is treated as empty when Nothing and cut to its first 200 characters.
                    ' Orn and the four remarks below are cut to 254, so a 300-character remark is
                    ' stored as its first 254 characters.
                    cmd.Parameters.AddWithValue("@book", Mid(If(.Book, ""), 1, 200))
                    cmd.Parameters.AddWithValue("@orn", Mid(.Orn, 1, 254))
                    ' Odate uses the same fallback to the header Date as Lrda.
                    If .Odate <> Nothing AndAlso IsDate(.Odate) Then
                        cmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(.Odate))
                    Else
                        cmd.Parameters.AddWithValue("@odate", myMdisTranClass.Date)
                    End If
                    cmd.Parameters.AddWithValue("@remark1", Mid(.Remark1, 1, 254))
                    cmd.Parameters.AddWithValue("@remark2", Mid(.Remark2, 1, 254))
                    cmd.Parameters.AddWithValue("@remark3", Mid(.Remark3, 1, 254))
                    cmd.Parameters.AddWithValue("@remark4", Mid(.Remark4, 1, 254))
                    ' Issue and removal dates are passed through as they are, with no conversion
                    ' and no NULL handling.
                    cmd.Parameters.AddWithValue("@isuedate", .Isuedate)
                    cmd.Parameters.AddWithValue("@removdate", .Removdate)
                    cmd.Parameters.AddWithValue("@salinvno", .Salinvno)
                    ' An unset or unparseable sales invoice date becomes NULL here, unlike Lrda
                    ' and Odate, which fall back to the header Date.
                    If .Salinvdt <> Nothing AndAlso IsDate(.Salinvdt) Then
                        cmd.Parameters.AddWithValue("@salinvdt", Convert.ToDateTime(.Salinvdt))
                    Else
                        cmd.Parameters.AddWithValue("@salinvdt", DBNull.Value)
                    End If

                    cmd.Parameters.AddWithValue("@crnorem", .Crnorem)

                End With

                With .ExportDetail
                    cmd.Parameters.AddWithValue("@expPayment", .ExpPayment)
                    cmd.Parameters.AddWithValue("@expLCNo", .ExpLCNo)
                    cmd.Parameters.AddWithValue("@expOriginCountry", .ExpOriginCountry)
                    cmd.Parameters.AddWithValue("@expDestCountry", .ExpDestCountry)
                    cmd.Parameters.AddWithValue("@expPortLoading", .ExpPortLoading)
                    cmd.Parameters.AddWithValue("@expPortDischarge", .ExpPortDischarge)
                    cmd.Parameters.AddWithValue("@expPreCariage", .ExpPreCariage)
                    cmd.Parameters.AddWithValue("@expPlaceReceipt", .ExpPlaceReceipt)
                    cmd.Parameters.AddWithValue("@expFinalDest", .ExpFinalDest)
                    cmd.Parameters.AddWithValue("@expBLNo", .ExpBLNo)
                    cmd.Parameters.AddWithValue("@expGrossWgt", .ExpGrossWgt)
                    cmd.Parameters.AddWithValue("@expFlighNo", .ExpFlighNo)
                    cmd.Parameters.AddWithValue("@expFOB", .ExpFOB)
                    cmd.Parameters.AddWithValue("@expInsur", .ExpInsur)
                    cmd.Parameters.AddWithValue("@expRemark5", .ExpRemark5)
                End With


                cmd.Parameters.AddWithValue("@gene1", .Gene1)
                cmd.Parameters.AddWithValue("@gene2", .Gene2)
                cmd.Parameters.AddWithValue("@gene3", .Gene3)
                cmd.Parameters.AddWithValue("@gene4", .Gene4)
                cmd.Parameters.AddWithValue("@gene5", .Gene5)
                cmd.Parameters.AddWithValue("@gene6", .Gene6)
                cmd.Parameters.AddWithValue("@isbachat", .Isbachat)
                cmd.Parameters.AddWithValue("@cardno", .Cardno)
                cmd.Parameters.AddWithValue("@salun", .Taxes.Salun)
                cmd.Parameters.AddWithValue("@taxun", .Taxes.Taxun)
                cmd.Parameters.AddWithValue("@tax", .Taxes.Tax)
                cmd.Parameters.AddWithValue("@rfndexia", .Rfndexia)
                ' The header excise block writes the head codes bedhed, ecesshed and hecesshed
                ' beside each rate and amount, in that interleaved order.
                With .ExciseDuty
                    cmd.Parameters.AddWithValue("@bedonp", .Bedonp)
                    cmd.Parameters.AddWithValue("@assval", .Assval)
                    cmd.Parameters.AddWithValue("@bedhed", .Bedhed)
                    cmd.Parameters.AddWithValue("@bedp", .Bedp)
                    cmd.Parameters.AddWithValue("@beda", .Beda)
                    cmd.Parameters.AddWithValue("@ecesshed", .Ecesshed)
                    cmd.Parameters.AddWithValue("@ecessp", .Ecessp)
                    cmd.Parameters.AddWithValue("@ecessa", .Ecessa)
                    cmd.Parameters.AddWithValue("@hecesshed", .Hecesshed)
                    cmd.Parameters.AddWithValue("@hecessp", .Hecessp)
                    cmd.Parameters.AddWithValue("@hecessa", .Hecessa)
                End With
                cmd.Parameters.AddWithValue("@canc", .Canc)
                cmd.Parameters.AddWithValue("@uncheck", .Uncheck)
                cmd.Parameters.AddWithValue("@amtRcv", .AmtRcv)
                cmd.Parameters.AddWithValue("@amtCard1", .AmtCard1)
                cmd.Parameters.AddWithValue("@amtCard2", .AmtCard2)
                cmd.Parameters.AddWithValue("@amtCheque", .AmtCheque)
                cmd.Parameters.AddWithValue("@amtRtn", .AmtRtn)
                cmd.Parameters.AddWithValue("@PrtNo", .PrtNo)
                cmd.Parameters.AddWithValue("@sexiamo", .Sexiamo)
                cmd.Parameters.AddWithValue("@syncs", .Syncs)
                cmd.Parameters.AddWithValue("@misc4", .Misc4)
                cmd.Parameters.AddWithValue("@entryno", .Entryno)
                cmd.Parameters.AddWithValue("@chlno", .Chlno)
                ' PDate is tested only with IsDate. An empty or unparseable value gives NULL, and
                ' any parseable value is stored as a date.
                If IsDate(.PDate) Then
                    cmd.Parameters.AddWithValue("@pDate", Convert.ToDateTime(.PDate))
                Else
                    cmd.Parameters.AddWithValue("@pDate", DBNull.Value)
                End If

                ' The header Date is converted without a guard. An unparseable value throws here,
                ' before the header row is written, and the whole save rolls back.
                cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                cmd.Parameters.AddWithValue("@vcn", .Vcn)
            End With
            ' The header row is written before any line, payment or account rows, so all of those
            ' follow it inside the same transaction.
            cmd.ExecuteNonQuery()

            ' Each line item gets its own command. An empty list writes no dis rows, and on a
            ' modify this leaves the header without lines because the old lines were deleted
            ' above.
            For Each myDisClass As DisTransactionClass In myDisTranClassList
                cmd = New OleDbCommand
                cmd.Connection = mycon
                cmd.Transaction = myTran
                ' As with the header, line values are matched to this column list purely by the
                ' order of the AddWithValue calls below.
                cmd.CommandText = "insert into dis(unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,othexp,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate) " &
                                                            "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                With myDisClass
                    cmd.Parameters.AddWithValue("@unid", .Unid)
                    cmd.Parameters.AddWithValue("@flg", .Flg)
                    cmd.Parameters.AddWithValue("@flag", .Flag)
                    cmd.Parameters.AddWithValue("@vcn", .Vcn)
                    ' Each line's Date is converted without a guard, so one bad date in any line
                    ' aborts and rolls back the whole document.
                    cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                    cmd.Parameters.AddWithValue("@voucher", .Voucher)
                    cmd.Parameters.AddWithValue("@codep", .Codep)
                    cmd.Parameters.AddWithValue("@code", .Code)
                    cmd.Parameters.AddWithValue("@pack", .Pack)
                    cmd.Parameters.AddWithValue("@ssex", .Ssex)
                    cmd.Parameters.AddWithValue("@nera", .Nera)
                    ' Quantities come from the nested Quantity object and are stored as given.
                    ' Nothing here checks that the free, unit or dimension quantities agree with
                    ' qty.
                    With .Quantity
                        cmd.Parameters.AddWithValue("@qty", .Qty)
                        cmd.Parameters.AddWithValue("@free", .Free)
                        cmd.Parameters.AddWithValue("@wtQty", .WtQty)
                        cmd.Parameters.AddWithValue("@htQty", .HtQty)
                        cmd.Parameters.AddWithValue("@lnQty", .LnQty)
                        cmd.Parameters.AddWithValue("@pcsQty", .PcsQty)
                        cmd.Parameters.AddWithValue("@qtyOnUnit", .QtyOnUnit)
                    End With
                    cmd.Parameters.AddWithValue("@sed", .Sed)
                    cmd.Parameters.AddWithValue("@mrp", .Mrp)
                    cmd.Parameters.AddWithValue("@rate", .Rate)
                    cmd.Parameters.AddWithValue("@lprate", .Lprate)
                    cmd.Parameters.AddWithValue("@sfrate", .Sfrate)
                    With .Discount
                        cmd.Parameters.AddWithValue("@disc1", .Disc1)
                        cmd.Parameters.AddWithValue("@discamo1", .Discamo1)
                        cmd.Parameters.AddWithValue("@disc2", .Disc2)
                        cmd.Parameters.AddWithValue("@discamo2", .Discamo2)
                        cmd.Parameters.AddWithValue("@vdisT1", .VdisT1)
                        cmd.Parameters.AddWithValue("@svdis", .Svdis)
                        cmd.Parameters.AddWithValue("@vdisT2", .VdisT2)
                        cmd.Parameters.AddWithValue("@svdis1", .Svdis1)
                        cmd.Parameters.AddWithValue("@vdisamo", .Vdisamo)
                        cmd.Parameters.AddWithValue("@addis", .Addis)
                        cmd.Parameters.AddWithValue("@bddis", .Bddis)
                        cmd.Parameters.AddWithValue("@addisamo", .Addisamo)
                        cmd.Parameters.AddWithValue("@bddisamo", .Bddisamo)
                        cmd.Parameters.AddWithValue("@abcsamo", .Abcsamo)
                    End With
                    cmd.Parameters.AddWithValue("@othexp", .Othexp)
                    cmd.Parameters.AddWithValue("@batch", .Batch)
                    ' Expiry and manufacture dates become NULL when unset or unparseable, so a
                    ' batch line without dates is still saved.
                    If .Exp <> Nothing AndAlso IsDate(.Exp) Then
                        cmd.Parameters.AddWithValue("@exp", Convert.ToDateTime(.Exp))
                    Else
                        cmd.Parameters.AddWithValue("@exp", DBNull.Value)
                    End If

                    If .Mfd <> Nothing AndAlso IsDate(.Mfd) Then
                        cmd.Parameters.AddWithValue("@mfd", Convert.ToDateTime(.Mfd))
                    Else
                        cmd.Parameters.AddWithValue("@mfd", DBNull.Value)
                    End If
                    cmd.Parameters.AddWithValue("@mfrmisc1", .Mfrmisc1)
                    With .Taxes
                        cmd.Parameters.AddWithValue("@ssta", .Ssta)
                        cmd.Parameters.AddWithValue("@tax", .Tax)
                        cmd.Parameters.AddWithValue("@sstaamo", .Sstaamo)
                        cmd.Parameters.AddWithValue("@igstt", .Igstt)
                        cmd.Parameters.AddWithValue("@igstp", .Igstp)
                        cmd.Parameters.AddWithValue("@sgstt", .Sgstt)
                        cmd.Parameters.AddWithValue("@sgstp", .Sgstp)
                        cmd.Parameters.AddWithValue("@cgstt", .Cgstt)
                        cmd.Parameters.AddWithValue("@cgstp", .Cgstp)
                        cmd.Parameters.AddWithValue("@lbtp", .Lbtp)
                        cmd.Parameters.AddWithValue("@lbta", .Lbta)
                    End With
                    cmd.Parameters.AddWithValue("@rate_qty", .Rate_qty)
                    cmd.Parameters.AddWithValue("@rate_qty_dis", .Rate_qty_dis)
                    cmd.Parameters.AddWithValue("@amount", .Amount)
                    cmd.Parameters.AddWithValue("@ammmount", .Ammmount)
                    cmd.Parameters.AddWithValue("@misc1", .Misc1)
                    cmd.Parameters.AddWithValue("@misc2", .Misc2)
                    cmd.Parameters.AddWithValue("@misc3", .Misc3)
                    cmd.Parameters.AddWithValue("@mfritem", .Mfritem)
                    cmd.Parameters.AddWithValue("@godwon", .Godwon)
                    cmd.Parameters.AddWithValue("@clmamt", .Clmamt)
                    cmd.Parameters.AddWithValue("@clmqty", .Clmqty)

                    cmd.Parameters.AddWithValue("@rem1", .Rem1)
                    cmd.Parameters.AddWithValue("@rem2", .Rem2)
                    cmd.Parameters.AddWithValue("@rem3", .Rem3)
                    cmd.Parameters.AddWithValue("@rem4", .Rem4)
                    cmd.Parameters.AddWithValue("@rem5", .Rem5)
                    cmd.Parameters.AddWithValue("@rem6", .Rem6)
                    cmd.Parameters.AddWithValue("@rem7", .Rem7)
                    cmd.Parameters.AddWithValue("@rem8", .Rem8)

                    cmd.Parameters.AddWithValue("@sph", .Sph)
                    cmd.Parameters.AddWithValue("@cyl", .Cyl)
                    cmd.Parameters.AddWithValue("@axis", .Axis)
                    cmd.Parameters.AddWithValue("@addd", .Addd)
                    ' The line excise fields follow the header's block but add bedyn and exiamo
                    ' and leave out the head codes.
                    With .ExciseDuty
                        cmd.Parameters.AddWithValue("@bedyn", .Bedyn)
                        cmd.Parameters.AddWithValue("@bedonp", .Bedonp)
                        cmd.Parameters.AddWithValue("@assval", .Assval)
                        cmd.Parameters.AddWithValue("@bedp", .Bedp)
                        cmd.Parameters.AddWithValue("@beda", .Beda)
                        cmd.Parameters.AddWithValue("@ecessp", .Ecessp)
                        cmd.Parameters.AddWithValue("@ecessa", .Ecessa)
                        cmd.Parameters.AddWithValue("@hecessp", .Hecessp)
                        cmd.Parameters.AddWithValue("@hecessa", .Hecessa)
                        cmd.Parameters.AddWithValue("@exiamo", .Exiamo)
                    End With
                    cmd.Parameters.AddWithValue("@mr", .Mr)
                    cmd.Parameters.AddWithValue("@area", .Area)
                    cmd.Parameters.AddWithValue("@rout", .Rout)
                    cmd.Parameters.AddWithValue("@asm", .Asm)
                    cmd.Parameters.AddWithValue("@rsm", .Rsm)
                    cmd.Parameters.AddWithValue("@misc4", .Misc4)
                    cmd.Parameters.AddWithValue("@misc5", .Misc5)
                    cmd.Parameters.AddWithValue("@ceby", .Ceby)
                    cmd.Parameters.AddWithValue("@cedt", .Cedt)
                    cmd.Parameters.AddWithValue("@cmby", .Cmby)
                    cmd.Parameters.AddWithValue("@cmdt", .Cmdt)
                    cmd.Parameters.AddWithValue("@uncheck", .Uncheck)
                    cmd.Parameters.AddWithValue("@mtype", .Mtype)
                    cmd.Parameters.AddWithValue("@isbachat", .Isbachat)
                    cmd.Parameters.AddWithValue("@cardno", .Cardno)
                    cmd.Parameters.AddWithValue("@challan", .Challan)
                    ' The challan date follows the same rule as Exp and Mfd: NULL when unset or
                    ' not a valid date.
                    If .Cdate <> Nothing AndAlso IsDate(.Cdate) Then
                        cmd.Parameters.AddWithValue("@cdate", Convert.ToDateTime(.Cdate))
                    Else
                        cmd.Parameters.AddWithValue("@cdate", DBNull.Value)
                    End If

                End With
                cmd.ExecuteNonQuery()
            Next

            ' On a modify, the old payment rows for this unid and voucher were deleted above. The
            ' full set of payment modes is therefore replaced rather than merged.
            For Each myPayModeClass As PayModesClass In MyPayModesList
                cmd = New OleDbCommand
                cmd.Connection = mycon
                cmd.Transaction = myTran
                With myPayModeClass
                    cmd.CommandText = "insert into paymodes(unid, voucher, vcn, [date], codep, ordno, amount, retamo, netamo, ceby, cedt, cmby, cmdt, mf1, mf2) " &
                                    "values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "
                    ' Names such as @a to @o are only labels. The position in the values list
                    ' decides which column each value lands in.
                    cmd.Parameters.AddWithValue("@a", .Unid)
                    cmd.Parameters.AddWithValue("@b", .Voucher)
                    cmd.Parameters.AddWithValue("@c", .Vcn)
                    ' Whatever Setting.AdvanceFromJobDateorBillDate holds, the payment Date goes
                    ' through Convert.ToDateTime. A payment with an unparseable date throws and
                    ' rolls back the save.
                    If Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(.Date) Then
                        cmd.Parameters.AddWithValue("@d", Convert.ToDateTime(.Date))
                    Else
                        cmd.Parameters.AddWithValue("@d", Convert.ToDateTime(.Date))
                    End If
                    cmd.Parameters.AddWithValue("@e", .Codep)
                    cmd.Parameters.AddWithValue("@f", .Ordno)
                    cmd.Parameters.AddWithValue("@g", .Amount)
                    cmd.Parameters.AddWithValue("@h", .Retamo)
                    cmd.Parameters.AddWithValue("@i", .Netamo)
                    cmd.Parameters.AddWithValue("@j", .Ceby)
                    cmd.Parameters.AddWithValue("@k", .Cedt)
                    cmd.Parameters.AddWithValue("@l", .Cmby)
                    cmd.Parameters.AddWithValue("@m", .Cmdt)
                    cmd.Parameters.AddWithValue("@n", .Mf1)
                    cmd.Parameters.AddWithValue("@o", .Mf2)
                End With

                cmd.ExecuteNonQuery()
            Next

            ' One vouchers row is written per accounting entry, in list order.
            For Each MyAccountVoucher As AccountVoucherClass In MyAccountVoucherList

                cmd = New OleDbCommand
                cmd.Connection = mycon
                cmd.Transaction = myTran
                With MyAccountVoucher

                    ' The statement has 36 columns and 36 parameters below, matched by position.
                    cmd.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc," &
                        "entryNo,entrySno,remark3,no1,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    cmd.Parameters.AddWithValue("@unid", .Unid)
                    cmd.Parameters.AddWithValue("@vchno", .Vchno)
                    cmd.Parameters.AddWithValue("@voucher", .Voucher)
                    cmd.Parameters.AddWithValue("@pcode", .Pcode)
                    ' E_date, Cdt and Mdt are passed as-is, with no date conversion or NULL
                    ' handling.
                    cmd.Parameters.AddWithValue("@e_date", .E_date)
                    cmd.Parameters.AddWithValue("@cd", .Cd)
                    cmd.Parameters.AddWithValue("@debit", .Debit)
                    cmd.Parameters.AddWithValue("@credit", .Credit)
                    cmd.Parameters.AddWithValue("@pcode1", .Pcode1)
                    cmd.Parameters.AddWithValue("@ceby", .Ceby)
                    cmd.Parameters.AddWithValue("@cdt", .Cdt)
                    cmd.Parameters.AddWithValue("@cmby", .Cmby)
                    cmd.Parameters.AddWithValue("@mdt", .Mdt)
                    cmd.Parameters.AddWithValue("@e_no", .E_no)
                    cmd.Parameters.AddWithValue("@eno", .Eno)
                    cmd.Parameters.AddWithValue("@book", .Book)
                    cmd.Parameters.AddWithValue("@type", .Type)
                    cmd.Parameters.AddWithValue("@remark", .Remark)
                    cmd.Parameters.AddWithValue("@remark1", .Remark1)
                    cmd.Parameters.AddWithValue("@mr", .Mr)
                    cmd.Parameters.AddWithValue("@syncs", .Syncs)
                    cmd.Parameters.AddWithValue("@gene1", .Gene1)
                    cmd.Parameters.AddWithValue("@ccode", .Ccode)
                    cmd.Parameters.AddWithValue("@icode", .Icode)
                    cmd.Parameters.AddWithValue("@iqty", .Iqty)
                    cmd.Parameters.AddWithValue("@irate", .Irate)
                    cmd.Parameters.AddWithValue("@no5", .No5)
                    cmd.Parameters.AddWithValue("@ordno", .Ordno)
                    cmd.Parameters.AddWithValue("@pdc", .Pdc)
                    cmd.Parameters.AddWithValue("@entryno", .Entryno)
                    cmd.Parameters.AddWithValue("@entrySno", .EntrySno)
                    cmd.Parameters.AddWithValue("@remark3", .Remark3)
                    cmd.Parameters.AddWithValue("@no1", .No1)
                    cmd.Parameters.AddWithValue("@chqno", .Chqno)
                    cmd.Parameters.AddWithValue("@bankn", .Bankn)
                    cmd.Parameters.AddWithValue("@bankb", .Bankb)


                End With
                cmd.ExecuteNonQuery()

                ' TempLedgerPCode1 is not written to the table. When it is non-empty, the entry's
                ' code, voucher and unid are remembered. A later entry with a non-empty value
                ' overwrites them, so the last such entry wins.
                If MyAccountVoucher.TempLedgerPCode1.Length > 0 Then
                    ledPCode = MyAccountVoucher.TempLedgerPCode1
                    TTempvoucher = MyAccountVoucher.Voucher
                    temunid = MyAccountVoucher.Unid
                End If
            Next


            ' The update runs even when no entry supplied a ledger code; it then sets pcode1 to
            ' the empty string where voucher is 0, unid is empty and pcode1 is already empty. For
            ' example, if the last marked entry had TempLedgerPCode1 "L9", voucher 105 and unid
            ' "A1", every vouchers row of 105/"A1" with an empty pcode1 receives "L9".
            cmd = New OleDbCommand
            cmd.Connection = mycon
            cmd.Transaction = myTran
            ' The pcode1='' test matches only empty strings. Rows whose pcode1 is NULL are left
            ' unchanged, because a comparison with NULL is never true in SQL.
            cmd.CommandText = "update vouchers set pcode1=? where voucher=? and unid=? and pcode1='' "
            cmd.Parameters.AddWithValue("@a", ledPCode)
            cmd.Parameters.AddWithValue("@b", TTempvoucher)
            cmd.Parameters.AddWithValue("@c", temunid)
            cmd.ExecuteNonQuery()


            ' The commit happens only after every insert and the update have run, and Result
            ' becomes True only on this path.
            myTran.Commit()
            mycon.Close()
            Result = True
        Catch ex As Exception
            ' Rollback undoes the deletes as well as any inserts already made, so the stored
            ' document is left as it was. The exception is not rethrown, and the caller sees only
            ' False.
            myTran.Rollback()
            mycon.Close()
        End Try
        Return Result
    End Function


End Module
