' Copies voucher rows from the source database's vouc table into the target vouchers table, then
' rewrites party codes in vouchers, mdis and dis to the ids from the target's ledgername table. A
' separate helper reads a delimited text file into a string-typed DataTable. The import runs in
' two phases on one target connection: the first wipes and refills vouchers and remaps four fixed
' pcode values, and the second walks every ledgername row and updates each code column. Both
' phases report progress through the shared IndexUpdateForm and show errors in message boxes
' instead of throwing, so the sub returns normally after a failed phase.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.IO

Partial Module DataTransferAll

    ''' <summary>
    ''' DbFrom supplies the source connection and connectionString the target; pathFrom is used only
    ''' in captions and currentuserID only for the ceby column.
    ''' </summary>
    Public Sub MargAccount_ImportCSV()
        Dim OleDbCommand As New OleDbCommand
        Dim CmdStock As New OleDbCommand
        Dim OleDbDataAdapter = New OleDbDataAdapter
        Dim DataSet = New DataSet
        Dim strSql As String = String.Empty
        Dim strSql1 As String = String.Empty
        Dim OleDbCommand1 As New OleDbCommand
        IndexUpdateForm.BringToFront()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ACCOUNTING RECORDS" + vbNewLine + "File Name : " + "GLEDGER" + vbNewLine + _
               "Data From : " + pathFrom
        ' Refresh repaints at once, so the new caption shows before the long-running work below
        ' starts.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0

        ' ConnI is the target connection for both phases and stays open to the end of the sub; it
        ' is opened outside any Try, so a failure here escapes to the caller before anything is
        ' deleted.
        Dim ConnI As New OleDbConnection
        ConnI.ConnectionString = connectionString
        ConnI.Open()

        Try
            Dim i As Integer
            ' A voucher of 0, below 0 or null fails the test, so those rows are never copied.
            strSql = "select * from vouc WHERE voucher>0"
            CmdStock = New OleDbCommand(strSql, DbFrom)
            Dim da = New OleDbDataAdapter(CmdStock)
            DataSet = New DataSet()
            da.Fill(DataSet, "vouc")


            ' Every existing voucher is removed before the copy, so the import replaces vouchers
            ' instead of appending; if the read above failed, this is never reached and the old
            ' rows stay.
            strSql1 = "DELETE FROM vouchers "
            OleDbCommand1 = New OleDbCommand(strSql1, ConnI)
            OleDbCommand1.ExecuteNonQuery()

            Dim DRDr As DataRow
            i = 1
            IndexUpdateForm.ProgressBar1.Maximum = DataSet.Tables("vouc").Rows.Count
            Dim rowCount = DataSet.Tables("vouc").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbNewLine & rowCount

            ' Each row is inserted on its own with its own Try, so one bad row shows a message and
            ' the loop moves on; i still advances, so e_no, eno and the progress count number
            ' source rows, not saved rows. If row 3 fails, the next saved row gets e_no 4.
            For Each DRDr In DataSet.Tables("vouc").Rows
                Try
                    OleDbCommand1 = New OleDbCommand
                    OleDbCommand1.Connection = ConnI
                    ' OleDb binds ? placeholders by position, not by name, so the AddWithValue
                    ' calls below must stay in column order; @date fills e_date and @gcode fills
                    ' [group], which is bracketed because GROUP is a reserved word.
                    OleDbCommand1.CommandText = "Insert into vouchers(cd,debit,credit,voucher,vchno,pcode,e_date,pcode1,ceby,e_no,eno,book,type,[group],remark,remark1) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' Only an exact "C" becomes "Cr"; "D", "c", an empty value or null all become
                    ' "Dr".
                    OleDbCommand1.Parameters.AddWithValue("@cd", IIf(DRDr("cd").ToString() = "C", "Cr", "Dr"))
                    If IsDBNull(DRDr("debit")) = True Then
                        OleDbCommand1.Parameters.AddWithValue("@debit", 0)
                    Else
                        ' The side is carried by cd, so amounts are stored without sign: a debit
                        ' of -250 is saved as 250, and a null amount becomes 0.
                        OleDbCommand1.Parameters.AddWithValue("@debit", Math.Abs(DRDr("debit")))
                    End If

                    If IsDBNull(DRDr("credit")) = True Then
                        OleDbCommand1.Parameters.AddWithValue("@credit", 0)
                    Else
                        OleDbCommand1.Parameters.AddWithValue("@credit", Math.Abs(DRDr("credit")))
                    End If
                    OleDbCommand1.Parameters.AddWithValue("@voucher", DRDr("voucher"))
                    If IsDBNull(DRDr("vcsno")) = False Then
                        OleDbCommand1.Parameters.AddWithValue("@vchno", DRDr("vcsno"))
                    Else
                        OleDbCommand1.Parameters.AddWithValue("@vchno", "")
                    End If
                    If IsDBNull(DRDr("code")) = False Then
                        OleDbCommand1.Parameters.AddWithValue("@pcode", DRDr("code"))
                    Else
                        OleDbCommand1.Parameters.AddWithValue("@pcode", "")
                    End If
                    ' The date is sent as text, day first with two-digit day and month and a
                    ' four-digit year; when date is null, pDate is used instead.
                    If IsDBNull(DRDr("date")) = False Then
                        OleDbCommand1.Parameters.AddWithValue("@date", Format(DRDr("Date"), "dd-MM-yyyy"))
                    Else
                        OleDbCommand1.Parameters.AddWithValue("@date", Format(DRDr("pDate"), "dd-MM-yyyy"))
                    End If

                    OleDbCommand1.Parameters.AddWithValue("@pcode1", DRDr("code1"))
                    OleDbCommand1.Parameters.AddWithValue("@ceby", currentuserID)
                    ' e_no and eno both get the same running counter.
                    OleDbCommand1.Parameters.AddWithValue("@e_no", i)
                    OleDbCommand1.Parameters.AddWithValue("@eno", i)
                    OleDbCommand1.Parameters.AddWithValue("@book", DRDr("book"))
                    OleDbCommand1.Parameters.AddWithValue("@type", DRDr("Type"))
                    OleDbCommand1.Parameters.AddWithValue("@gcode", DRDr("gcode"))
                    OleDbCommand1.Parameters.AddWithValue("@remark", DRDr("remark1"))
                    OleDbCommand1.Parameters.AddWithValue("@remark1", DRDr("remark2"))
                    OleDbCommand1.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                ' i runs from 1 up to the row count, which is the bar's Maximum, so the last row
                ' shows 100 %; row 50 of 200 shows 25 %. With no rows the body never runs, so
                ' there is no division by zero.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" + vbNewLine & i
                IndexUpdateForm.Refresh()
                i = i + 1
            Next

            ' StrComp with compare mode 0 is a binary, case-sensitive comparison, so only the
            ' exact code is replaced and "stac17" stays as it is. These four fixed remaps touch
            ' only pcode and run before the ledger pass below.
            strSql1 = "update vouchers set pcode ='161' where strcomp(pcode,'STAC17',0)=0  "
            OleDbCommand1 = New OleDbCommand(strSql1, ConnI)
            OleDbCommand1.ExecuteNonQuery()

            strSql1 = "update vouchers set pcode ='171' where strcomp(pcode,'STAC15',0)=0  "
            OleDbCommand1 = New OleDbCommand(strSql1, ConnI)
            OleDbCommand1.ExecuteNonQuery()

            strSql1 = "update vouchers set pcode ='181' where strcomp(pcode,'SZTZEX',0)=0  "
            OleDbCommand1 = New OleDbCommand(strSql1, ConnI)
            OleDbCommand1.ExecuteNonQuery()

            strSql1 = "update vouchers set pcode ='191' where strcomp(pcode,'SZHZCX',0)=0  "
            OleDbCommand1 = New OleDbCommand(strSql1, ConnI)
            OleDbCommand1.ExecuteNonQuery()


        Catch ex As Exception
            ' Any failure in the read, delete or remaps lands here; the message leaves out the
            ' exception, and the sub goes on to the ledger pass with ConnI still open.
            MsgBox("Error found at Voucher Transfer")
        End Try



        ' The same progress form is retitled for the second phase; the loop below resets the bar's
        ' Maximum and the labels.
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : UPDATING ALL FILES WITH PARTY MASTER" + vbNewLine + "File Name : " + "GLEDGER" + vbNewLine + "Data From : " + pathFrom
        'ACC UPDATE
        Dim strsql2 As String
        Dim OleDbCommand2 As OleDbCommand
        Dim DataSet2 As DataSet
        Dim DRDr5 As DataRow
        ' Each ledger runs eight separate updates. New values carry a leading mark until the
        ' loop ends, so a later ledger's scode cannot match values already written. The marks
        ' are taken off in Finally, also when the loop fails part-way.
        Dim idMark As String = ChrW(1)
        Try
            ' Ledger names are read from the target connection, not from DbFrom.
            strsql2 = "select * from ledgername"
            Dim da = New OleDbDataAdapter(strsql2, ConnI)
            DataSet2 = New DataSet
            da.Fill(DataSet2, "ledgername")
            Dim SRNO3 As Integer = 1
            IndexUpdateForm.ProgressBar1.Maximum = DataSet2.Tables("ledgername").Rows.Count
            Dim rowCount = DataSet2.Tables("ledgername").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbNewLine & rowCount

            ' For each ledger, the columns updated are pcode and pcode1 in vouchers, codep,
            ' othcode1, othcode2, othcode3, salun and taxun in mdis, and codep in dis. A ledger
            ' with id 42 and scode "AB1" turns every exact "AB1" in those columns into the mark
            ' followed by "42".
            For Each DRDr5 In DataSet2.Tables("ledgername").Rows
                strsql2 = "update vouchers set pcode = ? where strcomp(pcode,?,0)=0  "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                ' The first "?" is the new value (marked id) and the second is the code to match (scode).
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update vouchers set pcode1 = ? where strcomp(pcode1,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update mdis set codep = ? where strcomp(codep,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()


                strsql2 = "update mdis set othcode1=? where strcomp(othcode1,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update mdis set othcode2=? where strcomp(othcode2,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update mdis set othcode3=? where strcomp(othcode3,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update mdis set salun=? where strcomp(salun,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update mdis set taxun=? where strcomp(taxun,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                strsql2 = "update dis set codep = ? where strcomp(codep,?,0)=0 "
                OleDbCommand2 = New OleDbCommand(strsql2, ConnI)
                OleDbCommand2.Parameters.AddWithValue("@id", idMark & DRDr5("id").ToString)
                OleDbCommand2.Parameters.AddWithValue("@scode", DRDr5("scode").ToString)
                OleDbCommand2.ExecuteNonQuery()

                ' Same progress scheme as the first phase: SRNO3 reaches Maximum on the last
                ' ledger.
                IndexUpdateForm.ProgressBar1.Value = SRNO3
                IndexUpdateForm.lblCentre.Text = Math.Round(SRNO3 / (IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" + vbNewLine & SRNO3
                IndexUpdateForm.Refresh()
                SRNO3 = SRNO3 + 1
            Next

        Catch ex As Exception
            ' A failure stops the remaining ledgers; rows already rewritten keep their new ids,
            ' and Finally still runs.
            MsgBox("Error found at Party Update In All Files")
        Finally
            ClearMarks(ConnI)
        End Try
        ' Closed only after both phases, since each phase uses it.
        ConnI.Close()

    End Sub
    ''' <summary>
    ''' Reads a delimited text file with the first line as column names and every later line as one
    ''' row, every column typed String. A missing file gives an empty table with no columns instead
    ''' of an error.
    ''' </summary>
    Public Function csvToDatatable_2(filename As String, separator As String) As DataTable
        Dim dt As DataTable = New DataTable()

        Dim headerRow As Boolean = True
        Dim line As String

        ' Check file exists and open the file
        If File.Exists(filename) Then

            ' Read line from csv file
            Using reader As StreamReader = New StreamReader(filename)

                ' CChar keeps only the first character of separator, and the split knows nothing
                ' of quotes, so a quoted field holding the separator breaks into extra fields.
                While (reader.EndOfStream = False)
                    If (headerRow = True) Then
                        ' First line contains header (column names)
                        headerRow = False
                        ' Split header line to fields
                        Dim fieldNames As String() = reader.ReadLine().Split(CChar(separator))

                        ' Add columns to datatable
                        For Each columnName As String In fieldNames
                            ' Duplicate header names make Columns.Add throw, since a DataTable
                            ' needs unique column names.
                            dt.Columns.Add(New DataColumn(columnName, GetType(String)))
                        Next
                    Else
                        ' Split line to fields
                        Dim fields As String() = reader.ReadLine().Split(CChar(separator))
                        ' A line with fewer fields than columns leaves the rest null, and a line
                        ' with more fields throws because Rows.Add cannot place them. A blank line
                        ' yields one empty field, so a row with "" in the first column.
                        dt.Rows.Add(fields.ToArray)
                    End If
                End While
            End Using
        End If

        ' An empty file returns a table with no columns; a header-only file returns the columns
        ' with no rows.
        Return dt
    End Function

End Module
