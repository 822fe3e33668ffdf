' Imports sales-return lines and purchase bills from a SQL Server source catalog into the local
' database over OleDb. SqlImport_Purchase opens the shared conSql connection to the source and
' reads GRN rows in the import date range. For each GRN not already present in mdis as type 'P',
' it writes an mdis header and passes the new voucher to SqlImportDis_Purchase for its lines.
' SqlImportDis_SaleReturn reads the lines of one return through conSql, writes one dis row per
' line, then stamps the matching mdis voucher with the sales invoice number. Both methods share
' module-level state (conSql, connectionString, tax, taxType, the running totals, itmCode,
' cash/credit/status) and report errors in a message box instead of raising them.
Imports System.Data.OleDb

Partial Module DataTransferAll

    ''' <summary>
    ''' Copies every line of return number vcn into dis under voucher vchno, with bdate, lid, ch_cr,
    ''' mr, area and rout written to each row. It also rebuilds the module-level totals amountT,
    ''' amountE and iDis from those lines.
    ''' </summary>
    Public Sub SqlImportDis_SaleReturn(vchno As Double, vcn As String,
        bdate As Date, lid As String, ch_cr As String, mr As String, area As String, rout As String)

        ' Left joins keep a return line even when its product, batch or tax row is missing;
        ' product and batch columns then come back null. isnull makes a missing tax row count as
        ' 0%, so that line becomes exempt. Ordering by slno keeps dis rows in source line order
        ' and decides which salinvno ends up in invnum.
        Dim strQuery As String = "select p.prdnm,p.prdccde,b.prdbatdsc,b.prdmaxrpr,b.prdpurrte,b.prdselrte,isnull(f.taxpercent,0) as taxper,d.* from ((salesReturnProduct as d left join product as p on p.prdid=d.prdid )LEFT join productbatch as b on b.prdid=d.prdid and b.prdbatid =d.prdbatid )left join SalesReturnProductTax as f on f.srno=d.srno and f.prdid=d.prdid and f.prdbatid=d.prdbatid " &
            "where d.srno=? order by d.slno "

        ' Runs on the shared conSql source connection, not a new one, so conSql must already point
        ' at the source catalog.
        Dim commQuery As New OleDbCommand(strQuery, conSql)
        ' OleDb binds ? placeholders by position and ignores the parameter name, so the order of
        ' AddWithValue calls must match the order of the ? marks.
        commQuery.Parameters.AddWithValue("@srno", vcn)
        Dim da As New OleDbDataAdapter(commQuery)
        Dim ds As New DataSet

        ' A second connection to the local destination database receives the inserts. It is opened
        ' outside the Try, so a failure here leaves the sub as an unhandled exception.
        Dim constr As New OleDbConnection
        constr.ConnectionString = connectionString
        constr.Open()

        Try
            da.Fill(ds, "dis")

            Dim slno As Integer = 1
            ' Reset here so each call accumulates its own taxable total, exempt total and scheme
            ' discount from zero.
            amountT = 0
            amountE = 0
            iDis = 0
            Dim invnum As String = String.Empty

            For Each dsrow As DataRow In ds.Tables("dis").Rows
                ' Rounds to a whole percent with the default to-even midpoint rule, so 12.5
                ' becomes 12 and 13.5 becomes 14.
                tax = Math.Round(dsrow("taxper"), 0)
                ' Any positive rounded rate marks the line taxable ("T"); otherwise it is exempt
                ' ("E"). A rate of 0.4 rounds to 0 and is treated as exempt.
                taxType = IIf(Val(tax) > 0, "T", "E")
                iDis = iDis + Val(dsrow("srschdis"))
                If taxType = "T" Then
                    ' The net line value is rate × qty − scheme discount. For example, rate 50,
                    ' qty 4 and discount 20 add 180 to amountT.
                    amountT = amountT + Val((dsrow("srrate") * dsrow("srqty")) - dsrow("srschdis"))
                    amountE = amountE + 0
                Else
                    amountT = amountT + 0
                    amountE = amountE + Val((dsrow("srrate") * dsrow("srqty")) - dsrow("srschdis"))
                End If

                ' Passes the product's name, code, MRP, selling and purchase rates and tax class
                ' before the insert. The module-level itmCode is then read for the code column and
                ' the CreateBatch call.
                CreateItem(dsrow("prdnm"), dsrow("prdCcde"), Val(dsrow("prdmaxrpr")),
                    Val(dsrow("prdselrte")), Val(dsrow("prdpurrte")), taxType, tax, "RECKITT", "")

                ' A new command is built for each line on the destination connection. Its 70
                ' columns are matched, in order, by the 70 parameters added below.
                Dim comm5 As New OleDbCommand
                comm5.Connection = constr

                comm5.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty," &
                    "htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd," &
                    "mfrmisc1," &
                    "ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem," &
                    "godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd," &
                    "bedonp,assval,bedp,beda," &
                    "ecessp,ecessa,hecessp,hecessa," &
                    "exiamo,mr,area,rout,challan,uncheck) " &
                    " values(?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?," &
                    "?,?,?,?,?,?,?,?,?,?)"
                ' Every return line gets flg "R" and flag "5", whatever the source row holds.
                comm5.Parameters.AddWithValue("@flg", "R")
                comm5.Parameters.AddWithValue("@flag", "5")
                comm5.Parameters.AddWithValue("@vcn", vcn)
                comm5.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                comm5.Parameters.AddWithValue("@voucher", vchno)
                comm5.Parameters.AddWithValue("@codep", lid)

                ' Val turns a non-numeric itmCode into 0.
                comm5.Parameters.AddWithValue("@code", Val(itmCode))
                comm5.Parameters.AddWithValue("@pack", 1)
                comm5.Parameters.AddWithValue("@qty", Val(dsrow("srqty")))
                comm5.Parameters.AddWithValue("@free", 0)
                comm5.Parameters.AddWithValue("@wtQty", 0)
                comm5.Parameters.AddWithValue("@htQty", 0)
                comm5.Parameters.AddWithValue("@lnQty", 0)
                comm5.Parameters.AddWithValue("@pcsQty", 0)

                comm5.Parameters.AddWithValue("@sed", 0)
                comm5.Parameters.AddWithValue("@mrp", Val(dsrow("prdmaxrpr")))
                comm5.Parameters.AddWithValue("@Rate", Val(dsrow("srrate")))
                comm5.Parameters.AddWithValue("@sfRate", 0)
                comm5.Parameters.AddWithValue("@disc1", 0)
                comm5.Parameters.AddWithValue("@discamo1", 0)
                comm5.Parameters.AddWithValue("@disc2", 0)
                comm5.Parameters.AddWithValue("@discamo2", 0)
                comm5.Parameters.AddWithValue("@svdis", Val(dsrow("srschdis")))
                comm5.Parameters.AddWithValue("@svdis1", 0)
                comm5.Parameters.AddWithValue("@vdisamo", Val(dsrow("srschdis")))
                comm5.Parameters.AddWithValue("@addis", 0)
                comm5.Parameters.AddWithValue("@bddis", 0)
                comm5.Parameters.AddWithValue("@addisamo", 0)
                comm5.Parameters.AddWithValue("@bddisamo", 0)
                comm5.Parameters.AddWithValue("@abcsamo", 0)
                ' The batch text is the batch description from its second character, up to 15
                ' characters, trimmed. For example, "XB1234" gives "B1234". The same text is
                ' passed to CreateBatch and stored in the batch column, so the two stay in step.
                CreateBatch(itmCode, Trim(Mid(dsrow("prdbatdsc"), 2, 15)), dsrow("prdnm"), dsrow("prdCcde"), Val(dsrow("prdmaxrpr")),
                    Val(dsrow("prdselrte")), Val(dsrow("prdpurrte")), taxType, tax)
                comm5.Parameters.AddWithValue("@batch", Trim(Mid(dsrow("prdbatdsc"), 2, 15)))
                ' The source query reads no expiry or manufacture dates, so both columns get
                ' today's date.
                comm5.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))
                comm5.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                comm5.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                comm5.Parameters.AddWithValue("@ssta", tax)
                ' The tax column stores the tax class with "ES" appended, giving "TES" or "EES".
                comm5.Parameters.AddWithValue("@tax", taxType + "ES")
                comm5.Parameters.AddWithValue("@sstaamo", Val(dsrow("srtax")))
                ' With rate 50, qty 4, discount 20 and line tax 9: rate_qty is 200, rate_qty_dis
                ' is 180, amount is 189 and ammmount is 180.
                comm5.Parameters.AddWithValue("@rate_qty", Val((dsrow("srrate") * dsrow("srqty"))))
                comm5.Parameters.AddWithValue("@rate_qty_dis", Val((dsrow("srrate") * dsrow("srqty")) - dsrow("srschdis")))
                comm5.Parameters.AddWithValue("@amount", Val((dsrow("srrate") * dsrow("srqty")) - dsrow("srschdis") + dsrow("srtax")))
                comm5.Parameters.AddWithValue("@ammmount", Val((dsrow("srRate") * dsrow("srqty")) - dsrow("srschdis")))
                ' misc1 keeps the source line number and misc3 keeps the current user id, so each
                ' dis row can be traced back.
                comm5.Parameters.AddWithValue("@misc1", Val(dsrow("slno")))
                comm5.Parameters.AddWithValue("@misc2", 1)
                comm5.Parameters.AddWithValue("@misc3", currentuserID)
                comm5.Parameters.AddWithValue("@mfritem", "A")
                comm5.Parameters.AddWithValue("@godwon", "A")
                comm5.Parameters.AddWithValue("@clmamt", 0)
                comm5.Parameters.AddWithValue("@clmqty", 0)
                comm5.Parameters.AddWithValue("@rem1", "")
                comm5.Parameters.AddWithValue("@rem2", "")
                comm5.Parameters.AddWithValue("@rem3", "")
                comm5.Parameters.AddWithValue("@rem4", "")
                comm5.Parameters.AddWithValue("@sph", "")
                comm5.Parameters.AddWithValue("@cyl", "")
                comm5.Parameters.AddWithValue("@axis", "")
                comm5.Parameters.AddWithValue("@addd", "")
                comm5.Parameters.AddWithValue("@bedonp", 0)
                comm5.Parameters.AddWithValue("@assval", 0)
                comm5.Parameters.AddWithValue("@bedp", 0)
                comm5.Parameters.AddWithValue("@beda", 0)
                comm5.Parameters.AddWithValue("@ecessp", 0)
                comm5.Parameters.AddWithValue("@ecessa", 0)
                comm5.Parameters.AddWithValue("@hecessp", 0)
                comm5.Parameters.AddWithValue("@hecessa", 0)
                comm5.Parameters.AddWithValue("@exiamo", 0)
                comm5.Parameters.AddWithValue("@mr", mr)
                comm5.Parameters.AddWithValue("@area", area)
                comm5.Parameters.AddWithValue("@rout", rout)
                comm5.Parameters.AddWithValue("@challan", "")
                comm5.Parameters.AddWithValue("@uncheck", "N")
                comm5.ExecuteNonQuery()

                slno = slno + 1
                ' Overwritten on every row, so after the loop it holds the salinvno of the last
                ' line in slno order. With no lines it stays an empty string, and the update below
                ' writes that.
                invnum = dsrow("salinvno")
            Next
            Dim comm As New OleDbCommand
            comm.Connection = constr
            ' The filter is on voucher only, so every mdis row with this voucher number gets the
            ' invoice number.
            comm.CommandText = "update mdis set salinvno=? where voucher=?"
            comm.Parameters.AddWithValue("@a", invnum)
            comm.Parameters.AddWithValue("@b", vchno)
            comm.ExecuteNonQuery()

        Catch ex As Exception
            ' Inserts are not wrapped in a transaction. Lines written before a failure stay in
            ' dis, and the mdis update is skipped.
            MsgBox(ex.ToString)
        End Try

        ' Reached after both success and a caught failure, so the destination connection is
        ' released either way.
        constr.Close()

    End Sub

    ''' <summary>
    ''' Imports purchase bills (GRN rows) dated between importDateFrom and importDateTo from the SQL
    ''' Server source, showing progress on IndexUpdateForm.
    ''' </summary>
    Public Sub SqlImport_Purchase()


        Dim accCode As String = String.Empty
        Dim payModeCode As String = String.Empty
        Dim pathDB As String = String.Empty
        Dim PCPUname As String = String.Empty

        ' The progress panel is shown and refreshed before the long-running work so the user sees
        ' it immediately.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' The header label names the source server and catalog, taken from pathFrom and
        ' pathFromExt.
        IndexUpdateForm.lblTop.Text = "Importing : PURCHASE FROM SQL" & vbCrLf & "File Name : SALEFILE" & vbCrLf &
            "Data From : " & pathFrom & "\" & pathFromExt

        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim strQuery As String = String.Empty

        conSql = New OleDbConnection
        ' pathFrom is used as the SQL Server instance and pathFromExt as the database, with
        ' Windows authentication (SSPI). This replaces the module-level conSql, so later line
        ' imports read from this catalog.
        conSql.ConnectionString = "Provider=SQLOLEDB;Data Source=" & pathFrom & ";Initial Catalog=" & pathFromExt & ";Integrated Security = SSPI;"
        conSql.Open()


        Dim comm42 As New OleDbCommand
        comm42.Connection = conSql
        ' Both ends of the range are inclusive. A grninvdt later in the day than the time part of
        ' importDateTo is left out.
        comm42.CommandText = "select s.* from GRN as s where " &
            "s.grninvdt>=? and grninvdt<=? "
        comm42.Parameters.AddWithValue("@a", importDateFrom)
        comm42.Parameters.AddWithValue("@b", importDateTo)

        Dim da As New OleDbDataAdapter(comm42)
        Dim ds As New DataSet

        Dim constr As New OleDbConnection
        constr.ConnectionString = connectionString
        constr.Open()

        Try
            da.Fill(ds, "bill")
            ' The bar's maximum is the GRN count. With no rows the loop never runs, so the
            ' percentage below never divides by zero.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("bill").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("bill").Rows.Count
            Dim reccount As Integer = 0
            For Each dsrow As DataRow In ds.Tables("bill").Rows
                ' Skips any GRN whose company number already exists in mdis as a type 'P' vcn.
                ' Rerunning the same date range therefore adds no duplicate headers; skipped rows
                ' only advance the progress bar.
                strQuery = "select vcn from mdis where vcn=? and type='P'"
                Dim dtChk As New DataSet
                Dim commChk As New OleDbCommand(strQuery, constr)
                commChk.Parameters.AddWithValue("@vcn", dsrow("grnNoCmp"))
                Dim daChk As New OleDbDataAdapter(commChk)
                daChk.Fill(dtChk, "mdis")
                If dtChk.Tables("mdis").Rows.Count = 0 Then
                    ' The whole GRN amount is booked as credit with no cash, held in the
                    ' module-level cash, credit and status used by the header insert.
                    credit = Val(dsrow("grnAmt"))
                    cash = 0
                    status = "CREDIT"
                    ' A fresh voucher number is taken for each new GRN and reused for both the
                    ' header and its lines.
                    Dim v As Double = GetVoucherNo()
                    accCode = "100"

                    ' comm42 is reused for the insert. The source rows are already in ds, so
                    ' replacing the select command does not affect the loop. The statement has 77
                    ' placeholders.
                    comm42 = New OleDbCommand
                    comm42.Connection = constr
                    comm42.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby," &
                        "cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1," &
                        "otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final," &
                        "ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm," &
                        "book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4," &
                        "gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed," &
                        "ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,[date],vcn) values(?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?)"
                    comm42.Parameters.AddWithValue("@type", "P")
                    comm42.Parameters.AddWithValue("@codep", accCode)
                    comm42.Parameters.AddWithValue("@ccode", "")
                    comm42.Parameters.AddWithValue("@voucher", v)
                    comm42.Parameters.AddWithValue("@godwon", "A")
                    comm42.Parameters.AddWithValue("@godwonto", "")
                    comm42.Parameters.AddWithValue("@amountp", 0)
                    comm42.Parameters.AddWithValue("@amounte", 0)
                    comm42.Parameters.AddWithValue("@amountt", 0)
                    ' Audit fields are stored encrypted: the creating user, the creation time as
                    ' dd-MM-yyyy HH:mm:ss text, and empty strings for the modified-by fields.
                    comm42.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    comm42.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss")))
                    comm42.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    comm42.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                    comm42.Parameters.AddWithValue("@taxamo", 0)
                    comm42.Parameters.AddWithValue("@itemdis", 0)
                    comm42.Parameters.AddWithValue("@addis", 0)
                    comm42.Parameters.AddWithValue("@bddis", 0)
                    comm42.Parameters.AddWithValue("@addisamo", 0)
                    comm42.Parameters.AddWithValue("@bddisamo", 0)
                    comm42.Parameters.AddWithValue("@discount", 0)

                    comm42.Parameters.AddWithValue("@othcode1", "")
                    comm42.Parameters.AddWithValue("@othamt1", 0)
                    ' The three "other charge" effect flags come from Setting, while their codes
                    ' and amounts stay empty or 0.
                    comm42.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                    comm42.Parameters.AddWithValue("@othcode2", "")
                    comm42.Parameters.AddWithValue("@othamt2", 0)
                    comm42.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                    comm42.Parameters.AddWithValue("@othcode3", "")
                    comm42.Parameters.AddWithValue("@othamt3", 0)
                    comm42.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)

                    comm42.Parameters.AddWithValue("@round", 0)
                    ' AwayFromZero rounds 1234.5 up to 1235, whereas the default to-even rule
                    ' would give 1234.
                    comm42.Parameters.AddWithValue("@cash", Math.Round(cash, 0, MidpointRounding.AwayFromZero))
                    comm42.Parameters.AddWithValue("@final", Math.Round(credit, 0, MidpointRounding.AwayFromZero))
                    comm42.Parameters.AddWithValue("@ltype", "P")
                    comm42.Parameters.AddWithValue("@account", "Y")
                    comm42.Parameters.AddWithValue("@status", Trim(status))
                    comm42.Parameters.AddWithValue("@mr", "")
                    comm42.Parameters.AddWithValue("@area", "")
                    comm42.Parameters.AddWithValue("@rout", "")
                    comm42.Parameters.AddWithValue("@duedays", 0)
                    comm42.Parameters.AddWithValue("@transport", "")
                    comm42.Parameters.AddWithValue("@lrno", dsrow("Lrno"))
                    ' A null lrdate makes Convert.ToDateTime throw. The outer Catch then handles
                    ' it, which ends the whole import at this GRN.
                    comm42.Parameters.AddWithValue("@lrda", Convert.ToDateTime(dsrow("lrdate")))
                    comm42.Parameters.AddWithValue("@nocs", 0)

                    comm42.Parameters.AddWithValue("@pm", "")
                    comm42.Parameters.AddWithValue("@book", "")
                    comm42.Parameters.AddWithValue("@orn", "")
                    comm42.Parameters.AddWithValue("@odate", Convert.ToDateTime(dsrow("GRNiNVdT")))
                    comm42.Parameters.AddWithValue("@remark1", "")
                    comm42.Parameters.AddWithValue("@remark2", "")
                    comm42.Parameters.AddWithValue("@remark3", "")
                    comm42.Parameters.AddWithValue("@remark4", "")
                    ' isuedate receives the current time of day, not a date from the GRN.
                    comm42.Parameters.AddWithValue("@isuedate", TimeOfDay)
                    comm42.Parameters.AddWithValue("@gene1", "")
                    comm42.Parameters.AddWithValue("@gene2", "")
                    comm42.Parameters.AddWithValue("@gene3", "")
                    comm42.Parameters.AddWithValue("@gene4", "")
                    comm42.Parameters.AddWithValue("@gene5", "")
                    comm42.Parameters.AddWithValue("@gene6", "")
                    comm42.Parameters.AddWithValue("@salun", "")
                    comm42.Parameters.AddWithValue("@taxun", "")
                    comm42.Parameters.AddWithValue("@tax", 0)
                    comm42.Parameters.AddWithValue("@rfndexia", 0)
                    comm42.Parameters.AddWithValue("@bedonp", 0)
                    comm42.Parameters.AddWithValue("@assval", 0)
                    comm42.Parameters.AddWithValue("@bedhed", 0)
                    comm42.Parameters.AddWithValue("@bedp", 0)
                    comm42.Parameters.AddWithValue("@beda", 0)
                    comm42.Parameters.AddWithValue("@ecesshed", 0)
                    comm42.Parameters.AddWithValue("@ecessp", 0)
                    comm42.Parameters.AddWithValue("@ecessa", 0)
                    comm42.Parameters.AddWithValue("@hecesshed", 0)
                    comm42.Parameters.AddWithValue("@hecessp", 0)
                    comm42.Parameters.AddWithValue("@hecessa", 0)
                    comm42.Parameters.AddWithValue("@canc", "N")
                    comm42.Parameters.AddWithValue("@uncheck", "N")
                    ' Both the voucher date and the order date come from the GRN invoice date.
                    comm42.Parameters.AddWithValue("@date", Convert.ToDateTime(dsrow("grnInvDt")))
                    comm42.Parameters.AddWithValue("@vcn", dsrow("grnNoCmp"))
                    comm42.ExecuteNonQuery()
                    ' The line import gets the new voucher, GRN number, invoice date, account code
                    ' and status, plus grnKeyNo to find the bill's lines in the source.
                    SqlImportDis_Purchase(v, dsrow("grnNoCmp"), dsrow("grnInvDt"), accCode, UCase(status), "", "", "", dsrow("grnKeyNo"))
                End If
                ' Progress advances for skipped and newly imported GRNs alike, so the bar reaches
                ' 100% in both cases.
                reccount = reccount + 1
                IndexUpdateForm.ProgressBar1.Value = reccount
                ' For example, 3 of 8 records is 37.5, which the default to-even rounding shows as
                ' 38 %.
                IndexUpdateForm.lblCentre.Text = Math.Round((reccount / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & reccount
                IndexUpdateForm.Refresh()
            Next
            ' Shown only when every GRN has been processed without an exception.
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            ' The exception text is followed by a generic message. GRNs imported before the
            ' failure remain, and a rerun skips them through the duplicate check.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try

        ' Both connections are closed after the Try, whether or not the import succeeded.
        constr.Close()
        conSql.Close()

    End Sub

End Module
