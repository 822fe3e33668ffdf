' Copies party records from a dBASE ORD table into the company database's ledgername table,
' replacing what was there. It reads every ORD row with a non-empty ordno and parnam into a
' DataSet, then clears ledgername and inserts one row per source record inside a single
' transaction. After the inserts, fixed ID and ordnoid values are written for a set of specific
' codes, and only then is the work committed. IndexUpdateForm's labels and progress bar report
' progress, and anychangeindata is set to "Yes" once the delete has run.
Imports System.Data.OleDb
Imports System.IO

Partial Module DataTransferAll

    Public Sub MargParty_Import()
        Dim CmdFrom As New OleDb.OleDbCommand
        Dim cmdto As New OleDb.OleDbCommand
        Dim daGodown As New OleDb.OleDbDataAdapter
        Dim sql As String
        Dim dsGodown As New DataSet
        Dim row As DataRow
        ' DbFrom is shared at module level. With the dBASE IV extended property, the Jet provider
        ' treats the DATA folder under the application directory as the database, so each .dbf
        ' file there is a table and ORD maps to ORD.dbf.
        DbFrom = New OleDb.OleDbConnection
        DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
        DbFrom.Open()

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ACCOUNT GROUP MASTER" + vbCrLf + "File Name : ACGROUP" + vbCrLf + "Data From : " + pathFrom
        mainform.Refresh()

        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim DBTo As OleDb.OleDbConnection = New OleDb.OleDbConnection()

        ' Both connections are opened outside the Try, so a failure to open either one is not
        ' caught here and passes to the caller.
        DBTo.ConnectionString = CompanyModule.connectionString
        DBTo.Open()
        Dim tr As OleDbTransaction = Nothing

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : PARTY MASTER" + vbCrLf + "File Name : ORDER" + vbCrLf + "Data From : " + pathFrom
        mainform.Refresh()

        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            ' Rows with an empty ordno or parnam are filtered out at the source and never reach
            ' ledgername.
            sql = "select * from ORD where ordno<>'' AND parnam<>''"
            daGodown = New OleDb.OleDbDataAdapter(sql, DbFrom)
            dsGodown = New DataSet
            daGodown.Fill(dsGodown, "table_acgr")
            ' Runs only after the source has been read, so a failed read leaves ledgername
            ' untouched. The delete, inserts and updates run in one transaction, so an error
            ' rolls them back and the table keeps its rows.
            tr = DBTo.BeginTransaction()
            sql = "DELETE from ledgername "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            ' The maximum equals the row count, but the loop index stops at Count - 1, so the
            ' bar's last value is one below the maximum.
            IndexUpdateForm.ProgressBar1.Maximum = dsGodown.Tables("table_acgr").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbCr + vbLf & dsGodown.Tables("table_acgr").Rows.Count
            anychangeindata = "Yes"
            Dim newSrNumber As Int32

            ' Imported rows get IDs counting up from 3000 in source order: the first row is 3000,
            ' the tenth is 3009.
            newSrNumber = 3000
            For i = 0 To dsGodown.Tables("table_acgr").Rows.Count - 1
                row = dsGodown.Tables("table_acgr").Rows(i)
                cmdto = New OleDbCommand
                cmdto.Connection = DBTo
                cmdto.Transaction = tr
                ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls
                ' below must stay in the same order as this column list. Add, Group and Image are
                ' bracketed because they clash with SQL keywords.
                cmdto.CommandText = "INSERT INTO ledgername(ordno,ID,scode,ordnoid,lname,[Add],add1,Add2,city,phone,phone1,mobile,office,confir,desi,sthed,stno,csthed,cstno,dlhed,dlno,optype,opening,debit,credit,balance,baltype,[Group],[Image])VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmdto.Parameters.AddWithValue("@ordno", row("scode"))
                cmdto.Parameters.AddWithValue("@id", newSrNumber + i)
                cmdto.Parameters.AddWithValue("@scode", row("ordno"))
                ' The & operator binds more loosely than +, so the number is added first and then
                ' appended to the trimmed code. A scode of "AB " at i = 2 gives "AB3002".
                cmdto.Parameters.AddWithValue("@ordnoid", Trim(row("scode")) & newSrNumber + i)
                ' A mailnam that is empty but not null is still used. parnam is the fallback only
                ' when mailnam is null.
                If IsDBNull(row("mailnam")) = False Then
                    cmdto.Parameters.AddWithValue("@lname", UCase(row("mailnam")))

                Else
                    cmdto.Parameters.AddWithValue("@lname", UCase(row("parnam")))

                End If
                cmdto.Parameters.AddWithValue("@add", row("paradd"))
                cmdto.Parameters.AddWithValue("@add1", row("paradd1"))
                cmdto.Parameters.AddWithValue("@add2", row("paradd2"))
                cmdto.Parameters.AddWithValue("@city", row("city"))
                cmdto.Parameters.AddWithValue("@phone", row("phone1"))
                cmdto.Parameters.AddWithValue("@phone1", row("phone2"))
                cmdto.Parameters.AddWithValue("@mobile", row("phone4"))
                cmdto.Parameters.AddWithValue("@office", row("phone3"))
                cmdto.Parameters.AddWithValue("@confir", row("confir"))
                cmdto.Parameters.AddWithValue("@desi", row("desi"))
                cmdto.Parameters.AddWithValue("@sthed", row("csthed"))
                cmdto.Parameters.AddWithValue("@stno", row("cstno"))
                cmdto.Parameters.AddWithValue("@csthed", row("sthed"))
                cmdto.Parameters.AddWithValue("@cstno", row("stno"))
                cmdto.Parameters.AddWithValue("@dlhed", "D.L. No.")
                cmdto.Parameters.AddWithValue("@dlno", row("dlno"))
                ' A null opening is treated as Dr. Any value above zero is Dr, and zero or a
                ' negative value is Cr.
                If IsDBNull(row("opning")) = True Then
                    cmdto.Parameters.AddWithValue("@optype", "Dr")
                Else
                    If row("opning") > 0 Then
                        cmdto.Parameters.AddWithValue("@optype", "Dr")
                    Else
                        cmdto.Parameters.AddWithValue("@optype", "Cr")
                    End If
                End If
                ' Only the size of the opening is stored; its sign is carried by optype. For
                ' example, -500 is stored as 500 with Cr.
                If IsDBNull(row("opning")) = True Then
                    cmdto.Parameters.AddWithValue("@opening", 0)
                Else
                    cmdto.Parameters.AddWithValue("@opening", Math.Abs(Val(row("opning"))))
                End If

                ' Val converts the field to a Double and Abs drops the sign, so a debit or credit
                ' of -75 is stored as 75. A null is stored as 0.
                If IsDBNull(row("debit")) = True Then
                    cmdto.Parameters.AddWithValue("@debit", 0)
                Else
                    cmdto.Parameters.AddWithValue("@debit", Math.Abs(Val(row("debit"))))
                End If


                If IsDBNull(row("credit")) = True Then
                    cmdto.Parameters.AddWithValue("@credit", 0)
                Else
                    cmdto.Parameters.AddWithValue("@credit", Math.Abs(Val(row("credit"))))
                End If
                If IsDBNull(row("balance")) = True Then
                    cmdto.Parameters.AddWithValue("@balance", 0)
                Else
                    cmdto.Parameters.AddWithValue("@balance", Math.Abs(Val(row("balance"))))
                End If

                ' baltype follows the same rule as optype. A positive balance is Dr, zero or
                ' negative is Cr, and null falls to Dr.
                If IsDBNull(row("balance")) = False Then
                    If row("balance") > 0 Then
                        cmdto.Parameters.AddWithValue("@baltype", "Dr")
                    Else
                        cmdto.Parameters.AddWithValue("@baltype", "Cr")
                    End If

                Else
                    cmdto.Parameters.AddWithValue("@baltype", "Dr")
                End If
                ' Group and Image are always written as empty strings for imported parties.
                cmdto.Parameters.AddWithValue("@group", "")

                cmdto.Parameters.AddWithValue("@image", "")


                cmdto.ExecuteNonQuery()

                ' The percentage is computed from i before it advances. With 4 rows the last pass
                ' shows 3/4 × 100 = 75 %.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round(((i) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" + vbCr + vbLf & i
                IndexUpdateForm.Refresh()
            Next
            ' Each update matches scode with a binary, case-sensitive StrComp. It overwrites the
            ' sequential ID and ordnoid given during the insert with a fixed pair. A code with no
            ' matching row changes nothing. All of these updates run in the same transaction as
            ' the inserts.
            sql = "UPDATE ledgername set ID='2001',ordnoid='C22001' WHERE strcomp(scode,'STACO3',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID='101',ordnoid='C5101' where strcomp(scode,'STAC14',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID='102',ordnoid='J11102' where strcomp(scode,'STAC23',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID='121',ordnoid='J12121' where strcomp(scode,'STAC21',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID='161',ordnoid='J11161' where strcomp(scode,'STAC17',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID ='162',ordnoid='D13162' where strcomp(scode,'STAC15',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID ='163',ordnoid='D13163' where strcomp(scode,'SZTZEX',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "update ledgername set ID ='164',ordnoid='D13164' where strcomp(scode,'SZHZCX',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='165',ordnoid='J11165' WHERE strcomp(scode,'STACgo',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='166',ordnoid='J6166' WHERE strcomp(scode,'ST#12',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='167',ordnoid='I167' WHERE strcomp(scode,'STAC20',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='168',ordnoid='J11168' WHERE strcomp(scode,'STACAC',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='169',ordnoid='J11169' WHERE strcomp(scode,'STACD2',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='170',ordnoid='J12170' WHERE strcomp(scode,'STAVP1',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            sql = "UPDATE ledgername set ID='171',ordnoid='J11171' WHERE strcomp(scode,'STAVP2',0)=0  "
            cmdto = New OleDb.OleDbCommand(sql, DBTo, tr)
            cmdto.ExecuteNonQuery()
            ' Nothing done to ledgername becomes visible until this commit. Any failure before it
            ' leaves the table as it was before the import.
            tr.Commit()
        Catch oExcept As Exception
            ' tr stays Nothing if the exception comes from the read or the Fill, before the
            ' transaction begins, so the rollback is skipped in that case. The exception detail is
            ' not shown to the user; only a fixed message appears.
            If tr IsNot Nothing Then tr.Rollback()
            MsgBox("Error found at Ledger Transfer")
        End Try
        ' Reached after both a commit and a handled failure, so both connections are closed on
        ' either path through the Try.
        DBTo.Close()
        DbFrom.Close()
    End Sub

End Module
