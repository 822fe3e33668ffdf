' Copies party records from a dBASE IV table into the company database's ledgername table,
' replacing whatever ledgername held before. The source is read through a Jet connection on the
' application's DATA folder, and the target is written through a second connection built from
' CompanyModule.connectionString. All source rows are loaded into a DataSet first. Then, inside
' one transaction, every ledger row is deleted, one row is inserted per source record, and a fixed
' list of updates overwrites ID and ordnoid for particular scode values. Progress is shown on
' IndexUpdateForm as each row is written.
Imports System.Data.OleDb

Partial Module DataTransferAll

    ''' <summary>
    ''' Takes no input and returns nothing. Its effects are the replaced ledgername rows, the
    ''' progress display and the shared flag anychangeindata. Any exception is shown in a message
    ''' box and then rethrown to the caller.
    ''' </summary>
    Sub MelraTiaParty_Import()
        Dim cmdFrom As New OleDbCommand
        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        DbFrom = New OleDbConnection
        ' With the dBASE IV provider, Data Source names a folder and each .dbf file in it is read
        ' as a table, so ACCMAS below is ACCMAS.dbf in the DATA folder under the application's
        ' directory.
        DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + _
        My.Application.Info.DirectoryPath + "\DATA\;Extended Properties=dBASE IV;" & _
        "User ID=Admin;Password=;"
        DbFrom.Open()

        ' This label text is replaced by the party master text further down before any row is
        ' read, so only the later text stays visible during the copy.
        With IndexUpdateForm
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Transfer  : ACCOUNT GROUP MASTER" & vbNewLine & _
            "File Name : ACGROUP" & vbNewLine & _
            "Data From : " & pathFrom
            ' This repaints the main window, not IndexUpdateForm, which is refreshed separately a
            ' few lines below.
            mainform.Refresh()
        End With
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim ssql, sqlquery, procname As String
        Dim ordparty As DataSet
        Dim da1 As OleDbDataAdapter
        Dim con As OleDbConnection
        Dim cmd1 As OleDbCommand
        Dim tr As OleDbTransaction = Nothing
        Dim dr As DataRow
        con = New OleDbConnection
        ' The transaction tr belongs to this connection, so every command that writes to
        ' ledgername must be given both con and tr.
        con.ConnectionString = CompanyModule.connectionString
        con.Open()
        With IndexUpdateForm
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Transfer  : PARTY MASTER" & vbNewLine & _
            "File Name : ORDER" & vbNewLine & _
            "Data From : " & pathFrom
            mainform.Refresh()
        End With
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            '------------------------------Account Group------------------------------------------------------
            ssql = "select * from ACCMAS "
            da = New OleDbDataAdapter(ssql, DbFrom)
            ds = New DataSet
            ' The whole source table is loaded into memory before the target is touched. A read
            ' failure here happens while tr is still Nothing, so the Catch block skips the
            ' rollback.
            da.Fill(ds, "table_acgr")

            ' The delete runs in one transaction with the inserts and updates. A failure partway
            ' through rolls back, so ledgername keeps its previous rows.
            tr = con.BeginTransaction()
            ' This removes every ledger row, not only those being replaced, so after commit
            ' ledgername holds exactly the imported rows.
            sqlquery = "DELETE from ledgername "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            With IndexUpdateForm
                ' Maximum is the row count while Value reaches at most count minus one. With zero
                ' rows, Maximum is 0 and the loop body never runs.
                .ProgressBar1.Maximum = ds.Tables("table_acgr").Rows.Count
                .lblLeft.Text = "Total Records " & vbNewLine & CStr(ds.Tables("table_acgr").Rows.Count)
            End With
            ' The flag is set once the delete has run and stays "Yes" even if a later step fails
            ' and rolls back.
            anychangeindata = "Yes"
            ' Row i gets ID remp + i, so the first source row becomes 3000 and the 250th becomes
            ' 3249.
            Dim remp As Integer = 3000
            For i As Integer = 0 To ds.Tables("table_acgr").Rows.Count - 1
                dr = ds.Tables("table_acgr").Rows(i)
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.Transaction = tr
                ' OleDb binds the ? placeholders by position and ignores the parameter names, so
                ' the AddWithValue calls must stay in the same order as the 29 listed columns.
                cmd.CommandText = "INSERT INTO ledgername(ordno,ID,scode,ordnoid,lname,[Add],add1,Add2,city,phone,phone1,mobile,office,confir,desi,sthed,stno,csthed,cstno,dlhed,dlno,optype,opening,debit,credit,balance,baltype,[Group],[Image])VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                ' The source columns are crossed: source scode fills ordno and source ordno fills
                ' scode. The updates after the loop match on scode, which therefore holds source
                ' ordno values.
                cmd.Parameters.AddWithValue("@ordno", dr("scode"))
                cmd.Parameters.AddWithValue("@id", remp + i)
                cmd.Parameters.AddWithValue("@scode", dr("ordno"))
                ' & binds more loosely than +, so the value is the trimmed scode followed by remp
                ' + i. For example, scode "AB  " at i = 5 gives "AB3005".
                cmd.Parameters.AddWithValue("@ordnoid", Trim(dr("scode")) & remp + i)
                ' mailnam is used when present and parnam otherwise, upper-cased in both cases.
                If Not IsDBNull(dr("mailnam")) Then
                    cmd.Parameters.AddWithValue("@lname", UCase(dr("mailnam")))
                Else
                    cmd.Parameters.AddWithValue("@lname", UCase(dr("parnam")))
                End If
                cmd.Parameters.AddWithValue("@add", dr("paradd"))
                cmd.Parameters.AddWithValue("@add1", dr("paradd1"))
                cmd.Parameters.AddWithValue("@add2", dr("paradd2"))
                cmd.Parameters.AddWithValue("@city", dr("city"))
                cmd.Parameters.AddWithValue("@phone", dr("phone1"))
                cmd.Parameters.AddWithValue("@phone1", dr("phone2"))
                cmd.Parameters.AddWithValue("@mobile", dr("phone4"))

                cmd.Parameters.AddWithValue("@office", dr("phone3"))
                cmd.Parameters.AddWithValue("@confir", dr("confir"))
                cmd.Parameters.AddWithValue("@desi", dr("desi"))
                ' These are also crossed: sthed and stno take source csthed and cstno, and csthed
                ' and cstno take source sthed and stno.
                cmd.Parameters.AddWithValue("@sthed", dr("csthed"))
                cmd.Parameters.AddWithValue("@stno", dr("cstno"))
                cmd.Parameters.AddWithValue("@csthed", dr("sthed"))
                cmd.Parameters.AddWithValue("@cstno", dr("stno"))
                ' The heading is the same fixed text for every row, whatever the source holds.
                cmd.Parameters.AddWithValue("@dlhed", "D.L. No.")
                cmd.Parameters.AddWithValue("@dlno", dr("dlno"))
                ' The sign of opning picks the type: positive gives Dr, zero or negative gives Cr,
                ' and null gives Dr.
                If IsDBNull(dr("opning")) Then
                    cmd.Parameters.AddWithValue("@optype", "Dr")
                Else
                    If dr("opning") > 0 Then
                        cmd.Parameters.AddWithValue("@optype", "Dr")
                    Else
                        cmd.Parameters.AddWithValue("@optype", "Cr")
                    End If
                End If
                If IsDBNull(dr("opning")) Then
                    cmd.Parameters.AddWithValue("@opening", 0)
                Else
                    ' The amount is stored without its sign, so opning -1500 becomes opening 1500
                    ' with optype Cr.
                    cmd.Parameters.AddWithValue("@opening", Math.Abs(Val(dr("opning"))))
                End If
                ' Debit and credit have no type column, so a negative source value is stored as
                ' its absolute value and null becomes 0.
                If IsDBNull(dr("debit")) Then
                    cmd.Parameters.AddWithValue("@debit", 0)
                Else
                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Val(dr("debit"))))
                End If
                If IsDBNull(dr("credit")) Then
                    cmd.Parameters.AddWithValue("@credit", 0)
                Else
                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Val(dr("credit"))))
                End If
                If IsDBNull(dr("balance")) Then
                    cmd.Parameters.AddWithValue("@balance", 0)
                Else
                    cmd.Parameters.AddWithValue("@balance", Math.Abs(Val(dr("balance"))))
                End If
                ' The same rule as optype applies: a balance of 0 or below is Cr, and null is Dr
                ' with balance 0.
                If Not IsDBNull(dr("balance")) Then
                    If dr("balance") > 0 Then
                        cmd.Parameters.AddWithValue("@baltype", "Dr")
                    Else
                        cmd.Parameters.AddWithValue("@baltype", "Cr")
                    End If
                Else
                    cmd.Parameters.AddWithValue("@baltype", "Dr")
                End If
                cmd.Parameters.AddWithValue("@group", "")
                cmd.Parameters.AddWithValue("@image", "")
                cmd.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = i
                ' With 200 rows, i = 50 shows "25 %". The last row, i = 199, gives 99.5, which
                ' Math.Round's default to-even rounding turns into "100 %".
                IndexUpdateForm.lblCentre.Text = CStr(Math.Round(((i / IndexUpdateForm.ProgressBar1.Maximum) * 100), 0)) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & CStr(i)
                IndexUpdateForm.Refresh()
            Next

            ' These overrides must run after the inserts, and inside the same transaction, because
            ' they change rows inserted above. StrComp mode 0 is a binary, case-sensitive match,
            ' and a code with no matching row updates nothing without error.
            sqlquery = "UPDATE ledgername set ID='2001',ordnoid='C22001' WHERE strcomp(scode,'STACO3',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID='101',ordnoid='C5101' where strcomp(scode,'STAC14',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID='102',ordnoid='J11102' where strcomp(scode,'STAC23',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID='121',ordnoid='J12121' where strcomp(scode,'STAC21',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID='161',ordnoid='J11161' where strcomp(scode,'STAC17',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID ='162',ordnoid='D13162' where strcomp(scode,'STAC15',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID ='163',ordnoid='D13163' where strcomp(scode,'SZTZEX',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "update ledgername set ID ='164',ordnoid='D13164' where strcomp(scode,'SZHZCX',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            ' Because the match is binary, the lower-case letters in this code must match the
            ' stored scode exactly.
            sqlquery = "UPDATE ledgername set ID='165',ordnoid='J11165' WHERE strcomp(scode,'STACgo',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='166',ordnoid='J6166' WHERE strcomp(scode,'ST#12',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='167',ordnoid='I167' WHERE strcomp(scode,'STAC20',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='168',ordnoid='J11168' WHERE strcomp(scode,'STACAC',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='169',ordnoid='J11169' WHERE strcomp(scode,'STACD2',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='170',ordnoid='J12170' WHERE strcomp(scode,'STAVP1',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            sqlquery = "UPDATE ledgername set ID='171',ordnoid='J11171' WHERE strcomp(scode,'STAVP2',0)=0  "
            cmd1 = New OleDbCommand(sqlquery, con, tr)
            cmd1.ExecuteNonQuery()
            ' The changes are committed only after every insert and override has succeeded.
            tr.Commit()

        Catch ex As Exception
            ' Any failure in reading, deleting, inserting or updating skips all remaining steps,
            ' rolls back the ledger changes, closes the connection and passes the error on.
            If tr IsNot Nothing Then tr.Rollback()
            ' The message is shown before the connection closes, and the same exception then
            ' reaches the caller through Throw.
            MsgBox("Error found at Ledger Transfer" & vbNewLine & ex.Message)
            con.Close()
            Throw
        End Try

        ' This closes the target connection on the success path. The Catch block closes it on
        ' failure.
        con.Close()
    End Sub
End Module
