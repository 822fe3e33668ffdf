' Rebuilds the accounting journal rows for one bricks voucher, reloads a saved bricks entry into
' the form for editing, deletes a voucher's bricks data, and positions a drop shadow behind the
' input or output panel. update_Accounts reads bricks_mt rows for the voucher and writes one
' credit row for each run of adjacent rows that share a party code. It then writes one balancing
' debit row to account "151" whose amount is the sum of those credits, and finally calls
' Ledger_Balance_Update. modifyBricksDetail fills the form controls and the form fields
' oldEntryBy, oldEntryDate and dtD; update_Accounts reads oldEntryBy and oldEntryDate whenever
' meLoadAs isn't "new". Each method opens and closes its own OleDbConnection built from
' connectionString.
Imports System.Data.OleDb

Partial Class bricksdetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posting runs in three passes that share one running serial (mysno) and one running total
    ''' (myfdb). The first writes transporter credits from vtype=1 rows when setting.BricksTransport
    ''' is "Y", the second always writes manufacturer credits from vtype=1 rows, and the third
    ''' writes transporter credits from vtype=2 rows when setting.BricksOutputDetail is "Y". Example
    ''' with Deci=2: vtype=1 rows for tcode T1 and mcode M1, with qty_nettotal 100 and 50 at trate 2
    ''' and qty_total 100 and 60 at mrate 1.5, give a credit of 300, a credit of 240 and a closing
    ''' debit of 540.
    ''' </summary>
    Private Sub update_Accounts(ByVal myVch As Double)
        '************************** Transaction Code *******************************

        Dim myTCODE As String, myMCODE As String, mysno As Integer = 0
        Dim myTQty As Double, myMQty As Double, myTRate As Double, myMRate As Double
        Dim myTordNO As String, myMordNO As String
        Dim mydt As Date, myvchno As Double
        Dim myEntryNo As Double
        ' myfdb sums the rounded credit of every row inserted, so the closing debit equals their
        ' total.
        Dim myfdb As Double = 0.0
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As OleDbCommand = New OleDbCommand

        cmd.Connection = cn
        ' Clearing only rows tagged vchfrom='bricks' lets the method run again for the same
        ' voucher: each call rebuilds those rows from bricks_mt, while vouchers rows from other
        ' sources under the same voucher number stay.
        cmd.CommandText = "delete from vouchers where voucher=? and vchfrom='bricks' "
        cmd.Parameters.AddWithValue("@voucher", myVch)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand
        cmd.Connection = cn
        ' The grouping loops depend on this sort by voucher then tcode, because they merge only
        ' adjacent rows. In the mcode pass, rows with the same mcode merge only when no row with a
        ' different mcode sits between them in this order.
        cmd.CommandText = "select * from bricks_mt where voucher=? and vtype=1 order by voucher,tcode"
        cmd.Parameters.AddWithValue("@voucher", myVch)
        Dim AdpX As New OleDbDataAdapter(cmd)
        Dim dtX As New DataTable
        Dim dr As DataRow
        AdpX.Fill(dtX)
        ' myTCODE ends up holding the last transporter code processed, which the closing debit
        ' uses as pcode1; it stays empty when no transporter pass reads a row.
        myTCODE = String.Empty
        If setting.BricksTransport = "Y" Then

            For i As Integer = 0 To dtX.Rows.Count - 1
                dr = dtX.Rows(i)
                ' Date, entry number, rate and codes come from the first row of a group; later
                ' rows in the group add only their quantity.
                myvchno = dr("voucher")
                myEntryNo = dr("entryno")
                mydt = dr("Date")
                myTQty = dr("qty_nettotal")
                myTRate = dr("trate")
                myTCODE = dr("tcode")
                myTordNO = dr("TNAME")
                myMordNO = dr("tordno")
                myTordNO = dr("tordname")
                ' The inner scan advances i past every following row with the same voucher and
                ' tcode, adding its qty_nettotal. VB lets the loop body change i, so the outer
                ' Next resumes after the merged rows. Example: with rows T1, T1, T2, pass i=0
                ' absorbs row 1 and the next pass starts at row 2.
                If i <> dtX.Rows.Count - 1 Then
                    dr = dtX.Rows(i + 1)
                    For j As Integer = i + 1 To dtX.Rows.Count - 1
                        If dr("voucher") = myvchno And dr("tcode") = myTCODE Then
                            myTQty += dr("qty_nettotal")
                            ' The guard keeps dr on the last row when j reaches the end instead of
                            ' indexing past Rows.Count; the loop finishes on that same step.
                            If j + 1 < dtX.Rows.Count Then
                                dr = dtX.Rows(j + 1)
                            End If
                            i = i + 1
                        Else
                            Exit For
                        End If
                    Next
                End If

                cmd = New OleDbCommand
                cmd.Connection = cn
                ' OleDb binds ? placeholders by position, not by parameter name, so the 21
                ' AddWithValue calls must stay in column order. The names @cedt and @cmbdt in the
                ' Else branch therefore still land in cdt and mdt.
                cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,vchfrom) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mydt))
                cmd.Parameters.AddWithValue("@vchno", "")
                cmd.Parameters.AddWithValue("@voucher", myvchno)
                ' Each credit row names the party in pcode and the counter account "151" in
                ' pcode1; the closing debit swaps the two.
                cmd.Parameters.AddWithValue("@pcode", myTCODE)
                cmd.Parameters.AddWithValue("@ordno", myMordNO)
                cmd.Parameters.AddWithValue("@pcode1", "151")

                cmd.Parameters.AddWithValue("@book", "J")
                cmd.Parameters.AddWithValue("@type", "B")
                cmd.Parameters.AddWithValue("@cd", "Cr")
                ' Entry numbers are padded to six digits here, so entryno 42 gives "BE NO.
                ' 000042".
                cmd.Parameters.AddWithValue("@remark", "BE NO. " & Format(myEntryNo, "000000"))
                cmd.Parameters.AddWithValue("@remark1", "")

                cmd.Parameters.AddWithValue("@chqno", "")
                mysno = mysno + 1
                cmd.Parameters.AddWithValue("@eno", mysno)
                cmd.Parameters.AddWithValue("@e_no", mysno)
                ' A new entry records the current user and time as creator and blank encrypted
                ' modifier fields. An edited entry keeps the creator values loaded by
                ' modifyBricksDetail and records the current user and time as modifier. Times are
                ' formatted dd-MM-yyyy HH:mm:ss before EncryptData.
                If meLoadAs = "new" Then
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                Else
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
                    cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If
                cmd.Parameters.AddWithValue("@debit", 0)
                ' The credit is quantity times the group's first rate, rounded to setting.Deci
                ' places; the very same rounded figure is added to myfdb below, so the credits and
                ' the debit agree.
                cmd.Parameters.AddWithValue("@credit", Math.Round(Val(myTQty * myTRate), setting.Deci))
                cmd.Parameters.AddWithValue("@vchfrom", "bricks")

                cmd.ExecuteNonQuery()
                myfdb = myfdb + Math.Round(Val(myTQty * myTRate), setting.Deci)
            Next
        End If
        ' This pass runs whatever the settings are, repeating the grouping on mcode, summing
        ' qty_total and pricing at mrate.
        For i As Integer = 0 To dtX.Rows.Count - 1
            dr = dtX.Rows(i)

            myvchno = dr("voucher")
            myEntryNo = dr("entryno")
            mydt = dr("Date")
            myMQty = dr("qty_total")
            myMRate = dr("mrate")
            myMCODE = dr("mcode")
            myMordNO = dr("mname")
            myTordNO = dr("mordno")
            myMordNO = dr("mordname")
            If i <> dtX.Rows.Count - 1 Then
                dr = dtX.Rows(i + 1)
                For j As Integer = i + 1 To dtX.Rows.Count - 1
                    If dr("voucher") = myvchno And dr("mcode") = myMCODE Then
                        myMQty += dr("qty_total")
                        If j + 1 < dtX.Rows.Count Then
                            dr = dtX.Rows(j + 1)
                        End If
                        i = i + 1
                    Else
                        Exit For
                    End If
                Next
            End If

            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,vchfrom) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mydt))
            cmd.Parameters.AddWithValue("@vchno", "")
            cmd.Parameters.AddWithValue("@voucher", myvchno)
            cmd.Parameters.AddWithValue("@pcode", myMCODE)
            ' For manufacturer rows, ordno takes the row's mordno value, held in myTordNO.
            cmd.Parameters.AddWithValue("@ordno", myTordNO)
            cmd.Parameters.AddWithValue("@pcode1", "151")

            cmd.Parameters.AddWithValue("@book", "J")
            cmd.Parameters.AddWithValue("@type", "B")
            cmd.Parameters.AddWithValue("@cd", "Cr")
            cmd.Parameters.AddWithValue("@remark", "BE NO. " & Format(myEntryNo, "000000"))
            cmd.Parameters.AddWithValue("@remark1", "")

            cmd.Parameters.AddWithValue("@chqno", "")
            mysno = mysno + 1
            cmd.Parameters.AddWithValue("@eno", mysno)
            cmd.Parameters.AddWithValue("@e_no", mysno)
            If meLoadAs = "new" Then
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
            Else
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
                cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            End If
            cmd.Parameters.AddWithValue("@debit", 0)
            cmd.Parameters.AddWithValue("@credit", Math.Round(Val(myMQty * myMRate), setting.Deci))
            cmd.Parameters.AddWithValue("@vchfrom", "bricks")

            cmd.ExecuteNonQuery()
            myfdb = myfdb + Math.Round(Val(myMQty * myMRate), setting.Deci)

        Next
        ' Output rows (vtype=2) are read into a fresh table that replaces dtX. They are grouped on
        ' tcode as in the first pass, but the loop sums qty_total instead of qty_nettotal.
        If setting.BricksOutputDetail = "Y" Then
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from bricks_mt where voucher=? and vtype=2 order by voucher,tcode"
            cmd.Parameters.AddWithValue("@voucher", myVch)
            AdpX = New OleDbDataAdapter(cmd)
            dtX = New DataTable
            AdpX.Fill(dtX)

            For i As Integer = 0 To dtX.Rows.Count - 1
                dr = dtX.Rows(i)

                myvchno = dr("voucher")
                myEntryNo = dr("entryno")
                mydt = dr("Date")
                myTQty = dr("qty_total")
                myTRate = dr("trate")
                myTCODE = dr("tcode")
                myMordNO = dr("tordno")
                myTordNO = dr("tordname")
                If i <> dtX.Rows.Count - 1 Then
                    dr = dtX.Rows(i + 1)
                    For j As Integer = i + 1 To dtX.Rows.Count - 1
                        If dr("voucher") = myvchno And dr("tcode") = myTCODE Then
                            myTQty += dr("qty_total")
                            If j + 1 < dtX.Rows.Count Then
                                dr = dtX.Rows(j + 1)
                            End If
                            i = i + 1
                        Else
                            Exit For
                        End If
                    Next
                End If

                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,vchfrom) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mydt))
                cmd.Parameters.AddWithValue("@vchno", "")
                cmd.Parameters.AddWithValue("@voucher", myvchno)
                cmd.Parameters.AddWithValue("@pcode", myTCODE)
                cmd.Parameters.AddWithValue("@ordno", myMordNO)
                cmd.Parameters.AddWithValue("@pcode1", "151")

                cmd.Parameters.AddWithValue("@book", "J")
                cmd.Parameters.AddWithValue("@type", "B")
                cmd.Parameters.AddWithValue("@cd", "Cr")
                cmd.Parameters.AddWithValue("@remark", "BE NO. " & Format(myEntryNo, "000000"))
                cmd.Parameters.AddWithValue("@remark1", "")

                cmd.Parameters.AddWithValue("@chqno", "")
                mysno = mysno + 1
                cmd.Parameters.AddWithValue("@eno", mysno)
                cmd.Parameters.AddWithValue("@e_no", mysno)
                If meLoadAs = "new" Then
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                Else
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
                    cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If
                cmd.Parameters.AddWithValue("@debit", 0)
                cmd.Parameters.AddWithValue("@credit", Math.Round(Val(myTQty * myTRate), setting.Deci))
                cmd.Parameters.AddWithValue("@vchfrom", "bricks")

                cmd.ExecuteNonQuery()
                myfdb = myfdb + Math.Round(Val(myTQty * myTRate), setting.Deci)

            Next
        End If

        ' The closing debit uses the date, voucher, entry number and myTCODE left by the last row
        ' processed in any pass. If no rows were read, these keep their initial values and the
        ' debit is 0.
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,vchfrom) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mydt))
        cmd.Parameters.AddWithValue("@vchno", "")
        cmd.Parameters.AddWithValue("@voucher", myvchno)
        cmd.Parameters.AddWithValue("@pcode", "151")
        ' ordno is fixed to "J11" for the debit row, while each credit row carries its own order
        ' number.
        cmd.Parameters.AddWithValue("@ordno", "J11")
        cmd.Parameters.AddWithValue("@pcode1", myTCODE)

        cmd.Parameters.AddWithValue("@book", "J")
        cmd.Parameters.AddWithValue("@type", "B")
        cmd.Parameters.AddWithValue("@cd", "Dr")
        cmd.Parameters.AddWithValue("@remark", "BE NO. " & Format(myEntryNo, "000000"))
        cmd.Parameters.AddWithValue("@remark1", "")

        cmd.Parameters.AddWithValue("@chqno", "")
        mysno = mysno + 1
        cmd.Parameters.AddWithValue("@eno", mysno)
        cmd.Parameters.AddWithValue("@e_no", mysno)
        If meLoadAs = "new" Then
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
        Else
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        End If
        ' Rounding the sum again removes floating-point drift left by adding the rounded credits;
        ' this row carries no credit.
        cmd.Parameters.AddWithValue("@debit", Math.Round(Val(myfdb), setting.Deci))
        cmd.Parameters.AddWithValue("@credit", 0)
        cmd.Parameters.AddWithValue("@vchfrom", "bricks")

        cmd.ExecuteNonQuery()


        ' The connection is closed before Ledger_Balance_Update runs, and that call receives the
        ' voucher passed in, not the one read from the rows.
        cn.Close()

        Ledger_Balance_Update(myVch, "")
    End Sub


    ''' <summary>
    ''' Loads a saved entry for editing: the first joined bricksdetail/items row fills the form, and
    ''' every bricks_mt row for the voucher goes into dtD.
    ''' </summary>
    Public Sub modifyBricksDetail(ByRef mbvch As Double)

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' The voucher column goes through the SQL VAL function, and the parameter is the voucher
        ' turned into text by CStr(Val(...)), so 12 is passed as "12".
        Dim cmdPrev As String = "select bricksdetail.*,items.* from bricksdetail,items where VAL(voucher) = ? and items.code = bricksdetail.itemcode "
        Dim reader As New OleDbDataAdapter(cmdPrev, cn)
        reader.SelectCommand.Parameters.AddWithValue("@voucher", CStr(Val(mbvch)))
        Dim ds As New DataSet
        reader.Fill(ds, "bricks_mt_Table")


        ' With no matching row, the controls and fields keep their current values; only dtD and
        ' the lists below are refreshed.
        If ds.Tables("bricks_mt_Table").Rows.Count > 0 Then
            ' The decrypted cedt value is stored in both oldEntryBy and oldEntryDate, and
            ' update_Accounts writes them back as creator fields when meLoadAs isn't "new".
            oldEntryBy = EncryptDecrypt.DecryptData(ds.Tables("bricks_mt_Table").Rows(0).Item("cedt"))
            oldEntryDate = EncryptDecrypt.DecryptData(ds.Tables("bricks_mt_Table").Rows(0).Item("cedt"))
            myVoucherNo = ds.Tables("bricks_mt_Table").Rows(0).Item("voucher").ToString
            ' The entry number is shown padded to five digits, so 42 appears as "00042", while the
            ' voucher remark uses six.
            txtEntryNo.Text = Format(ds.Tables("bricks_mt_Table").Rows(0).Item("entryno"), "00000")
            txtPageNo.Text = Trim(ds.Tables("bricks_mt_Table").Rows(0).Item("pagno") & String.Empty)
            txtDate.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("entrydate").ToString
            myItemCode = ds.Tables("bricks_mt_Table").Rows(0).Item("itemcode").ToString

            txtBricksFilling.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("bricks_bharai_x1").ToString
            txtFillLineX.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("lines_bharai_x").ToString
            txtFillLineY.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("lines_bharai_y").ToString
            txtFillPcs.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("pcs_bharai_x").ToString
            txtFillBit.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("pcs_bharai_y").ToString
            txtRemarkIn.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("rmin").ToString & String.Empty

            txtOutput.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("bricks_nikasi_x1").ToString
            txtOutLineX.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("lines_nikasi_x").ToString
            txtOutLineY.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("lines_nikasi_y").ToString
            txtOutPcs.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("pcs_nikasi").ToString
            txtRemarkOut.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("rmout").ToString & String.Empty
            txtBlkFill.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("bricks_bharai_bk").ToString
            txtBlkOut.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("bricks_nikasi_bk").ToString
            txtWast.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("khanjar").ToString

            lblSalesInside.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("sales_chimni").ToString
            lblSalesOutSide.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("sales_chatte").ToString
            lblSalesPcs.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("sales_pcs_chatte").ToString
            Label48.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("sales_qty_total").ToString

            Label50.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("sales_amt_total").ToString


            ' Labor, manufacturing and fire rates are read from the joined row as text and kept on
            ' the form.
            RateLaborIN = ds.Tables("bricks_mt_Table").Rows(0).Item("RateLaborIN").ToString
            RateLaborOUT = ds.Tables("bricks_mt_Table").Rows(0).Item("RateLaborOUT").ToString
            RateMnf = ds.Tables("bricks_mt_Table").Rows(0).Item("RateMnf").ToString
            RateFIRE = ds.Tables("bricks_mt_Table").Rows(0).Item("RateFIRE").ToString

            txtItemName.Text = ds.Tables("bricks_mt_Table").Rows(0).Item("billname").ToString
        End If

        ' dtD receives every bricks_mt row for the voucher, both vtype 1 and vtype 2, with no
        ' sort, before the connection closes.
        dtD = New DataTable
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from bricks_mt where voucher=?"
        cmd.Parameters.AddWithValue("@voucher", mbvch)
        Dim rc As New OleDbDataAdapter(cmd)
        rc.Fill(dtD)
        cn.Close()

        ' The list refreshes and getsales run only after dtD is reloaded and the connection is
        ' closed.
        update_transporterlist_bharai()
        update_manufacturerlist_bharai()

        update_transporterlist_nikasi()

        getsales()

    End Sub

    ''' <summary>
    ''' Removes the voucher's rows from bricksdetail, bricks_mt and vouchers, each with its own
    ''' command on one connection. Unlike the delete in update_Accounts, this clears every vouchers
    ''' row for the voucher whatever its vchfrom.
    ''' </summary>
    Sub delete_oldBricksDetail(ByRef mbvch As Double)

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim myQRY As String = String.Empty
        Dim cmd As OleDbCommand = New OleDbCommand

        myQRY = "delete from bricksdetail where voucher=?"
        cmd = New OleDbCommand(myQRY, cn)
        cmd.Parameters.AddWithValue("@voucher", mbvch)
        cmd.ExecuteNonQuery()

        myQRY = "delete from bricks_mt where voucher=?"
        cmd = New OleDbCommand(myQRY, cn)
        cmd.Parameters.AddWithValue("@voucher", mbvch)
        cmd.ExecuteNonQuery()

        myQRY = "delete from vouchers where voucher=?"
        cmd = New OleDbCommand(myQRY, cn)
        cmd.Parameters.AddWithValue("@voucher", mbvch)
        cmd.ExecuteNonQuery()

        cn.Close()
    End Sub
    ''' <summary>
    ''' Places panelShadow behind the chosen panel at the same size, shifted 15 pixels right and
    ''' down so that its edge shows below and to the right. Any tp other than "fill" or "out"
    ''' changes nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)

        If tp = "fill" Then
            Me.panelShadow.Width = Me.panelInputDetail.Width
            Me.panelShadow.Height = Me.panelInputDetail.Height
            Me.panelShadow.Left = Me.panelInputDetail.Left + 15
            Me.panelShadow.Top = Me.panelInputDetail.Top + 15
            Me.panelShadow.Visible = True
            Me.panelInputDetail.Visible = True

            ' BringToFront puts the detail panel above the shadow in z-order, which leaves only
            ' the offset edge of the shadow visible.
            Me.panelInputDetail.BringToFront()
        ElseIf tp = "out" Then
            Me.panelShadow.Width = Me.panelOutputDetail.Width
            Me.panelShadow.Height = Me.panelOutputDetail.Height
            Me.panelShadow.Left = Me.panelOutputDetail.Left + 15
            Me.panelShadow.Top = Me.panelOutputDetail.Top + 15
            Me.panelShadow.Visible = True
            ' Only the chosen panel is made visible; this code does not touch the other panel's
            ' visibility.
            Me.panelOutputDetail.Visible = True

            Me.panelOutputDetail.BringToFront()
        End If

    End Sub

End Class
