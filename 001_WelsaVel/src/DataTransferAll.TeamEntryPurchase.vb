' Copies purchase bills from a dBASE folder into the program's own database, one header row per
' bill and then that bill's item lines, while a progress form shows the count. Each source bill is
' first checked by its bill number against existing purchase headers, so running the import twice
' adds nothing new. Every header that inserts collects its voucher number, and only those bills
' get the item lines and then the relink pass. The relink pass swaps legacy item and party codes
' for the target's own ids and then blanks the legacy keys, so its steps must keep their order.
Imports System.Collections.Generic

Partial Module DataTransferAll
    ''' <summary>
    ''' Imports purchase bills from the dBASE "purch" table into mdis and their item lines from
    ''' "dis" into dis, skipping bills whose number already exists, then relinks item and party
    ''' codes on the rows of the bills imported in this run.
    ''' </summary>
    Public Sub TeamEntry_Purch()
        ' con is the target database, and every insert, duplicate check and relink uses it. It is
        ' opened before the Try, so a failure to open it is not caught by this method's handlers.
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim statement As OleDb.OleDbCommand = New OleDb.OleDbCommand
            Dim querry As OleDb.OleDbCommand = New OleDb.OleDbCommand
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            Dim ds As DataSet = New DataSet()

            DbFrom = New OleDb.OleDbConnection

            ' Jet's dBASE driver treats the DATA folder as the database and each .dbf file in it
            ' as a table, so "purch" and "dis" below name files in that folder. DbFrom is assigned
            ' here, not declared, so it lives beyond this call and is closed after the handlers at
            ' the end.
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            Dim t As Integer = 1
            'Main Transfer Part BILL
            DbFrom.Close()
            DbFrom = New OleDb.OleDbConnection

            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            ' Refresh repaints straight away, so this heading shows while the loop below keeps the
            ' method busy.
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Drawing.Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : MAIN BILL RECORDS" & vbCrLf & "File Name : MDIS" & vbCrLf & "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()

            IndexUpdateForm.ProgressBar1.Value = 0
            ' vno holds the voucher number of the bill being processed, and the item-line inserts
            ' read it for that bill.
            Dim vno As Double = 0
            ' This list gets a voucher only after its header insert succeeds, so it defines
            ' exactly which bills the relink pass at the end may touch.
            Dim importedVouchers As New List(Of Double)
            Try

                Dim cmd2 As New OleDb.OleDbCommand
                cmd2.Connection = DbFrom
                cmd2.CommandText = "select * from purch "
                Dim da62 As New OleDb.OleDbDataAdapter(cmd2)
                Dim dt62 As New DataTable
                ' All source bills are read into memory at once, and the bar's maximum is set to
                ' their count. If there are none, the loop never runs, so the percentage division
                ' below never happens.
                da62.Fill(dt62)
                IndexUpdateForm.ProgressBar1.Maximum = dt62.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt62.Rows.Count
                Dim t2 As Integer = 1
                For Each row12 As DataRow In dt62.Rows
                    Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                    cmd.Connection = con
                    ' A bill counts as present when a purchase header already has the same vcn
                    ' (the source bill number). For example, if a type 'P' header with vcn 1234
                    ' exists, source bill 1234 is skipped whole, header and lines.
                    cmd.CommandText = "SELECT voucher from mdis where vcn=? and type='P' "

                    cmd.Parameters.AddWithValue("@lname", row12.Item("sibillno"))

                    Dim ds1 As DataSet = New DataSet()

                    Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)

                    da1.Fill(ds1, "ledger")
                    If ds1.Tables("ledger").Rows.Count = 0 Then
                        Dim headerOk As Boolean = False
                        Try
                            Dim cmd6 As OleDb.OleDbCommand = New OleDb.OleDbCommand
                            cmd6.Connection = con
                            cmd6.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtRtn,PrtNo,entryno,chlno,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                            cmd6.Parameters.AddWithValue("@type", "P")
                            ' The source customer code goes into both codep and ccode. The relink
                            ' pass later turns codep into a ledger id, matching on ccode.
                            cmd6.Parameters.AddWithValue("@codep", row12.Item("sicucode"))
                            cmd6.Parameters.AddWithValue("@ccode", row12.Item("sicucode"))
                            ' vno is taken before the insert and reused for every item line of
                            ' this bill. If the insert fails, the lines are skipped.
                            vno = GetVoucherNo()
                            cmd6.Parameters.AddWithValue("@voucher", vno)
                            cmd6.Parameters.AddWithValue("@godwon", row12.Item("sissr"))
                            cmd6.Parameters.AddWithValue("@godwonto", "")
                            cmd6.Parameters.AddWithValue("@amountp", 0)
                            cmd6.Parameters.AddWithValue("@amounte", 0)
                            cmd6.Parameters.AddWithValue("@amountt", 0)
                            ' Audit fields are stored through EncryptDecrypt.EncryptData. The
                            ' creation time is formatted as dd-MM-yyyy HH:mm:ss before it is
                            ' encrypted, and the modified-by and modified-at fields get an
                            ' encrypted empty string.
                            cmd6.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                            cmd6.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                            cmd6.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                            cmd6.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                            cmd6.Parameters.AddWithValue("@taxamo", 0)
                            cmd6.Parameters.AddWithValue("@itemdis", 0)
                            cmd6.Parameters.AddWithValue("@addis", 0)
                            cmd6.Parameters.AddWithValue("@bddis", 0)
                            cmd6.Parameters.AddWithValue("@addisamo", 0)
                            cmd6.Parameters.AddWithValue("@bddisamo", 0)
                            cmd6.Parameters.AddWithValue("@discount", 0)
                            ' A non-zero freight amount fills the first extra-charge slot with
                            ' code "175" and that amount. Otherwise the slot gets an empty code
                            ' and 0.
                            If row12.Item("sifreight") <> 0 Then
                                cmd6.Parameters.AddWithValue("@othcode1", "175")
                                cmd6.Parameters.AddWithValue("@othamt1", row12.Item("sifreight"))
                            Else
                                cmd6.Parameters.AddWithValue("@othcode1", "")
                                cmd6.Parameters.AddWithValue("@othamt1", 0)
                            End If
                            cmd6.Parameters.AddWithValue("@otheffect1", "Y")
                            ' The other-adjustment amount fills the second slot the same way, with
                            ' code "104".
                            If row12.Item("siothadj") <> 0 Then
                                cmd6.Parameters.AddWithValue("@othcode2", "104")
                                cmd6.Parameters.AddWithValue("@othamt2", row12.Item("siothadj"))
                            Else
                                cmd6.Parameters.AddWithValue("@othcode2", "")
                                cmd6.Parameters.AddWithValue("@othamt2", 0)
                            End If
                            cmd6.Parameters.AddWithValue("@otheffect2", "Y")
                            cmd6.Parameters.AddWithValue("@othcode3", "")
                            cmd6.Parameters.AddWithValue("@othamt3", 0)
                            cmd6.Parameters.AddWithValue("@otheffect3", "Y")
                            cmd6.Parameters.AddWithValue("@round", 0)

                            ' The payment mode is trimmed before comparing, so a padded "C " still
                            ' counts as cash. For example, a net amount of 500 with mode "C" gives
                            ' cash 500, final 0 and status CASH. Any other mode gives cash 0,
                            ' final 500 and status CREDIT.
                            If Trim(row12.Item("sipaymode")) = "C" Then
                                cmd6.Parameters.AddWithValue("@cash", row12.Item("sinetamt"))
                                cmd6.Parameters.AddWithValue("@final", 0)
                            Else
                                cmd6.Parameters.AddWithValue("@cash", 0)
                                cmd6.Parameters.AddWithValue("@final", row12.Item("sinetamt"))
                            End If

                            cmd6.Parameters.AddWithValue("@ltype", "P")
                            cmd6.Parameters.AddWithValue("@account", "Y")
                            cmd6.Parameters.AddWithValue("@status", IIf(row12.Item("sipaymode").ToString.Trim = "C", "CASH", "CREDIT"))
                            cmd6.Parameters.AddWithValue("@mr", "")
                            cmd6.Parameters.AddWithValue("@area", "")
                            cmd6.Parameters.AddWithValue("@rout", "")
                            ' Due days is the day count from bill date to due date, so a due date
                            ' 30 days after the bill date stores 30. A due date before the bill
                            ' date gives a negative number.
                            cmd6.Parameters.AddWithValue("@duedays", DateDiff(DateInterval.Day, row12.Item("sibilldate"), row12.Item("siduedate")))
                            cmd6.Parameters.AddWithValue("@transport", row12.Item("sitrans"))
                            cmd6.Parameters.AddWithValue("@lrno", row12.Item("sigrno"))
                            ' A blank or unreadable GR date is stored as null rather than passed
                            ' to the date column.
                            If IsDate(row12.Item("sigrdt")) = True Then
                                cmd6.Parameters.AddWithValue("@lrda", row12.Item("sigrdt"))
                            Else
                                cmd6.Parameters.AddWithValue("@lrda", DBNull.Value)
                            End If
                            cmd6.Parameters.AddWithValue("@nocs", 0)
                            cmd6.Parameters.AddWithValue("@pm", row12.Item("sicases"))
                            cmd6.Parameters.AddWithValue("@book", "")
                            cmd6.Parameters.AddWithValue("@orn", "")
                            cmd6.Parameters.AddWithValue("@odate", DBNull.Value)
                            cmd6.Parameters.AddWithValue("@remark1", row12.Item("sidesc"))
                            cmd6.Parameters.AddWithValue("@remark2", "")
                            cmd6.Parameters.AddWithValue("@remark3", "")
                            cmd6.Parameters.AddWithValue("@remark4", "")
                            cmd6.Parameters.AddWithValue("@isuedate", "")
                            ' Concatenating String.Empty makes a null customer name go in as an
                            ' empty string.
                            cmd6.Parameters.AddWithValue("@gene1", row12.Item("sicuname") & String.Empty)
                            cmd6.Parameters.AddWithValue("@gene2", "")
                            cmd6.Parameters.AddWithValue("@gene3", "")
                            cmd6.Parameters.AddWithValue("@gene4", "")
                            cmd6.Parameters.AddWithValue("@gene5", "")
                            cmd6.Parameters.AddWithValue("@gene6", "")
                            cmd6.Parameters.AddWithValue("@salun", "")
                            cmd6.Parameters.AddWithValue("@taxun", "")
                            cmd6.Parameters.AddWithValue("@tax", 0)
                            cmd6.Parameters.AddWithValue("@rfndexia", 0)
                            cmd6.Parameters.AddWithValue("@bedonp", 0)
                            cmd6.Parameters.AddWithValue("@assval", 0)
                            cmd6.Parameters.AddWithValue("@bedhed", "")
                            cmd6.Parameters.AddWithValue("@bedp", 0)
                            cmd6.Parameters.AddWithValue("@beda", 0)
                            cmd6.Parameters.AddWithValue("@ecesshed", "")
                            cmd6.Parameters.AddWithValue("@ecessp", 0)
                            cmd6.Parameters.AddWithValue("@ecessa", 0)

                            cmd6.Parameters.AddWithValue("@hecesshed", "")
                            cmd6.Parameters.AddWithValue("@hecessp", 0)
                            cmd6.Parameters.AddWithValue("@hecessa", 0)
                            cmd6.Parameters.AddWithValue("@canc", "N")
                            cmd6.Parameters.AddWithValue("@uncheck", "N")
                            cmd6.Parameters.AddWithValue("@amtRcv", 0)
                            cmd6.Parameters.AddWithValue("@amtRtn", 0)
                            cmd6.Parameters.AddWithValue("@PrtNo", 0)
                            cmd6.Parameters.AddWithValue("@entryno", "")
                            cmd6.Parameters.AddWithValue("@chlno", "")
                            cmd6.Parameters.AddWithValue("@date", row12.Item("sidate"))

                            cmd6.Parameters.AddWithValue("@vcn", row12.Item("sibillno"))
                            ' headerOk and the voucher list are set only after ExecuteNonQuery
                            ' returns. A failed insert leaves both untouched.
                            cmd6.ExecuteNonQuery()
                            headerOk = True
                            importedVouchers.Add(vno)
                        Catch ex As Exception
                            ' A failed header insert is reported and the item lines below are
                            ' skipped.
                            MsgBox(ex.ToString)
                        End Try

                        Try
                            If Not headerOk Then Exit Try

                            Dim qu As String
                            ' Item lines are found by the bill's series (sissr) and internal
                            ' number (sino) among rows marked 'PI', not by the printed bill
                            ' number. They are read from the source connection.
                            qu = "select * from dis where stsr='PI' and stssr=? and stno=? "

                            statement = New OleDb.OleDbCommand(qu, DbFrom)
                            statement.Parameters.AddWithValue("@stssr", row12.Item("sissr"))
                            statement.Parameters.AddWithValue("@stno", row12.Item("sino"))
                            da = New OleDb.OleDbDataAdapter(statement)
                            ds = New DataSet()

                            da.Fill(ds, "dis")

                            For Each row As DataRow In ds.Tables("dis").Rows

                                Try
                                    Dim cmdDis As OleDb.OleDbCommand = New OleDb.OleDbCommand
                                    cmdDis.Connection = con
                                    ' These placeholders carry names, but OleDb still binds them
                                    ' in the order the parameters are added, so that order must
                                    ' match the column list.
                                    cmdDis.CommandText = "Insert into dis(flg,flag,vcn,[date],challan,cdate,voucher,codep,[code],[pack],qty,[free],mrp,rate,disc1,disc2,sdiscount,svdis,svdis1,vdisT1,vdisT2,addis,bddis,abcsamo,batch,exp,misc2,ssta,tax,sstaamo,amount,misc1,misc4,mfritem,company,godwon,rout,area,mr,nera,rate_qty,rate_qty_dis,bedonp,assval,bedp,exiamo,sph,cyl,axis,addd,rem1) Values(@flg,@flag,@vcn,@date,@challan,@cdate,@voucher,@codep,@code,@pack,@qty,@free,@mrp,@rate,@disc1,@disc2,@sdiscount,@svdis,@svdis1,@vdisT1,@vdisT2,@addis,@bddis,@abcsamo,@batch,@exp,@misc2,@ssta,@tax,@sstaamo,@amount,@misc1,@misc4,@mfritem,@company,@godwon,@rout,@area,@mr,@nera,@rate_qty,@rate_qty_dis,@bedonp,@assval,@bedp,@exiamo,@sph,@cyl,@axis,@addd,@rem1)"


                                    ' Every line is tagged 'P' with flag "5". It also gets the
                                    ' bill's vcn and vno, so the relink updates can find it by
                                    ' voucher.
                                    cmdDis.Parameters.AddWithValue("@flg", "P") 'type of transaction eg. S for sales P for purchase
                                    cmdDis.Parameters.AddWithValue("@flag", "5")
                                    cmdDis.Parameters.AddWithValue("@vcn", row12.Item("sibillno"))
                                    cmdDis.Parameters.AddWithValue("@date", row("stDate"))
                                    cmdDis.Parameters.AddWithValue("@challan", row("strefno"))
                                    ' As with the header, a reference date that does not parse is
                                    ' stored as null.
                                    If IsDate(row("strefdt")) Then
                                        cmdDis.Parameters.AddWithValue("@cdate", row("strefdt"))
                                    Else
                                        cmdDis.Parameters.AddWithValue("@cdate", DBNull.Value)
                                    End If

                                    cmdDis.Parameters.AddWithValue("@voucher", vno)
                                    cmdDis.Parameters.AddWithValue("@codep", row("stcucode"))
                                    ' The item code starts at 0. The first relink update fills it
                                    ' by matching batch against items.name.
                                    cmdDis.Parameters.AddWithValue("@code", 0)
                                    cmdDis.Parameters.AddWithValue("@pack", row("stboxsize"))
                                    cmdDis.Parameters.AddWithValue("@qty", row("stcqty"))
                                    cmdDis.Parameters.AddWithValue("@free", 0)
                                    cmdDis.Parameters.AddWithValue("@mrp", row("stmrp"))
                                    cmdDis.Parameters.AddWithValue("@rate", row("stRate"))
                                    ' The discount type decides which column gets the value. A "%"
                                    ' type goes to the percentage columns disc1/disc2, and an "R"
                                    ' type goes to the amount columns svdis/svdis1. For example,
                                    ' stdtype "%" with stdisc 5 gives disc1 5 and svdis 0. Any
                                    ' other type leaves both at 0.
                                    cmdDis.Parameters.AddWithValue("@disc1", IIf(row("stdtype") = "%", row("stdisc"), 0))
                                    cmdDis.Parameters.AddWithValue("@disc2", IIf(row("stdtype1") = "%", row("stdisc1"), 0))
                                    cmdDis.Parameters.AddWithValue("@sdiscount", 0)
                                    cmdDis.Parameters.AddWithValue("@svdis", IIf(row("stdtype") = "R", row("stdisc"), 0)) 'amount number
                                    cmdDis.Parameters.AddWithValue("@svdis1", IIf(row("stdtype1") = "R", row("stdisc1"), 0)) 'amount number
                                    cmdDis.Parameters.AddWithValue("@vdisT1", "L")
                                    cmdDis.Parameters.AddWithValue("@vdisT2", "L")
                                    cmdDis.Parameters.AddWithValue("@addis", 0)
                                    cmdDis.Parameters.AddWithValue("@bddis", 0)
                                    cmdDis.Parameters.AddWithValue("@abcsamo", 0)

                                    ' batch temporarily holds the source product code. It is the
                                    ' key the item relink matches on, and it is blanked
                                    ' afterwards.
                                    cmdDis.Parameters.AddWithValue("@batch", row("stpdcode"))
                                    cmdDis.Parameters.AddWithValue("@exp", DBNull.Value)
                                    cmdDis.Parameters.AddWithValue("@misc2", 0) 'tax amount use in non taxable amendend bills
                                    ' Only the tax type "S14" gets rate 14 and tax "TES". Every
                                    ' other type gets 0 and "EES".
                                    cmdDis.Parameters.AddWithValue("@ssta", IIf(row("sttxtype") = "S14", 14, 0))
                                    cmdDis.Parameters.AddWithValue("@tax", IIf(row("sttxtype") = "S14", "TES", "EES"))
                                    cmdDis.Parameters.AddWithValue("@sstaamo", 0)
                                    cmdDis.Parameters.AddWithValue("@ammmount", 0)
                                    cmdDis.Parameters.AddWithValue("@misc1", row("stseqno")) 'sequence id
                                    ' misc4 keeps a second copy of the source customer code, used
                                    ' only as the match key for relinking the line's party and
                                    ' cleared afterwards.
                                    cmdDis.Parameters.AddWithValue("@misc4", row("stcucode"))
                                    cmdDis.Parameters.AddWithValue("@mfritem", "A") 'A=item without mfr, C=with mfr
                                    cmdDis.Parameters.AddWithValue("@company", "")
                                    cmdDis.Parameters.AddWithValue("@godwon", row("stssr"))
                                    cmdDis.Parameters.AddWithValue("@rout", "")
                                    cmdDis.Parameters.AddWithValue("@area", "")
                                    cmdDis.Parameters.AddWithValue("@mr", "")
                                    cmdDis.Parameters.AddWithValue("@nera", "")
                                    cmdDis.Parameters.AddWithValue("@rate_qty", 0)
                                    cmdDis.Parameters.AddWithValue("@rate_qty_dis", 0)
                                    cmdDis.Parameters.AddWithValue("@bedonp", 0)
                                    cmdDis.Parameters.AddWithValue("@assval", 0)
                                    cmdDis.Parameters.AddWithValue("@bedp", 0)
                                    cmdDis.Parameters.AddWithValue("@exiamo", 0)
                                    cmdDis.Parameters.AddWithValue("@sph", row("statval1"))
                                    cmdDis.Parameters.AddWithValue("@cyl", row("stlotcode"))
                                    cmdDis.Parameters.AddWithValue("@axis", row("statval2"))
                                    cmdDis.Parameters.AddWithValue("@addd", "")
                                    cmdDis.Parameters.AddWithValue("@rem1", row("stextraf"))

                                    cmdDis.ExecuteNonQuery()

                                Catch ex As Exception
                                    ' A failed line is reported, and the loop moves on to the next
                                    ' line. The bill's header and its other lines stay.
                                    MsgBox(ex.ToString)
                                End Try

                            Next

                        Catch ex As Exception
                            ' This handler catches failures in reading the source lines
                            ' themselves. The bill's header is still kept and still gets relinked.
                            MsgBox(ex.ToString)
                            MsgBox("Error found at Bill's Items Transfer")
                        End Try

                    End If

                    ' Progress advances for every source bill, whether it was imported or skipped
                    ' as a duplicate. For example, at the 50th of 200 bills the centre label reads
                    ' 25 %.
                    IndexUpdateForm.ProgressBar1.Value = t2
                    IndexUpdateForm.lblCentre.Text = Math.Round((t2 / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & t2
                    IndexUpdateForm.Refresh()
                    t2 = t2 + 1
                Next

            Catch ex As Exception
                ' An error here stops the remaining bills. Headers already in importedVouchers are
                ' still relinked below, because the relink loop runs after this handler.
                MsgBox(ex.ToString)
                MsgBox("Error found at Main Bill Transfer")
            End Try


            ' The relinks below touch only the rows of the bills imported in this run, found by
            ' their voucher numbers, and run bill by bill in this order.
            For Each importedVno As Double In importedVouchers
                ' Each update gets a new command on the target connection and filters by voucher
                ' and the purchase marker, so rows of other bills and other transaction types are
                ' left alone.
                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' A line whose batch equals an item name gets that item's code.
                statement.CommandText = "UPDATE items, dis SET [dis].[code]=items.CODE WHERE(([dis].[batch] = [items].[name] ) AND [dis].[voucher]=? AND [dis].[flg]='P')"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                ' A line whose batch matches no item name keeps code 0.
                statement.ExecuteNonQuery()

                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' This must run after the item link above because it erases the match key.
                statement.CommandText = "UPDATE dis SET batch='' WHERE voucher=? AND flg='P'"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                statement.ExecuteNonQuery()

                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' mdis.codep becomes the ledger id wherever a non-empty ledgername.scode equals
                ' ccode. Bills with no matching ledger keep the legacy code.
                statement.CommandText = "UPDATE mdis, ledgername SET [mdis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [mdis].[ccode] ) AND [ledgername].[scode] <> '' AND [mdis].[voucher]=? AND [mdis].[type]='P')"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                ' This match needs ccode to still hold the source customer code, which is why
                ' ccode is only blanked two steps later.
                statement.ExecuteNonQuery()

                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' This must run before misc4 is cleared below, since misc4 is its match key.
                statement.CommandText = "UPDATE dis, ledgername SET [dis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [dis].[misc4] ) AND [ledgername].[scode] <> '' AND [dis].[voucher]=? AND [dis].[flg]='P')"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                ' Lines with no matching non-empty ledger scode keep the source customer code in
                ' codep.
                statement.ExecuteNonQuery()

                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' This must stay after the mdis link above. It blanks ccode on this bill only.
                statement.CommandText = "UPDATE mdis SET ccode='' WHERE voucher=? AND type='P'"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                statement.ExecuteNonQuery()

                statement = New OleDb.OleDbCommand
                statement.Connection = con
                ' This is the last step for the bill. After it, neither the header nor its lines
                ' hold the legacy keys, so a second relink pass would match nothing.
                statement.CommandText = "UPDATE dis set misc4='' WHERE voucher=? AND flg='P'"
                statement.Parameters.AddWithValue("@voucher", importedVno)
                statement.ExecuteNonQuery()
            Next


        Catch ex As Exception
            ' Any error outside the inner handlers, including opening the DATA folder or the
            ' relink updates, is reported with its details and this message.
            MsgBox(ex.ToString)
            ' This message appears for any failure reaching this handler, not only a missing
            ' folder.
            MsgBox("Data on selected path, not found")
        End Try
        ' DbFrom is closed only if it was created. Both closes run after the handlers, so they
        ' still run when an error was caught.
        If DbFrom IsNot Nothing Then DbFrom.Close()
        con.Close()
    End Sub
End Module
