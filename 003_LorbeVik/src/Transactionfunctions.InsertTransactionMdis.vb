' Saves one invoice, made of its mdis header row, its dis line items, its paymodes rows and its
' account voucher rows, to an OLE DB database as one unit. The single function opens its own
' connection from the module's connectionString and starts a ReadCommitted transaction. It then
' runs one OleDbCommand through an optional delete phase and four insert phases, always in the
' same order. Between phases the command's text and parameter list are replaced, and every
' statement binds its values by position to '?' markers. The module-level comptype value decides
' whether ISPbills rows take part in the delete phase.
Imports System.Data.OleDb
Imports LorbeVik.TransactionDataClasses

Partial Module Transactionfunctions

    ''' <summary>
    ''' Saves one invoice inside a single transaction: on edit, the old rows for the voucher are
    ''' deleted, then the mdis header, dis lines, paymodes and vouchers are inserted. Any NewModify
    ''' value other than "new" is treated as an edit. Returns True only after Commit succeeds. On
    ''' any exception it rolls back, shows the message and returns False. The three lists must not
    ''' be Nothing; pass empty lists when there is nothing to save.
    ''' </summary>
    Public Function InsertTransactionMdis(ByVal NewModify As String, ByVal myMdisTranClass As MdisTransactionClass, ByVal myDisTranClassList As List(Of DisTransactionClass), ByVal MyAccountVoucherList As List(Of AccountVoucherClass), ByVal MyPayModesList As List(Of PayModesClass)) As Boolean
        ' Stays False on every path that does not reach Commit, so the caller sees False after a
        ' rollback.
        Dim Success As Boolean = False

        ' The connection belongs to this call alone. It is closed when the outer Using ends, and
        ' that also happens on the early Return inside the dis block. Neither the connection nor
        ' the transaction leaves the function, so no other code can join this unit of work.
        Using cn As New OleDbConnection(connectionString)
            ' Open and BeginTransaction sit outside the Try. A failure to connect or to start the
            ' transaction is therefore not caught here and reaches the caller as an exception,
            ' with no message box and no False result.
            cn.Open()

            ' Everything below must go through this transaction. Returning or throwing before
            ' Commit disposes it uncommitted, which discards the deletes as well as any partial
            ' inserts.
            Using transaction1 As OleDbTransaction = cn.BeginTransaction(IsolationLevel.ReadCommitted)

                ' One command is reused for every statement. OleDb refuses to run a command on a
                ' connection with a pending transaction unless the command's Transaction is set,
                ' so keep these two assignments if the command is ever recreated.
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.Transaction = transaction1


                ' The Try covers every delete, every insert and the Commit. An exception from a
                ' statement, a date conversion or a member read lands in the Catch below while the
                ' transaction is still open.
                Try
                    ' The deletes run first and in the same transaction. Re-inserting the same
                    ' voucher therefore replaces the rows instead of duplicating them, and a
                    ' failed insert later brings the old rows back on rollback.
                    If Not (NewModify = "new") Then
                        ' Table names cannot be bound as parameters, so they come from this fixed
                        ' array and are joined into the SQL text. Each pass builds and runs one
                        ' DELETE for one table.
                        For Each tableName In {"vouchers", "pendings", "pend", "dis", "mdis", "paymodes", "ISPbills"}

                            ' InStr returns 0 when the text is not found, or when comptype is
                            ' Nothing or empty. ISPbills rows are only touched for that company
                            ' type.
                            If tableName = "ISPbills" AndAlso InStr(comptype, "INTERNET SERVICE PROVIDER") <= 0 Then
                                ' ISPbills is the last entry in the array, so skipping it ends the
                                ' loop without a delete for that table.
                                Continue For
                            End If

                            ' Parameters are re-added on every pass, so they must be cleared or
                            ' the previous table's values would still be bound.
                            cmd.Parameters.Clear()
                            ' Example: for pend with an empty Unid the statement stays "DELETE
                            ' FROM pend WHERE voucher = ?". It removes every pend row that has
                            ' that voucher number, whatever its unid.
                            Dim query As String = "DELETE FROM " & tableName & " WHERE voucher = ?"

                            ' For the detail tables, when a Unid is given, only rows with that
                            ' unid or with no unid are removed. Example: Unid "A1" gives "DELETE
                            ' FROM mdis WHERE voucher = ? AND (unid=? OR unid='' OR unid IS
                            ' NULL)". With an empty Unid, every row with the voucher number is
                            ' removed.
                            If tableName <> "vouchers" AndAlso tableName <> "ISPbills" AndAlso myMdisTranClass.Unid.Length > 0 Then
                                ' Reading Unid.Length throws when Unid is Nothing. The Catch below
                                ' handles that, and the whole save rolls back, deletes included.
                                ' The blank and NULL alternatives clear rows saved without a unid
                                ' together with the rows that carry it.
                                query &= " AND (unid=? OR unid='' OR unid IS NULL)"
                            ElseIf tableName = "vouchers" AndAlso myMdisTranClass.InvtypeOld <> "V" Then
                                ' For vouchers the unid match is exact, with no blank or NULL
                                ' alternative, and it applies even when Unid is empty. Example:
                                ' InvtypeOld "S" with Unid "A1" removes only vouchers rows with
                                ' that voucher number and unid "A1". InvtypeOld "V" removes every
                                ' vouchers row with the voucher number. ISPbills never gets a unid
                                ' filter.
                                query &= " AND unid=?"
                            End If

                            ' The same command object serves every table, so this assignment
                            ' replaces the previous pass's text before the new parameters are
                            ' bound.
                            cmd.CommandText = query
                            ' OLE DB binds '?' by position, so the voucher value must be added
                            ' before the unid value.
                            cmd.Parameters.AddWithValue("@v", myMdisTranClass.Voucher)
                            ' Only the appended filters mention unid, so this binds the second
                            ' value exactly when a second '?' exists. The '' in the filter is a
                            ' literal and needs no parameter.
                            If query.Contains("unid") Then
                                ' The labels "@v" and "@u" are never matched to anything. Only the
                                ' order in which they are added counts.
                                cmd.Parameters.AddWithValue("@u", myMdisTranClass.Unid)
                            End If
                            ' The number of rows removed is ignored. A voucher that has no earlier
                            ' rows in a table is not treated as an error, and the loop moves on.
                            cmd.ExecuteNonQuery()
                        Next
                    End If

                    '*********Mdis Transaction**************
                    cmd.Parameters.Clear()

                    ' Both statements list the same number of columns in the same order up to
                    ' pdate. Only the last two columns differ, so the single parameter sequence
                    ' below serves either one.
                    With myMdisTranClass
                        ' Both statements bind the same 129 parameters, and the last two values
                        ' are always .Date and .Vcn. In challan mode those two fill chdate and
                        ' challan, so the invoice date lands in chdate and Vcn in challan.
                        ' Otherwise they fill [date] and vcn.
                        If .MeAsChallan Then
                            cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount," &
                          "othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno," &
                          "lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 " &
                          " ,gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,chdate,challan) " &
                          " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Else
                            ' The brackets quote the column name date so the provider does not
                            ' read it as a keyword. A column added to either list needs a matching
                            ' '?' and a matching AddWithValue at the same position, in both
                            ' statements.
                            cmd.CommandText = "Insert into mdis(unid,invtype,type,codep,ccode,dcode,voucher,svoucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount," &
                          "othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,ewaybill,ewaybillDate,eInvoiceNo,eInvoiceDate,IRN,transport,docu1,docu2,lrno," &
                          "lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,salinvno,salinvdt,crnorem,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 " &
                          ",gene1,gene2,gene3,gene4,gene5,gene6,isbachat,cardno,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,misc4,entryno,chlno,pdate,[date],vcn) " &
                          "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,   ?, ?, ?,?,?, ?, ?, ?, ?,?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        End If

                        ' Positional binding: the parameter names are only labels. Each
                        ' AddWithValue must stay in the same place as its column in the list
                        ' above, and the count must equal the number of '?'.
                        cmd.Parameters.AddWithValue("@unid", .Unid)
                        ' AddWithValue infers each parameter's OLE DB type from the .NET type of
                        ' the value it is given. The property types on the data classes therefore
                        ' decide how the provider receives each column.
                        cmd.Parameters.AddWithValue("@invtype", .Invtype)
                        cmd.Parameters.AddWithValue("@type", .Type)
                        cmd.Parameters.AddWithValue("@codep", .Codep)
                        cmd.Parameters.AddWithValue("@ccode", .Ccode)
                        cmd.Parameters.AddWithValue("@dcode", .Dcode)
                        ' This Voucher is the same value the delete phase matched on, so an edit
                        ' removes rows and re-inserts them under one voucher number.
                        cmd.Parameters.AddWithValue("@voucher", .Voucher)
                        cmd.Parameters.AddWithValue("@svoucher", .Svoucher)
                        cmd.Parameters.AddWithValue("@godwon", .Godwon)
                        cmd.Parameters.AddWithValue("@godwonto", .Godwonto)
                        ' Positions 11 to 13 come from the nested Taxes object. The header's own
                        ' fields and its nested objects are mixed in the order the column list
                        ' sets, so a property's place in its class says nothing about its place
                        ' here.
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
                        ' The OtherAddLess block fills positions 28 to 39 as three groups of name,
                        ' code, amount and effect, matching othname1 through otheffect3 in the
                        ' column list.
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
                        ' round, cash and final follow straight after the add-less groups, at
                        ' positions 40 to 42.
                        cmd.Parameters.AddWithValue("@round", .Round)
                        cmd.Parameters.AddWithValue("@cash", .Cash)
                        cmd.Parameters.AddWithValue("@final", .Final)
                        cmd.Parameters.AddWithValue("@ltype", .Ltype)
                        ' The label "@accout" is never matched to the account column by name. The
                        ' value lands there only because this is the 44th parameter and account is
                        ' the 44th column.
                        cmd.Parameters.AddWithValue("@accout", .Account)
                        cmd.Parameters.AddWithValue("@status", .Status)
                        cmd.Parameters.AddWithValue("@mr", .Mr)
                        cmd.Parameters.AddWithValue("@area", .Area)
                        cmd.Parameters.AddWithValue("@rout", .Rout)
                        ' TransportDetail supplies positions 49 to 75, from form through crnorem.
                        ' These include the e-way bill, e-invoice, LR, order and remark values.
                        With .TransportDetail
                            cmd.Parameters.AddWithValue("@form", .Form)
                            cmd.Parameters.AddWithValue("@formno", .Formno)
                            cmd.Parameters.AddWithValue("@duedays", .Duedays)
                            ' The e-way bill number at position 52 comes just before its date at
                            ' 53.
                            cmd.Parameters.AddWithValue("@ewaybill", .Ewaybill)
                            ' A missing e-way bill date is stored as NULL rather than converted.
                            If .Ewaybilldate <> Nothing Then
                                ' Unlike the LR, order and sale invoice dates, this date has no
                                ' IsDate check. A value that is present but not a date makes
                                ' Convert.ToDateTime throw, and the save rolls back.
                                cmd.Parameters.AddWithValue("@ewaybilldate", Convert.ToDateTime(.Ewaybilldate))
                            Else
                                cmd.Parameters.AddWithValue("@ewaybilldate", System.DBNull.Value)
                            End If
                            cmd.Parameters.AddWithValue("@eInvoiceNo", .EInvoiceNo)
                            ' The e-invoice date follows the same rule as the e-way bill date: a
                            ' present value is converted without an IsDate check, and NULL is
                            ' bound otherwise.
                            If .EInvoiceDate <> Nothing Then
                                cmd.Parameters.AddWithValue("@eInvoiceDate", Convert.ToDateTime(.EInvoiceDate))
                            Else
                                cmd.Parameters.AddWithValue("@eInvoiceDate", System.DBNull.Value)
                            End If
                            cmd.Parameters.AddWithValue("@IRN", .IRN)
                            cmd.Parameters.AddWithValue("@transport", .Transport)
                            cmd.Parameters.AddWithValue("@docu1", .Docu1)
                            cmd.Parameters.AddWithValue("@docu2", .Docu2)
                            cmd.Parameters.AddWithValue("@lrno", .Lrno)
                            ' A missing or unparsable LR date falls back to the invoice date, not
                            ' NULL.
                            If .Lrda <> Nothing AndAlso IsDate(.Lrda) Then
                                cmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(.Lrda))
                            Else
                                ' Inside With .TransportDetail, the header has to be reached by
                                ' its name, myMdisTranClass. Its Date is passed here unconverted,
                                ' while the final @date parameter converts the same value with
                                ' Convert.ToDateTime.
                                cmd.Parameters.AddWithValue("@lrda", myMdisTranClass.Date)
                            End If
                            cmd.Parameters.AddWithValue("@nocs", .Nocs)
                            cmd.Parameters.AddWithValue("@pm", .Pm)
                            ' If(.Book, "") keeps Mid from receiving Nothing. Text longer than 200
                            ' characters is cut, so a 300-character book stores only its first
                            ' 200.
                            cmd.Parameters.AddWithValue("@book", Mid(If(.Book, ""), 1, 200))
                            ' Orn and the four remarks are cut to their first 254 characters.
                            cmd.Parameters.AddWithValue("@orn", Mid(.Orn, 1, 254))
                            ' A missing or unparsable order date falls back to the invoice date.
                            If .Odate <> Nothing AndAlso IsDate(.Odate) Then
                                cmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(.Odate))
                            Else
                                ' This is the same fallback as for lrda: the raw header Date is
                                ' bound, not a converted DateTime.
                                cmd.Parameters.AddWithValue("@odate", myMdisTranClass.Date)
                            End If
                            cmd.Parameters.AddWithValue("@remark1", Mid(.Remark1, 1, 254))
                            cmd.Parameters.AddWithValue("@remark2", Mid(.Remark2, 1, 254))
                            cmd.Parameters.AddWithValue("@remark3", Mid(.Remark3, 1, 254))
                            cmd.Parameters.AddWithValue("@remark4", Mid(.Remark4, 1, 254))
                            ' isuedate and removdate are bound exactly as stored, with no date
                            ' check, conversion or NULL substitution. The label "@removdate" fills
                            ' the remodate column by position.
                            cmd.Parameters.AddWithValue("@isuedate", .Isuedate)
                            cmd.Parameters.AddWithValue("@removdate", .Removdate)
                            cmd.Parameters.AddWithValue("@salinvno", .Salinvno)
                            ' A missing or unparsable sale invoice date is stored as NULL.
                            If .Salinvdt <> Nothing AndAlso IsDate(.Salinvdt) Then
                                ' A blank sale invoice date gives NULL here. The LR and order
                                ' dates fall back to the invoice date in the same case.
                                cmd.Parameters.AddWithValue("@salinvdt", Convert.ToDateTime(.Salinvdt))
                            Else
                                cmd.Parameters.AddWithValue("@salinvdt", System.DBNull.Value)
                            End If
                            cmd.Parameters.AddWithValue("@crnorem", .Crnorem)
                        End With
                        ' ExportDetail supplies positions 76 to 90, expPayment through expRemark5,
                        ' in the same order as those names in the column list.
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
                        ' gene1 to gene6 fill positions 91 to 96, right after the export block.
                        cmd.Parameters.AddWithValue("@gene1", .Gene1)
                        cmd.Parameters.AddWithValue("@gene2", .Gene2)
                        cmd.Parameters.AddWithValue("@gene3", .Gene3)
                        cmd.Parameters.AddWithValue("@gene4", .Gene4)
                        cmd.Parameters.AddWithValue("@gene5", .Gene5)
                        cmd.Parameters.AddWithValue("@gene6", .Gene6)
                        cmd.Parameters.AddWithValue("@isbachat", .Isbachat)
                        cmd.Parameters.AddWithValue("@cardno", .Cardno)
                        ' salun, taxun and tax are read from Taxes a second time, at positions 99
                        ' to 101. They come after isbachat and cardno because that is where the
                        ' column list places them.
                        cmd.Parameters.AddWithValue("@salun", .Taxes.Salun)
                        cmd.Parameters.AddWithValue("@taxun", .Taxes.Taxun)
                        cmd.Parameters.AddWithValue("@tax", .Taxes.Tax)
                        cmd.Parameters.AddWithValue("@rfndexia", .Rfndexia)
                        ' ExciseDuty supplies positions 103 to 113, bedonp to hecessa. These
                        ' include the three head fields bedhed, ecesshed and hecesshed, which have
                        ' no column in the dis insert.
                        With .ExciseDuty
                            cmd.Parameters.AddWithValue("@bedonp", .Bedonp)
                            cmd.Parameters.AddWithValue("@assval", .Assval)
                            cmd.Parameters.AddWithValue("@bedhed", .Bedhed)
                            cmd.Parameters.AddWithValue("@bedp", .Bedp)
                            cmd.Parameters.AddWithValue("@beda", .beda)
                            cmd.Parameters.AddWithValue("@ecesshed", .Ecesshed)
                            cmd.Parameters.AddWithValue("@ecessp", .Ecessp)
                            cmd.Parameters.AddWithValue("@ecessa", .Ecessa)
                            cmd.Parameters.AddWithValue("@hecesshed", .Hecesshed)
                            cmd.Parameters.AddWithValue("@hecessp", .Hecessp)
                            cmd.Parameters.AddWithValue("@hecessa", .Hecessa)
                        End With
                        ' canc and uncheck fill positions 114 and 115.
                        cmd.Parameters.AddWithValue("@canc", .Canc)
                        cmd.Parameters.AddWithValue("@uncheck", .Uncheck)

                        ' The five payment amounts at positions 116 to 120 are stored on the
                        ' header. The paymodes rows inserted later take their amounts from their
                        ' own objects, not from these fields.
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
                        ' entryno and chlno are positions 125 and 126, the last values before the
                        ' three final date and identifier slots.
                        cmd.Parameters.AddWithValue("@chlno", .Chlno)

                        ' A PDate that is not a valid date is stored as NULL.
                        If IsDate(.PDate) Then
                            ' Convert runs only after IsDate has accepted the value, so this
                            ' branch does not throw for PDate.
                            cmd.Parameters.AddWithValue("@pDate", Convert.ToDateTime(.PDate))
                        Else
                            cmd.Parameters.AddWithValue("@pDate", System.DBNull.Value)
                        End If
                        ' The invoice date has no fallback. A value that is not a date throws
                        ' here, and the whole save rolls back.
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(.Date))
                        ' Vcn is the 129th and last value. In challan mode it fills the challan
                        ' column.
                        cmd.Parameters.AddWithValue("@vcn", .Vcn)
                    End With

                    ' Inserts the header row. The detail, paymode and voucher blocks after it run
                    ' only when their list has items.
                    cmd.ExecuteNonQuery()

                    '*********Dis Transaction**************
                    If myDisTranClassList.Count > 0 Then

                        ' The dis parameters are created once and only their values change per
                        ' line item.
                        cmd.Parameters.Clear()
                        ' Unlike the header, this statement is prepared once per save and then run
                        ' once per line item. It lists 103 columns ending with challan and cdate,
                        ' and [date] is quoted as in the header insert.
                        cmd.CommandText = "insert into dis(unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1," &
                                           "disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,othexp,batch,exp,mfd,mfrmisc1,ssta," &
                                           "tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty," &
                                           "rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate) " &
                                           "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?," &
                                           "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        ' These values are placeholders: every one is overwritten in the loop
                        ' below before each insert. The 103 entries must stay in the order of the
                        ' dis column list.
                        cmd.Parameters.AddWithValue("@unid", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@flg", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@flag", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@vcn", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@date", OleDbType.[Date])
                        cmd.Parameters.AddWithValue("@voucher", OleDbType.[Double])
                        cmd.Parameters.AddWithValue("@codep", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@code", OleDbType.[Double])
                        cmd.Parameters.AddWithValue("@pack", OleDbType.[Double])
                        cmd.Parameters.AddWithValue("@ssex", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@nera", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@qty", OleDbType.[Double])
                        cmd.Parameters.AddWithValue("@free", OleDbType.[Double])
                        cmd.Parameters.AddWithValue("@wtQty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@htQty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@lnQty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@pcsQty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@qtyOnUnit", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@sed", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@mrp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@rate", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@lprate", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@sfrate", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@disc1", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@discamo1", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@disc2", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@discamo2", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@vdisT1", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@svdis", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@vdisT2", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@svdis1", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@vdisamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@addis", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@bddis", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@addisamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@bddisamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@abcsamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@othexp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@batch", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@exp", OleDbType.[Date])
                        cmd.Parameters.AddWithValue("@mfd", OleDbType.[Date])
                        cmd.Parameters.AddWithValue("@mfrmisc1", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@ssta", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@tax", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@sstaamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@igstt", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@igstp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@sgstt", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@sgstp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@cgstt", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@cgstp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@lbtp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@lbta", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@rate_qty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@rate_qty_dis", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@amount", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@ammmount", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@misc1", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@misc2", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@misc3", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@mfritem", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@godwon", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@clmamt", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@clmqty", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@rem1", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem2", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem3", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem4", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem5", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem6", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem7", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rem8", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@sph", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cyl", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@axis", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@addd", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@bedyn", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@bedonp", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@assval", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@bedp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@beda", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@ecessp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@ecessa", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@hecessp", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@hecessa", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@exiamo", OleDbType.Double)
                        cmd.Parameters.AddWithValue("@mr", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@area", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rout", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@asm", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@rsm", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@misc4", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@misc5", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@ceby", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cedt", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cmby", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cmdt", OleDbType.VarChar)

                        ' uncheck through cdate are the last six entries, indexes 97 to 102, which
                        ' bring the count to the 103 that the guard below checks for.
                        cmd.Parameters.AddWithValue("@uncheck", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@mtype", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@isbachat", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cardno", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@challan", OleDbType.VarChar)
                        cmd.Parameters.AddWithValue("@cdate", OleDbType.Date)
                        ' The loop writes indexes 0 to 102. Returning here leaves both Using
                        ' blocks, so the uncommitted transaction is discarded, including the
                        ' deletes above.
                        If cmd.Parameters.Count < 103 Then
                            ' No exception is raised on this path, so the Catch never runs. The
                            ' message is shown directly, and Success is still False when the
                            ' function returns.
                            MsgBox("CRITICAL ERROR: You defined " & cmd.Parameters.Count & " parameters, but the loop tries to use 103. Check your .Add lines!")
                            Return False ' Stop execution immediately
                        End If
                        ' Every pass assigns all 103 indexes, so no value from the previous line
                        ' item carries into the next insert. An empty list skips this block
                        ' entirely, and the header is saved without detail rows.
                        For Each myDisTranClass In myDisTranClassList
                            ' Indexes 0 to 3 (unid, flg, flag and vcn) are set before the With.
                            ' Each line item supplies its own unid and vcn rather than taking them
                            ' from the header.
                            cmd.Parameters(0).Value = myDisTranClass.Unid
                            cmd.Parameters(1).Value = myDisTranClass.Flg
                            cmd.Parameters(2).Value = myDisTranClass.Flag
                            cmd.Parameters(3).Value = myDisTranClass.Vcn

                            With myDisTranClass
                                ' A line date that is not a valid date throws, and the whole save
                                ' rolls back.
                                cmd.Parameters(4).Value = Convert.ToDateTime(.Date)
                                ' Voucher and codep also come from the line item itself. Nothing
                                ' here checks that they equal the header's values.
                                cmd.Parameters(5).Value = .Voucher
                                cmd.Parameters(6).Value = .Codep
                                cmd.Parameters(7).Value = .Code
                                cmd.Parameters(8).Value = .Pack
                                cmd.Parameters(9).Value = .Ssex
                                cmd.Parameters(10).Value = .Nera
                                ' Quantity supplies indexes 11 to 17, qty through qtyOnUnit.
                                With .Quantity
                                    cmd.Parameters(11).Value = .Qty
                                    cmd.Parameters(12).Value = .Free
                                    cmd.Parameters(13).Value = .WtQty
                                    cmd.Parameters(14).Value = .HtQty
                                    cmd.Parameters(15).Value = .LnQty
                                    cmd.Parameters(16).Value = .PcsQty
                                    cmd.Parameters(17).Value = .QtyOnUnit
                                End With
                                ' sed, mrp, rate, lprate and sfrate fill indexes 18 to 22, between
                                ' the quantity and discount groups.
                                cmd.Parameters(18).Value = .Sed
                                cmd.Parameters(19).Value = .Mrp
                                cmd.Parameters(20).Value = .Rate
                                cmd.Parameters(21).Value = .Lprate
                                cmd.Parameters(22).Value = .Sfrate
                                ' The line-level Discount supplies indexes 23 to 36. Its addis,
                                ' bddis, addisamo and bddisamo are the line's own figures, bound
                                ' separately from the header's Discount values.
                                With .Discount
                                    cmd.Parameters(23).Value = .Disc1
                                    cmd.Parameters(24).Value = .Discamo1
                                    cmd.Parameters(25).Value = .Disc2
                                    cmd.Parameters(26).Value = .Discamo2
                                    cmd.Parameters(27).Value = .VdisT1
                                    cmd.Parameters(28).Value = .Svdis
                                    cmd.Parameters(29).Value = .VdisT2
                                    cmd.Parameters(30).Value = .Svdis1
                                    cmd.Parameters(31).Value = .Vdisamo
                                    cmd.Parameters(32).Value = .Addis
                                    cmd.Parameters(33).Value = .Bddis
                                    cmd.Parameters(34).Value = .Addisamo
                                    cmd.Parameters(35).Value = .Bddisamo
                                    cmd.Parameters(36).Value = .Abcsamo
                                End With
                                ' othexp and batch fill indexes 37 and 38, just before the two
                                ' dates.
                                cmd.Parameters(37).Value = .Othexp
                                cmd.Parameters(38).Value = .Batch
                                ' Expiry and manufacturing dates are stored as NULL when blank or
                                ' unparsable.
                                If .Exp <> Nothing AndAlso IsDate(.Exp) Then
                                    cmd.Parameters(39).Value = Convert.ToDateTime(.Exp)
                                Else
                                    cmd.Parameters(39).Value = System.DBNull.Value
                                End If
                                If .Mfd <> Nothing AndAlso IsDate(.Mfd) Then
                                    cmd.Parameters(40).Value = Convert.ToDateTime(.Mfd)
                                Else
                                    cmd.Parameters(40).Value = System.DBNull.Value
                                End If
                                ' mfrmisc1 at index 41 sits between the dates and the tax group.
                                cmd.Parameters(41).Value = .Mfrmisc1

                                ' Taxes supplies indexes 42 to 52, ssta through lbta. Each igst,
                                ' sgst and cgst pair comes in t-then-p order, as the column list
                                ' has it.
                                With .Taxes
                                    cmd.Parameters(42).Value = .Ssta
                                    cmd.Parameters(43).Value = .Tax
                                    cmd.Parameters(44).Value = .Sstaamo
                                    cmd.Parameters(45).Value = .Igstt
                                    cmd.Parameters(46).Value = .Igstp
                                    cmd.Parameters(47).Value = .Sgstt
                                    cmd.Parameters(48).Value = .Sgstp
                                    cmd.Parameters(49).Value = .Cgstt
                                    cmd.Parameters(50).Value = .Cgstp
                                    cmd.Parameters(51).Value = .Lbtp
                                    cmd.Parameters(52).Value = .Lbta
                                End With

                                ' Indexes 53 to 63 come straight from the line item's own
                                ' properties, with no conversion or trimming.
                                cmd.Parameters(53).Value = .Rate_qty
                                cmd.Parameters(54).Value = .Rate_qty_dis
                                cmd.Parameters(55).Value = .Amount
                                cmd.Parameters(56).Value = .Ammmount
                                cmd.Parameters(57).Value = .Misc1
                                cmd.Parameters(58).Value = .Misc2
                                cmd.Parameters(59).Value = .Misc3
                                cmd.Parameters(60).Value = .Mfritem
                                cmd.Parameters(61).Value = .Godwon
                                cmd.Parameters(62).Value = .Clmamt
                                cmd.Parameters(63).Value = .Clmqty
                                ' rem1 to rem8 fill indexes 64 to 71, then sph, cyl, axis and addd
                                ' fill 72 to 75. Unlike the header remarks, none of these is
                                ' trimmed with Mid.
                                cmd.Parameters(64).Value = .Rem1
                                cmd.Parameters(65).Value = .Rem2
                                cmd.Parameters(66).Value = .Rem3
                                cmd.Parameters(67).Value = .Rem4
                                cmd.Parameters(68).Value = .Rem5
                                cmd.Parameters(69).Value = .Rem6
                                cmd.Parameters(70).Value = .Rem7
                                cmd.Parameters(71).Value = .Rem8
                                cmd.Parameters(72).Value = .Sph
                                cmd.Parameters(73).Value = .Cyl
                                cmd.Parameters(74).Value = .Axis
                                cmd.Parameters(75).Value = .Addd
                                ' ExciseDuty supplies indexes 76 to 85, bedyn through exiamo. This
                                ' set differs from the header's excise block, which has head
                                ' fields and no bedyn or exiamo.
                                With .ExciseDuty
                                    cmd.Parameters(76).Value = .Bedyn
                                    cmd.Parameters(77).Value = .Bedonp
                                    cmd.Parameters(78).Value = .Assval
                                    cmd.Parameters(79).Value = .Bedp
                                    cmd.Parameters(80).Value = .Beda
                                    cmd.Parameters(81).Value = .Ecessp
                                    cmd.Parameters(82).Value = .Ecessa
                                    cmd.Parameters(83).Value = .Hecessp
                                    cmd.Parameters(84).Value = .Hecessa
                                    cmd.Parameters(85).Value = .Exiamo
                                End With

                                ' mr, area, rout, asm, rsm, misc4 and misc5 fill indexes 86 to 92.
                                ' mr, area and rout are taken from each line, not copied from the
                                ' header.
                                cmd.Parameters(86).Value = .Mr
                                cmd.Parameters(87).Value = .Area
                                cmd.Parameters(88).Value = .Rout
                                cmd.Parameters(89).Value = .Asm
                                cmd.Parameters(90).Value = .Rsm
                                cmd.Parameters(91).Value = .Misc4
                                cmd.Parameters(92).Value = .Misc5
                                ' ceby, cedt, cmby and cmdt fill indexes 93 to 96 and are bound
                                ' per line exactly as stored.
                                cmd.Parameters(93).Value = .Ceby
                                cmd.Parameters(94).Value = .Cedt
                                cmd.Parameters(95).Value = .Cmby
                                cmd.Parameters(96).Value = .Cmdt

                                cmd.Parameters(97).Value = .Uncheck
                                cmd.Parameters(98).Value = .Mtype
                                cmd.Parameters(99).Value = .Isbachat
                                cmd.Parameters(100).Value = .Cardno
                                ' Challan at index 101 and its date at 102 close the list. Index
                                ' 102 is the highest one the guard above requires.
                                cmd.Parameters(101).Value = .Challan
                                ' The challan date is stored as NULL when blank or unparsable.
                                If .Cdate <> Nothing AndAlso IsDate(.Cdate) Then
                                    cmd.Parameters(102).Value = Convert.ToDateTime(.Cdate)
                                Else
                                    cmd.Parameters(102).Value = System.DBNull.Value
                                End If
                            End With
                            ' One insert per line item, all reusing the same bound parameters.
                            cmd.ExecuteNonQuery()
                        Next
                    End If

                    '*********Paymodes voucher**************
                    If MyPayModesList.Count > 0 Then

                        ' Clears the dis parameters so the 15 paymodes parameters start at index
                        ' 0.
                        cmd.Parameters.Clear()
                        ' paymodes has 15 columns and 15 markers, and [date] is quoted as in the
                        ' other inserts. This statement is built only when there is at least one
                        ' paymode row.
                        cmd.CommandText = "insert into paymodes(unid, voucher, vcn, [date], codep, ordno, amount, retamo, netamo, ceby, cedt, cmby, cmdt, mf1, mf2) " &
                                          "values(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "

                        ' Add declares each type without a value. The values are assigned per row
                        ' below, in the order of the 15 columns.
                        cmd.Parameters.Add("@unid", OleDbType.VarChar)
                        ' Here voucher is declared VarChar, whereas the vouchers insert below
                        ' declares a parameter of the same name as Double.
                        cmd.Parameters.Add("@voucher", OleDbType.VarChar)
                        cmd.Parameters.Add("@vcn", OleDbType.VarChar)
                        ' Add fixes the parameter type up front, and the date value is converted
                        ' with Convert.ToDateTime before it is assigned to index 3.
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

                        ' Each paymode row is written with the same 15 parameter objects, and all
                        ' 15 are reassigned per row, so nothing carries over between rows. Each
                        ' row's own voucher and unid are used, not the header's.
                        For Each myPayModesClass In MyPayModesList
                            cmd.Parameters(0).Value = myPayModesClass.Unid
                            cmd.Parameters(1).Value = myPayModesClass.Voucher
                            cmd.Parameters(2).Value = myPayModesClass.Vcn
                            ' A payment date that is not a valid date throws, and the whole save
                            ' rolls back.
                            cmd.Parameters(3).Value = Convert.ToDateTime(myPayModesClass.Date)
                            cmd.Parameters(4).Value = myPayModesClass.Codep
                            cmd.Parameters(5).Value = myPayModesClass.Ordno
                            ' amount, retamo and netamo are stored as given. Nothing here computes
                            ' one of them from the others.
                            cmd.Parameters(6).Value = myPayModesClass.Amount
                            cmd.Parameters(7).Value = myPayModesClass.Retamo
                            cmd.Parameters(8).Value = myPayModesClass.Netamo

                            cmd.Parameters(9).Value = myPayModesClass.Ceby
                            cmd.Parameters(10).Value = myPayModesClass.Cedt
                            cmd.Parameters(11).Value = myPayModesClass.Cmby
                            cmd.Parameters(12).Value = myPayModesClass.Cmdt
                            cmd.Parameters(13).Value = myPayModesClass.Mf1
                            cmd.Parameters(14).Value = myPayModesClass.Mf2

                            ' One insert runs per paymode row, inside the same transaction as the
                            ' header and lines.
                            cmd.ExecuteNonQuery()
                        Next

                    End If

                    '*********Saving Account Vouchers with mdis**************

                    If MyAccountVoucherList.Count > 0 Then
                        ' Clears the paymodes parameters so the 36 voucher parameters start at
                        ' index 0.
                        cmd.Parameters.Clear()
                        ' The vouchers insert lists 36 columns, and [type] is bracketed like
                        ' [date] elsewhere. It runs after the paymodes block, so a failure here
                        ' also rolls back the header, lines and paymodes already inserted.
                        cmd.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb) " &
                            "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"


                        ' The 36 parameters match the 36 columns by position, and the loop fills
                        ' them by index 0 to 35.
                        cmd.Parameters.Add("@unid", OleDbType.VarChar)
                        cmd.Parameters.Add("@vchno", OleDbType.VarChar)
                        ' The pcode1 update after the loop binds TempVoucher, also a Double,
                        ' against this same voucher column.
                        cmd.Parameters.Add("@voucher", OleDbType.[Double])
                        cmd.Parameters.Add("@pcode", OleDbType.VarChar)
                        ' e_date is the only Date-typed parameter in this block.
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
                        ' entrySno is the only parameter in this block declared as Integer.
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
                        ' TempVoucher keeps its 0.0 start value only when no voucher sets
                        ' TempLedgerPCode1, and in that case the update is skipped.
                        Dim TempVoucher As Double = 0.0

                        ' Each account voucher is inserted with the same 36 parameter objects, all
                        ' reassigned per row. An empty list skips both the inserts and the pcode1
                        ' update.
                        For Each accountVoucher In MyAccountVoucherList
                            cmd.Parameters(0).Value = accountVoucher.Unid
                            cmd.Parameters(1).Value = accountVoucher.Vchno
                            ' Each row's own voucher is bound here, and the header's Voucher is
                            ' not put in its place.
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
                            ' The Pcode1 inserted here may be an empty string. If so, the update
                            ' after the loop can fill it with the captured ledger code.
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
                            ' EntrySno goes into index 30, the Integer-typed parameter.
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
                                ' Example: if the second and third vouchers carry codes "L1" and
                                ' "L2", TempPCode1 ends as "L2", together with the third voucher's
                                ' voucher and unid.
                                TempPCode1 = accountVoucher.TempLedgerPCode1
                                TempVoucher = accountVoucher.Voucher
                                TempUnid = accountVoucher.Unid
                            End If
                            ' The capture above happens before this insert, and the update waits
                            ' until the loop ends, so the row it may touch already exists.
                            cmd.ExecuteNonQuery()
                        Next
                        ' The update runs only after all voucher rows are inserted, so it also
                        ' reaches the rows added in this call.
                        If String.IsNullOrEmpty(TempPCode1) = False Then
                            cmd.Parameters.Clear()
                            ' Only rows whose pcode1 is an empty string are filled. Rows that
                            ' already have a pcode1 keep it, and rows where it is NULL do not
                            ' match '' and are left unchanged.
                            cmd.CommandText = "update vouchers set pcode1=? where voucher=? and unid=? and pcode1='' "
                            ' The three values bind by position to pcode1, voucher and unid, in
                            ' that order.
                            cmd.Parameters.AddWithValue("@a", TempPCode1)
                            cmd.Parameters.AddWithValue("@b", TempVoucher)
                            cmd.Parameters.AddWithValue("@c", TempUnid)
                            ' Example: TempPCode1 "L2", TempVoucher 15 and TempUnid "A1" set
                            ' pcode1 to "L2" on every vouchers row with voucher 15, unid "A1" and
                            ' an empty pcode1. That includes rows that were already in the table
                            ' before this call.
                            cmd.ExecuteNonQuery()
                        End If
                    End If

                    ' Commit runs only after every insert has succeeded. Success is set
                    ' afterwards, so a failing Commit still returns False.
                    transaction1.Commit()
                    ' Success is the only value read after the Using blocks, which dispose the
                    ' transaction and the connection before the Return.
                    Success = True

                Catch ex As Exception
                    ' Rollback can itself throw, for example after the connection has failed. It
                    ' is wrapped so that its error does not replace the original one, which is the
                    ' message shown below.
                    Try
                        transaction1.Rollback()
                    Catch
                    End Try
                    ' The error is shown here and not rethrown. Callers only learn of the failure
                    ' through the False return value.
                    MsgBox(ex.Message)
                End Try
            End Using
        End Using

        ' Returns True only when Commit completed. It returns False after a caught exception or
        ' after the parameter-count guard, while failures to open the connection or start the
        ' transaction leave as exceptions instead.
        Return Success
    End Function
End Module
