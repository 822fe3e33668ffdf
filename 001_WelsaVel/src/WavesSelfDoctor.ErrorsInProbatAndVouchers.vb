' Repairs rows that older data left incomplete by replacing NULLs in the probat, supportAll,
' slipno, vouchers, mlid, courses, mdoc, hsnMst, pendings and pend tables with fixed defaults.
' Each public Sub is independent: it shows IndexUpdateForm reset to 0 %, opens its own
' OleDbConnection from the shared connectionString, runs its UPDATE statements in sequence and
' closes the connection. Most statements touch only rows whose column IS NULL, so running a Sub
' again changes nothing already filled. Errors_In_VoucherPosting also links paired voucher entries
' through pcode1 and drives the progress bar while it works.
Imports System.Data.OleDb
Module WavesSelfDoctor

    Public Sub update_ErrorsInProbat()
        ' Resets the shared progress form to 0 %. This Sub never advances it, so it only marks
        ' that work has started.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before the Try. If Open fails, the exception reaches the caller
        ' with nothing left to close.
        cn.Open()
        ' This Try has a Finally but no Catch. A failed unguarded UPDATE skips every later
        ' statement and passes the exception up, while the connection still closes.
        Try
        sql = "UPDATE probat SET mini='0' where mini is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ' Only the batchno update has its own handler. Its failure is shown in a message box and
        ' the remaining defaults still run.
        Try
            sql = "UPDATE probat SET batchno='' where batchno is null"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        sql = "UPDATE probat SET maxi='0' where maxi is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE PROBAT SET opening=0 where opening is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE PROBAT SET balance=0 where balance is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE PROBAT SET freeope=0 where freeope is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE PROBAT SET freebal=0 where freebal is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ' Each row of supportall with sgcode 'GODWON', other than scode 'Z', names one store with
        ' its own set of columns in probat.
        Dim dtStore As DataTable
        ' If reading the store list fails, this outer Catch swallows the error and the
        ' fixed-column updates that follow still run.
        Try
            sql = "select * from supportall where sgcode='GODWON' and scode<>'Z' order by scode"
            cmd = New OleDbCommand(sql, cn)
            dtStore = New DataTable
            Dim adaStore As New OleDbDataAdapter(cmd)
            adaStore.Fill(dtStore)
            For Each rowStore As DataRow In dtStore.Rows
                Try
                    ' Column names are built from the store code. For scode 'A' the four
                    ' statements target STO_A, STOF_A, STQ_A and STF_A. Each one sits in its own
                    ' empty Catch, so a column missing for one prefix or store does not stop the
                    ' others.
                    sql = "UPDATE PROBAT SET STO_" & rowStore("scode") & "=0 where STO_" & rowStore("scode") & " is null"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Try
                    sql = "UPDATE PROBAT SET STOF_" & rowStore("scode") & "=0 where STOF_" & rowStore("scode") & " is null"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Try
                    sql = "UPDATE PROBAT SET STQ_" & rowStore("scode") & "=0 where STQ_" & rowStore("scode") & " is null"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Try
                    sql = "UPDATE PROBAT SET STF_" & rowStore("scode") & "=0 where STF_" & rowStore("scode") & " is null"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception

        End Try

        ' The defaults below are unguarded. If any column is missing, the rest of the statements,
        ' including compcode and online, are skipped.
        sql = "UPDATE probat SET wtQty=0 where wtQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET htQty=0 where htQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET OlnQty=0 where OlnQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET RlnQty=0 where RlnQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET BlnQty=0 where BlnQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET IlnQty=0 where IlnQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET OpcsQty=0 where OpcsQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET RpcsQty=0 where RpcsQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET BpcsQty=0 where BpcsQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET IpcsQty=0 where IpcsQty is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET QtyOnUnit='' where QtyOnUnit is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET supcode='' where supcode is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET supinvo='' where supinvo is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()

        ' All four audit columns are filled together, but only where ceby is NULL. A row whose
        ' ceby is set while cedt, cmby or cmdt is NULL stays as it is.
        sql = "UPDATE probat SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET rackno='' where rackno is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE PROBAT SET lprate=0 where lprate is null"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ' OleDb binds '?' placeholders by position, so the name "@a" is ignored. The current
        ' compid fills compcode on rows that lack one.
        sql = "UPDATE probat SET compcode=? where compcode IS NULL "
        cmd = New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("@a", compid)
        cmd.ExecuteNonQuery()
        sql = "UPDATE probat SET online='Yes' where online IS NULL "
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    Public Sub update_ErrorsInItemsGroups()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        Dim dtSupportAll As DataTable
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' Like the probat repair, this uses Try/Finally with no Catch. The first failure ends the
        ' Sub and the exception reaches the caller.
        Try
        sql = "UPDATE SUPPORTALL SET [TYPE]='Y' where sgcode='GROUP' and type IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE SUPPORTALL SET tgcode='YES' where sgcode='GROUP' and tgcode IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE SUPPORTALL SET misc5='No' where sgcode='SALT' and misc5 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE SUPPORTALL SET misc6='No' where sgcode='SALT' and misc6 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE SUPPORTALL SET misc7='No' where sgcode='SALT' and misc7 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE supportAll SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ' Group rows whose sgcode begins with J6 get onbases 'stype', and J5 rows get 'ptype'.
        ' Empty strings are treated like NULL here.
        sql = "UPDATE supportAll SET onbases='stype' where (onbases IS NULL or onbases='') and left(sgcode,2)='J6' "
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE supportAll SET onbases='ptype' where (onbases IS NULL or onbases='') and left(sgcode,2)='J5' "
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()

        ' Unlike the NULL-only updates, this pass rewrites misc4 on every J5/J6 row on each run.
        ' It sets misc4 to 'gst' when sname contains "GST" (InStr > 0) and to 'vat' otherwise.
        sql = "select * from supportAll where left(sgcode,2)='J5' or left(sgcode,2)='J6'"
        cmd = New OleDbCommand(sql, cn)
        dtSupportAll = New DataTable
        Dim adr As New OleDbDataAdapter(cmd)
        adr.Fill(dtSupportAll)
        For Each row As DataRow In dtSupportAll.Rows
            If InStr(row("sname"), "GST") > 0 Then
                ' Each row is addressed by its sgcode and code pair, passed as positional
                ' parameters.
                sql = "UPDATE supportAll SET misc4='gst' where sgcode=? and code=? "
                cmd = New OleDbCommand(sql, cn)
                cmd.Parameters.AddWithValue("@a", row("sgcode"))
                cmd.Parameters.AddWithValue("@b", row("code"))
                cmd.ExecuteNonQuery()
            Else
                sql = "UPDATE supportAll SET misc4='vat' where sgcode=? and code=? "
                cmd = New OleDbCommand(sql, cn)
                cmd.Parameters.AddWithValue("@a", row("sgcode"))
                cmd.Parameters.AddWithValue("@b", row("code"))
                cmd.ExecuteNonQuery()
            End If

        Next


        Finally
            cn.Close()
        End Try
    End Sub
    Public Sub update_ErrorsInSlipno()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' Only the slipno row with srno=1 is touched. expdays and expdayp are set together, and
        ' only when expdays is NULL, so a row with expdays present and expdayp NULL is left alone.
        sql = "UPDATE slipno SET mf12='01' where mf12 IS NULL AND srno=1"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE slipno SET expdays=30,expdayp=90 where expdays is null AND srno=1"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()

        cn.Close()
    End Sub
    Public Sub update_ErrorsInVouchers()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        ' Every voucher default is unguarded inside this Try/Finally. One failing column stops the
        ' remaining updates, but the connection is still closed.
        sql = "UPDATE vouchers SET vchno='' where vchno IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET remark='' where remark IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET remark1='' where remark1 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET ceby='' where ceby IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET cmby='' where cmby IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET cdt='' where cdt IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET mdt='' where mdt IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET ceby='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET cdt='" & EncryptDecrypt.EncryptData("") & "' where cdt IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET cmby='" & EncryptDecrypt.EncryptData("") & "' where cmby IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET mdt='" & EncryptDecrypt.EncryptData("") & "' where mdt IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()


        ' Rows without a syncs flag get 'N'. The same default is applied to probat, supportAll,
        ' pendings, pend and mdoc.
        sql = "UPDATE vouchers SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()

        sql = "UPDATE vouchers SET gene1='' where gene1 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE vouchers SET ccode='' where ccode IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    Public Sub update_ErrorsInMLID()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
            ' Each statement here has its own empty Catch. A missing table or column is skipped
            ' silently and the next statement still runs.
            sql = "UPDATE mlid SET sno=1 where sno IS NULL"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This copies another column's value rather than a constant, so subVoucher takes each
            ' row's own voucher.
            sql = "UPDATE courses SET subVoucher=voucher where subvoucher IS NULL"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sql = "UPDATE mdoc SET syncs='N' where syncs is null"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        cn.Close()
    End Sub


    Public Sub update_ErrorsInHsnMst()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As OleDbCommand = New OleDbCommand()
        Try
            cmd.Connection = cn
            ' The column type comes from the shared doubleDatatype string. If nid already exists,
            ' ALTER throws and the Catch also skips the copy below, so nid=id runs only on the
            ' call that adds the column.
            cmd.CommandText = "alter table hsnMst add nid " & doubleDatatype & " "
            cmd.ExecuteNonQuery()
            cmd.Connection = cn
            cmd.CommandText = "update hsnMst set nid=id "
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        cn.Close()
    End Sub

    Public Sub update_ErrorsInPendings()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' No Try guards this Sub. A failing statement ends it with the exception, and later
        ' statements do not run.
        sql = "UPDATE pendings SET itemope=0 where itemope IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()


        sql = "UPDATE pendings SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pendings SET gene1='' where gene1 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pendings SET ccode='' where ccode IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()


        sql = "UPDATE pend SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pend SET gene1='' where gene1 IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pend SET ccode='' where ccode IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pend SET ccode='' where ccode IS NULL"
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        ' pdc is normalised so that only 'Y' survives and every other value becomes ''. The IS
        ' NULL clause is needed because pdc<>'Y' is not true for NULL in SQL.
        sql = "UPDATE pendings SET pdc='' where pdc<>'Y' OR pdc is null "
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()
        sql = "UPDATE pend SET pdc='' where pdc<>'Y' OR pdc is null "
        cmd = New OleDbCommand(sql, cn)
        cmd.ExecuteNonQuery()

        cn.Close()
    End Sub


    Public Sub Errors_In_VoucherPosting()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' cn starts as Nothing so the Finally can tell whether a connection was ever created.
        Dim cn As OleDbConnection = Nothing
        ' Every exception in this Sub is swallowed by the empty Catch. The caller sees no failure,
        ' and the Finally closes any connection that was created.
        Try
            cn = New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            ' GROUP BY lists each voucher once if any of its entries still has pcode1 '0'.
            cmd.CommandText = "select voucher from vouchers where pcode1='0' group by voucher "
            Dim adaa As New OleDbDataAdapter(cmd)
            Dim dttpp2 As New DataTable
            adaa.Fill(dttpp2)
            Dim voucher As String = String.Empty
            For Each rowpp2 As DataRow In dttpp2.Rows
                voucher = voucher & rowpp2("voucher") & ","
            Next
            If voucher.Length > 0 Then
                ' This drops the trailing comma. Vouchers 12 and 15 build "12,15," and become
                ' "12,15".
                voucher = Mid(voucher, 1, Len(voucher) - 1)
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' The voucher values are placed unquoted inside IN (...), so they must form valid
                ' SQL literals such as numbers. Ordering by voucher and e_no keeps each voucher's
                ' entries together, with entry 1 first.
                cmd.CommandText = "select * from vouchers where voucher in (" & voucher & ") order by voucher,e_no"
                Dim adaaa As New OleDbDataAdapter(cmd)
                dttpp2 = New DataTable
                adaaa.Fill(dttpp2)
                ' The bar's range is the number of entries fetched, not the number of vouchers.
                IndexUpdateForm.ProgressBar1.Maximum = dttpp2.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & dttpp2.Rows.Count
                IndexUpdateForm.Refresh()
                Dim f As Integer = 0
                For Each rowFound As DataRow In dttpp2.Rows
                    ' Entry 1's pcode becomes the pcode1 of every later entry of the same voucher
                    ' still at '0'. Entry 2's pcode goes back to entry 1, so a two-entry voucher
                    ' ends up with each side naming the other. Entries numbered above 2 only
                    ' receive a value.
                    If rowFound("e_no") = 1 Then
                        cmd = New OleDbCommand
                        cmd.Connection = cn
                        ' The pcode1='0' condition keeps any counterpart already filled in from
                        ' being overwritten.
                        cmd.CommandText = "update vouchers set pcode1=? where pcode1='0' and voucher=? and e_no>1 "
                        cmd.Parameters.AddWithValue("@a", rowFound("pcode"))
                        cmd.Parameters.AddWithValue("@b", rowFound("voucher"))
                        cmd.ExecuteNonQuery()

                    ElseIf rowFound("e_no") = 2 Then
                        cmd = New OleDbCommand
                        cmd.Connection = cn
                        cmd.CommandText = "update vouchers set pcode1=? where pcode1='0' and voucher=? and e_no=1 "
                        cmd.Parameters.AddWithValue("@a", rowFound("pcode"))
                        cmd.Parameters.AddWithValue("@b", rowFound("voucher"))
                        cmd.ExecuteNonQuery()
                    End If
                    IndexUpdateForm.ProgressBar1.Value = f
                    ' f is shown before it is incremented. With 4 entries the label reads 0, 25,
                    ' 50 and 75 % in turn.
                    IndexUpdateForm.lblCentre.Text = Math.Round((f / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & f
                    IndexUpdateForm.Refresh()
                    f = f + 1
                Next

            End If

            cn.Close()
        Catch ex As Exception

        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Sub
End Module
