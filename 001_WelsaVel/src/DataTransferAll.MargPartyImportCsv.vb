' Reloads the ledgername table from a comma-separated order.csv in the folder held by pathFrom,
' showing progress on IndexUpdateForm while it runs. MargParty_ImportCSV reads the file into a
' DataTable. Then, in one transaction on a connection built from CompanyModule.connectionString,
' it empties ledgername and inserts one row for each CSV row that has both ordno and parnam. Last,
' it rewrites ID and ordnoid for a fixed set of scode values. Those updates must come after the
' inserts, because the emptied table then holds only the rows just inserted.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Printing
Imports System.Linq
Imports System.IO
Imports Newtonsoft
Imports System.Drawing

Partial Module DataTransferAll

#Region "Marg Data Transfer"


    Sub MargParty_ImportCSV()
        Dim querry, querry1 As String
        Dim cmd, cmd1 As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim dt As New Data.DataSet
        Dim tr As OleDbTransaction = Nothing
        WelsaVel.mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = CompanyModule.connectionString
        dbcon.Open()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' The label names ORDER because the data comes from order.csv, read below.
        IndexUpdateForm.lblTop.Text = "Transfer  : PARTY MASTER" & vbCrLf & "File Name : ORDER" & vbCrLf & "Data From : " & pathFrom
        WelsaVel.mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            Dim dt1 As New DataTable
            ' Chr(44) is the comma used as the separator. Every column named below must exist in
            ' the returned table, or indexing dr throws and the Catch rolls back.
            dt1 = csvToDatatable_2(pathFrom & "\order.csv", Chr(44))
            ' The delete runs in one transaction with the inserts and updates. A failure partway
            ' through rolls back, so ledgername keeps its previous rows.
            tr = dbcon.BeginTransaction()
            ' With no WHERE clause, every existing ledger row is removed before the reload.
            querry = "DELETE from ledgername "
            cmd1 = New OleDbCommand(querry, dbcon, tr)
            cmd1.ExecuteNonQuery()
            ' Maximum counts every CSV row, including rows the filter below drops. For example,
            ' with 200 rows and 150 kept, the bar stops at 150 and the label at 75 %.
            IndexUpdateForm.ProgressBar1.Maximum = dt1.Rows.Count

            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt1.Rows.Count
            ' The flag is set before any insert runs and is not reset in the Catch.
            anychangeindata = "Yes"
            ' q is raised before each use, so the first inserted row gets ID 3001, the second
            ' 3002, and so on.
            Dim q = 3000
            Dim i As Integer = 0
            ' Rows with an empty ordno or parnam are skipped and do not advance i.
            For Each dr In dt1.Select("ordno<>'' and parnam<>''", "")
                cmd = New OleDbCommand
                cmd.Connection = dbcon
                cmd.Transaction = tr
                ' OleDb binds the ? placeholders by position, not by name, so the AddWithValue
                ' calls must follow this column list exactly. Names such as @gsthed are only
                ' labels.
                cmd.CommandText = "INSERT INTO ledgername(ordno,ID,scode,ordnoid,lname,[Add],add1,Add2,city,phone,phone1,mobile,office,confir,desi,gsthead,gstno,sthed,stno,csthed,cstno,dlhed,dlno,optype,opening,debit,credit,balance,baltype,[Group],[Image])" &
            "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                ' The ordno column takes the CSV scode, and the scode column takes the CSV ordno
                ' (next parameters). The fixed updates below therefore compare against CSV ordno
                ' values.
                cmd.Parameters.AddWithValue("@ordno", dr("scode"))
                q = q + 1
                i = i + 1
                cmd.Parameters.AddWithValue("@id", q)
                cmd.Parameters.AddWithValue("@scode", dr("ordno"))
                ' The trimmed scode is joined to the running ID. For example, " AB " with q = 3001
                ' gives "AB3001".
                cmd.Parameters.AddWithValue("@ordnoid", Trim(dr("scode")) & q)
                ' lname uses mailnam when it is present and not blank after trimming, and parnam
                ' otherwise, in upper case either way.
                If Not IsDBNull(dr("mailnam")) Then
                    If Trim(dr("mailnam")).Length > 0 Then
                        cmd.Parameters.AddWithValue("@lname", UCase(dr("mailnam")))
                    Else
                        cmd.Parameters.AddWithValue("@lname", UCase(dr("parnam")))
                    End If
                Else
                    cmd.Parameters.AddWithValue("@lname", UCase(dr("parnam")))
                End If
                cmd.Parameters.AddWithValue("@add", dr("paradd"))
                cmd.Parameters.AddWithValue("@add1", dr("paradd1"))
                cmd.Parameters.AddWithValue("@add2", dr("paradd2"))
                cmd.Parameters.AddWithValue("@city", dr("city"))
                ' The CSV phone1 and phone2 fill phone and phone1, phone4 fills mobile and phone3
                ' fills office.
                cmd.Parameters.AddWithValue("@phone", dr("phone1"))
                cmd.Parameters.AddWithValue("@phone1", dr("phone2"))
                cmd.Parameters.AddWithValue("@mobile", dr("phone4"))
                cmd.Parameters.AddWithValue("@office", dr("phone3"))
                cmd.Parameters.AddWithValue("@confir", dr("confir"))
                cmd.Parameters.AddWithValue("@desi", dr("desi"))
                cmd.Parameters.AddWithValue("@gsthed", "GSTIN")
                cmd.Parameters.AddWithValue("@gstno", dr("gstno"))
                ' sthed and stno take the CSV csthed and cstno, and csthed and cstno take the CSV
                ' sthed and stno.
                cmd.Parameters.AddWithValue("@sthed", dr("csthed"))
                cmd.Parameters.AddWithValue("@stno", dr("cstno"))
                cmd.Parameters.AddWithValue("@csthed", dr("sthed"))
                cmd.Parameters.AddWithValue("@cstno", dr("stno"))
                cmd.Parameters.AddWithValue("@dlhed", "D.L. No.")
                cmd.Parameters.AddWithValue("@dlno", dr("dlno"))
                ' optype is Dr when opning is null or above zero, and Cr for zero or below. For
                ' example, -250 gives Cr.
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
                    ' Val turns the text into a number and Abs drops the sign, because optype
                    ' carries it. For example, "-250" is stored as 250.
                    cmd.Parameters.AddWithValue("@opening", Math.Abs(Val(dr("opning"))))
                End If
                ' Debit and credit follow the same rule: null becomes 0, and any other value is
                ' stored without its sign.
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
                ' baltype uses the same rule as optype, applied to balance: null or positive gives
                ' Dr, zero or negative gives Cr.
                If Not IsDBNull(dr("balance")) Then
                    If dr("balance") > 0 Then
                        cmd.Parameters.AddWithValue("@baltype", "Dr")
                    Else
                        cmd.Parameters.AddWithValue("@baltype", "Cr")
                    End If
                Else
                    cmd.Parameters.AddWithValue("@baltype", "Dr")
                End If
                ' Group and Image are stored as empty strings.
                cmd.Parameters.AddWithValue("@group", "")
                cmd.Parameters.AddWithValue("@image", "")
                ' Each insert runs inside tr, so a failure on any row jumps to the Catch and
                ' undoes the delete and every earlier insert.
                cmd.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = i
                ' The percentage uses Math.Round's default midpoint rule. For example, 37 of 200
                ' is 18.5, which shows as 18 %.
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()
            Next
            ' strcomp with mode 0 compares in binary, so the scode match is case-sensitive. A
            ' value with no match updates nothing and raises no error.
            querry = "UPDATE ledgername set ID='2001',ordnoid='C22001' WHERE strcomp(scode,'STACO3',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID='101',ordnoid='C5101' where strcomp(scode,'STAC14',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID='102',ordnoid='J11102' where strcomp(scode,'STAC23',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID='121',ordnoid='J12121' where strcomp(scode,'STAC21',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID='161',ordnoid='J11161' where strcomp(scode,'STAC17',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID ='162',ordnoid='D13162' where strcomp(scode,'STAC15',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID ='163',ordnoid='D13163' where strcomp(scode,'SZTZEX',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "update ledgername set ID ='164',ordnoid='D13164' where strcomp(scode,'SZHZCX',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='165',ordnoid='J11165' WHERE strcomp(scode,'STACgo',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='166',ordnoid='J6166' WHERE strcomp(scode,'ST#12',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='167',ordnoid='I167' WHERE strcomp(scode,'STAC20',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='168',ordnoid='J11168' WHERE strcomp(scode,'STACAC',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='169',ordnoid='J11169' WHERE strcomp(scode,'STACD2',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='170',ordnoid='J12170' WHERE strcomp(scode,'STAVP1',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            querry = "UPDATE ledgername set ID='171',ordnoid='J11171' WHERE strcomp(scode,'STAVP2',0)=0  "
            cmd = New OleDbCommand(querry, dbcon, tr)
            cmd.ExecuteNonQuery()
            ' The commit makes the delete, the inserts and the fixed updates visible together.
            tr.Commit()
        Catch ex As Exception
            ' Any failure rolls back the ledger changes, closes the connection and passes the
            ' error on.
            If tr IsNot Nothing Then tr.Rollback()
            ' The message box appears before the error is rethrown, so the caller also receives
            ' the exception.
            MsgBox("Error found at Ledger Transfer" & vbNewLine & ex.Message)
            dbcon.Close()
            Throw
        End Try
        ' The connection is closed here after success; the Catch closes it itself. A failure in
        ' Open happens before the Try, so it is not caught here.
        dbcon.Close()
    End Sub

#End Region

End Module
