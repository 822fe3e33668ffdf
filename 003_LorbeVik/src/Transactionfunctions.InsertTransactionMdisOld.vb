' Saves one sales or stock transaction to an OleDb database inside a single read-committed
' transaction: a header row in mdis, one dis row per line item, one paymodes row per payment mode
' and one vouchers row per ledger entry. When the call is a modification rather than a new entry,
' the existing rows for the same voucher are deleted first, so the inserts replace the old
' transaction instead of adding to it. Every statement shares one connection and one transaction
' object. Either everything commits and the function returns True, or an error rolls the whole
' batch back and it returns False.
Imports System.Data.OleDb

Imports System.Web.Script.Serialization
Partial Module Transactionfunctions


    ''' <summary>
    ''' NewModify decides whether old rows are cleared first: any value other than "new" runs the
    ''' delete block. myMdisTranClass supplies the header and the voucher/unid keys used by the
    ''' deletes. The three lists give the item, ledger and payment rows; an empty list inserts
    ''' nothing for that table. The return value starts at False and becomes True only after Commit
    ''' succeeds.
    ''' </summary>
    Public Function InsertTransactionMdis_old(ByVal NewModify As String, ByVal myMdisTranClass As TransactionDataClasses.MdisTransactionClass, ByVal myDisTranClassList As List(Of TransactionDataClasses.DisTransactionClass), ByVal MyAccountVoucherList As List(Of TransactionDataClasses.AccountVoucherClass), ByVal MyPayModesList As List(Of TransactionDataClasses.PayModesClass)) As Boolean

        ' The function name is used as its return variable. Every path that does not reach the
        ' final assignment after Commit therefore reports failure.
        InsertTransactionMdis_old = False
        Dim MyConnection As OleDbConnection

        MyConnection = New OleDbConnection

        ' connectionString is module-level state, shared with other members of this partial
        ' module.
        MyConnection.ConnectionString = connectionString
        ' Open and BeginTransaction run before the outer Try. An exception from either goes to the
        ' caller instead of being turned into a False result.
        MyConnection.Open()
        Dim MyTrans As OleDbTransaction
        ' ReadCommitted keeps rows written by other connections invisible until those connections
        ' commit. The deletes and inserts below stay invisible to other readers until Commit.
        MyTrans = MyConnection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim MyCommand As OleDbCommand
        ' This first command object is replaced before every statement. Each statement gets a
        ' fresh command so parameters from the previous statement do not carry over into the next
        ' positional list.
        MyCommand = New OleDbCommand

        Try
            Dim TempLedgerPCode1 As String = String.Empty
            Dim TempLedgerUnid As String = String.Empty
            ' These three values record the ledger code that the final vouchers update will use.
            ' They keep their initial values if no voucher line carries a temporary ledger code.
            Dim TempLedgerVoucher As Double = 0
            ' Errors in the delete block are caught here and shown to the user. Execution then
            ' continues to the inserts inside the same, still-open transaction.
            Try

                ' Every value except exactly "new" is treated as a modification, so the previously
                ' saved rows for this voucher are removed before the new ones are inserted.
                If NewModify <> "new" Then

                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    ' The voucher number is concatenated into the SQL text, and only unid is
                    ' passed as a parameter. Example: voucher 42 with InvtypeOld "V" gives "delete
                    ' from vouchers where voucher=42", which removes every ledger row of that
                    ' voucher. With any other InvtypeOld, " and unid=? " is appended.
                    MyCommand.CommandText = "delete from vouchers where voucher=" & myMdisTranClass.Voucher & _
                        IIf(myMdisTranClass.InvtypeOld = "V", "", " and unid=? ")
                    If myMdisTranClass.InvtypeOld <> "V" Then
                        ' A Nothing Unid is bound as an empty string, so the unid filter still
                        ' receives a value.
                        MyCommand.Parameters.AddWithValue("@unid", If(myMdisTranClass.Unid, ""))
                    End If
                    MyCommand.ExecuteNonQuery()

                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    MyCommand.CommandText = "delete from pendings where voucher=" & myMdisTranClass.Voucher
                    ' With a non-empty Unid, only rows whose unid matches, is blank or is null are
                    ' removed. Example: Unid "A1" deletes rows with unid "A1", "" or NULL for the
                    ' voucher and keeps rows with unid "B2". With an empty Unid, every row of the
                    ' voucher is deleted.
                    If myMdisTranClass.Unid.Length > 0 Then
                        MyCommand.CommandText &= " and (unid=? or unid='' or unid is null) "
                        MyCommand.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If

                    MyCommand.ExecuteNonQuery()

                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    ' Uses the same voucher-plus-unid rule as pendings, applied to the pend table.
                    MyCommand.CommandText = "delete from pend where voucher=" & myMdisTranClass.Voucher
                    If myMdisTranClass.Unid.Length > 0 Then
                        MyCommand.CommandText &= " and (unid=? or unid='' or unid is null) "
                        MyCommand.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    MyCommand.ExecuteNonQuery()

                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    ' Removes the old line items so the dis inserts below rebuild the item list
                    ' from myDisTranClassList.
                    MyCommand.CommandText = "delete from dis where voucher=" & myMdisTranClass.Voucher & " "
                    If myMdisTranClass.Unid.Length > 0 Then
                        MyCommand.CommandText &= " and (unid=? or unid='' or unid is null) "
                        MyCommand.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    MyCommand.ExecuteNonQuery()

                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    If myMdisTranClass.Account = "Y" Then
                        ' Removes the old header row so the mdis insert below does not produce a
                        ' second header for the same voucher.
                        MyCommand.CommandText = "delete from mdis where voucher=" & myMdisTranClass.Voucher & " "
                    Else
                        MyCommand.CommandText = "delete from mdis where voucher=" & myMdisTranClass.Voucher & " "
                    End If
                    If myMdisTranClass.Unid.Length > 0 Then
                        MyCommand.CommandText &= " and (unid=? or unid='' or unid is null) "
                        MyCommand.Parameters.AddWithValue("@unid", myMdisTranClass.Unid)
                    End If
                    MyCommand.ExecuteNonQuery()


                    MyCommand = New OleDbCommand
                    MyCommand.Connection = MyConnection
                    MyCommand.Transaction = MyTrans
                    ' Unlike the tables above, paymodes rows are matched only on an exact unid and
                    ' voucher, with no fallback for blank or null unid.
                    MyCommand.CommandText = "delete from paymodes where unid=? and voucher=? "
                    MyCommand.Parameters.AddWithValue("@a", myMdisTranClass.Unid)
                    MyCommand.Parameters.AddWithValue("@b", myMdisTranClass.Voucher)
                    MyCommand.ExecuteNonQuery()

                    ' InStr returns the 1-based position of the text, or 0 when it is absent.
                    ' ISPbills rows are therefore deleted only when comptype contains that phrase.
                    ' The delete has no unid filter.
                    If InStr(comptype, "INTERNET SERVICE PROVIDER") > 0 Then
                        MyCommand = New OleDbCommand
                        MyCommand.Connection = MyConnection
                        MyCommand.Transaction = MyTrans
                        MyCommand.CommandText = "delete from ISPbills where voucher=" & myMdisTranClass.Voucher
                        MyCommand.ExecuteNonQuery()
                    End If


                End If
            Catch ex As Exception
                ' The message is shown and then swallowed. The outer Try is not triggered, and the
                ' inserts proceed whatever the delete block did.
                MsgBox(ex.Message)
            End Try

            'Insert a new Class_MDIS
            MyCommand = New OleDbCommand
            MyCommand.Connection = MyConnection
            MyCommand.Transaction = MyTrans
            With myMdisTranClass
                ' Both statements use the same column list up to entryno, chlno and pdate, and
                ' they differ only in the last two columns. The parameter list further down is the
                ' same for both: its last two values are Date and Vcn. In the challan statement
                ' those two values therefore land in chdate and challan.
                If .MeAsChallan = True Then ' only for challan
                    MyCommand.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5  ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,chdate,challan)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                Else
                    MyCommand.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                End If
                ' OleDb binds "?" placeholders by position and ignores the "@" names. Each
                ' AddWithValue must stay in exactly the same order as the column list above.
                ' Inserting, removing or reordering a line shifts every later value into the wrong
                ' column.
                MyCommand.Parameters.AddWithValue("@unid", .Unid)
                MyCommand.Parameters.AddWithValue("@invtype", .Invtype)
                MyCommand.Parameters.AddWithValue("@type", .Type)
                MyCommand.Parameters.AddWithValue("@codep", .Codep)
                MyCommand.Parameters.AddWithValue("@ccode", .Ccode)
                MyCommand.Parameters.AddWithValue("@dcode", .Dcode)
                MyCommand.Parameters.AddWithValue("@voucher", .Voucher)
                MyCommand.Parameters.AddWithValue("@svoucher", .Svoucher)
                MyCommand.Parameters.AddWithValue("@godwon", .Godwon)
                MyCommand.Parameters.AddWithValue("@godwonto", .Godwonto)
                ' The amount and tax totals come from the nested Taxes object rather than the
                ' header itself. A Nothing Taxes would throw here and roll the transaction back.
                MyCommand.Parameters.AddWithValue("@amountp", .Taxes.Amountp)
                MyCommand.Parameters.AddWithValue("@amounte", .Taxes.Amounte)
                MyCommand.Parameters.AddWithValue("@amountt", .Taxes.Amountt)
                MyCommand.Parameters.AddWithValue("@ceby", .Ceby)
                MyCommand.Parameters.AddWithValue("@cedt", .Cedt)
                MyCommand.Parameters.AddWithValue("@cmby", .Cmby)
                MyCommand.Parameters.AddWithValue("@cmdt", .Cmdt)
                MyCommand.Parameters.AddWithValue("@taxamo", .Taxes.Taxamo)
                MyCommand.Parameters.AddWithValue("@igstt", .Taxes.Igstt)
                MyCommand.Parameters.AddWithValue("@sgstt", .Taxes.Sgstt)
                MyCommand.Parameters.AddWithValue("@cgstt", .Taxes.Cgstt)
                MyCommand.Parameters.AddWithValue("@itemdis", .Discount.Itemdis)
                MyCommand.Parameters.AddWithValue("@addis", .Discount.Addis)
                MyCommand.Parameters.AddWithValue("@bddis", .Discount.Bddis)
                MyCommand.Parameters.AddWithValue("@addisamo", .Discount.Addisamo)
                MyCommand.Parameters.AddWithValue("@bddisamo", .Discount.Bddisamo)
                MyCommand.Parameters.AddWithValue("@discount", .Discount.Discount)
                ' The With block only shortens the member access. The three add/less slots are
                ' still bound in column order: name, code, amount, effect.
                With .OtherAddLess
                    MyCommand.Parameters.AddWithValue("@othname1", .Othname1)
                    MyCommand.Parameters.AddWithValue("@othcode1", .Othcode1)
                    MyCommand.Parameters.AddWithValue("@othamt1", .Othamt1)
                    MyCommand.Parameters.AddWithValue("@otheffect1", .Otheffect1)
                    MyCommand.Parameters.AddWithValue("@othname2", .Othname2)
                    MyCommand.Parameters.AddWithValue("@othcode2", .Othcode2)
                    MyCommand.Parameters.AddWithValue("@othamt2", .Othamt2)
                    MyCommand.Parameters.AddWithValue("@otheffect2", .Otheffect2)
                    MyCommand.Parameters.AddWithValue("@othname3", .Othname3)
                    MyCommand.Parameters.AddWithValue("@othcode3", .Othcode3)
                    MyCommand.Parameters.AddWithValue("@othamt3", .Othamt3)
                    MyCommand.Parameters.AddWithValue("@otheffect3", .Otheffect3)
                End With
                MyCommand.Parameters.AddWithValue("@round", .Round)
                MyCommand.Parameters.AddWithValue("@cash", .Cash)
                MyCommand.Parameters.AddWithValue("@final", .Final)
                MyCommand.Parameters.AddWithValue("@ltype", .Ltype)
                MyCommand.Parameters.AddWithValue("@accout", .Account)
                MyCommand.Parameters.AddWithValue("@status", .Status)
                MyCommand.Parameters.AddWithValue("@mr", .Mr)
                MyCommand.Parameters.AddWithValue("@area", .Area)
                MyCommand.Parameters.AddWithValue("@rout", .Rout)
                With .TransportDetail
                    MyCommand.Parameters.AddWithValue("@form", .Form)
                    MyCommand.Parameters.AddWithValue("@formno", .Formno)
                    MyCommand.Parameters.AddWithValue("@duedays", .Duedays)
                    MyCommand.Parameters.AddWithValue("@ewaybill", .Ewaybill)
                    ' Comparing with Nothing treats an unset value as "no date", and DBNull stores
                    ' NULL. Any other value must be convertible, or Convert.ToDateTime throws and
                    ' the whole save is rolled back.
                    If .Ewaybilldate <> Nothing Then
                        MyCommand.Parameters.AddWithValue("@ewaybilldate", Convert.ToDateTime(.Ewaybilldate))
                    Else
                        MyCommand.Parameters.AddWithValue("@ewaybilldate", System.DBNull.Value)
                    End If
                    MyCommand.Parameters.AddWithValue("@eInvoiceNo", .EInvoiceNo)
                    If .EInvoiceDate <> Nothing Then
                        MyCommand.Parameters.AddWithValue("@eInvoiceDate", Convert.ToDateTime(.EInvoiceDate))
                    Else
                        MyCommand.Parameters.AddWithValue("@eInvoiceDate", System.DBNull.Value)
                    End If
                    MyCommand.Parameters.AddWithValue("@IRN", .IRN)

                    MyCommand.Parameters.AddWithValue("@transport", .Transport)
                    MyCommand.Parameters.AddWithValue("@docu1", .Docu1)
                    MyCommand.Parameters.AddWithValue("@docu2", .Docu2)
                    MyCommand.Parameters.AddWithValue("@lrno", .Lrno)
                    ' IsDate also filters out text that is not a date. Unlike the e-way bill date,
                    ' a missing or invalid LR date falls back to the transaction date instead of
                    ' NULL.
                    If .Lrda <> Nothing AndAlso IsDate(.Lrda) Then
                        MyCommand.Parameters.AddWithValue("@lrda", Convert.ToDateTime(.Lrda))
                    Else
                        MyCommand.Parameters.AddWithValue("@lrda", myMdisTranClass.Date)
                    End If
                    MyCommand.Parameters.AddWithValue("@nocs", .Nocs)
                    MyCommand.Parameters.AddWithValue("@pm", .Pm)
                    ' Mid(…,1,200) keeps at most the first 200 characters. Example: a
                    ' 250-character Book is stored as its first 200 characters, and a 50-character
                    ' Book is stored unchanged. A Nothing Book is first replaced with an empty
                    ' string.
                    MyCommand.Parameters.AddWithValue("@book", Mid(If(.Book, ""), 1, 200))
                    ' Order number and the four remarks are cut to 254 characters each before
                    ' binding.
                    MyCommand.Parameters.AddWithValue("@orn", Mid(.Orn, 1, 254))
                    ' Uses the same fallback as the LR date: an absent or non-date order date is
                    ' stored as the transaction date.
                    If .Odate <> Nothing AndAlso IsDate(.Odate) Then
                        MyCommand.Parameters.AddWithValue("@odate", Convert.ToDateTime(.Odate))
                    Else
                        MyCommand.Parameters.AddWithValue("@odate", myMdisTranClass.Date)
                    End If
                    MyCommand.Parameters.AddWithValue("@remark1", Mid(.Remark1, 1, 254))
                    MyCommand.Parameters.AddWithValue("@remark2", Mid(.Remark2, 1, 254))
                    MyCommand.Parameters.AddWithValue("@remark3", Mid(.Remark3, 1, 254))
                    MyCommand.Parameters.AddWithValue("@remark4", Mid(.Remark4, 1, 254))
                    ' Issue and removal dates are bound as given, without the Nothing/IsDate
                    ' checks applied to the other dates.
                    MyCommand.Parameters.AddWithValue("@isuedate", .Isuedate)
                    MyCommand.Parameters.AddWithValue("@removdate", .Removdate)
                    MyCommand.Parameters.AddWithValue("@salinvno", .Salinvno)
                    ' An absent or invalid sale-invoice date is stored as NULL rather than
                    ' defaulted.
                    If .Salinvdt <> Nothing AndAlso IsDate(.Salinvdt) Then
                        MyCommand.Parameters.AddWithValue("@salinvdt", Convert.ToDateTime(.Salinvdt))
                    Else
                        MyCommand.Parameters.AddWithValue("@salinvdt", DBNull.Value)
                    End If


                    MyCommand.Parameters.AddWithValue("@crnorem", .Crnorem)

                End With
                ' Export fields are bound as they are, in the column order expLCNo through
                ' expRemark5.
                With .ExportDetail
                    MyCommand.Parameters.AddWithValue("@expPayment", .ExpPayment)
                    MyCommand.Parameters.AddWithValue("@expLCNo", .ExpLCNo)
                    MyCommand.Parameters.AddWithValue("@expOriginCountry", .ExpOriginCountry)
                    MyCommand.Parameters.AddWithValue("@expDestCountry", .ExpDestCountry)
                    MyCommand.Parameters.AddWithValue("@expPortLoading", .ExpPortLoading)
                    MyCommand.Parameters.AddWithValue("@expPortDischarge", .ExpPortDischarge)
                    MyCommand.Parameters.AddWithValue("@expPreCariage", .ExpPreCariage)
                    MyCommand.Parameters.AddWithValue("@expPlaceReceipt", .ExpPlaceReceipt)
                    MyCommand.Parameters.AddWithValue("@expFinalDest", .ExpFinalDest)
                    MyCommand.Parameters.AddWithValue("@expBLNo", .ExpBLNo)
                    MyCommand.Parameters.AddWithValue("@expGrossWgt", .ExpGrossWgt)
                    MyCommand.Parameters.AddWithValue("@expFlighNo", .ExpFlighNo)
                    MyCommand.Parameters.AddWithValue("@expFOB", .ExpFOB)
                    MyCommand.Parameters.AddWithValue("@expInsur", .ExpInsur)
                    MyCommand.Parameters.AddWithValue("@expRemark5", .ExpRemark5)
                End With
                MyCommand.Parameters.AddWithValue("@gene1", .Gene1)
                MyCommand.Parameters.AddWithValue("@gene2", .Gene2)
                MyCommand.Parameters.AddWithValue("@gene3", .Gene3)
                MyCommand.Parameters.AddWithValue("@gene4", .Gene4)
                MyCommand.Parameters.AddWithValue("@gene5", .Gene5)
                MyCommand.Parameters.AddWithValue("@gene6", .Gene6)
                MyCommand.Parameters.AddWithValue("@isbachat", .Isbachat)
                MyCommand.Parameters.AddWithValue("@cardno", .Cardno)
                ' Salun, Taxun and Tax are read from the Taxes sub-object, even though their
                ' columns come after the gene and card fields.
                MyCommand.Parameters.AddWithValue("@salun", .Taxes.Salun)
                MyCommand.Parameters.AddWithValue("@taxun", .Taxes.Taxun)
                MyCommand.Parameters.AddWithValue("@tax", .Taxes.Tax)
                MyCommand.Parameters.AddWithValue("@rfndexia", .Rfndexia)
                ' Excise fields follow hecessa order; they are header-level totals, separate from
                ' the per-item excise bound in the dis loop.
                With .ExciseDuty
                    MyCommand.Parameters.AddWithValue("@bedonp", .Bedonp)
                    MyCommand.Parameters.AddWithValue("@assval", .Assval)
                    MyCommand.Parameters.AddWithValue("@bedhed", .Bedhed)
                    MyCommand.Parameters.AddWithValue("@bedp", .Bedp)
                    MyCommand.Parameters.AddWithValue("@beda", .Beda)
                    MyCommand.Parameters.AddWithValue("@ecesshed", .Ecesshed)
                    MyCommand.Parameters.AddWithValue("@ecessp", .Ecessp)
                    MyCommand.Parameters.AddWithValue("@ecessa", .Ecessa)
                    MyCommand.Parameters.AddWithValue("@hecesshed", .Hecesshed)
                    MyCommand.Parameters.AddWithValue("@hecessp", .Hecessp)
                    MyCommand.Parameters.AddWithValue("@hecessa", .Hecessa)
                End With
                MyCommand.Parameters.AddWithValue("@canc", .Canc)
                MyCommand.Parameters.AddWithValue("@uncheck", .Uncheck)
                MyCommand.Parameters.AddWithValue("@amtRcv", .AmtRcv)
                MyCommand.Parameters.AddWithValue("@amtCard1", .AmtCard1)
                MyCommand.Parameters.AddWithValue("@amtCard2", .AmtCard2)
                MyCommand.Parameters.AddWithValue("@amtCheque", .AmtCheque)
                MyCommand.Parameters.AddWithValue("@amtRtn", .AmtRtn)
                MyCommand.Parameters.AddWithValue("@PrtNo", .PrtNo)
                MyCommand.Parameters.AddWithValue("@sexiamo", .Sexiamo)
                MyCommand.Parameters.AddWithValue("@syncs", .Syncs)
                MyCommand.Parameters.AddWithValue("@misc4", .Misc4)
                MyCommand.Parameters.AddWithValue("@entryno", .Entryno)
                MyCommand.Parameters.AddWithValue("@chlno", .Chlno)
                ' Only IsDate is checked here, with no Nothing comparison. Anything that is not a
                ' date becomes NULL.
                If IsDate(.PDate) Then
                    MyCommand.Parameters.AddWithValue("@pDate", Convert.ToDateTime(.PDate))
                Else
                    MyCommand.Parameters.AddWithValue("@pDate", DBNull.Value)
                End If
                ' The header date is converted without any check. An unparsable date throws, lands
                ' in the outer Catch and rolls back everything, including the deletes.
                MyCommand.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                MyCommand.Parameters.AddWithValue("@vcn", .Vcn)
            End With
            ' The header insert runs before the item, payment and ledger inserts. All of them
            ' share the transaction, so a failure in a later insert also removes this header.
            MyCommand.ExecuteNonQuery()

            ' Each line item produces exactly one dis insert. An empty list leaves the voucher
            ' with a header and no items.
            For Each aclass As TransactionDataClasses.DisTransactionClass In myDisTranClassList
                MyCommand = New OleDbCommand
                MyCommand.Connection = MyConnection
                MyCommand.Transaction = MyTrans
                ' Like the header insert, this statement depends on positional binding. The
                ' parameters below must follow this column list exactly, ending with challan and
                ' cdate.
                MyCommand.CommandText = "insert into dis(unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,othexp,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate) " & _
                "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                With aclass
                    MyCommand.Parameters.AddWithValue("@unid", .Unid)
                    MyCommand.Parameters.AddWithValue("@flg", .Flg)
                    MyCommand.Parameters.AddWithValue("@flag", .Flag)
                    MyCommand.Parameters.AddWithValue("@vcn", .Vcn)
                    ' The item date is converted unconditionally. A bad value on any line aborts
                    ' the whole save.
                    MyCommand.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                    MyCommand.Parameters.AddWithValue("@voucher", .Voucher)
                    MyCommand.Parameters.AddWithValue("@codep", .Codep)
                    MyCommand.Parameters.AddWithValue("@code", .Code)
                    MyCommand.Parameters.AddWithValue("@pack", .Pack)
                    MyCommand.Parameters.AddWithValue("@ssex", .Ssex)
                    MyCommand.Parameters.AddWithValue("@nera", .Nera)
                    ' Quantity, Discount, Taxes and ExciseDuty are nested objects on each item.
                    ' Their fields are bound in the order their columns appear.
                    With .Quantity
                        MyCommand.Parameters.AddWithValue("@qty", .Qty)
                        MyCommand.Parameters.AddWithValue("@free", .Free)
                        MyCommand.Parameters.AddWithValue("@wtQty", .WtQty)
                        MyCommand.Parameters.AddWithValue("@htQty", .HtQty)
                        MyCommand.Parameters.AddWithValue("@lnQty", .LnQty)
                        MyCommand.Parameters.AddWithValue("@pcsQty", .PcsQty)
                        MyCommand.Parameters.AddWithValue("@qtyOnUnit", .QtyOnUnit)
                    End With
                    MyCommand.Parameters.AddWithValue("@sed", .Sed)
                    MyCommand.Parameters.AddWithValue("@mrp", .Mrp)
                    MyCommand.Parameters.AddWithValue("@rate", .Rate)
                    MyCommand.Parameters.AddWithValue("@lprate", .Lprate)
                    MyCommand.Parameters.AddWithValue("@sfrate", .Sfrate)
                    With .Discount
                        MyCommand.Parameters.AddWithValue("@disc1", .Disc1)
                        MyCommand.Parameters.AddWithValue("@discamo1", .Discamo1)
                        MyCommand.Parameters.AddWithValue("@disc2", .Disc2)
                        MyCommand.Parameters.AddWithValue("@discamo2", .Discamo2)
                        MyCommand.Parameters.AddWithValue("@vdisT1", .VdisT1)
                        MyCommand.Parameters.AddWithValue("@svdis", .Svdis)
                        MyCommand.Parameters.AddWithValue("@vdisT2", .VdisT2)
                        MyCommand.Parameters.AddWithValue("@svdis1", .Svdis1)
                        MyCommand.Parameters.AddWithValue("@vdisamo", .Vdisamo)
                        MyCommand.Parameters.AddWithValue("@addis", .Addis)
                        MyCommand.Parameters.AddWithValue("@bddis", .Bddis)
                        MyCommand.Parameters.AddWithValue("@addisamo", .Addisamo)
                        MyCommand.Parameters.AddWithValue("@bddisamo", .Bddisamo)
                        MyCommand.Parameters.AddWithValue("@abcsamo", .Abcsamo)
                    End With
                    MyCommand.Parameters.AddWithValue("@othexp", .Othexp)
                    MyCommand.Parameters.AddWithValue("@batch", .Batch)
                    ' Expiry and manufacture dates become NULL when unset or not a valid date,
                    ' rather than taking a fallback date.
                    If .Exp <> Nothing AndAlso IsDate(.Exp) Then
                        MyCommand.Parameters.AddWithValue("@exp", Convert.ToDateTime(.Exp))
                    Else
                        MyCommand.Parameters.AddWithValue("@exp", DBNull.Value)
                    End If
                    If .Mfd <> Nothing AndAlso IsDate(.Mfd) Then
                        MyCommand.Parameters.AddWithValue("@mfd", Convert.ToDateTime(.Mfd))
                    Else
                        MyCommand.Parameters.AddWithValue("@mfd", DBNull.Value)
                    End If
                    MyCommand.Parameters.AddWithValue("@mfrmisc1", .Mfrmisc1)
                    With .Taxes
                        MyCommand.Parameters.AddWithValue("@ssta", .Ssta)
                        MyCommand.Parameters.AddWithValue("@tax", .Tax)
                        MyCommand.Parameters.AddWithValue("@sstaamo", .Sstaamo)
                        MyCommand.Parameters.AddWithValue("@igstt", .Igstt)
                        MyCommand.Parameters.AddWithValue("@igstp", .Igstp)
                        MyCommand.Parameters.AddWithValue("@sgstt", .Sgstt)
                        MyCommand.Parameters.AddWithValue("@sgstp", .Sgstp)
                        MyCommand.Parameters.AddWithValue("@cgstt", .Cgstt)
                        MyCommand.Parameters.AddWithValue("@cgstp", .Cgstp)
                        MyCommand.Parameters.AddWithValue("@lbtp", .Lbtp)
                        MyCommand.Parameters.AddWithValue("@lbta", .Lbta)
                    End With

                    MyCommand.Parameters.AddWithValue("@rate_qty", .Rate_qty)
                    MyCommand.Parameters.AddWithValue("@rate_qty_dis", .Rate_qty_dis)
                    MyCommand.Parameters.AddWithValue("@amount", .Amount)
                    ' Amount and Ammmount are separate columns, and each is bound from its own
                    ' property.
                    MyCommand.Parameters.AddWithValue("@ammmount", .Ammmount)
                    MyCommand.Parameters.AddWithValue("@misc1", .Misc1)
                    MyCommand.Parameters.AddWithValue("@misc2", .Misc2)
                    MyCommand.Parameters.AddWithValue("@misc3", .Misc3)
                    MyCommand.Parameters.AddWithValue("@mfritem", .Mfritem)
                    MyCommand.Parameters.AddWithValue("@godwon", .Godwon)
                    MyCommand.Parameters.AddWithValue("@clmamt", .Clmamt)
                    MyCommand.Parameters.AddWithValue("@clmqty", .Clmqty)
                    MyCommand.Parameters.AddWithValue("@rem1", .Rem1)
                    MyCommand.Parameters.AddWithValue("@rem2", .Rem2)
                    MyCommand.Parameters.AddWithValue("@rem3", .Rem3)
                    MyCommand.Parameters.AddWithValue("@rem4", .Rem4)
                    MyCommand.Parameters.AddWithValue("@rem5", .Rem5)
                    MyCommand.Parameters.AddWithValue("@rem6", .Rem6)
                    MyCommand.Parameters.AddWithValue("@rem7", .Rem7)
                    MyCommand.Parameters.AddWithValue("@rem8", .Rem8)
                    MyCommand.Parameters.AddWithValue("@sph", .Sph)
                    MyCommand.Parameters.AddWithValue("@cyl", .Cyl)
                    MyCommand.Parameters.AddWithValue("@axis", .Axis)
                    MyCommand.Parameters.AddWithValue("@addd", .Addd)
                    With .ExciseDuty
                        MyCommand.Parameters.AddWithValue("@bedyn", .Bedyn)
                        MyCommand.Parameters.AddWithValue("@bedonp", .Bedonp)
                        MyCommand.Parameters.AddWithValue("@assval", .Assval)
                        MyCommand.Parameters.AddWithValue("@bedp", .Bedp)
                        MyCommand.Parameters.AddWithValue("@beda", .Beda)
                        MyCommand.Parameters.AddWithValue("@ecessp", .Ecessp)
                        MyCommand.Parameters.AddWithValue("@ecessa", .Ecessa)
                        MyCommand.Parameters.AddWithValue("@hecessp", .Hecessp)
                        MyCommand.Parameters.AddWithValue("@hecessa", .Hecessa)
                        MyCommand.Parameters.AddWithValue("@exiamo", .Exiamo)
                    End With
                    MyCommand.Parameters.AddWithValue("@mr", .Mr)
                    MyCommand.Parameters.AddWithValue("@area", .Area)
                    MyCommand.Parameters.AddWithValue("@rout", .Rout)
                    MyCommand.Parameters.AddWithValue("@asm", .Asm)
                    MyCommand.Parameters.AddWithValue("@rsm", .Rsm)
                    MyCommand.Parameters.AddWithValue("@misc4", .Misc4)
                    MyCommand.Parameters.AddWithValue("@misc5", .Misc5)
                    MyCommand.Parameters.AddWithValue("@ceby", .Ceby)
                    MyCommand.Parameters.AddWithValue("@cedt", .Cedt)
                    MyCommand.Parameters.AddWithValue("@cmby", .Cmby)
                    MyCommand.Parameters.AddWithValue("@cmdt", .Cmdt)
                    MyCommand.Parameters.AddWithValue("@uncheck", .Uncheck)
                    MyCommand.Parameters.AddWithValue("@mtype", .Mtype)
                    MyCommand.Parameters.AddWithValue("@isbachat", .Isbachat)
                    MyCommand.Parameters.AddWithValue("@cardno", .Cardno)
                    MyCommand.Parameters.AddWithValue("@challan", .Challan)
                    ' The challan date uses the same rule: NULL unless a real date is present.
                    If .Cdate <> Nothing AndAlso IsDate(.Cdate) Then
                        MyCommand.Parameters.AddWithValue("@cdate", Convert.ToDateTime(.Cdate))
                    Else
                        MyCommand.Parameters.AddWithValue("@cdate", DBNull.Value)
                    End If
                End With
                ' Runs once per item, inside the transaction. A failure on the third item, for
                ' example, also discards the first two items and the header.
                MyCommand.ExecuteNonQuery()

            Next
            'put modes
            For Each aclass As TransactionDataClasses.PayModesClass In MyPayModesList
                ' Payment mode rows reuse the fresh-command pattern so that the fifteen positional
                ' parameters start from an empty collection for each row.
                MyCommand = New OleDbCommand
                MyCommand.Connection = MyConnection
                MyCommand.Transaction = MyTrans
                With aclass
                    MyCommand.CommandText = "insert into paymodes(unid, voucher, vcn, [date], codep, ordno, amount, retamo, netamo, ceby, cedt, cmby, cmdt, mf1, mf2) " & _
                        "values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "

                    MyCommand.Parameters.AddWithValue("@a", .Unid)
                    MyCommand.Parameters.AddWithValue("@b", .Voucher)
                    MyCommand.Parameters.AddWithValue("@c", .Vcn)
                    ' The payment date is converted unconditionally. An invalid date aborts and
                    ' rolls back the save.
                    MyCommand.Parameters.AddWithValue("@d", Convert.ToDateTime(.Date))
                    MyCommand.Parameters.AddWithValue("@e", .Codep)
                    MyCommand.Parameters.AddWithValue("@f", .Ordno)
                    MyCommand.Parameters.AddWithValue("@g", .Amount)
                    MyCommand.Parameters.AddWithValue("@h", .Retamo)
                    MyCommand.Parameters.AddWithValue("@i", .Netamo)
                    MyCommand.Parameters.AddWithValue("@j", .Ceby)
                    MyCommand.Parameters.AddWithValue("@k", .Cedt)
                    MyCommand.Parameters.AddWithValue("@l", .Cmby)
                    MyCommand.Parameters.AddWithValue("@m", .Cmdt)
                    MyCommand.Parameters.AddWithValue("@n", .Mf1)
                    MyCommand.Parameters.AddWithValue("@o", .Mf2)
                End With
                ' One paymodes row is written per entry in MyPayModesList, after all line items.
                MyCommand.ExecuteNonQuery()
            Next
            'Insert a new Account Voucher Classes
            For Each myItemACC As TransactionDataClasses.AccountVoucherClass In MyAccountVoucherList

                MyCommand = New OleDbCommand
                MyCommand.Connection = MyConnection
                MyCommand.Transaction = MyTrans

                ' Ledger rows are inserted last among the lists. The pcode1 update that follows
                ' relies on these rows already existing within the transaction.
                MyCommand.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                With myItemACC
                    MyCommand.Parameters.AddWithValue("@unid", .Unid)
                    MyCommand.Parameters.AddWithValue("@vchno", .Vchno)
                    MyCommand.Parameters.AddWithValue("@voucher", .Voucher)
                    MyCommand.Parameters.AddWithValue("@pcode", .Pcode)
                    ' The ledger date and the creation and modification dates are bound as
                    ' supplied, with no conversion or NULL handling.
                    MyCommand.Parameters.AddWithValue("@e_date", .E_date)
                    MyCommand.Parameters.AddWithValue("@cd", .Cd)
                    MyCommand.Parameters.AddWithValue("@debit", .Debit)
                    MyCommand.Parameters.AddWithValue("@credit", .Credit)
                    MyCommand.Parameters.AddWithValue("@pcode1", .Pcode1)
                    MyCommand.Parameters.AddWithValue("@ceby", .Ceby)
                    MyCommand.Parameters.AddWithValue("@cdt", .Cdt)
                    MyCommand.Parameters.AddWithValue("@cmby", .Cmby)
                    MyCommand.Parameters.AddWithValue("@mdt", .Mdt)
                    MyCommand.Parameters.AddWithValue("@e_no", .E_no)
                    MyCommand.Parameters.AddWithValue("@eno", .Eno)
                    MyCommand.Parameters.AddWithValue("@book", .Book)
                    MyCommand.Parameters.AddWithValue("@type", .Type)
                    MyCommand.Parameters.AddWithValue("@remark", .Remark)
                    MyCommand.Parameters.AddWithValue("@remark1", .Remark1)
                    MyCommand.Parameters.AddWithValue("@mr", .Mr)
                    MyCommand.Parameters.AddWithValue("@syncs", .Syncs)
                    MyCommand.Parameters.AddWithValue("@gene1", .Gene1)
                    MyCommand.Parameters.AddWithValue("@ccode", .Ccode)
                    MyCommand.Parameters.AddWithValue("@icode", .Icode)
                    MyCommand.Parameters.AddWithValue("@iqty", .Iqty)
                    MyCommand.Parameters.AddWithValue("@irate", .Irate)
                    MyCommand.Parameters.AddWithValue("@no5", .No5)
                    MyCommand.Parameters.AddWithValue("@ordno", .Ordno)
                    MyCommand.Parameters.AddWithValue("@pdc", .Pdc)
                    MyCommand.Parameters.AddWithValue("@entryno", .Entryno)
                    MyCommand.Parameters.AddWithValue("@entrySno", .EntrySno)
                    MyCommand.Parameters.AddWithValue("@remark3", .Remark3)
                    MyCommand.Parameters.AddWithValue("@no1", .No1)
                    MyCommand.Parameters.AddWithValue("@chqno", .Chqno)
                    MyCommand.Parameters.AddWithValue("@bankn", .Bankn)
                    MyCommand.Parameters.AddWithValue("@bankb", .Bankb)

                End With
                ' The insert happens before the temporary ledger code is read, so the row this
                ' code refers to is already present when the update below runs.
                MyCommand.ExecuteNonQuery()
                If myItemACC.TempLedgerPCode1.Length > 0 Then
                    TempLedgerPCode1 = myItemACC.TempLedgerPCode1
                    TempLedgerVoucher = myItemACC.Voucher
                    TempLedgerUnid = myItemACC.Unid
                End If
            Next
            ' This update runs after every ledger row is inserted, whether or not any line
            ' supplied a temporary code. Without such a code, it runs with the initial values set
            ' at the top of the Try.
            MyCommand = New OleDbCommand
            MyCommand.Connection = MyConnection
            MyCommand.Transaction = MyTrans
            ' Only rows of that voucher and unid whose pcode1 is still blank are filled. Rows
            ' inserted with an explicit pcode1 keep their own value.
            MyCommand.CommandText = "update vouchers set pcode1=? where voucher=? and unid=? and pcode1='' "
            MyCommand.Parameters.AddWithValue("@a", TempLedgerPCode1)
            MyCommand.Parameters.AddWithValue("@b", TempLedgerVoucher)
            MyCommand.Parameters.AddWithValue("@c", TempLedgerUnid)
            MyCommand.ExecuteNonQuery()

            ' Commit makes the deletes and all inserts visible together. The connection is closed
            ' only after a successful commit.
            MyTrans.Commit()
            MyConnection.Close()
            ' True is set only after Commit and Close both succeed.
            InsertTransactionMdis_old = True
        Catch ex As Exception
            ' Any exception from the inserts or the final update lands here. The user sees the
            ' message, all work since BeginTransaction is undone, and the function returns the
            ' False set at the start.
            MsgBox(ex.Message)
            MyTrans.Rollback()
            MyConnection.Close()
        End Try
    End Function


End Module
