' Copies sale bills from the dBASE files in the application's DATA folder into the company
' database, writing one mdis header row per bill and one dis row per bill item. Each imported bill
' is keyed by a vcn of pathFromExt, a hyphen and the source bill number, so bills already present
' with type 'S' are skipped on a rerun. Headers and items first carry the source customer codes
' and item names, and later UPDATE statements replace them with ledgername ids and items codes.
' Those updates then clear the holding columns, so they must run in the order given.
' IndexUpdateForm's labels and progress bar are updated as each bill is handled.
Imports System.Data.OleDb

Partial Module DataTransferAll

    Public Sub TeamEntry_Sale()
        ' Opened before the Try block, so a failure to connect to the company database leaves this
        ' method without reaching the error messages below.
        Dim connectionGOD As New OleDbConnection
        connectionGOD.ConnectionString = CompanyModule.connectionString
        connectionGOD.Open()
        Try
            Dim newcmd As New OleDbCommand
            Dim cmd As New OleDbCommand
            Dim da As New OleDbDataAdapter
            Dim ds As New DataSet

            DbFrom = New OleDbConnection()
            ' With the dBASE IV extended property, the Jet provider treats the Data Source folder
            ' as the database and each .dbf file in it as a table, so "sale" and "dis" below name
            ' files in DATA.
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\" & ";Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            Dim n As Integer
            n = 1

            DbFrom.Close()
            DbFrom = New OleDbConnection()

            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\" & ";Extended Properties=dBASE IV;User ID=Admin;Password=;"

            DbFrom.Open()
            ' A monospaced font keeps the "Transfer  :", "File Name :" and "Data From :" captions
            ' aligned in the multi-line label.
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : MAIN BILL RECORDS" & vbNewLine & "File Name : MDIS" + vbNewLine + "Data From : " + pathFrom
            ' The copy runs synchronously and does not return to the message loop until it ends,
            ' so explicit Refresh calls are what repaint the forms while it works.
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            ' Holds the voucher number of the current bill, so each dis row written for that bill
            ' gets the same voucher as its mdis header.
            Dim ino As Double = 0
            Try


                Dim cmd3 As OleDbCommand
                Dim dtb5 As DataTable
                cmd3 = New OleDbCommand()
                cmd3.Connection = DbFrom
                cmd3.CommandText = "select * from sale "
                Dim da5 As New OleDbDataAdapter(cmd3)
                dtb5 = New DataTable()
                da5.Fill(dtb5)
                ' One progress step per source bill. With no rows the loop never runs, so the
                ' percentage at the end of the loop never divides by a zero maximum.
                IndexUpdateForm.ProgressBar1.Maximum = dtb5.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & dtb5.Rows.Count
                Dim m As Integer
                m = 1
                For Each r5 As DataRow In dtb5.Rows
                    Dim cmd2 As New OleDbCommand
                    cmd2.Connection = connectionGOD
                    ' Checks for a duplicate before the insert, using the same vcn that the insert
                    ' writes. A bill already imported is skipped, but it still counts toward
                    ' progress.
                    cmd2.CommandText = "SELECT voucher from mdis where vcn=? and type='S' "
                    ' OleDb binds "?" placeholders by position, so the parameter name here has no
                    ' effect.
                    cmd2.Parameters.AddWithValue("@lname", pathFromExt + "-" & r5("sibillno"))
                    Dim ds4 As New DataSet
                    Dim da2 As New OleDbDataAdapter(cmd2)
                    da2.Fill(ds4, "ledger")

                    If ds4.Tables("ledger").Rows.Count = 0 Then

                        Dim headerOk As Boolean = False
                        Try
                            Dim cmd4 As New OleDbCommand
                            cmd4.Connection = connectionGOD

                            ' Parameters are bound by position, so the AddWithValue calls below
                            ' must follow exactly the column order in this list. Inserting or
                            ' moving a column means moving its parameter line to match.
                            cmd4.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtRtn,PrtNo,entryno,chlno,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"



                            cmd4.Parameters.AddWithValue("@type", "S")
                            ' codep and ccode both start as the source customer code. The later
                            ' update replaces codep with the matching ledgername id, which it
                            ' finds through ccode, and then ccode is cleared.
                            cmd4.Parameters.AddWithValue("@codep", r5("sicucode"))

                            cmd4.Parameters.AddWithValue("@ccode", r5("sicucode"))
                            ' The voucher number is taken before the insert and kept in ino for
                            ' the line items. If the header insert fails, the items below are
                            ' skipped.
                            ino = GetVoucherNo()
                            cmd4.Parameters.AddWithValue("@voucher", ino)
                            cmd4.Parameters.AddWithValue("@godwon", r5("sissr"))
                            cmd4.Parameters.AddWithValue("@godwonto", "")
                            cmd4.Parameters.AddWithValue("@amountp", 0)
                            cmd4.Parameters.AddWithValue("@amounte", 0)
                            cmd4.Parameters.AddWithValue("@amountt", 0)
                            ' The creator name and a "dd-MM-yyyy HH:mm:ss" timestamp are stored
                            ' through EncryptDecrypt.EncryptData. The modifier fields get the
                            ' encrypted form of an empty string.
                            cmd4.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                            cmd4.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss")))
                            cmd4.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                            cmd4.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                            cmd4.Parameters.AddWithValue("@taxamo", 0)
                            cmd4.Parameters.AddWithValue("@itemdis", 0)
                            cmd4.Parameters.AddWithValue("@addis", 0)
                            cmd4.Parameters.AddWithValue("@bddis", 0)
                            cmd4.Parameters.AddWithValue("@addisamo", 0)
                            cmd4.Parameters.AddWithValue("@bddisamo", 0)
                            cmd4.Parameters.AddWithValue("@discount", 0)

                            ' A nonzero freight amount goes into the first extra-charge slot under
                            ' the fixed code "175". Otherwise the slot gets an empty code and a
                            ' zero amount.
                            If r5("sifreight") <> 0 Then
                                cmd4.Parameters.AddWithValue("@othcode1", "175")
                                cmd4.Parameters.AddWithValue("@othamt1", r5("sifreight"))
                            Else
                                cmd4.Parameters.AddWithValue("@othcode1", "")
                                cmd4.Parameters.AddWithValue("@othamt1", 0)
                            End If

                            cmd4.Parameters.AddWithValue("@otheffect1", "Y")
                            ' The other adjustment uses the second slot in the same way, under the
                            ' fixed code "104".
                            If r5("siothadj") <> 0 Then
                                cmd4.Parameters.AddWithValue("@othcode2", "104")
                                cmd4.Parameters.AddWithValue("@othamt2", r5("siothadj"))
                            Else
                                cmd4.Parameters.AddWithValue("@othcode2", "")
                                cmd4.Parameters.AddWithValue("@othamt2", 0)

                            End If
                            cmd4.Parameters.AddWithValue("@otheffect2", "Y")

                            cmd4.Parameters.AddWithValue("@othcode3", "")
                            cmd4.Parameters.AddWithValue("@othamt3", 0)
                            cmd4.Parameters.AddWithValue("@otheffect3", "Y")
                            cmd4.Parameters.AddWithValue("@round", 0)

                            ' A trimmed pay mode of "C" puts the net amount in cash and zero in
                            ' final. Any other mode reverses this. The status two lines down tests
                            ' the same condition to choose "CASH" or "CREDIT".
                            If Trim(r5("sipaymode")) = "C" Then
                                cmd4.Parameters.AddWithValue("@cash", r5("sinetamt"))
                                cmd4.Parameters.AddWithValue("@final", 0)
                            Else
                                cmd4.Parameters.AddWithValue("@cash", 0)
                                cmd4.Parameters.AddWithValue("@final", r5("sinetamt"))
                            End If

                            cmd4.Parameters.AddWithValue("@ltype", "P")


                            cmd4.Parameters.AddWithValue("@account", "Y")
                            cmd4.Parameters.AddWithValue("@status", IIf(r5("sipaymode").ToString.Trim = "C", "CASH", "CREDIT"))
                            cmd4.Parameters.AddWithValue("@mr", "")
                            cmd4.Parameters.AddWithValue("@area", "")
                            cmd4.Parameters.AddWithValue("@rout", "")

                            ' The due days are counted from bill date to due date. For example, a
                            ' bill dated on the 1st and due on the 31st of the same month gives
                            ' 30.
                            cmd4.Parameters.AddWithValue("@duedays", DateDiff(DateInterval.Day, r5("sibilldate"), r5("siduedate")))
                            cmd4.Parameters.AddWithValue("@transport", r5("sitrans"))
                            cmd4.Parameters.AddWithValue("@lrno", r5("sigrno"))
                            ' Only a value that IsDate accepts is stored as the LR date. A blank
                            ' or unparsable value is stored as NULL.
                            If IsDate(r5("sigrdt")) Then
                                cmd4.Parameters.AddWithValue("@lrda", r5("sigrdt"))
                            Else
                                cmd4.Parameters.AddWithValue("@lrda", DBNull.Value)
                            End If
                            cmd4.Parameters.AddWithValue("@nocs", 0)
                            cmd4.Parameters.AddWithValue("@pm", r5("sicases"))
                            cmd4.Parameters.AddWithValue("@book", "")
                            cmd4.Parameters.AddWithValue("@orn", "")
                            cmd4.Parameters.AddWithValue("@odate", DBNull.Value)

                            cmd4.Parameters.AddWithValue("@remark1", r5("sidesc"))
                            cmd4.Parameters.AddWithValue("@remark2", "")
                            cmd4.Parameters.AddWithValue("@remark3", "")
                            cmd4.Parameters.AddWithValue("@remark4", "")

                            cmd4.Parameters.AddWithValue("@isuedate", "")

                            cmd4.Parameters.AddWithValue("@gene1", r5("sicuname") & String.Empty)
                            cmd4.Parameters.AddWithValue("@gene2", "")
                            cmd4.Parameters.AddWithValue("@gene3", "")
                            cmd4.Parameters.AddWithValue("@gene4", "")
                            cmd4.Parameters.AddWithValue("@gene5", "")
                            cmd4.Parameters.AddWithValue("@gene6", "")

                            cmd4.Parameters.AddWithValue("@salun", "")
                            cmd4.Parameters.AddWithValue("@taxun", "")

                            cmd4.Parameters.AddWithValue("@tax", 0)
                            cmd4.Parameters.AddWithValue("@rfndexia", 0)

                            cmd4.Parameters.AddWithValue("@bedonp", 0)
                            cmd4.Parameters.AddWithValue("@assval", 0)
                            cmd4.Parameters.AddWithValue("@bedhed", "")
                            cmd4.Parameters.AddWithValue("@bedp", 0)
                            cmd4.Parameters.AddWithValue("@beda", 0)
                            cmd4.Parameters.AddWithValue("@ecesshed", "")
                            cmd4.Parameters.AddWithValue("@ecessp", 0)
                            cmd4.Parameters.AddWithValue("@ecessa", 0)

                            cmd4.Parameters.AddWithValue("@hecesshed", "")
                            cmd4.Parameters.AddWithValue("@hecessp", 0)
                            cmd4.Parameters.AddWithValue("@hecessa", 0)

                            cmd4.Parameters.AddWithValue("@canc", "N")
                            cmd4.Parameters.AddWithValue("@uncheck", "N")
                            cmd4.Parameters.AddWithValue("@amtRcv", 0)
                            cmd4.Parameters.AddWithValue("@amtRtn", 0)
                            cmd4.Parameters.AddWithValue("@PrtNo", 0)
                            cmd4.Parameters.AddWithValue("@entryno", "")
                            cmd4.Parameters.AddWithValue("@chlno", "")
                            ' The header date is the source bill date, not the date of the import.
                            cmd4.Parameters.AddWithValue("@date", r5("sibilldate"))
                            ' This vcn is the duplicate key checked at the start of the loop, and
                            ' the prefix that the clean-up updates match with LIKE.
                            cmd4.Parameters.AddWithValue("@vcn", pathFromExt + "-" & r5("sibillno"))

                            cmd4.ExecuteNonQuery()
                            headerOk = True

                        Catch ex As Exception
                            ' On failure the message is shown and headerOk stays False, so this
                            ' bill's items are skipped and the loop moves on to the next bill.
                            MsgBox(ex.ToString)
                        End Try
                        ' Line items are fetched and inserted only when the header insert above
                        ' succeeded.
                        If headerOk Then
                        Try

                            Dim newcmd2 As OleDbCommand


                            ' Items belong to a bill when their stsr is 'SI' and their stssr and
                            ' stno match the bill's sissr and sino.
                            Dim strQuery As String = "select * from dis where stsr='SI' and stssr=? and stno=? "

                            ' This reuses the cmd and ds declared at the top, replacing them for
                            ' each bill.
                            cmd = New OleDbCommand(strQuery, DbFrom)
                            cmd.Parameters.AddWithValue("@stssr", r5("sissr"))
                            cmd.Parameters.AddWithValue("@stno", r5("sino"))
                            Dim adp As New OleDbDataAdapter(cmd)
                            ds = New DataSet
                            adp.Fill(ds, "dis")
                            For Each row As DataRow In ds.Tables("dis").Rows
                                Try

                                    newcmd2 = New OleDbCommand
                                    newcmd2.Connection = connectionGOD

                                    ' Although the placeholders are named, OleDb still fills them
                                    ' in the order parameters are added. Each AddWithValue below
                                    ' lands in its slot by position, whatever name it carries.
                                    newcmd2.CommandText = "Insert into dis(flg,flag,vcn,[date],challan,cdate,voucher,codep,[code],[pack],qty,[free],mrp,rate,disc1,disc2,sdiscount,svdis,svdis1,vdisT1,vdisT2,addis,bddis,abcsamo,batch,exp,misc2,ssta,tax,sstaamo,amount,misc1,misc4,mfritem,company,godwon,rout,area,mr,nera,rate_qty,rate_qty_dis,bedonp,assval,bedp,exiamo,sph,cyl,axis,addd,rem1) Values(@flg,@flag,@vcn,@date,@challan,@cdate,@voucher,@codep,@code,@pack,@qty,@free,@mrp,@rate,@disc1,@disc2,@sdiscount,@svdis,@svdis1,@vdisT1,@vdisT2,@addis,@bddis,@abcsamo,@batch,@exp,@misc2,@ssta,@tax,@sstaamo,@amount,@misc1,@misc4,@mfritem,@company,@godwon,@rout,@area,@mr,@nera,@rate_qty,@rate_qty_dis,@bedonp,@assval,@bedp,@exiamo,@sph,@cyl,@axis,@addd,@rem1)"

                                    newcmd2.Parameters.AddWithValue("@flg", "G")
                                    newcmd2.Parameters.AddWithValue("@flag", "9")
                                    ' The item rows share the header's vcn, so the prefix-based
                                    ' updates after the loop reach them too.
                                    newcmd2.Parameters.AddWithValue("@vcn", pathFromExt + "-" & r5("sibillno"))
                                    newcmd2.Parameters.AddWithValue("@date", row("stDate"))

                                    newcmd2.Parameters.AddWithValue("@challan", row("strefno"))
                                    If IsDate(row("strefdt")) Then
                                        newcmd2.Parameters.AddWithValue("@cdate", row("strefdt"))
                                    Else
                                        newcmd2.Parameters.AddWithValue("@cdate", DBNull.Value)

                                    End If
                                    ' This links the item to the mdis header inserted just before,
                                    ' through the voucher number held in ino.
                                    newcmd2.Parameters.AddWithValue("@voucher", ino)
                                    ' codep first holds the source customer code. It is
                                    ' overwritten when misc4, which carries the same code, is
                                    ' matched to ledgername.
                                    newcmd2.Parameters.AddWithValue("@codep", row("stcucode"))
                                    ' code starts at 0. The update after the loop fills it from
                                    ' items.CODE by matching batch against items.name.
                                    newcmd2.Parameters.AddWithValue("@code", 0)
                                    newcmd2.Parameters.AddWithValue("@pack", row("stboxsize"))
                                    newcmd2.Parameters.AddWithValue("@qty", row("stcqty"))
                                    newcmd2.Parameters.AddWithValue("@free", 0)
                                    newcmd2.Parameters.AddWithValue("@mrp", row("stmrp"))
                                    newcmd2.Parameters.AddWithValue("@rate", row("stRate"))

                                    ' A discount type of "%" sends the value to the percentage
                                    ' columns disc1 and disc2, and "R" sends it to svdis and
                                    ' svdis1. For example, stdtype "%" with stdisc 5 gives disc1 =
                                    ' 5 and svdis = 0. Any other type leaves both columns at 0.
                                    newcmd2.Parameters.AddWithValue("@disc1", IIf(row("stdtype") = "%", row("stdisc"), 0))
                                    newcmd2.Parameters.AddWithValue("@disc2", IIf(row("stdtype1") = "%", row("stdisc1"), 0))
                                    newcmd2.Parameters.AddWithValue("@sdiscount", 0)
                                    newcmd2.Parameters.AddWithValue("@svdis", IIf(row("stdtype") = "R", row("stdisc"), 0))
                                    newcmd2.Parameters.AddWithValue("@svdis1", IIf(row("stdtype1") = "R", row("stdisc1"), 0))
                                    newcmd2.Parameters.AddWithValue("@vdisT1", "L")
                                    newcmd2.Parameters.AddWithValue("@vdisT2", "L")
                                    newcmd2.Parameters.AddWithValue("@addis", 0)
                                    newcmd2.Parameters.AddWithValue("@bddis", 0)
                                    newcmd2.Parameters.AddWithValue("@abcsamo", 0)
                                    ' batch temporarily holds the source product code, which is
                                    ' used as the lookup key into items.name. It is blanked once
                                    ' code has been set.
                                    newcmd2.Parameters.AddWithValue("@batch", row("stpdcode"))
                                    newcmd2.Parameters.AddWithValue("@exp", DBNull.Value)
                                    newcmd2.Parameters.AddWithValue("@misc2", 0)

                                    ' Tax type "S14" gives ssta 14 with tax "TES". Every other tax
                                    ' type gives 0 with "EES".
                                    newcmd2.Parameters.AddWithValue("@ssta", IIf(row("sttxtype") = "S14", 14, 0))
                                    newcmd2.Parameters.AddWithValue("@tax", IIf(row("sttxtype") = "S14", "TES", "EES"))
                                    newcmd2.Parameters.AddWithValue("@sstaamo", 0)
                                    ' This parameter fills the amount column, because it is the
                                    ' thirty-first one added and the binding is by position.
                                    newcmd2.Parameters.AddWithValue("@ammmount", 0)
                                    newcmd2.Parameters.AddWithValue("@misc1", row("stseqno"))
                                    ' misc4 keeps the source customer code only until the ledger
                                    ' link after the loop copies the matching id into codep. Then
                                    ' it is cleared.
                                    newcmd2.Parameters.AddWithValue("@misc4", row("stcucode"))


                                    newcmd2.Parameters.AddWithValue("@mfritem", "A")
                                    newcmd2.Parameters.AddWithValue("@company", "")
                                    newcmd2.Parameters.AddWithValue("@godwon", row("stssr"))
                                    newcmd2.Parameters.AddWithValue("@rout", "")
                                    newcmd2.Parameters.AddWithValue("@area", "")
                                    newcmd2.Parameters.AddWithValue("@mr", "")
                                    newcmd2.Parameters.AddWithValue("@nera", "")

                                    newcmd2.Parameters.AddWithValue("@rate_qty", 0)
                                    newcmd2.Parameters.AddWithValue("@rate_qty_dis", 0)


                                    newcmd2.Parameters.AddWithValue("@bedonp", 0)
                                    newcmd2.Parameters.AddWithValue("@assval", 0)
                                    newcmd2.Parameters.AddWithValue("@bedp", 0)
                                    newcmd2.Parameters.AddWithValue("@exiamo", 0)
                                    newcmd2.Parameters.AddWithValue("@sph", row("statval1"))
                                    newcmd2.Parameters.AddWithValue("@cyl", row("stlotcode"))
                                    newcmd2.Parameters.AddWithValue("@axis", row("statval2"))
                                    newcmd2.Parameters.AddWithValue("@addd", "")
                                    newcmd2.Parameters.AddWithValue("@rem1", row("stextraf"))
                                    newcmd2.ExecuteNonQuery()

                                Catch ex As Exception
                                    ' An item that fails is reported and skipped. The header and
                                    ' the bill's other items stay in place.
                                    MsgBox(ex.ToString)
                                End Try
                            Next
                        Catch ex As Exception
                            MsgBox(ex.ToString)
                            MsgBox("Error found at Bill's Items Transfer")

                        End Try
                        End If
                    End If
                    ' Progress moves after every bill, whether it was inserted or skipped. For
                    ' example, bill 3 of 12 shows Math.Round(3 / 12 * 100) = 25 %.
                    IndexUpdateForm.ProgressBar1.Value = m
                    IndexUpdateForm.lblCentre.Text = Math.Round(m / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & m
                    IndexUpdateForm.Refresh()
                    m += 1
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' An error outside the per-bill handlers stops the remaining bills. Execution
                ' still goes on to the linking updates below, so bills already written are linked.
                MsgBox("Error found at Main Bill Transfer")

            End Try
            Dim newcmd1 As New OleDbCommand

            newcmd1.Connection = connectionGOD


            ' This is a Jet multi-table UPDATE that joins dis to items on batch = name. The LIKE
            ' pattern becomes, for example, "ABC-%" when pathFromExt is "ABC", which limits the
            ' update to rows from this import.
            newcmd1.CommandText = "UPDATE items, dis SET [dis].[code]=items.CODE WHERE(([dis].[batch] = [items].[name] ) AND ([dis].[vcn] LIKE ?))"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()

            newcmd1 = New OleDbCommand
            newcmd1.Connection = connectionGOD


            ' These clean-up updates touch only imported rows, found by the pathFromExt prefix
            ' of vcn.
            newcmd1.CommandText = "UPDATE dis SET batch='' WHERE vcn LIKE ?"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()

            newcmd1 = New OleDbCommand
            newcmd1.Connection = connectionGOD


            ' The party links below also touch only imported rows, and skip ledgers with no scode.
            newcmd1.CommandText = "UPDATE mdis, ledgername SET [mdis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [mdis].[ccode] ) AND [ledgername].[scode] <> '' AND [mdis].[type]='S' AND [mdis].[vcn] LIKE ?)"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()

            newcmd1 = New OleDbCommand
            newcmd1.Connection = connectionGOD


            ' This sets item rows' codep from ledgername by matching scode against the customer
            ' code held in misc4, skipping empty scode values.
            newcmd1.CommandText = "UPDATE dis, ledgername SET [dis].[codep]=ledgername.id WHERE(([ledgername].[scode] = [dis].[misc4] ) AND [ledgername].[scode] <> '' AND [dis].[vcn] LIKE ?)"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()

            newcmd1 = New OleDbCommand
            newcmd1.Connection = connectionGOD


            ' This runs only after the mdis codep link above has used ccode. Clearing it earlier
            ' would leave no key to join on.
            newcmd1.CommandText = "UPDATE mdis SET ccode='' WHERE type='S' AND vcn LIKE ?"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()


            newcmd1 = New OleDbCommand
            newcmd1.Connection = connectionGOD


            ' This likewise runs after the dis codep link, which needs misc4.
            newcmd1.CommandText = "UPDATE dis set misc4='' WHERE vcn LIKE ?"
            newcmd1.Parameters.AddWithValue("@vcn", pathFromExt + "-%")
            newcmd1.ExecuteNonQuery()

        Catch ex As Exception

            ' Any error outside the inner handlers, including the linking updates, shows the
            ' error followed by this message.
            MsgBox(ex.ToString)
            MsgBox("Data on selected path, not found")
        End Try
        ' Both connections are closed here, after the outer handler. DbFrom is checked first
        ' because it is shared at module level and may be Nothing if this method failed before
        ' assigning it.
        connectionGOD.Close()
        If DbFrom IsNot Nothing Then DbFrom.Close()
    End Sub

End Module
