' Repairs a database reached through OLE DB by filling null or blank columns with default values
' and copying audit fields between tables. Each of the three routines opens its own connection
' from the shared connectionString, resets IndexUpdateForm to 0 % and then runs a fixed sequence
' of statements. Update_In_DisUserName is the only routine that advances the progress bar, once
' per mdis row it copies into dis. The other two routines run plain UPDATE statements one after
' another with no transaction, so each statement sees the results of the ones before it.
Imports System.Data.OleDb
Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Copies the four audit columns ceby, cedt, cmby and cmdt from mdis into dis, for each voucher
    ''' that has at least one dis row with a null ceby. It first collects those vouchers, then reads
    ''' the matching mdis rows, then issues one UPDATE per mdis row while driving the progress form.
    ''' </summary>
    Public Sub Update_In_DisUserName()
        Dim dt As DataTable
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' Open runs before the Try, so a bad connection string or an unreachable database raises
        ' to the caller rather than reaching the empty Catch.
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Try
            Dim da As OleDb.OleDbDataAdapter
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            ' GROUP BY collapses repeated vouchers, so each voucher appears in the IN list only
            ' once however many dis lines it has.
            cmd.CommandText = "select voucher from dis where ceby is null group by voucher "
            da = New OleDb.OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            Dim vouchers As String = String.Empty
            ' The vouchers are joined with a trailing comma, as they stand and without quotes; two
            ' rows 101 and 102 give "101,102,".
            For Each dr As DataRow In dt.Rows
                vouchers = vouchers & dr("voucher") & ","
            Next
            ' With no qualifying dis rows the string stays empty, the second query is skipped and
            ' the routine goes straight to closing the connection.
            If vouchers.Length > 0 Then
                ' Drops the trailing comma, turning "101,102," into "101,102" so it can go inside
                ' IN ( ).
                vouchers = Mid(vouchers, 1, Len(vouchers) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "select ceby,cedt,cmby,cmdt,voucher from mdis where voucher in (" & vouchers & ")"
                da = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                da.Fill(dt)
                ' The bar's maximum is the number of mdis rows found, not the number of dis rows
                ' that will change.
                IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
                IndexUpdateForm.Refresh()
                ' The counter is written to the bar before it is incremented, so the first row
                ' reports 0 %.
                Dim c = 0
                For Each dr As DataRow In dt.Rows
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' The WHERE clause matches on voucher only and has no ceby IS NULL test, so
                    ' every dis row with that voucher is overwritten, including rows that already
                    ' had audit values. If mdis holds several rows for one voucher, the row
                    ' processed last decides the final values.
                    cmd.CommandText = "update dis set ceby=?,cedt=?,cmby=?,cmdt=? where voucher=? "

                    ' OLE DB binds ? placeholders by position and ignores the parameter names, so
                    ' these five Add calls must stay in the same order as the placeholders: ceby,
                    ' cedt, cmby, cmdt, voucher.
                    cmd.Parameters.AddWithValue("@a", dr("ceby"))
                    cmd.Parameters.AddWithValue("@b", dr("cedt"))
                    cmd.Parameters.AddWithValue("@c", dr("cmby"))
                    cmd.Parameters.AddWithValue("@d", dr("cmdt"))
                    cmd.Parameters.AddWithValue("@e", dr("voucher"))

                    ' If an update fails, control jumps to the Catch, which discards the
                    ' exception. The remaining rows are skipped, while rows already updated stay
                    ' changed.
                    cmd.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = c
                    ' This is a percentage of the row count; with 4 rows and c = 1 the label shows
                    ' 25 %. The loop body only runs when there is at least one row, so Maximum is
                    ' never zero here.
                    IndexUpdateForm.lblCentre.Text = Math.Round(((c / IndexUpdateForm.ProgressBar1.Maximum) * 100), 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & c
                    IndexUpdateForm.Refresh()
                    c = c + 1
                Next
            End If
        Catch ex As Exception

        End Try
        ' Reached after both success and a caught failure, because the Catch does not rethrow.
        cn.Close()
    End Sub
    ''' <summary>
    ''' Fills defaults into ledgername, acgroup, classes, students and customer. There is no Catch, so
    ''' the first failing statement ends the routine. Each earlier statement has already taken
    ''' effect, since no transaction is used.
    ''' </summary>
    Public Sub update_ErrorsInLEDGERNAME()
        Dim str As String
        ' Shows the progress form and resets it to 0 %; nothing in this routine moves the bar
        ' afterwards.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        ' Opened outside the Try, so only failures after the connection is open reach the Finally
        ' that closes it.
        cn.Open()
        Try

        ' Each statement changes only rows still null (and for some columns also blank), so
        ' running the routine again leaves already-filled rows unchanged.
        str = "UPDATE ledgername SET MR='' where mr is null"
        Dim cmd As OleDbCommand = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET area='' where area IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET rout='' where rout IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET trans='' where trans IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' Unlike the plain text columns above, which only replace NULL, type, price, con, rate and
        ' form also replace an empty string.
        str = "UPDATE ledgername SET type='Retailer' where type IS NULL or type=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET price='A-Rate' where price IS NULL or price=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET duedays=0 where duedays IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET tax=24 where tax IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET limit=0 where limit IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET no1=0 where no1 IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET no2=0 where no2 IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET con='Only Indicate' where con IS NULL or con=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET rate='Yes,Yes,Yes,Yes,Yes,Yes,Yes' where rate IS NULL or rate=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET form='Defaults' where form IS NULL or form=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET addis=0 where addis IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET bddis=0 where bddis IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET disc1=0 where disc1 IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET disc2=0 where disc2 IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET reasion='' where reasion IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET ref='O' where ref IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' Rows are chosen by a null ceby alone, so all four audit columns of such a row are set,
        ' even when cedt, cmby or cmdt already held values. The encrypted value of an empty string
        ' is built separately for each column and concatenated into the SQL text.
        str = "UPDATE ledgername SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()
        ' The same four-column fill for acgroup, again keyed only on ceby IS NULL.
        str = "UPDATE acgroup SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET status='Default' where status IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET paradd2='' where paradd2 IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE ledgername SET misc='NO' where misc IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' UPDATION FOR CLASSES
        str = "UPDATE classes SET misc1='YEAR' where misc1 IS NULL or misc1='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' UPDATION FOR STUDENTS
        str = "UPDATE students SET ordno='C62' where ordno IS NULL or ordno='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE Ledgername SET sendsms='YES' where sendsms IS NULL or sendsms='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()
        ' This statement and the next split rows with a null gsttype by whether gstno is filled.
        ' The two conditions exclude each other, so each such row gets exactly one of the two
        ' values whichever runs first.
        str = "UPDATE Ledgername SET gsttype='REGISTERED' where gsttype IS NULL and (gstno<>'' and gstno is not null) "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()
        str = "UPDATE Ledgername SET gsttype='UN-REGISTERED' where gsttype IS NULL and (gstno='' or gstno is null) "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The customer table gets the same 'N' default for syncs that ledgername receives above.
        str = "UPDATE customer SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()
        Finally
            ' Closes the connection whether the statements finished or one of them threw; the
            ' exception itself still propagates to the caller.
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Fills defaults across many mdis columns and recomputes svoucher from pendings. An outer
    ''' Try/Finally owns the connection, and an inner Try/Catch covers every statement after the
    ''' first.
    ''' </summary>
    Public Sub update_ErrorsInMDIS()
        Dim str As String

        ' The progress form is reset to 0 % here and not advanced later in this routine.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        ' Opened before the outer Try, so an open failure never reaches the Finally.
        cn.Open()
        Try

        ' This runs outside the inner Try, so a failure here propagates to the caller without the
        ' message box.
        str = "UPDATE mdis SET amountt=0 where amountt<0"
        Dim cmd As OleDbCommand = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        Try
            ' Must run before the account-based statements below, which choose between date and
            ' chdate by account. Rows with a null vcn are not matched, because comparing NULL with
            ' '' is not true in SQL.
            str = "UPDATE mdis SET account='Y' where vcn<>'' "
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' Runs before the lrda and odate statements, so an account 'N' row with a null chdate
            ' first receives date and then copies that value on. For example, such a row dated the
            ' 5th ends with chdate, lrda and odate all set to the 5th.
            str = "UPDATE mdis SET chdate=date where chdate IS NULL and account='N'"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' Completes the cleanup of amountt: the earlier statement handled negative values, and
            ' NULL is not caught by amountt<0.
            str = "UPDATE mdis SET amountt=0 where amountt IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET amounte=0 where amounte IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET amountp=0 where amountp IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET othamt1=0 where othamt1 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET othamt2=0 where othamt2 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET othamt3=0 where othamt3 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET MR='' where mr IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET area='' where area IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET rout='' where rout IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' This statement and the three after it fill lrda and odate only for account 'Y' or
            ' 'N'. Rows with any other account value keep nulls.
            str = "UPDATE mdis SET lrda=date where lrda IS NULL and account='Y'"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET lrda=chdate where lrda IS NULL and account='N'"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET odate=date where odate IS NULL and account='Y'"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET odate=chdate where odate IS NULL and account='N'"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()


            str = "UPDATE mdis SET lrno='' where lrno IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET transport='' where transport IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET duedays=0 where duedays IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET nocs=0 where nocs IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET pm=0 where pm IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET orn='' where orn IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET book='' where book IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET remark1='' where remark1 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET remark2='' where remark2 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET remark3='' where remark3 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET remark4='' where remark4 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET isuedate='' where isuedate IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET remodate='' where remodate IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene1='' where gene1 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene2='' where gene2 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene3='' where gene3 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene4='' where gene4 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene5='' where gene5 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET gene6='' where gene6 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET addisamo=0 where addisamo IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET bddisamo=0 where bddisamo IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET salun='' where salun IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET taxun='' where taxun IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' Any ltype outside I, E and P, for example 'X', becomes 'P', as do nulls.
            str = "UPDATE mdis SET ltype='P' where ltype IS NULL or (ltype<>'I' and ltype<>'E' and ltype<>'P') "
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()


            str = "UPDATE mdis SET canc='N' where canc IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' Unlike ledgername, each audit column is tested for NULL on its own, so existing
            ' values in the other columns are kept.
            str = "UPDATE mdis SET ceby='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET cedt='" & EncryptDecrypt.EncryptData("") & "' where cedt IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET cmby='" & EncryptDecrypt.EncryptData("") & "' where cmby IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET cmdt='" & EncryptDecrypt.EncryptData("") & "' where cmdt IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET uncheck='N' where uncheck IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET salinvno='' where salinvno IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET salinvamt=0 where salinvamt IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' Both amtRcv and amtRtn are zeroed only where amtRcv is null. A row with a value in
            ' amtRcv and a null amtRtn keeps its null.
            str = "UPDATE mdis SET amtRcv=0,amtRtn=0 where amtRcv IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET PrtNo=1 where PrtNo IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET lbta=0 where lbta IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET entryno='' where entryno IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET chlno='' where chlno IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET syncs='N' where syncs IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()


            ' This statement and the next fill pdate only when exactly one of date and chdate is
            ' present. A row with both dates keeps a null pdate, and a row with neither stays
            ' null.
            str = "UPDATE mdis SET pdate=[date] where pdate IS Null AND chdate is null"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()


            str = "UPDATE mdis SET pdate=[chdate] where pdate IS Null AND [date] is null"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()


            str = "UPDATE mdis SET amtCard1=0 where amtCard1 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET amtCard2=0 where amtCard2 IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET amtCheque=0 where amtCheque IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET invtype='V' where invtype IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET sexiamo=0 where sexiamo IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET ewaybill='' where ewaybill IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            ' The two branches run the same left-join update in two SQL dialects: UPDATE … FROM
            ' when DataFrom is "server", otherwise the join form placed in the UPDATE clause.
            If DataFrom = "server" Then
                str = "update m set m.svoucher=p.svoucher from mdis as m left join pendings as p on p.voucher=m.voucher"
            Else
                ' Every mdis row is updated, not only nulls. Rows with no matching pendings
                ' voucher get a null svoucher, replacing whatever they held.
                str = "UPDATE mdis as m left join pendings as p on p.voucher=m.voucher SET m.svoucher=p.svoucher "
            End If
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET isbachat='N' where isbachat IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

            str = "UPDATE mdis SET cardno='' where cardno IS NULL"
            cmd = New OleDbCommand(str, cn)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Any failure in the inner block skips all later statements. Earlier updates remain
            ' applied, only a generic message is shown and the exception does not reach the
            ' caller.
            MsgBox("Some issue while Updating Master Invoices")
        End Try
        Finally
            ' Closes the connection on both paths, including when the first amountt statement
            ' throws outside the inner Try.
            cn.Close()
        End Try
    End Sub
End Module
