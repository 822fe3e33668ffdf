' Writes one transaction to an OLE DB database as a single unit: a header row in mdis, its line
' rows in dis, payment rows in paymodes and ledger rows in vouchers, all inside one ReadCommitted
' transaction. For an edit rather than a new entry, ExecuteDeletions first removes the
' transaction's earlier rows on the same connection and transaction. Because of that, a later
' failed insert also undoes those deletions. BindMdisParameters fills the header insert, and the
' per-row Setup/Update helpers fill one reused command per list. Every failure is swallowed and
' reported only through a False return.
Imports System.Data.OleDb

Partial Module transactionmodule


    ''' <summary>
    ''' Returns True only once Commit has run. Any exception leaves the result False, including one
    ''' from opening the connection, a Nothing NewModify or a Nothing list reaching its Count check.
    ''' NewModify is lower-cased before the test, so "New" and "NEW" skip the deletions, while any
    ''' other value, even an empty string, deletes first.
    ''' </summary>
    Public Function InsertTransactionMdis(NewModify As String, myMdisTranClass As MdisTransactionClass, myDisTranClassList As List(Of DisTransactionClass), MyAccountVoucherList As List(Of AccountVoucherClass), MyPayModesList As List(Of PayModesClass)) As Boolean
        Dim myState As Boolean = False
        Try


            ' The Using disposes the connection on every path, and the outer Catch absorbs a
            ' failure to open it.
            Using Conn As New OleDbConnection(connectionString)
                Conn.Open()

                ' Every command below sets its Transaction to myTrans, because OleDb refuses to
                ' run a command on a connection with a pending transaction unless the command is
                ' enlisted in it.
                Using myTrans As OleDbTransaction = Conn.BeginTransaction(IsolationLevel.ReadCommitted)
                    Try


                        ' Deletions run before any insert and inside the same transaction, so old
                        ' and new rows never coexist once committed, and a rollback restores the
                        ' old rows.
                        If NewModify.ToLower <> "new" Then ExecuteDeletions(Conn, myTrans, myMdisTranClass)


                        Using Cmd As New OleDbCommand ' --- Main Data

                            Cmd.Connection = Conn
                            Cmd.Transaction = myTrans

                            ' The two statements differ only at the end: the challan form ends
                            ' with pdate,challan, and the other ends with pdate,[date],vcn. The
                            ' brackets keep date from being read as a keyword.
                            If myMdisTranClass.MeAsChallan Then
                                Cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,chdate,challan) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            Else
                                Cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            End If

                            ' The '?' placeholders are matched by position, so BindMdisParameters
                            ' must add values in exactly the order of the column list above.
                            BindMdisParameters(Cmd, myMdisTranClass)

                            Cmd.ExecuteNonQuery()

                        End Using ' --- Main Data

                        ' Details 

                        If myDisTranClassList.Count > 0 Then

                            ' One command serves every detail row, so the statement text is built
                            ' once for the whole list.
                            Using Cmd As New OleDbCommand("insert into dis(unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,othexp,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", Conn, myTrans)

                                SetupDisParameters(Cmd)

                                ' Each row is executed on its own. If row n fails, the rows before
                                ' it, the header and any deletions are all rolled back together.
                                For Each dis In myDisTranClassList
                                    UpdateDisParameterValues(Cmd, dis)
                                    Cmd.ExecuteNonQuery()
                                Next

                            End Using

                        End If

                        ' ---- PayModes

                        If MyPayModesList.Count > 0 Then

                            ' Payment rows follow the same pattern as the detail rows: one command
                            ' whose values are refreshed before each execute.
                            Using Cmd As New OleDbCommand("insert into paymodes(unid, voucher, vcn, [date], codep, ordno, amount, retamo, netamo, ceby, cedt, cmby, cmdt, mf1, mf2) values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Conn, myTrans)
                                SetupPayModeParameters(Cmd)
                                For Each pay In MyPayModesList
                                    UpdatePayModeParameterValues(Cmd, pay)
                                    Cmd.ExecuteNonQuery()
                                Next
                            End Using
                        End If

                        ' ---- Account Voucher 

                        Dim TempLedgerPcode1 As String = String.Empty
                        ' TempLedgerPcode1, TempUnid and TempVoucher end up holding the values
                        ' from the last voucher row whose TempLedgerPCode1 is non-empty. If no row
                        ' has one, they stay empty and the pcode1 update is skipped.
                        Dim TempUnid As String = String.Empty
                        Dim TempVoucher As Double = 0

                        If MyAccountVoucherList.Count > 0 Then
                            Using Cmd As New OleDbCommand("Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", Conn, myTrans)

                                SetupVoucherParameters(Cmd)

                                For Each Acv In MyAccountVoucherList
                                    UpdateVoucherParameterValues(Cmd, Acv)
                                    Cmd.ExecuteNonQuery()

                                    ' Later matches overwrite earlier ones. For example, if rows 1
                                    ' and 3 carry codes "A" and "B", the update uses "B" with row
                                    ' 3's voucher and unid. A Nothing TempLedgerPCode1 throws here
                                    ' and rolls back the whole save.
                                    If Acv.TempLedgerPCode1.Length > 0 Then
                                        TempLedgerPcode1 = Acv.TempLedgerPCode1
                                        TempVoucher = Acv.Voucher
                                        TempUnid = Acv.Unid
                                    End If

                                Next

                            End Using

                        End If

                        '---- Update Vouchers.Pcode1

                        If TempLedgerPcode1 <> String.Empty Then
                            ' This runs only after all voucher rows are inserted, so it can fill
                            ' pcode1 on every row of that voucher and unid that still holds an
                            ' empty string. Rows whose pcode1 is NULL do not satisfy pcode1='' and
                            ' are left untouched.
                            Using cmd As New OleDbCommand("update vouchers set pcode1=? where voucher=? and unid=? and pcode1=''", Conn, myTrans)
                                ' OleDb ignores these names. Only the order pcode1, voucher, unid
                                ' must match the placeholders.
                                cmd.Parameters.AddWithValue("@a", TempLedgerPcode1)
                                cmd.Parameters.AddWithValue("@b", TempVoucher)
                                cmd.Parameters.AddWithValue("@c", TempUnid)
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                        ' Commit is reached only after every step above succeeded. The flag is set
                        ' after it, so a failing Commit still returns False.
                        myTrans.Commit()
                        myState = True


                    Catch ex As Exception

                        ' The exception is discarded. If Rollback itself throws, the outer Catch
                        ' absorbs it and the method still returns False.
                        If myTrans IsNot Nothing Then myTrans.Rollback()

                    End Try

                End Using

            End Using


        Catch ex As Exception


        End Try

        ' False unless the commit line was passed.
        Return myState

    End Function
    ''' <summary>
    ''' Removes the earlier copy of the transaction from vouchers, pendings, pend, dis, mdis and
    ''' paymodes, plus ISPbills for one company type. It uses the caller's connection and
    ''' transaction, so nothing is final until the caller commits. The voucher number is
    ''' concatenated into the SQL text, while unid is passed as a parameter.
    ''' </summary>
    Private Sub ExecuteDeletions(con As OleDbConnection, trans As OleDbTransaction, mdis As MdisTransactionClass)

        Using Cmd As New OleDbCommand

            Cmd.Connection = con
            Cmd.Transaction = trans

            ' Each call replaces the text and the parameter list, binding Unid as the only value
            ' for the statement's unid placeholder.
            Dim execute = Sub(str As String, isUnit As Boolean)
                              Cmd.CommandText = str
                              Cmd.Parameters.Clear()
                              Cmd.Parameters.AddWithValue("@a", mdis.Unid)
                              Cmd.ExecuteNonQuery()
                          End Sub


            ' When InvtypeOld is "V", vouchers rows are matched by voucher number alone, whatever
            ' their unid.
            execute("delete from vouchers where voucher=" & mdis.Voucher & If(mdis.InvtypeOld = "V", "", " and unid=?"), False)
            ' Rows with a blank or NULL unid count as belonging to this voucher too, so those rows
            ' are deleted along with the matching unid.
            execute("delete from pendings where voucher=" & mdis.Voucher & " and (unid=? or unid='' or unid is null)", True)
            execute("delete from pend where voucher=" & mdis.Voucher & " and (unid=? or unid='' or unid is null)", True)
            execute("delete from dis where voucher=" & mdis.Voucher & " and (unid=? or unid='' or unid is null)", True)
            ' Header rows whose account is 'C' survive the delete even when voucher and unid
            ' match.
            execute("delete from mdis where account<>'C' and voucher=" & mdis.Voucher & " and (unid=? or unid='' or unid is null)", True)

            ' ---- Delete PayModes 

            Cmd.CommandText = "delete from paymodes where unid=? and voucher=?"
            ' The list is cleared because the lambda left Unid bound. This statement needs two
            ' values, in the order unid then voucher.
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@a", mdis.Unid)
            Cmd.Parameters.AddWithValue("@b", mdis.Voucher)
            Cmd.ExecuteNonQuery()

            ' InStr returns 0 when the text is absent, so only company types containing that
            ' phrase also delete ISPbills rows, matched by voucher alone.
            If InStr(comptype, "INTERNET SERVICE PROVIDER") > 0 Then
                Cmd.CommandText = "delete from ISPbills where voucher=" & mdis.Voucher
                Cmd.Parameters.Clear()
                Cmd.ExecuteNonQuery()
            End If


        End Using

    End Sub
    ''' <summary>
    ''' Fills the header insert's positional parameters from the transaction object and its grouped
    ''' detail objects. The order follows the column list rather than the grouping, so Taxes fields
    ''' appear in two separate places.
    ''' </summary>
    Private Sub BindMdisParameters(cmd As OleDbCommand, mdis As MdisTransactionClass)

        ' Clearing first stops values from accumulating if the command is bound more than once.
        cmd.Parameters.Clear()

        With mdis
            cmd.Parameters.AddWithValue("@unid", .Unid)
            cmd.Parameters.AddWithValue("@invtype", .Invtype)
            ' The trailing numbers count positions in the column list. For example, dcode is the
            ' 6th value and round the 40th.
            cmd.Parameters.AddWithValue("@type", .Type) ' 3
            cmd.Parameters.AddWithValue("@codep", .Codep)
            cmd.Parameters.AddWithValue("@ccode", .Ccode)
            cmd.Parameters.AddWithValue("@dcode", .Dcode) ' 6
            cmd.Parameters.AddWithValue("@voucher", .Voucher)
            cmd.Parameters.AddWithValue("@svoucher", .Svoucher)
            cmd.Parameters.AddWithValue("@godwon", .Godwon)
            cmd.Parameters.AddWithValue("@godwonto", .Godwonto) ' 10
            ' Only the three amounts and later tax totals come from Taxes here. Salun, Taxun and
            ' Tax are bound further down, at their own column positions.
            cmd.Parameters.AddWithValue("@amountp", .Taxes.Amountp)
            cmd.Parameters.AddWithValue("@amounte", .Taxes.Amounte)
            cmd.Parameters.AddWithValue("@amountt", .Taxes.Amountt)
            cmd.Parameters.AddWithValue("@ceby", .Ceby)
            cmd.Parameters.AddWithValue("@cedt", .Cedt) ' 15
            cmd.Parameters.AddWithValue("@cmby", .Cmby)
            cmd.Parameters.AddWithValue("@cmdt", .Cmdt)
            cmd.Parameters.AddWithValue("@taxamo", .Taxes.Taxamo)
            cmd.Parameters.AddWithValue("@igstt", .Taxes.Igstt)
            cmd.Parameters.AddWithValue("@sgstt", .Taxes.Sgstt) ' 20
            cmd.Parameters.AddWithValue("@cgstt", .Taxes.Cgstt)
            cmd.Parameters.AddWithValue("@itemdis", .Discount.Itemdis)
            cmd.Parameters.AddWithValue("@addis", .Discount.Addis)
            cmd.Parameters.AddWithValue("@bddis", .Discount.Bddis)
            cmd.Parameters.AddWithValue("@addisamo", .Discount.Addisamo) ' 25
            cmd.Parameters.AddWithValue("@bddisamo", .Discount.Bddisamo)
            cmd.Parameters.AddWithValue("@discount", .Discount.Discount)

            ' Three identical slots, each bound as name, code, amount and effect, to match
            ' othname1 through otheffect3.
            With mdis.OtherAddLess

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

            cmd.Parameters.AddWithValue("@round", .Round) ' 40
            cmd.Parameters.AddWithValue("@cash", .Cash)
            cmd.Parameters.AddWithValue("@final", .Final)
            cmd.Parameters.AddWithValue("@ltype", .Ltype)
            cmd.Parameters.AddWithValue("@account", .Account)
            cmd.Parameters.AddWithValue("@status", .Status) ' 45
            cmd.Parameters.AddWithValue("@mr", .Mr)
            cmd.Parameters.AddWithValue("@area", .Area)
            cmd.Parameters.AddWithValue("@rout", .Rout)

            With mdis.TransportDetail

                cmd.Parameters.AddWithValue("@form", .Form)
                cmd.Parameters.AddWithValue("@formno", .Formno) ' 50
                cmd.Parameters.AddWithValue("@duedays", .Duedays)
                cmd.Parameters.AddWithValue("@ewaybill", .Ewaybill)
                ' An unset e-way bill date is stored as DBNull rather than as a default date.
                cmd.Parameters.AddWithValue("@ewaybilldate", If(.Ewaybilldate <> Nothing, Convert.ToDateTime(.Ewaybilldate), DBNull.Value))
                cmd.Parameters.AddWithValue("@eInvoiceNo", .EInvoiceNo)
                cmd.Parameters.AddWithValue("@eInvoiceDate", If(.EInvoiceDate <> Nothing, Convert.ToDateTime(.EInvoiceDate), DBNull.Value)) ' 55
                cmd.Parameters.AddWithValue("@IRN", .IRN)

                cmd.Parameters.AddWithValue("@transport", .Transport)
                cmd.Parameters.AddWithValue("@docu1", .Docu1)
                cmd.Parameters.AddWithValue("@docu2", .Docu2)
                cmd.Parameters.AddWithValue("@lrno", .Lrno) ' 60
                ' An empty or unparsable lorry-receipt date falls back to the header's Date. For
                ' example, "31/02/2020" fails IsDate and is stored as mdis.Date.
                cmd.Parameters.AddWithValue("@lrda", If(.Lrda <> Nothing AndAlso IsDate(.Lrda), Convert.ToDateTime(.Lrda), mdis.Date))
                cmd.Parameters.AddWithValue("@nocs", .Nocs)
                cmd.Parameters.AddWithValue("@pm", .Pm)
                ' A Nothing Book becomes an empty string first, then only its first 200 characters
                ' are kept.
                cmd.Parameters.AddWithValue("@book", Mid(If(.Book, ""), 1, 200))
                ' Text is cut to at most 254 characters, so a 300-character value keeps characters
                ' 1 to 254.
                cmd.Parameters.AddWithValue("@orn", Mid(.Orn, 1, 254)) ' 65
                cmd.Parameters.AddWithValue("@odate", If(.Odate <> Nothing AndAlso IsDate(.Odate), Convert.ToDateTime(.Odate), mdis.Date))
                cmd.Parameters.AddWithValue("@remark1", Mid(.Remark1, 1, 254))
                cmd.Parameters.AddWithValue("@remark2", Mid(.Remark2, 1, 254))
                cmd.Parameters.AddWithValue("@remark3", Mid(.Remark3, 1, 254))
                cmd.Parameters.AddWithValue("@remark4", Mid(.Remark4, 1, 254)) ' 70

                cmd.Parameters.AddWithValue("@isuedate", .Isuedate)
                cmd.Parameters.AddWithValue("@removdate", .Removdate)
                cmd.Parameters.AddWithValue("@salinvno", .Salinvno)
                ' Unlike Lrda and Odate, an invalid or unset sales invoice date is stored as
                ' DBNull rather than replaced by the header date.
                cmd.Parameters.AddWithValue("@salinvdt", If(.Salinvdt <> Nothing AndAlso IsDate(.Salinvdt), Convert.ToDateTime(.Salinvdt), DBNull.Value))
                cmd.Parameters.AddWithValue("@crnorem", .Crnorem)

            End With


            With mdis.ExportDetail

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

            With mdis.Taxes

                cmd.Parameters.AddWithValue("@salun", .Salun)
                cmd.Parameters.AddWithValue("@taxun", .Taxun)
                cmd.Parameters.AddWithValue("@tax", .Tax)

            End With

            cmd.Parameters.AddWithValue("@rfndexia", .Rfndexia)

            With mdis.ExciseDuty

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
            ' PDate is stored only if it parses as a date, otherwise as DBNull.
            cmd.Parameters.AddWithValue("@pdate", If(IsDate(.PDate), Convert.ToDateTime(.PDate), DBNull.Value))
            ' Date has no fallback. An unconvertible value throws here, and the caller then rolls
            ' back and returns False.
            cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
            ' Both branches bind the same Vcn value as the last parameter. Only the name differs,
            ' and OleDb ignores names, so the value lands in whichever column the chosen statement
            ' lists last.
            If .MeAsChallan = True Then
                cmd.Parameters.AddWithValue("@challan", .Vcn)
            Else
                cmd.Parameters.AddWithValue("@vcn", .Vcn)
            End If

        End With


    End Sub


End Module
