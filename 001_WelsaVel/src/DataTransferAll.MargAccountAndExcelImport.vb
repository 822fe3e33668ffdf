' Copies accounting vouchers from the source database into the company's vouchers table, rewrites
' their party codes from ledgername, and separately imports sales bills from an Excel sheet into
' mdis. Marg_Account reads vouc through DbFrom, empties vouchers and inserts one row per source
' voucher. It then swaps each ledger's scode for its id across vouchers, mdis and dis, and
' ClearMarks runs last to strip the temporary Chr(1) mark those swaps add. ExcelImport reads the
' Billwise sheet, skips bills already in mdis, and for each new bill calls GetVoucherNo,
' CreateLedger and ImportDis before inserting the mdis header. Both report progress on
' IndexUpdateForm's labels and progress bar.
Imports System.Data.OleDb
Partial Module DataTransferAll

    ''' <summary>
    ''' Runs in two phases on one connection to the company database: the voucher copy, then the
    ''' party remap. Each phase has its own Try, so a failure in the first still lets the remap and
    ''' ClearMarks run before the connection closes.
    ''' </summary>
    Sub Marg_Account()
        Dim datacmd As New OleDbCommand
        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim sql, sql1 As String
        Dim exe As New OleDbCommand
        IndexUpdateForm.BringToFront()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ACCOUNTING RECORDS" & vbCrLf & "File Name : GLEDGER" & vbCrLf & "Data From : " & pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0

        Dim iCon As New OleDbConnection
        iCon.ConnectionString = (connectionString)
        iCon.Open()

        Dim ctn As Integer
        Try
            ' Only rows with voucher greater than zero are read. The whole result is loaded into
            ' memory before vouchers is emptied, so a failed read jumps to the Catch and leaves
            ' the existing vouchers rows in place.
            sql = "select * from vouc WHERE voucher>0"
            cmd = New OleDbCommand(sql, DbFrom)
            da = New OleDbDataAdapter(cmd)
            ds = New DataSet
            da.Fill(ds, "vouc")

            ' Deletes every row, so each run replaces the table rather than appending to it.
            sql1 = "DELETE FROM vouchers "
            exe = New OleDbCommand(sql1, iCon)
            exe.ExecuteNonQuery()

            ' ctn numbers the source rows from 1 and is stored in both e_no and eno. It advances
            ' even when an insert fails, so the numbers of failed rows are left unused.
            ctn = 1
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("vouc").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("vouc").Rows.Count
            For Each r As DataRow In ds.Tables("vouc").Rows
                Try
                    exe = New OleDbCommand
                    exe.Connection = iCon
                    ' OleDb binds ? placeholders by position, not by name, so the AddWithValue
                    ' calls below must stay in the column order written here. The names @date and
                    ' @gcode are labels only.
                    exe.CommandText = "Insert into vouchers(cd,debit,credit,voucher,vchno,pcode,e_date,pcode1,ceby,e_no,eno,book,type,[group],remark,remark1) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' Any cd other than "C", including an empty value, becomes "Dr".
                    exe.Parameters.AddWithValue("@cd", IIf(r("cd").ToString = "C", "Cr", "Dr"))
                    ' Amounts are stored as absolute values with nulls as 0, so a debit of -250
                    ' becomes 250.
                    If IsDBNull(r("debit")) = True Then
                        exe.Parameters.AddWithValue("@debit", 0)
                    Else
                        exe.Parameters.AddWithValue("@debit", Math.Abs(r("debit")))
                    End If
                    If IsDBNull(r("credit")) = True Then
                        exe.Parameters.AddWithValue("@credit", 0)
                    Else
                        exe.Parameters.AddWithValue("@credit", Math.Abs(r("credit")))
                    End If
                    exe.Parameters.AddWithValue("@voucher", r("voucher"))
                    If Not IsDBNull(r("vcsno")) Then
                        exe.Parameters.AddWithValue("@vchno", r("vcsno"))
                    Else
                        exe.Parameters.AddWithValue("@vchno", "")
                    End If
                    If Not IsDBNull(r("code")) Then
                        exe.Parameters.AddWithValue("@pcode", r("code"))
                    Else
                        exe.Parameters.AddWithValue("@pcode", "")
                    End If
                    ' Falls back to pDate when date is null. Either value is written as text in
                    ' dd-MM-yyyy form, so day 5 of month 3 gives text starting "05-03-".
                    If Not IsDBNull(r("date")) Then
                        exe.Parameters.AddWithValue("@date", Format(r("Date"), "dd-MM-yyyy"))
                    Else
                        exe.Parameters.AddWithValue("@date", Format(r("pDate"), "dd-MM-yyyy"))
                    End If
                    exe.Parameters.AddWithValue("@pcode1", r("code1"))
                    exe.Parameters.AddWithValue("@ceby", currentuserID)
                    exe.Parameters.AddWithValue("@e_no", ctn)
                    exe.Parameters.AddWithValue("@eno", ctn)
                    exe.Parameters.AddWithValue("@book", r("book"))
                    exe.Parameters.AddWithValue("@type", r("Type"))
                    exe.Parameters.AddWithValue("@gcode", r("gcode"))
                    exe.Parameters.AddWithValue("@remark", r("remark1"))
                    exe.Parameters.AddWithValue("@remark1", r("remark2"))
                    exe.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                IndexUpdateForm.ProgressBar1.Value = ctn
                ' The percentage is ctn over the row count, rounded by Math.Round's default
                ' banker's rounding. For example, 3 of 8 is 37.5 and shows "38 %", while 1 of 8 is
                ' 12.5 and shows "12 %". With no rows the loop never runs, so nothing is divided.
                IndexUpdateForm.lblCentre.Text = Math.Round((ctn / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & ctn
                IndexUpdateForm.Refresh()
                ctn += 1
            Next

            ' strcomp with 0 compares binary, so these four fixed remaps match each code only in
            ' its exact case.
            sql1 = "update vouchers set pcode ='161' where strcomp(pcode,'STAC17',0)=0  "
            exe = New OleDbCommand(sql1, iCon)
            exe.ExecuteNonQuery()
            sql1 = "update vouchers set pcode ='171' where strcomp(pcode,'STAC15',0)=0  "
            exe = New OleDbCommand(sql1, iCon)
            exe.ExecuteNonQuery()
            sql1 = "update vouchers set pcode ='181' where strcomp(pcode,'SZTZEX',0)=0  "
            exe = New OleDbCommand(sql1, iCon)
            exe.ExecuteNonQuery()
            sql1 = "update vouchers set pcode ='191' where strcomp(pcode,'SZHZCX',0)=0  "
            exe = New OleDbCommand(sql1, iCon)
            exe.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Error found at Voucher Transfer")
        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : UPDATING ALL FILES WITH PARTY MASTER" & vbCrLf & "File Name : GLEDGER" & vbCrLf & "Data From : " & pathFrom
        Dim dta As OleDbDataAdapter
        Dim dts As DataSet
        Try
            ' Reads ledgername from the company database after the copy. Each row supplies an old
            ' code in scode and a new code in id.
            sql1 = "select * from ledgername"
            dta = New OleDbDataAdapter(sql1, iCon)
            dts = New DataSet
            dta.Fill(dts, "ledgername")
            Dim lctr As Integer = 1

            IndexUpdateForm.ProgressBar1.Maximum = dts.Tables("ledgername").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dts.Tables("ledgername").Rows.Count
            For Each r As DataRow In dts.Tables("ledgername").Rows
                ' Each new code is written as Chr(1) followed by the id, so it can no longer equal
                ' any scode. If ledger A maps "5" to "7" and ledger B maps "7" to "9", a pcode of
                ' "5" ends as Chr(1)&"7" rather than being carried on to "9". The match is a
                ' binary strcomp, so scode must agree in case.
                sql1 = "update vouchers set pcode = ? where strcomp(pcode,?,0)=0  "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update vouchers set pcode1 = ? where strcomp(pcode1,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()

                ' The same marked replacement is applied to each party-code column of mdis and
                ' dis. The columns changed in this loop must match the list in ClearMarks, or
                ' codes in an unlisted column would keep their Chr(1).
                sql1 = "update mdis set codep = ? where strcomp(codep,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update mdis set othcode1=? where strcomp(othcode1,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update mdis set othcode2=? where strcomp(othcode2,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()

                sql1 = "update mdis set othcode3=? where strcomp(othcode3,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update mdis set salun=? where strcomp(salun,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update mdis set taxun=? where strcomp(taxun,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                sql1 = "update dis set codep = ? where strcomp(codep,?,0)=0 "
                exe = New OleDbCommand(sql1, iCon)
                exe.Parameters.AddWithValue("@id", Chr(1) & r("id").ToString)
                exe.Parameters.AddWithValue("@scode", r("scode").ToString)
                exe.ExecuteNonQuery()
                ' lctr counts ledger rows, not updated records, and drives the same bar and labels
                ' as the copy phase.
                IndexUpdateForm.ProgressBar1.Value = lctr
                IndexUpdateForm.lblCentre.Text = Math.Round((lctr / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & lctr
                IndexUpdateForm.Refresh()
                lctr += 1
            Next

        Catch ex As Exception
            MsgBox("Error found at Party Update In All Files")
        Finally
            ' Runs whether the remap finished or failed, so codes already marked lose the Chr(1)
            ' even after an error part way through.
            ClearMarks(iCon)
        End Try
        iCon.Close()
    End Sub


    ''' <summary>
    ''' Opens the workbook at pathFrom through Jet with Excel 3.0 properties, and opens the company
    ''' database through CompanyModule.connectionString.
    ''' </summary>
    Sub ExcelImport()

        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()


        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES FROM EXCEL" & vbCrLf & "File Name : Mdis,dis,ledgername,items,groups" & vbCrLf & "Data From : " & pathFrom
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        ' The local connectionString hides the module one. It is reused to hold the sheet query
        ' and then the mdis lookup.
        Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";Extended Properties=Excel 3.0;"
        Dim excelConnection As New OleDbConnection(connectionString)
        connectionString = "SELECT * FROM [Billwise$] "
        Dim dataAdapter As New OleDbDataAdapter(connectionString, excelConnection)
        Dim dataSet As New DataSet()
        Dim acCon As New OleDbConnection
        acCon.ConnectionString = CompanyModule.connectionString
        acCon.Open()
        Dim i As Integer
        ' One Try covers the whole loop. An error on any row stops the import with the bills
        ' before it already inserted, and the completion message is not shown.
        Try
            dataAdapter.Fill(dataSet, "sheet1")
            IndexUpdateForm.ProgressBar1.Maximum = dataSet.Tables("sheet1").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dataSet.Tables("sheet1").Rows.Count
            i = 0
            For Each r As DataRow In dataSet.Tables("sheet1").Rows
                ' Skips rows with no bill number and the sheet's "Totals" row.
                If Not IsDBNull(r.Item("Bill Number")) AndAlso Trim(r.Item("Bill Number")) <> "Totals" Then
                    connectionString = "SELECT vcn from mdis where vcn=?"
                    Dim ds1 As New DataSet

                    Dim da1 As New OleDbDataAdapter(connectionString, acCon)
                    ' A bill whose number is already a vcn in mdis is not imported again, so
                    ' rerunning the same sheet adds only new bills.
                    da1.SelectCommand.Parameters.AddWithValue("@vcn", r.Item("bill number").ToString)
                    da1.Fill(ds1, "mdis")
                    If ds1.Tables("mdis").Rows.Count = 0 Then
                        ' The net amount goes wholly to credit when Bill Mode is "Credit" and
                        ' wholly to cash otherwise. Val reads the leading number, so a non-numeric
                        ' cell gives 0.
                        If Trim(r.Item("Bill Mode")) = "Credit" Then
                            credit = Val(r.Item("Net AMount"))
                            cash = 0
                        Else
                            credit = 0
                            cash = Val(r.Item("Net AMount"))
                        End If
                        ' Order matters here. The voucher number and Lid as left by CreateLedger
                        ' are passed to ImportDis and then to @codep, which reads Lid before the
                        ' display branch below replaces or clears it.
                        Dim voN As Double = GetVoucherNo()
                        CreateLedger(r.Item("Retailer Name"), "", "", "", "C6", "", "", "", "", "")
                        ImportDis(voN, r.Item("Bill Number"), r.Item("Bill Date"), Lid, UCase(r.Item("Bill Mode")), "", "", "")
                        Dim acCmd As OleDbCommand
                        acCmd = New OleDbCommand
                        acCmd.Connection = acCon
                        ' The named parameters are still bound by position under OleDb, so the
                        ' AddWithValue calls must follow this column list.
                        acCmd.CommandText = "Insert into mdis(type,codep,voucher,amountp,amounte,amountt,ceby,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othname1,othamt1,otheffect1,othcode2,othname2,othamt2,otheffect2,othcode3,othname3,othamt3,otheffect3,round,cash,final,account,status,[date],vcn) Values(@type,@codep,@voucher,@amountp,@amounte,@amountt,@ceby,@taxamo,@itemdis,@addis,@bddis,@addisamo,@bddisamo,@discount,@othcode1,@othname1,@othamt1,@otheffect1,@othcode2,@othname2,@othamt2,@otheffect2,@othcode3,@othname3,@othamt3,@otheffect3,@round,@cash,@final,@account,@status,@date,@vcn)"
                        acCmd.Parameters.AddWithValue("@type", "S")
                        acCmd.Parameters.AddWithValue("@codep", Lid)
                        acCmd.Parameters.AddWithValue("@voucher", voN)
                        acCmd.Parameters.AddWithValue("@amountp", 0)
                        ' amountE, amountT and iDis are the module values as they stand after
                        ' ImportDis has run for this bill.
                        acCmd.Parameters.AddWithValue("@amounte", amountE)
                        acCmd.Parameters.AddWithValue("@amountt", amountT)
                        acCmd.Parameters.AddWithValue("@ceby", currentuserID)
                        acCmd.Parameters.AddWithValue("@taxamo", Val(r.Item("TAx Amount")))
                        acCmd.Parameters.AddWithValue("@itemdis", iDis)
                        acCmd.Parameters.AddWithValue("@addis", 0)
                        acCmd.Parameters.AddWithValue("@bddis", 0)
                        acCmd.Parameters.AddWithValue("@addisamo", 0)
                        acCmd.Parameters.AddWithValue("@bddisamo", 0)
                        acCmd.Parameters.AddWithValue("@discount", iDis)
                        ' A positive Window Display amount puts Lid, as left by the second
                        ' CreateLedger call, into othcode1; otherwise othcode1 is empty. Either
                        ' way, Lid no longer holds the retailer's value after this point.
                        If Val(r.Item("Window Display")) > 0 Then
                            CreateLedger("Display", "", "", "", "J12", "", "", "", "", "")
                        Else
                            Lid = ""
                        End If

                        acCmd.Parameters.AddWithValue("@othcode1", Lid)
                        acCmd.Parameters.AddWithValue("@othname1", "")
                        acCmd.Parameters.AddWithValue("@othamt1", Val(r.Item("Window Display")))
                        acCmd.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                        acCmd.Parameters.AddWithValue("@othcode2", "")
                        acCmd.Parameters.AddWithValue("@othname2", "")
                        acCmd.Parameters.AddWithValue("@othamt2", 0)
                        acCmd.Parameters.AddWithValue("@otheffect2", "")
                        acCmd.Parameters.AddWithValue("@othcode3", "")
                        acCmd.Parameters.AddWithValue("@othname3", "")
                        acCmd.Parameters.AddWithValue("@othamt3", 0)
                        acCmd.Parameters.AddWithValue("@otheffect3", "")
                        acCmd.Parameters.AddWithValue("@round", 0)
                        ' final receives the credit amount. A cash bill therefore stores final 0,
                        ' and a credit bill stores cash 0.
                        acCmd.Parameters.AddWithValue("@cash", cash)
                        acCmd.Parameters.AddWithValue("@final", credit)
                        acCmd.Parameters.AddWithValue("@account", "N")
                        acCmd.Parameters.AddWithValue("@status", UCase(r.Item("Bill Mode")))
                        ' Bill Date is converted to DateTime and written as dd-MM-yyyy text, the
                        ' same form used for voucher dates in Marg_Account.
                        acCmd.Parameters.AddWithValue("@date", Format(Convert.ToDateTime(r.Item("Bill Date")), "dd-MM-yyyy"))
                        acCmd.Parameters.AddWithValue("@vcn", r.Item("Bill Number"))
                        acCmd.ExecuteNonQuery()
                    End If
                End If
                ' i counts every sheet row, skipped or not, so the bar reaches its maximum after
                ' the last row.
                i = i + 1
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()
            Next
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        acCon.Close()
    End Sub

    ''' <summary>
    ''' Takes the leading Chr(1) mark off the party codes that the party remaps (Marg_Account here,
    ''' and DataTransferAll.MargAccountImportCsv) write, once their loop has ended or failed.
    ''' </summary>
    Private Sub ClearMarks(ByVal con As OleDbConnection)
        For Each tc As String In {"vouchers.pcode", "vouchers.pcode1", "mdis.codep", "mdis.othcode1", "mdis.othcode2", "mdis.othcode3", "mdis.salun", "mdis.taxun", "dis.codep"}
            ' Each entry is split at the dot into table and column, which are joined into the SQL
            ' text; only the mark itself is passed as a parameter.
            Dim part = tc.Split("."c), tbl = part(0), col = part(1)
            ' mid(col,2) drops the first character, so Chr(1)&"7" becomes "7". Values that do not
            ' start with Chr(1) fail the where test and are left as they are.
            Dim c As New OleDbCommand("update " & tbl & " set " & col & " = mid(" & col & ",2) where left(" & col & ",1)=?", con)
            c.Parameters.AddWithValue("@m", Chr(1))
            c.ExecuteNonQuery()
        Next
    End Sub

End Module
