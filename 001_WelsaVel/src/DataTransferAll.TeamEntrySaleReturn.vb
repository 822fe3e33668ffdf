' Copies sale-return bills from a dBASE IV source in the application's DATA folder (tables saler
' and dis) into the target tables mdis (bill headers) and dis (bill lines), then replaces imported
' codes with target ids. Each source bill becomes an mdis row of type R whose vcn is the
' pathFromExt prefix, a hyphen and the source bill number. That vcn is both the duplicate check
' and the filter every later update uses, so only imported rows are touched. Item lines are copied
' only after their header insert succeeds, and they share its voucher number. Values parked in
' dis.batch, dis.misc4 and mdis.ccode are mapped after the loop and then cleared, so those updates
' must run in the order written.
Imports System.Data.OleDb
Imports WelsaVel.EncryptDecrypt
Partial Module DataTransferAll

    Public Sub TeamEntry_SaleRetu()
        Dim conn As New OleDbConnection

        conn.ConnectionString = connectionString
        ' The target connection is opened outside the Try, so a failure here goes to the caller
        ' without the messages shown by the Catch blocks below.
        conn.Open()
        Dim cmd As New OleDbCommand
        Dim sqlstr As String
        Dim da As New OleDbDataAdapter
        Dim i As Integer
        Dim dis As OleDbCommand
        Dim voucher As Double
        Dim dst As DataSet
        Try
            cmd = New OleDbCommand
            da = New OleDbDataAdapter
            dst = New DataSet
            ' DbFrom is not declared here; it is module-level state in DataTransferAll that this
            ' method replaces with a new connection.
            DbFrom = New OleDbConnection
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            ' If the DATA folder cannot be opened, this throws and control jumps to the outermost
            ' Catch, which reports that the data on the selected path was not found. The
            ' connection is then closed and opened again before it is used.
            DbFrom.Open()
            i = 1
            DbFrom.Close()
            DbFrom = New OleDbConnection
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            ' The label shows pathFrom, while the rows are actually read from the DATA folder
            ' named in the connection string above.
            IndexUpdateForm.lblTop.Text = "Transfer  : MAIN BILL RECORDS" & vbCrLf & "File Name : MDIS" & vbCrLf & "Data From : " & DataTransferAll.pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            ' voucher is shared by the header insert and the item inserts of the same bill. It is
            ' set only when a new header is built.
            voucher = 0
            Try
                Dim cmd7 As New OleDbCommand
                cmd7.Connection = DbFrom
                cmd7.CommandText = "select * from saler "
                Dim da7 As New OleDbDataAdapter(cmd7)
                Dim dt7 As New DataTable
                da7.Fill(dt7)
                ' The bar's maximum equals the source row count, so with zero rows the loop body
                ' never runs and the percentage below is never computed.
                IndexUpdateForm.ProgressBar1.Maximum = dt7.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt7.Rows.Count
                i = 1
                For Each drow7 As DataRow In dt7.Rows
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = conn
                    ' OleDb binds ? markers by position, so the parameter name used below does not
                    ' matter. Any existing type-R row with the same vcn means the bill was
                    ' imported before, and it is skipped entirely, items included.
                    cmd1.CommandText = "SELECT voucher from mdis where vcn=? and type='R' "
                    ' For example, a prefix of ABC and bill number 17 give the vcn ABC-17. The
                    ' same expression is used for the inserted header and its lines.
                    cmd1.Parameters.AddWithValue("@lname", DataTransferAll.pathFromExt & "-" & drow7.Item("sibillno"))
                    Dim dset As New DataSet
                    Dim da5 As New OleDbDataAdapter(cmd1)
                    da5.Fill(dset, "ledger")
                    If dset.Tables("ledger").Rows.Count = 0 Then
                        ' Set to False only when the header insert throws. It keeps a failed
                        ' bill's items from being attached to a voucher that was never written.
                        Dim billSaved As Boolean = True
                        Try
                            cmd1 = New OleDbCommand
                            cmd1.Connection = conn
                            ' Parameters are bound in the order they are added, not by name, so
                            ' every AddWithValue call below must follow this column list exactly,
                            ' ending with date and then vcn.
                            cmd1.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtRtn,PrtNo,entryno,chlno,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd1.Parameters.AddWithValue("@type", "R")
                            ' The source customer code goes into both codep and ccode. After the
                            ' loop, ccode is used to look up the ledger id that overwrites codep,
                            ' and then ccode is cleared.
                            cmd1.Parameters.AddWithValue("@codep", drow7.Item("sicucode"))
                            cmd1.Parameters.AddWithValue("@ccode", drow7.Item("sicucode"))
                            ' The voucher number comes from GetVoucherNo just before binding, so
                            ' each new bill gets its own number. It stays in voucher for this
                            ' bill's item inserts.
                            voucher = GetVoucherNo()
                            cmd1.Parameters.AddWithValue("@voucher", voucher)
                            ' sissr is also the key that selects this bill's item rows from the
                            ' source dis table below.
                            cmd1.Parameters.AddWithValue("@godwon", drow7.Item("sissr"))
                            cmd1.Parameters.AddWithValue("@godwonto", "")
                            cmd1.Parameters.AddWithValue("@amountp", 0)
                            cmd1.Parameters.AddWithValue("@amounte", 0)
                            cmd1.Parameters.AddWithValue("@amountt", 0)
                            ' The creator name and the creation time (formatted dd-MM-yyyy
                            ' HH:mm:ss) are stored through EncryptData. The modifier fields get
                            ' EncryptData of an empty string rather than a raw empty value.
                            cmd1.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                            cmd1.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                            cmd1.Parameters.AddWithValue("@cmby", EncryptData(""))
                            cmd1.Parameters.AddWithValue("@cmdt", EncryptData(""))
                            cmd1.Parameters.AddWithValue("@taxamo", 0)
                            cmd1.Parameters.AddWithValue("@itemdis", 0)
                            cmd1.Parameters.AddWithValue("@addis", 0)
                            cmd1.Parameters.AddWithValue("@bddis", 0)
                            cmd1.Parameters.AddWithValue("@addisamo", 0)
                            cmd1.Parameters.AddWithValue("@bddisamo", 0)
                            cmd1.Parameters.AddWithValue("@discount", 0)
                            ' Freight and the other adjustment fill the first two charge slots,
                            ' each with its fixed code, only when nonzero. A zero amount leaves
                            ' the slot with an empty code and a zero amount. An exception raised
                            ' while evaluating a row lands in the Catch below, which marks the
                            ' bill unsaved.
                            If drow7.Item("sifreight") <> 0 Then
                                cmd1.Parameters.AddWithValue("@othcode1", "175")
                                cmd1.Parameters.AddWithValue("@othamt1", drow7.Item("sifreight"))
                            Else
                                cmd1.Parameters.AddWithValue("@othcode1", "")
                                cmd1.Parameters.AddWithValue("@othamt1", 0)
                            End If
                            cmd1.Parameters.AddWithValue("@otheffect1", "Y")
                            If drow7.Item("siothadj") <> 0 Then
                                cmd1.Parameters.AddWithValue("@othcode2", "104")
                                cmd1.Parameters.AddWithValue("@othamt2", drow7.Item("siothadj"))
                            Else
                                cmd1.Parameters.AddWithValue("@othcode2", "")
                                cmd1.Parameters.AddWithValue("@othamt2", 0)
                            End If
                            cmd1.Parameters.AddWithValue("@otheffect2", "Y")
                            cmd1.Parameters.AddWithValue("@othcode3", "")
                            cmd1.Parameters.AddWithValue("@othamt3", 0)
                            cmd1.Parameters.AddWithValue("@otheffect3", "Y")
                            cmd1.Parameters.AddWithValue("@round", 0)
                            ' The same test on the trimmed pay mode drives cash, final and status.
                            ' A mode of C puts the net amount in cash and gives CASH; any other
                            ' mode puts it in final and gives CREDIT.
                            If Trim(drow7.Item("sipaymode")) = "C" Then
                                cmd1.Parameters.AddWithValue("@cash", drow7.Item("sinetamt"))
                                cmd1.Parameters.AddWithValue("@final", 0)
                            Else
                                cmd1.Parameters.AddWithValue("@cash", 0)
                                cmd1.Parameters.AddWithValue("@final", drow7.Item("sinetamt"))
                            End If
                            cmd1.Parameters.AddWithValue("@ltype", "P")
                            cmd1.Parameters.AddWithValue("@account", "Y")
                            cmd1.Parameters.AddWithValue("@status", IIf(drow7.Item("sipaymode").ToString.Trim = "C", "CASH", "CREDIT"))
                            cmd1.Parameters.AddWithValue("@mr", "")
                            cmd1.Parameters.AddWithValue("@area", "")
                            cmd1.Parameters.AddWithValue("@rout", "")
                            ' Due days is the whole-day gap between bill date and due date. For
                            ' example, a bill dated the 1st and due on the 31st of the same month
                            ' gives 30.
                            cmd1.Parameters.AddWithValue("@duedays", DateDiff(DateInterval.Day, drow7.Item("sibilldate"), drow7.Item("siduedate")))
                            cmd1.Parameters.AddWithValue("@transport", drow7.Item("sitrans"))
                            cmd1.Parameters.AddWithValue("@lrno", drow7.Item("sigrno"))
                            ' A grade date that is not a valid date is stored as NULL instead of
                            ' failing the insert.
                            If IsDate(drow7.Item("sigrdt")) Then
                                cmd1.Parameters.AddWithValue("@lrda", drow7.Item("sigrdt"))
                            Else
                                cmd1.Parameters.AddWithValue("@lrda", DBNull.Value)
                            End If
                            cmd1.Parameters.AddWithValue("@nocs", 0)
                            cmd1.Parameters.AddWithValue("@pm", drow7.Item("sicases"))
                            cmd1.Parameters.AddWithValue("@book", "")
                            cmd1.Parameters.AddWithValue("@orn", "")
                            cmd1.Parameters.AddWithValue("@odate", DBNull.Value)
                            cmd1.Parameters.AddWithValue("@remark1", drow7.Item("sidesc"))
                            cmd1.Parameters.AddWithValue("@remark2", "")
                            cmd1.Parameters.AddWithValue("@remark3", "")
                            cmd1.Parameters.AddWithValue("@remark4", "")
                            cmd1.Parameters.AddWithValue("@isuedate", "")
                            ' Concatenating an empty string turns a null customer name into an
                            ' empty string.
                            cmd1.Parameters.AddWithValue("@gene1", drow7.Item("sicuname") & String.Empty)
                            cmd1.Parameters.AddWithValue("@gene2", "")
                            cmd1.Parameters.AddWithValue("@gene3", "")
                            cmd1.Parameters.AddWithValue("@gene4", "")
                            cmd1.Parameters.AddWithValue("@gene5", "")
                            cmd1.Parameters.AddWithValue("@gene6", "")
                            cmd1.Parameters.AddWithValue("@salun", "")
                            cmd1.Parameters.AddWithValue("@taxun", "")
                            cmd1.Parameters.AddWithValue("@tax", 0)
                            cmd1.Parameters.AddWithValue("@rfndexia", 0)
                            cmd1.Parameters.AddWithValue("@bedonp", 0)
                            cmd1.Parameters.AddWithValue("@assval", 0)
                            cmd1.Parameters.AddWithValue("@bedhed", "")
                            cmd1.Parameters.AddWithValue("@bedp", 0)
                            cmd1.Parameters.AddWithValue("@beda", 0)
                            cmd1.Parameters.AddWithValue("@ecesshed", "")
                            cmd1.Parameters.AddWithValue("@ecessp", 0)
                            cmd1.Parameters.AddWithValue("@ecessa", 0)
                            cmd1.Parameters.AddWithValue("@hecesshed", "")
                            cmd1.Parameters.AddWithValue("@hecessp", 0)
                            cmd1.Parameters.AddWithValue("@hecessa", 0)
                            cmd1.Parameters.AddWithValue("@canc", "N")
                            cmd1.Parameters.AddWithValue("@uncheck", "N")
                            cmd1.Parameters.AddWithValue("@amtRcv", 0)
                            cmd1.Parameters.AddWithValue("@amtRtn", 0)
                            cmd1.Parameters.AddWithValue("@PrtNo", 0)
                            cmd1.Parameters.AddWithValue("@entryno", "")
                            cmd1.Parameters.AddWithValue("@chlno", "")
                            cmd1.Parameters.AddWithValue("@date", drow7.Item("sibilldate"))
                            cmd1.Parameters.AddWithValue("@vcn", pathFromExt & "-" & drow7.Item("sibillno"))
                            cmd1.ExecuteNonQuery()
                        Catch ex As Exception
                            ' The error is shown, and the item step below is skipped for this
                            ' bill. The loop still moves on to the next source bill.
                            billSaved = False
                            MsgBox(ex.ToString)
                        End Try
                        Try
                            If Not billSaved Then Exit Try
                            ' Item lines belong to a bill when stsr is SR and their stssr and stno
                            ' match the bill's sissr and sino.
                            sqlstr = "select * from dis where stsr='SR' and stssr=? and stno=? "
                            cmd = New OleDbCommand(sqlstr, DbFrom)
                            cmd.Parameters.AddWithValue("@stssr", drow7.Item("sissr"))
                            cmd.Parameters.AddWithValue("@stno", drow7.Item("sino"))
                            da = New OleDbDataAdapter(cmd)
                            dst = New DataSet
                            da.Fill(dst, "dis")
                            For Each drow6 As DataRow In dst.Tables("dis").Rows
                                Try
                                    dis = New OleDbCommand
                                    dis.Connection = conn
                                    ' Unlike the header insert, this text uses named markers, but
                                    ' OleDb still binds them by position. The AddWithValue order
                                    ' below therefore has to match the column list.
                                    dis.CommandText = "Insert into dis(flg,flag,vcn,[date],challan,cdate,voucher,codep,[code],[pack],qty,[free],mrp,rate,disc1,disc2,sdiscount,svdis,svdis1,vdisT1,vdisT2,addis,bddis,abcsamo,batch,exp,misc2,ssta,tax,sstaamo,amount,misc1,misc4,mfritem,company,godwon,rout,area,mr,nera,rate_qty,rate_qty_dis,bedonp,assval,bedp,exiamo,sph,cyl,axis,addd,rem1) Values(@flg,@flag,@vcn,@date,@challan,@cdate,@voucher,@codep,@code,@pack,@qty,@free,@mrp,@rate,@disc1,@disc2,@sdiscount,@svdis,@svdis1,@vdisT1,@vdisT2,@addis,@bddis,@abcsamo,@batch,@exp,@misc2,@ssta,@tax,@sstaamo,@amount,@misc1,@misc4,@mfritem,@company,@godwon,@rout,@area,@mr,@nera,@rate_qty,@rate_qty_dis,@bedonp,@assval,@bedp,@exiamo,@sph,@cyl,@axis,@addd,@rem1)"
                                    dis.Parameters.AddWithValue("@flg", "R")
                                    dis.Parameters.AddWithValue("@flag", "5")
                                    dis.Parameters.AddWithValue("@vcn", pathFromExt & "-" & drow7.Item("sibillno"))
                                    ' Each line keeps its own source date and reference date, not
                                    ' the bill date.
                                    dis.Parameters.AddWithValue("@date", drow6.Item("stDate"))
                                    dis.Parameters.AddWithValue("@challan", drow6.Item("strefno"))
                                    If IsDate(drow6.Item("strefdt")) Then
                                        dis.Parameters.AddWithValue("@cdate", drow6.Item("strefdt"))
                                    Else
                                        dis.Parameters.AddWithValue("@cdate", DBNull.Value)
                                    End If
                                    ' This is the voucher number obtained for this bill's header
                                    ' just above, linking the lines to that header.
                                    dis.Parameters.AddWithValue("@voucher", voucher)
                                    ' codep first receives the source customer code. It is
                                    ' replaced by a ledger id after the loop only where a matching
                                    ' scode exists; otherwise the source code stays.
                                    dis.Parameters.AddWithValue("@codep", drow6.Item("stcucode"))
                                    dis.Parameters.AddWithValue("@code", 0)
                                    dis.Parameters.AddWithValue("@pack", drow6.Item("stboxsize"))
                                    dis.Parameters.AddWithValue("@qty", drow6.Item("stcqty"))
                                    dis.Parameters.AddWithValue("@free", 0)
                                    dis.Parameters.AddWithValue("@mrp", drow6.Item("stmrp"))
                                    dis.Parameters.AddWithValue("@rate", drow6.Item("stRate"))
                                    ' The discount type decides the target column. With %, the
                                    ' value goes to disc1 or disc2; with R, it goes to svdis or
                                    ' svdis1; any other type leaves both at 0. For example,
                                    ' stdtype % with stdisc 5 gives disc1 = 5 and svdis = 0.
                                    dis.Parameters.AddWithValue("@disc1", IIf(drow6.Item("stdtype") = "%", drow6.Item("stdisc"), 0))
                                    dis.Parameters.AddWithValue("@disc2", IIf(drow6.Item("stdtype1") = "%", drow6.Item("stdisc1"), 0))
                                    dis.Parameters.AddWithValue("@sdiscount", 0)
                                    dis.Parameters.AddWithValue("@svdis", IIf(drow6.Item("stdtype") = "R", drow6.Item("stdisc"), 0))
                                    dis.Parameters.AddWithValue("@svdis1", IIf(drow6.Item("stdtype1") = "R", drow6.Item("stdisc1"), 0))
                                    dis.Parameters.AddWithValue("@vdisT1", "L")
                                    dis.Parameters.AddWithValue("@vdisT2", "L")
                                    dis.Parameters.AddWithValue("@addis", 0)
                                    dis.Parameters.AddWithValue("@bddis", 0)
                                    dis.Parameters.AddWithValue("@abcsamo", 0)
                                    ' batch temporarily holds the source product code. After the
                                    ' loop it is matched against items.name to set dis.code, and
                                    ' then it is cleared.
                                    dis.Parameters.AddWithValue("@batch", drow6.Item("stpdcode"))
                                    dis.Parameters.AddWithValue("@exp", DBNull.Value)
                                    dis.Parameters.AddWithValue("@misc2", 0)
                                    ' A tax type of S14 gives ssta 14 and tax TES. Any other tax
                                    ' type gives 0 and EES.
                                    dis.Parameters.AddWithValue("@ssta", IIf(drow6.Item("sttxtype") = "S14", 14, 0))
                                    dis.Parameters.AddWithValue("@tax", IIf(drow6.Item("sttxtype") = "S14", "TES", "EES"))
                                    dis.Parameters.AddWithValue("@sstaamo", 0)
                                    ' Because binding is positional, this value fills the amount
                                    ' column whatever its name.
                                    dis.Parameters.AddWithValue("@ammmount", 0)
                                    dis.Parameters.AddWithValue("@misc1", drow6.Item("stseqno"))
                                    ' misc4 temporarily holds the customer code for the ledger
                                    ' lookup after the loop, and it is blanked at the end.
                                    dis.Parameters.AddWithValue("@misc4", drow6.Item("stcucode"))
                                    dis.Parameters.AddWithValue("@mfritem", "A")
                                    dis.Parameters.AddWithValue("@company", "")
                                    dis.Parameters.AddWithValue("@godwon", drow6.Item("stssr"))
                                    dis.Parameters.AddWithValue("@rout", "")
                                    dis.Parameters.AddWithValue("@area", "")
                                    dis.Parameters.AddWithValue("@mr", "")
                                    dis.Parameters.AddWithValue("@nera", "")
                                    dis.Parameters.AddWithValue("@rate_qty", 0)
                                    dis.Parameters.AddWithValue("@rate_qty_dis", 0)
                                    dis.Parameters.AddWithValue("@bedonp", 0)
                                    dis.Parameters.AddWithValue("@assval", 0)
                                    dis.Parameters.AddWithValue("@bedp", 0)
                                    dis.Parameters.AddWithValue("@exiamo", 0)
                                    dis.Parameters.AddWithValue("@sph", drow6.Item("statval1"))
                                    dis.Parameters.AddWithValue("@cyl", drow6.Item("stlotcode"))
                                    dis.Parameters.AddWithValue("@axis", drow6.Item("statval2"))
                                    dis.Parameters.AddWithValue("@addd", "")
                                    dis.Parameters.AddWithValue("@rem1", drow6.Item("stextraf"))
                                    dis.ExecuteNonQuery()
                                Catch ex As Exception
                                    ' A failing line is reported and skipped. The header and any
                                    ' lines already inserted stay in place, and the remaining
                                    ' lines are still attempted.
                                    MsgBox(ex.ToString)
                                End Try
                            Next
                        Catch ex As Exception
                            ' Reached when reading the bill's items from the source fails. The
                            ' header already written stays without lines.
                            MsgBox(ex.ToString)
                            MsgBox("Error found at Bill's Items Transfer")
                        End Try
                    End If
                    ' i counts every source bill, including skipped ones, so the bar always
                    ' reaches the total. For example, 25 of 50 rows shows 50 %.
                    IndexUpdateForm.ProgressBar1.Value = i
                    IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                    IndexUpdateForm.Refresh()
                    i = i + 1
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' A failure here ends the bill loop, but the mapping updates below still run over
                ' whatever rows were imported.
                MsgBox("Error found at Main Bill Transfer")
            End Try
            Dim cmd2 As New OleDbCommand
            cmd2.Connection = conn
            ' This must run before batch is cleared. It and the following updates apply only to
            ' imported rows, found by the pathFromExt prefix of vcn.
            cmd2.CommandText = "UPDATE items, dis SET [dis].[code]=items.CODE WHERE(([dis].[batch] = [items].[name] ) AND ([dis].[vcn] LIKE ?))"
            ' With this OleDb provider, % is the wildcard, so a prefix of ABC gives the pattern
            ' ABC-%. That pattern matches ABC-17 but not rows from other prefixes.
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand
            cmd2.Connection = conn
            ' Runs only after the item-code update above has read batch.
            cmd2.CommandText = "UPDATE dis SET batch='' WHERE vcn LIKE ?"
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand
            cmd2.Connection = conn
            ' The customer code kept in ccode is replaced in codep by the ledger id. Bills with no
            ' matching non-empty scode keep the source code in codep.
            cmd2.CommandText = "UPDATE mdis, ledgername SET [mdis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [mdis].[ccode] ) AND [ledgername].[scode] <> '' AND [mdis].[type]='R' AND [mdis].[vcn] LIKE ?)"
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand
            cmd2.Connection = conn
            ' The same ledger mapping applies to lines, using the customer code parked in misc4.
            ' Lines with no match keep the source customer code in codep.
            cmd2.CommandText = "UPDATE dis, ledgername SET [dis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [dis].[misc4] ) AND [ledgername].[scode] <> '' AND [dis].[vcn] LIKE ?)"
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand
            cmd2.Connection = conn
            ' Clearing ccode must follow the header mapping that reads it. Only type-R imported
            ' headers are affected.
            cmd2.CommandText = "UPDATE mdis SET ccode='' WHERE type='R' AND vcn LIKE ?"
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand
            cmd2.Connection = conn
            ' Clearing misc4 must follow the line mapping that reads it.
            cmd2.CommandText = "UPDATE dis set misc4='' WHERE vcn LIKE ?"
            cmd2.Parameters.AddWithValue("@vcn", pathFromExt & "-%")
            cmd2.ExecuteNonQuery()


        Catch ex As Exception
            ' Any failure not caught inside, including the Jet connection or the mapping updates,
            ' shows the error followed by this same message.
            MsgBox(ex.ToString)
            MsgBox("Data on selected path, not found")
        End Try
        ' Both connections are closed after the outer Try, whether the transfer finished or failed
        ' inside it.
        If DbFrom IsNot Nothing Then DbFrom.Close()
        conn.Close()

    End Sub
End Module
