' Copies sales-type, series, store, rate, batch, bill-header and bill-line records from dBASE IV
' files in the application's DATA folder into the destination database opened from the
' module-level connectionstring. MargEntry runs the stages in a fixed order, each reading from the
' shared DbFrom source connection and writing through one destination connection, cn. Each stage
' sits in its own Try, so a failure shows a message and the next stage still runs. Rate, batch,
' bill-header and bill-line stages empty their destination table before inserting.
' IndexUpdateForm's labels and progress bar are redrawn after every row. The last stage copies
' voucher counters from the source slipno table.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Module DataTransferAll
    ''' <summary>
    ''' Runs the whole transfer in one call on the calling thread. The outer Try only catches
    ''' failures outside the per-stage Try blocks, such as the source folder not opening, the slipno
    ''' read failing or the destination connection failing. Any of these ends the run with one
    ''' generic message.
    ''' </summary>
    Public Sub MargEntry()
        Try
            Dim Dr2 As OleDbDataReader
            Dim cmd1 As New OleDbCommand
            Dim cmd2 As New OleDbCommand
            Dim cmd As OleDbCommand
            Dim ad1 As New OleDbDataAdapter
            Dim ds2 As New DataSet
            ' DbFrom is module-level and is reassigned here, so any connection it held before is
            ' replaced without being closed. With the dBASE IV extended property, the Data Source
            ' is a folder, and each .dbf file in it is read as a table.
            DbFrom = New OleDbConnection
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            'Slipno
            Dim code = vbNullString
            ' The source slipno table is read first. If the folder or the file is missing, Fill
            ' throws and control goes straight to the outer Catch.
            Dim sql As String = "select * from slipno "
            Dim ad As New OleDb.OleDbDataAdapter(sql, DbFrom)
            Dim ds As New DataSet
            ad.Fill(ds, "slip")


            ' Rows(0) throws when slipno has no rows. That also ends the run through the outer
            ' Catch, before the destination connection is opened.
            Dim scode As String = Microsoft.VisualBasic.Right(ds.Tables("slip").Rows(0).Item("mf11"), 1)
            ' Each stage resets the header label's alignment, font and three-line text, and zeroes
            ' the progress bar. mainform and IndexUpdateForm are refreshed explicitly because the
            ' loops run on the UI thread, so the forms would not repaint on their own.
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : SALE PURCHASE MASTER" + vbNewLine + "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0

            ' The destination connection is opened once and shared by every stage below. It is
            ' closed only at the end of the outer Try.
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionstring
            cn.Open()
            ' Sale/purchase stage. It copies SALTYP rows into supportall and renumbers the
            ' matching ledgername entries.
            Try
                Dim Cmd4 As OleDbCommand
                Dim ic As Integer
                ' Only rows whose sgcode starts with J6 or J5 are taken. MID is Jet's 1-based
                ' substring function, so MID(sgcode,1,2) is the first two characters.
                sql = "select * from SALTYP where MID(sgcode,1,2) ='J6' or MID(sgcode,1,2) ='J5'"
                Dim ad3 As New OleDb.OleDbDataAdapter(sql, DbFrom)
                Dim ds3 As New DataSet
                ad3.Fill(ds3, "table_SALTYP")
                Dim cashrow As DataRow
                ' Maximum equals the row count, but Value is set to the 0-based index inside the
                ' loop, so the bar reaches Maximum minus one on the last row. With zero rows, the
                ' loop body never runs.
                IndexUpdateForm.ProgressBar1.Maximum = ds3.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds3.Tables("table_SALTYP").Rows.Count
                ' anychangeindata is a module-level flag. Every stage sets it to "Yes" before its
                ' loop, so it is raised even when a stage copies nothing.
                anychangeindata = "Yes"
                Dim gcode, scod, tgcode, tcod As String
                For ic = 0 To ds3.Tables("table_SALTYP").Rows.Count - 1
                    ' Three code series are generated from the row index and stored as strings.
                    ' For example, the first row (ic = 0) gets gcode "201", scod "301" and tcod
                    ' "401", and the fifth row gets "205", "305" and "405".
                    gcode = (CInt(ic) + 201)
                    scod = (CInt(ic) + 301)
                    tcod = (CInt(ic) + 401)

                    cashrow = ds3.Tables("table_SALTYP").Rows(ic)
                    Cmd4 = New OleDbCommand
                    Cmd4.Connection = cn
                    ' OleDb binds "?" placeholders by position and ignores the parameter names.
                    ' The AddWithValue calls that follow must therefore stay in exactly the order
                    ' of the column list. Reordering or skipping one shifts every later value into
                    ' the wrong column.
                    Cmd4.CommandText = "INSERT INTO supportall(form,gcode,code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,type,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' The source columns land under different names: source scode goes to form,
                    ' and source tcode goes to gcode. The generated 201-series value goes into
                    ' code.
                    Cmd4.Parameters.AddWithValue("@form", cashrow.Item("scode"))
                    Cmd4.Parameters.AddWithValue("@gcode", cashrow.Item("tcode"))
                    ' The generated scod and tcod replace the source scode and tcode in the scode
                    ' and tcode columns. The source values survive only in form and gcode.
                    Cmd4.Parameters.AddWithValue("@code", gcode)
                    Cmd4.Parameters.AddWithValue("@parnam", cashrow.Item("parnam"))
                    Cmd4.Parameters.AddWithValue("@sgcode", cashrow.Item("sgcode"))
                    Cmd4.Parameters.AddWithValue("@scode", scod)
                    Cmd4.Parameters.AddWithValue("@sname", cashrow.Item("sname"))
                    Cmd4.Parameters.AddWithValue("@tgcode", cashrow.Item("tgcode"))
                    Cmd4.Parameters.AddWithValue("@tcode", tcod)
                    Cmd4.Parameters.AddWithValue("@tname", cashrow.Item("tname"))
                    ' The tax value and its type are chosen together. A positive tax is copied
                    ' with type "TES". A zero, negative or null tax is written as 0 with type
                    ' "EES".
                    If IsDBNull(cashrow.Item("tax")) = False Then
                        If cashrow.Item("tax") > 0 Then
                            Cmd4.Parameters.AddWithValue("@tax", cashrow.Item("tax"))
                            Cmd4.Parameters.AddWithValue("@type", "TES")
                        Else
                            Cmd4.Parameters.AddWithValue("@tax", 0)
                            Cmd4.Parameters.AddWithValue("@type", "EES")
                        End If
                    Else
                        Cmd4.Parameters.AddWithValue("@tax", 0)
                        Cmd4.Parameters.AddWithValue("@type", "EES")
                    End If
                    ' Every supportall row from this file gets onbases "Purchase Rate" and zeroes
                    ' in the nine percentage columns aper through iper.
                    Cmd4.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    Cmd4.Parameters.AddWithValue("@aper", 0)
                    Cmd4.Parameters.AddWithValue("@bper", 0)
                    Cmd4.Parameters.AddWithValue("@cper", 0)
                    Cmd4.Parameters.AddWithValue("@dper", 0)
                    Cmd4.Parameters.AddWithValue("@eper", 0)
                    Cmd4.Parameters.AddWithValue("@fper", 0)
                    Cmd4.Parameters.AddWithValue("@gper", 0)
                    Cmd4.Parameters.AddWithValue("@hper", 0)
                    Cmd4.Parameters.AddWithValue("@iper", 0)
                    ' Any failing insert or update jumps to the stage's Catch. The remaining rows
                    ' of this stage are then skipped, and the rows already written stay.
                    Cmd4.ExecuteNonQuery()

                    ' Jet's StrComp with compare mode 0 is a binary comparison, so the ledgername
                    ' scode must match the source code exactly, including case. Zero, one or
                    ' several ledger rows may be updated.
                    code = "UPDATE ledgername set ID=?,ordnoid=? WHERE strcomp(scode,?,0)=0 "
                    cmd = New OleDbCommand(code, cn)
                    cmd.Parameters.AddWithValue("@ID", scod)
                    ' ordnoid joins the source sgcode with the generated number. For example,
                    ' sgcode "J5" and scod "301" give "J5301".
                    cmd.Parameters.AddWithValue("@ordnoid", cashrow.Item("sgcode") & scod)
                    ' Appending String.Empty turns a null source code into an empty string, so the
                    ' comparison gets a string instead of DBNull.
                    cmd.Parameters.AddWithValue("@scode", cashrow.Item("scode") & String.Empty)
                    cmd.ExecuteNonQuery()

                    ' The same update runs a second time for the row's tcode. That ledger entry
                    ' gets the 401-series ID and the tgcode-based ordnoid.
                    code = "UPDATE ledgername set ID=?,ordnoid=? WHERE strcomp(scode,?,0)=0 "
                    cmd = New OleDbCommand(code, cn)
                    cmd.Parameters.AddWithValue("@ID", tcod)
                    cmd.Parameters.AddWithValue("@ordnoid", cashrow.Item("tgcode") & tcod)
                    cmd.Parameters.AddWithValue("@scode", cashrow.Item("tcode") & String.Empty)
                    cmd.ExecuteNonQuery()

                    ' The percentage is the 0-based index over the row count, rounded to a whole
                    ' number. For example, index 49 of 200 rows shows "25 %", so the last row
                    ' never shows 100.
                    IndexUpdateForm.ProgressBar1.Value = ic
                    IndexUpdateForm.lblCentre.Text = Math.Round((ic / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & ic
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                ' The message does not include the exception, and execution continues with the
                ' series stage.
                MsgBox("Error found at Sales Purchase Transfer")
            End Try

            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : SERIES" + vbNewLine + "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            ' Series stage. SALTYP rows whose sgcode is 'SERIES' and whose parnam is not empty are
            ' added to supportall.
            Try

                Dim iss As Integer
                sql = "select * from SALTYP where sgcode='SERIES' AND parnam<>''"
                Dim ad3 As New OleDb.OleDbDataAdapter(sql, DbFrom)
                Dim ds3 As New DataSet
                ad3.Fill(ds3, "table_SALTYP")
                Dim cashrow As DataRow
                Dim Cmds4 As OleDbCommand
                IndexUpdateForm.ProgressBar1.Maximum = ds3.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds3.Tables("table_SALTYP").Rows.Count
                anychangeindata = "Yes"

                For iss = 0 To ds3.Tables("table_SALTYP").Rows.Count - 1
                    cashrow = ds3.Tables("table_SALTYP").Rows(iss)
                    Cmds4 = New OleDbCommand
                    Cmds4.Connection = cn
                    Cmds4.CommandText = "INSERT INTO supportall(code,parnam,sgcode,sname,tname,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' Series codes are numbered from 1 in reading order, so the first qualifying
                    ' row gets code 1. No ordering is applied to the select, so the numbering
                    ' follows whatever order the dBASE file returns.
                    Cmds4.Parameters.AddWithValue("@code", iss + 1)
                    Cmds4.Parameters.AddWithValue("@parnam", cashrow.Item("parnam"))
                    Cmds4.Parameters.AddWithValue("@sgcode", cashrow.Item("sgcode"))
                    Cmds4.Parameters.AddWithValue("@sname", cashrow.Item("sname"))
                    ' Every series row is stored with tname "BOTH" and the same fixed onbases and
                    ' zero percentages as the sale/purchase rows.
                    Cmds4.Parameters.AddWithValue("@tname", "BOTH")
                    Cmds4.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    Cmds4.Parameters.AddWithValue("@aper", 0)
                    Cmds4.Parameters.AddWithValue("@bper", 0)
                    Cmds4.Parameters.AddWithValue("@cper", 0)
                    Cmds4.Parameters.AddWithValue("@dper", 0)
                    Cmds4.Parameters.AddWithValue("@eper", 0)
                    Cmds4.Parameters.AddWithValue("@fper", 0)
                    Cmds4.Parameters.AddWithValue("@gper", 0)
                    Cmds4.Parameters.AddWithValue("@hper", 0)
                    Cmds4.Parameters.AddWithValue("@iper", 0)
                    Cmds4.ExecuteNonQuery()


                    IndexUpdateForm.ProgressBar1.Value = iss
                    IndexUpdateForm.lblCentre.Text = Math.Round((iss / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & iss
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                MsgBox("Error found at Series Transfer")
            End Try


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : STORE" + vbNewLine + "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0

            ' Store stage. SALTYP rows whose sgcode is 'GODWON' are copied with their own code and
            ' scode, unlike the sale/purchase stage, which renumbers them.
            Try
                Dim icg As Integer
                sql = "select * from SALTYP where sgcode='GODWON' "
                Dim ad3 As New OleDb.OleDbDataAdapter(sql, DbFrom)
                Dim ds3 As New DataSet
                ad3.Fill(ds3, "table_SALTYP")
                Dim cashrow As DataRow
                Dim Cmds4 As OleDbCommand
                IndexUpdateForm.ProgressBar1.Maximum = ds3.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds3.Tables("table_SALTYP").Rows.Count
                anychangeindata = "Yes"
                For icg = 0 To ds3.Tables("table_SALTYP").Rows.Count - 1
                    cashrow = ds3.Tables("table_SALTYP").Rows(icg)
                    Cmds4 = New OleDbCommand
                    Cmds4.Connection = cn
                    ' The column list has fourteen placeholders, and the fourteen AddWithValue
                    ' calls below bind to them in order.
                    Cmds4.CommandText = "INSERT INTO supportall(code,parnam,sgcode,scode,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Cmds4.Parameters.AddWithValue("@code", cashrow.Item("code"))
                    Cmds4.Parameters.AddWithValue("@parnam", cashrow.Item("parnam"))
                    Cmds4.Parameters.AddWithValue("@sgcode", cashrow.Item("sgcode"))
                    Cmds4.Parameters.AddWithValue("@scode", cashrow.Item("scode"))
                    Cmds4.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    Cmds4.Parameters.AddWithValue("@aper", 0)
                    Cmds4.Parameters.AddWithValue("@bper", 0)
                    Cmds4.Parameters.AddWithValue("@cper", 0)
                    Cmds4.Parameters.AddWithValue("@dper", 0)
                    Cmds4.Parameters.AddWithValue("@eper", 0)
                    Cmds4.Parameters.AddWithValue("@fper", 0)
                    Cmds4.Parameters.AddWithValue("@gper", 0)
                    Cmds4.Parameters.AddWithValue("@hper", 0)
                    Cmds4.Parameters.AddWithValue("@iper", 0)
                    Cmds4.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = icg
                    IndexUpdateForm.lblCentre.Text = Math.Round((icg / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & icg
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                ' The failure is reported, and the rate stage still runs.
                MsgBox("Error found at Godwon Transfer")
            End Try


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : RATE MASTER" + vbNewLine + "File Name : RATE" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            ' Rate stage. It replaces the whole destination RATE table with the source rate rows.
            Try
                Dim Cmd4 As OleDbCommand
                Dim i As Integer
                sql = "select * from rate "
                Dim ad3 As New OleDbDataAdapter(sql, DbFrom)
                Dim ds3 As New DataSet
                ' The source rows are loaded before the destination is emptied, so a failing read
                ' leaves the destination table untouched.
                ad3.Fill(ds3, "rate")
                Dim cashrow As DataRow
                ' The delete has no filter and is not in a transaction. If an insert below throws,
                ' only the rows inserted before it remain.
                code = "DELETE from RATE"
                Cmd4 = New OleDbCommand(code, cn)
                Cmd4.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Maximum = ds3.Tables("rate").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds3.Tables("rate").Rows.Count
                anychangeindata = "Yes"
                For i = 0 To ds3.Tables("rate").Rows.Count - 1
                    cashrow = ds3.Tables("rate").Rows(i)
                    Cmd4 = New OleDbCommand
                    Cmd4.Connection = cn
                    Cmd4.CommandText = "INSERT INTO rate(pcode,code,ratea,disc1,disc2,edisc1,srno) values(?,?,?,?,?,?,?)"

                    Cmd4.Parameters.AddWithValue("@pcode", cashrow.Item("pcode"))
                    Cmd4.Parameters.AddWithValue("@code", cashrow.Item("code"))
                    ' The destination column ratea is filled from the source column named rate.
                    Cmd4.Parameters.AddWithValue("@ratea", cashrow.Item("rate"))
                    Cmd4.Parameters.AddWithValue("@disc1", cashrow.Item("disc1"))

                    ' Where the row carries a pcode, the source disc2 goes to disc2 and edisc1 is
                    ' 0. Where pcode is null, disc2 is 0 and the source disc2 is moved to edisc1.
                    If IsDBNull(cashrow.Item("pcode")) = False Then
                        Cmd4.Parameters.AddWithValue("@disc2", cashrow.Item("disc2"))
                        Cmd4.Parameters.AddWithValue("@edisc1", 0)
                    Else
                        Cmd4.Parameters.AddWithValue("@disc2", 0)
                        Cmd4.Parameters.AddWithValue("@edisc1", cashrow.Item("disc2"))
                    End If

                    ' srno is the 0-based position in the source reading order, so the first row
                    ' gets srno 0.
                    Cmd4.Parameters.AddWithValue("@srno", i)


                    Cmd4.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = i
                    IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                MsgBox("Error found at Rate Transfer")
            End Try


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : ITEM BATCH MASTER" + vbNewLine + "File Name : PROBAT" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            ' Item batch stage. It replaces the destination PROBAT table with the source PROBAT
            ' rows, and null-handling is done per column.
            Try
                sql = "select * from PROBAT"
                Dim ad3 As New OleDb.OleDbDataAdapter(sql, DbFrom)
                Dim ds3 As New DataSet
                ad3.Fill(ds3, "PROBAT")
                Dim cashrow As DataRow
                Dim cmdBatch As OleDbCommand
                ' As with RATE, the destination PROBAT table is emptied only after the source rows
                ' are already in the DataSet.
                code = "DELETE from PROBAT"
                cmdBatch = New OleDbCommand(code, cn)
                cmdBatch.ExecuteNonQuery()

                Dim cnt As Integer
                IndexUpdateForm.ProgressBar1.Maximum = ds3.Tables("PROBAT").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds3.Tables("PROBAT").Rows.Count
                anychangeindata = "Yes"
                For cnt = 0 To ds3.Tables("PROBAT").Rows.Count - 1
                    ' This inner Try is per row. A failing row shows the full exception text, then
                    ' the progress update and the next row still run, so one bad batch does not
                    ' stop the stage.
                    Try
                        cashrow = ds3.Tables("PROBAT").Rows(cnt)
                        cmdBatch = New OleDbCommand
                        cmdBatch.Connection = cn
                        ' The bracketed names are quoted so Jet reads them as column names rather
                        ' than as keywords or functions. The list has 46 columns in total, and the
                        ' calls below must supply them in this order.
                        cmdBatch.CommandText = "INSERT INTO PROBAT(batchno,[exp],mfd,[code],[Name],billname,product,packing,unit,[decimal],smscode,[pack],mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,barcode,opening,balance,freeope,freebal,sto_a,sto_b,sto_c,sto_d,stof_a,stof_b,stof_c,stof_d,stq_a,stq_b,stq_c,stq_d,stf_a,stf_b,stf_c,stf_d) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        ' A null batch number is stored as an empty string rather than null.
                        If IsDBNull(cashrow.Item("batchno")) = False Then
                            cmdBatch.Parameters.AddWithValue("@batchno", cashrow.Item("batchno"))
                        Else
                            cmdBatch.Parameters.AddWithValue("@batchno", "")
                        End If
                        ' A null expiry becomes today's date, and a present one is reformatted.
                        ' Both are sent as a day-month-year string with two-digit day and month,
                        ' not as a date value.
                        If IsDBNull(cashrow.Item("exp")) Then
                            cmdBatch.Parameters.AddWithValue("@exp", Format(Today, "dd-MM-yyyy"))
                        Else
                            cmdBatch.Parameters.AddWithValue("@exp", Format(cashrow.Item("exp"), "dd-MM-yyyy"))
                        End If
                        ' A null manufacture date also becomes today's date as a formatted string.
                        ' A present one is passed as the raw source value, unformatted, unlike
                        ' exp.
                        If IsDBNull(cashrow.Item("mfd")) Then
                            cmdBatch.Parameters.AddWithValue("@mfd", Format(Today, "dd-MM-yyyy"))
                        Else
                            cmdBatch.Parameters.AddWithValue("@mfd", cashrow.Item("mfd"))
                        End If

                        cmdBatch.Parameters.AddWithValue("@code", cashrow.Item("code"))
                        cmdBatch.Parameters.AddWithValue("@name", cashrow.Item("Name"))
                        cmdBatch.Parameters.AddWithValue("@billname", cashrow.Item("billname"))
                        cmdBatch.Parameters.AddWithValue("@product", cashrow.Item("product"))
                        cmdBatch.Parameters.AddWithValue("@packing", cashrow.Item("packing"))
                        cmdBatch.Parameters.AddWithValue("@unit", cashrow.Item("unit"))
                        cmdBatch.Parameters.AddWithValue("@decimal", cashrow.Item("decimal"))
                        ' smscode is always written as an empty string. No source column is read
                        ' for it.
                        cmdBatch.Parameters.AddWithValue("@smsode", "")
                        cmdBatch.Parameters.AddWithValue("@pack", cashrow.Item("pack"))
                        ' The price and rate columns from mrp through tqty each turn a null source
                        ' value into 0. The columns after barcode are passed through as they are,
                        ' nulls included.
                        If IsDBNull(cashrow.Item("mrp")) Then
                            cmdBatch.Parameters.AddWithValue("@mrp", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@mrp", cashrow.Item("mrp"))
                        End If
                        If IsDBNull(cashrow.Item("prate")) Then
                            cmdBatch.Parameters.AddWithValue("@prate", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@prate", cashrow.Item("prate"))
                        End If
                        If IsDBNull(cashrow.Item("lprate")) Then
                            cmdBatch.Parameters.AddWithValue("@lprate", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@lprate", cashrow.Item("lprate"))
                        End If

                        If IsDBNull(cashrow.Item("ratea")) Then
                            cmdBatch.Parameters.AddWithValue("@ratea", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@ratea", cashrow.Item("ratea"))
                        End If

                        If IsDBNull(cashrow.Item("rateb")) Then
                            cmdBatch.Parameters.AddWithValue("@rateb", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@rateb", cashrow.Item("rateb"))
                        End If

                        If IsDBNull(cashrow.Item("ratec")) Then
                            cmdBatch.Parameters.AddWithValue("@ratec", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@ratec", cashrow.Item("ratec"))
                        End If
                        If IsDBNull(cashrow.Item("rated")) Then
                            cmdBatch.Parameters.AddWithValue("@rated", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@rated", cashrow.Item("rated"))
                        End If
                        If IsDBNull(cashrow.Item("ratee")) Then
                            cmdBatch.Parameters.AddWithValue("@ratee", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@ratee", cashrow.Item("ratee"))
                        End If
                        If IsDBNull(cashrow.Item("ratef")) Then
                            cmdBatch.Parameters.AddWithValue("@ratef", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@ratef", cashrow.Item("ratef"))
                        End If
                        If IsDBNull(cashrow.Item("rateg")) Then
                            cmdBatch.Parameters.AddWithValue("@rateg", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@rateg", cashrow.Item("rateg"))
                        End If
                        If IsDBNull(cashrow.Item("rateh")) Then
                            cmdBatch.Parameters.AddWithValue("@rateh", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@rateh", cashrow.Item("rateh"))
                        End If

                        If IsDBNull(cashrow.Item("ratei")) Then
                            cmdBatch.Parameters.AddWithValue("@ratei", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@ratei", cashrow.Item("ratei"))
                        End If
                        If IsDBNull(cashrow.Item("tqty")) Then
                            cmdBatch.Parameters.AddWithValue("@tqty", 0)
                        Else
                            cmdBatch.Parameters.AddWithValue("@tqty", cashrow.Item("tqty"))
                        End If


                        ' The destination barcode column is filled from the source column mycode.
                        cmdBatch.Parameters.AddWithValue("@barcode", cashrow.Item("mycode"))

                        cmdBatch.Parameters.AddWithValue("@opening", cashrow.Item("opening"))
                        cmdBatch.Parameters.AddWithValue("@balance", cashrow.Item("balance"))
                        cmdBatch.Parameters.AddWithValue("@freeope", cashrow.Item("freeope"))
                        cmdBatch.Parameters.AddWithValue("@freebal", cashrow.Item("freebal"))
                        ' The stock columns are renamed on the way: O_a..O_d go to sto_a..sto_d,
                        ' fO_* to stof_*, b_* to stq_*, and fb_* to stf_*. The a column is read
                        ' outside the inner Try, so a source without it fails the whole row.
                        cmdBatch.Parameters.AddWithValue("@sto_a", cashrow.Item("O_a"))
                        ' Reading a column the source table does not have throws. For the b, c and
                        ' d columns, the Catch then supplies zeros for all three, so sources with
                        ' only the a column still load.
                        Try
                            cmdBatch.Parameters.AddWithValue("@sto_b", cashrow.Item("O_b"))
                            cmdBatch.Parameters.AddWithValue("@sto_c", cashrow.Item("O_c"))
                            cmdBatch.Parameters.AddWithValue("@sto_d", cashrow.Item("O_d"))
                        Catch ex As Exception
                            cmdBatch.Parameters.AddWithValue("@sto_b", 0)
                            cmdBatch.Parameters.AddWithValue("@sto_c", 0)
                            cmdBatch.Parameters.AddWithValue("@sto_d", 0)
                        End Try

                        cmdBatch.Parameters.AddWithValue("@stof_a", cashrow.Item("fO_a"))
                        Try
                            cmdBatch.Parameters.AddWithValue("@stof_b", cashrow.Item("fO_b"))

                            cmdBatch.Parameters.AddWithValue("@stof_c", cashrow.Item("fO_c"))

                            cmdBatch.Parameters.AddWithValue("@stof_d", cashrow.Item("fO_d"))
                        Catch ex As Exception
                            cmdBatch.Parameters.AddWithValue("@stof_b", 0)
                            cmdBatch.Parameters.AddWithValue("@stof_c", 0)
                            cmdBatch.Parameters.AddWithValue("@stof_d", 0)
                        End Try
                        cmdBatch.Parameters.AddWithValue("@stq_a", cashrow.Item("b_a"))
                        Try
                            cmdBatch.Parameters.AddWithValue("@stq_b", cashrow.Item("b_b"))
                            cmdBatch.Parameters.AddWithValue("@stq_c", cashrow.Item("b_c"))
                            cmdBatch.Parameters.AddWithValue("@stq_d", cashrow.Item("b_d"))
                        Catch ex As Exception
                            cmdBatch.Parameters.AddWithValue("@stq_b", 0)
                            cmdBatch.Parameters.AddWithValue("@stq_c", 0)
                            cmdBatch.Parameters.AddWithValue("@stq_d", 0)
                        End Try
                        cmdBatch.Parameters.AddWithValue("@stf_a", cashrow.Item("fb_a"))
                        Try
                            cmdBatch.Parameters.AddWithValue("@stf_b", cashrow.Item("fb_b"))
                            cmdBatch.Parameters.AddWithValue("@stf_c", cashrow.Item("fb_c"))
                            cmdBatch.Parameters.AddWithValue("@stf_d", cashrow.Item("fb_d"))
                        Catch ex As Exception
                            cmdBatch.Parameters.AddWithValue("@stf_b", 0)
                            cmdBatch.Parameters.AddWithValue("@stf_c", 0)
                            cmdBatch.Parameters.AddWithValue("@stf_d", 0)
                        End Try
                        ' The insert runs only after all 46 parameters are bound. A mismatch in
                        ' count or type surfaces here and is reported by the per-row Catch.
                        cmdBatch.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString())
                    End Try


                    IndexUpdateForm.ProgressBar1.Value = cnt
                    IndexUpdateForm.lblCentre.Text = Math.Round((cnt / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & cnt
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                ' This is reached only by failures outside the per-row Try, such as the source
                ' read or the delete.
                MsgBox("Error found at Batch Transfer")
            End Try

            '======================================BillForm=====================================================================
            anychangeindata = "Yes"

            ' The source connection is closed and opened again on the same folder before the bill
            ' stages. j is shared as the progress counter by the next two stages.
            Dim j As Integer = 1
            DbFrom.Close()
            DbFrom = New OleDbConnection
            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + My.Application.Info.DirectoryPath + "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
WastageTransfer:
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : MAIN BILL RECORDS" + vbNewLine + "File Name : MDIS" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0

            ' Main bill stage. It streams source mdis rows through a data reader instead of a
            ' DataSet and replaces the destination mdis table.
            Try
                Dim Cmd3 As OleDbCommand
                ' Ordering by type makes the rows arrive grouped by bill type. The progress
                ' counter follows this order.
                sql = "select * from mdis order by type"
                Cmd3 = New OleDbCommand(sql, DbFrom)
                ' The reader stays open on DbFrom for the whole loop. The count query below also
                ' runs on DbFrom while the reader is open.
                Dim dr As OleDbDataReader = Cmd3.ExecuteReader()
                ' The destination mdis is emptied after the reader has been opened on the source.
                ' The source and destination are separate connections, so deleting one does not
                ' affect the other.
                code = "DELETE FROM mdis "
                cmd1 = New OleDbCommand(code, cn)
                cmd1.ExecuteNonQuery()
                ' The count is queried twice, once for the bar's Maximum and once for the label
                ' text. Both queries run on the same source connection.
                cmd = New OleDbCommand("select count(*) from mdis", DbFrom)
                IndexUpdateForm.ProgressBar1.Maximum = cmd.ExecuteScalar
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & cmd.ExecuteScalar
                ' This counter is 1-based, unlike the index-based stages above, so the bar and
                ' percentage reach the full row count on the last row. For example, row 200 of 200
                ' shows "100 %".
                j = 1
                While dr.Read()
                    Try
                        cmd1 = New OleDbCommand
                        cmd1.Connection = cn
                        ' When the source date is null, the insert targets chdate instead of
                        ' [date]. Both command texts have the same column count, so the parameter
                        ' order below serves either one.
                        If IsDBNull(dr.Item("date")) Then
                            cmd1.CommandText = "Insert Into mdis([type],vcn,challan,chdate,codep,voucher,amountp,amounte,amountt,ceby,taxamo,addis,bddis,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,account,status,ltype,godwon,godwonto,mr,area,rout,remark1,remark2,remark3,remark4,lrno,lrda,nocs,pm,transport,docu,docu1,docu2,misc1,misc2,misc3,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,salun,taxun,tax,isuedate,remodate,canc) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Else
                            cmd1.CommandText = "Insert Into mdis([type],vcn,challan,[date],codep,voucher,amountp,amounte,amountt,ceby,taxamo,addis,bddis,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,account,status,ltype,godwon,godwonto,mr,area,rout,remark1,remark2,remark3,remark4,lrno,lrda,nocs,pm,transport,docu,docu1,docu2,misc1,misc2,misc3,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,salun,taxun,tax,isuedate,remodate,canc) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        End If

                        cmd1.Parameters.AddWithValue("@type", dr.Item("Type"))
                        cmd1.Parameters.AddWithValue("@vcn", dr.Item("vcn"))
                        cmd1.Parameters.AddWithValue("@challan", dr.Item("challan"))
                        ' The fourth parameter fills whichever date column was chosen above. A
                        ' null date uses chDate instead, and if chDate is also null,
                        ' Convert.ToDateTime throws and the per-row Catch reports it.
                        If IsDBNull(dr.Item("date")) Then
                            cmd1.Parameters.AddWithValue("@date", Format(Convert.ToDateTime(dr.Item("chDate")), "dd-MM-yyyy"))
                        Else
                            cmd1.Parameters.AddWithValue("@date", Format(Convert.ToDateTime(dr.Item("Date")), "dd-MM-yyyy"))
                        End If

                        cmd1.Parameters.AddWithValue("@codep", dr.Item("codep"))

                        cmd1.Parameters.AddWithValue("@voucher", dr.Item("voucher"))
                        ' Val of the value joined with String.Empty turns null into 0 and reads
                        ' the leading number of a text value. For example, null gives 0 and
                        ' "12.50" gives 12.5.
                        cmd1.Parameters.AddWithValue("@amountp", Val(dr.Item("amountp") & String.Empty))
                        cmd1.Parameters.AddWithValue("@amounte", Val(dr.Item("amounte") & String.Empty))
                        cmd1.Parameters.AddWithValue("@amountt", Val(dr.Item("amountt") & String.Empty))
                        cmd1.Parameters.AddWithValue("@ceby", dr.Item("ceby") & String.Empty)
                        cmd1.Parameters.AddWithValue("@taxamo", Val(dr.Item("taxamo") & String.Empty))
                        cmd1.Parameters.AddWithValue("@addis", Val(dr.Item("addis") & String.Empty))
                        cmd1.Parameters.AddWithValue("@bddis", Val(dr.Item("bddis") & String.Empty))
                        cmd1.Parameters.AddWithValue("@discount", Val(dr.Item("discount") & String.Empty))
                        ' The three other-charge slots are filled from different source columns.
                        ' othun/other feed slot 1, pacun/packing feed slot 2, and freun/freight
                        ' feed slot 3. A null amount becomes 0.
                        cmd1.Parameters.AddWithValue("@othcode1", dr.Item("othun") & String.Empty)

                        If IsDBNull(dr.Item("other")) Then
                            cmd1.Parameters.AddWithValue("@othamt1", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@othamt1", dr.Item("other"))
                        End If

                        ' The effect of each other-charge slot comes from the Setting values, not
                        ' from the source row, so every transferred bill gets the same three
                        ' effects.
                        cmd1.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                        cmd1.Parameters.AddWithValue("@othcode2", dr.Item("pacun") & String.Empty)
                        If IsDBNull(dr.Item("packing")) Then
                            cmd1.Parameters.AddWithValue("@othamt2", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@othamt2", dr.Item("packing"))
                        End If
                        cmd1.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                        cmd1.Parameters.AddWithValue("@othcode3", dr.Item("freun") & String.Empty)
                        If IsDBNull(dr.Item("freight")) Then
                            cmd1.Parameters.AddWithValue("@othamt3", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@othamt3", dr.Item("freight"))
                        End If
                        cmd1.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                        ' A null round-off becomes 0, and any other value is converted with CDbl.
                        ' A text value that is not numeric makes CDbl throw, and the row is
                        ' reported.
                        If IsDBNull(dr.Item("Round")) Then
                            cmd1.Parameters.AddWithValue("@round", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@round", CDbl(dr.Item("Round")))
                        End If
                        ' Character 35 of MISC3 selects the payment mode. Mid returns an empty
                        ' string when MISC3 is shorter, so short or null MISC3 values take the
                        ' Else branch.
                        If Mid(dr.Item("MISC3").ToString(), 35, 1) = "S" Then
                            cmd1.Parameters.AddWithValue("@cash", Val(dr.Item("cash") & String.Empty))
                            cmd1.Parameters.AddWithValue("@final", Val(dr.Item("final") & String.Empty))
                        ElseIf Mid(dr.Item("MISC3").ToString, 35, 1) = "C" Then
                            ' For a cash bill, the credit amount is moved into cash and final
                            ' becomes 0. For example, cash 0 and final 250 become cash 250 and
                            ' final 0.
                            cmd1.Parameters.AddWithValue("@cash", (Val(dr.Item("final") & String.Empty) + Val(dr.Item("cash") & String.Empty)))
                            cmd1.Parameters.AddWithValue("@final", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@cash", Val(dr.Item("cash") & String.Empty))
                            cmd1.Parameters.AddWithValue("@final", Val(dr.Item("final") & String.Empty))
                        End If
                        ' A non-null vcn marks the account as "Y" when it is non-empty and "N"
                        ' when it is empty. When vcn is null, a source account of "V" becomes "C",
                        ' and anything else becomes "N".
                        If Not IsDBNull(dr.Item("vcn")) Then
                            If dr.Item("vcn") <> "" Then
                                cmd1.Parameters.AddWithValue("@account", "Y")
                            Else
                                cmd1.Parameters.AddWithValue("@account", "N")
                            End If
                        ElseIf dr.Item("account").ToString() = "V" Then
                            cmd1.Parameters.AddWithValue("@account", "C")
                        Else
                            cmd1.Parameters.AddWithValue("@account", "N")
                        End If
                        ' The status uses the same MISC3 character as the cash split: "S" gives
                        ' SPLIT, "C" gives CASH, and anything else, including an empty string,
                        ' gives CREDIT.
                        cmd1.Parameters.AddWithValue("@status", IIf(Mid(dr.Item("MISC3").ToString(), 35, 1) = "S", "SPLIT", IIf(Mid(dr.Item("MISC3").ToString(), 35, 1) = "C", "CASH", "CREDIT")))
                        cmd1.Parameters.AddWithValue("@ltype", dr.Item("ltype"))
                        cmd1.Parameters.AddWithValue("@godwon", dr.Item("godwon"))

                        ' godwonto is filled from the source discafter only when codep is "STACgo"
                        ' and the type is "L". Every other bill gets an empty string.
                        If CBool(dr.Item("codep") = "STACgo" And dr.Item("type") = "L") Then
                            cmd1.Parameters.AddWithValue("@godwonto", dr.Item("discafter"))
                        Else
                            cmd1.Parameters.AddWithValue("@godwonto", "")
                        End If

                        ' Null mr, area and rout become empty strings. The columns from remark1
                        ' onward use the String.Empty join, which has the same effect for text.
                        If IsDBNull(dr.Item("mr")) Then
                            cmd1.Parameters.AddWithValue("@mr", "")
                        Else
                            cmd1.Parameters.AddWithValue("@mr", dr.Item("mr"))
                        End If

                        If IsDBNull(dr.Item("area")) Then
                            cmd1.Parameters.AddWithValue("@area", "")
                        Else
                            cmd1.Parameters.AddWithValue("@area", dr.Item("area"))
                        End If

                        If IsDBNull(dr.Item("rout")) Then
                            cmd1.Parameters.AddWithValue("@rout", "")
                        Else
                            cmd1.Parameters.AddWithValue("@rout", dr.Item("rout"))
                        End If

                        cmd1.Parameters.AddWithValue("@remark1", dr.Item("remark1") & String.Empty)
                        cmd1.Parameters.AddWithValue("@remark2", dr.Item("remark2") & String.Empty)
                        cmd1.Parameters.AddWithValue("@remark3", dr.Item("remark3") & String.Empty)
                        cmd1.Parameters.AddWithValue("@remark4", dr.Item("remark4") & String.Empty)
                        cmd1.Parameters.AddWithValue("@lrno", dr.Item("lrno") & String.Empty)
                        ' lrda, isuedate and remodate are passed as read, without the null or
                        ' format handling used for the other dates.
                        cmd1.Parameters.AddWithValue("@lrda", dr.Item("lrda"))
                        cmd1.Parameters.AddWithValue("@nocs", Val(dr.Item("nocs") & String.Empty))
                        cmd1.Parameters.AddWithValue("@pm", dr.Item("pm") & String.Empty)
                        cmd1.Parameters.AddWithValue("@transport", dr.Item("transport") & String.Empty)
                        cmd1.Parameters.AddWithValue("@docu", dr.Item("docu") & String.Empty)
                        cmd1.Parameters.AddWithValue("@docu1", dr.Item("docu1") & String.Empty)
                        cmd1.Parameters.AddWithValue("@docu2", dr.Item("docu2") & String.Empty)
                        cmd1.Parameters.AddWithValue("@misc1", dr.Item("misc1") & String.Empty)
                        cmd1.Parameters.AddWithValue("@misc2", dr.Item("misc2") & String.Empty)
                        cmd1.Parameters.AddWithValue("@misc3", dr.Item("misc3") & String.Empty)

                        ' The excise and cess columns are renamed on the way. sed goes to bedonp,
                        ' addisamo to assval, bed to bedp, bexiamo to beda, sedun to ecessp,
                        ' sexiamo to ecessa, rfndtax to hecessp and hecess to hecessa.
                        cmd1.Parameters.AddWithValue("@bedonp", Val(dr.Item("sed") & String.Empty))
                        cmd1.Parameters.AddWithValue("@assval", Val(dr.Item("addisamo") & String.Empty))
                        ' The three head columns get the fixed strings "171", "181" and "191" for
                        ' every bill, whatever the source holds.
                        cmd1.Parameters.AddWithValue("@bedhed", "171")
                        cmd1.Parameters.AddWithValue("@bedp", Val(dr.Item("bed") & String.Empty))
                        cmd1.Parameters.AddWithValue("@beda", Val(dr.Item("bexiamo") & String.Empty))
                        cmd1.Parameters.AddWithValue("@ecesshed", "181")
                        cmd1.Parameters.AddWithValue("@ecessp", Val(dr.Item("sedun") & String.Empty))

                        cmd1.Parameters.AddWithValue("@ecessa", Val(dr.Item("sexiamo") & String.Empty))
                        cmd1.Parameters.AddWithValue("@hecesshed", "191")
                        cmd1.Parameters.AddWithValue("@hecessp", Val(dr.Item("rfndtax") & String.Empty))
                        cmd1.Parameters.AddWithValue("@hecessa", Val(dr.Item("hecess") & String.Empty))
                        cmd1.Parameters.AddWithValue("@salun", dr.Item("salun") & String.Empty)
                        cmd1.Parameters.AddWithValue("@taxun", dr.Item("taxun") & String.Empty)
                        cmd1.Parameters.AddWithValue("@tax", Val(dr.Item("tax") & String.Empty))
                        cmd1.Parameters.AddWithValue("@isuedate", dr.Item("isuedate"))
                        cmd1.Parameters.AddWithValue("@remodate", dr.Item("remodate"))
                        ' canc is "Y" only when the source account is exactly "C". This check
                        ' reads the raw source account, not the value computed for the account
                        ' column.
                        If dr.Item("account").ToString() = "C" Then
                            cmd1.Parameters.AddWithValue("@canc", "Y")
                        Else
                            cmd1.Parameters.AddWithValue("@canc", "N")
                        End If

                        cmd1.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString())
                    End Try


                    ' The counter advances even when the row failed and was reported, so the bar
                    ' reflects rows attempted rather than rows inserted.
                    IndexUpdateForm.ProgressBar1.Value = j
                    IndexUpdateForm.lblCentre.Text = Math.Round((j / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & j
                    IndexUpdateForm.Refresh()
                    j = j + 1
                End While
                ' The reader is closed only on the normal path. A failure outside the per-row Try
                ' skips this line and goes to the stage's Catch.
                dr.Close()
            Catch ex As Exception
                MsgBox("Error found at Main Bill Transfer")
            End Try

            '==================================================================================================

            '======================================Bill's Items================================================

            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : DIS SALE RECORDS" + vbNewLine + "File Name : DIS" + vbNewLine + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0

            ' Bill line stage. It copies the dis rows that belong to a bill in mdis into the
            ' destination dis table.
            Try
                ' The implicit join on voucher adds the master's ltype and account to each line.
                ' Lines whose vcn equals a single space are left out, and a line whose voucher
                ' matches several master rows appears once per match.
                sql = "select D.*,M.ltype,M.account from dis as D,mdis as M where D.vcn<>' ' and M.voucher=D.voucher"

                cmd2 = New OleDbCommand(sql, DbFrom)
                Dim ad2 = New OleDbDataAdapter(cmd2)
                ds2 = New DataSet
                ad2.Fill(ds2, "dis")

                ' The destination dis is emptied only after the joined source rows have been
                ' loaded into ds2.
                code = "DELETE FROM dis "
                cmd1 = New OleDbCommand(code, cn)
                cmd1.ExecuteNonQuery()

                IndexUpdateForm.ProgressBar1.Maximum = ds2.Tables("dis").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds2.Tables("dis").Rows.Count
                Dim qtyy As String = String.Empty
                ' j is reset to 0 here, so this stage's progress is index-based, and the last row
                ' shows one less than the total.
                j = 0
                For Each dr As DataRow In ds2.Tables("dis").Rows()
                    Try
                        cmd1 = New OleDbCommand
                        cmd1.Connection = cn

                        cmd1.CommandText = "Insert into dis(flg,flag,vcn,[date],challan,cdate,voucher,codep,[code],[pack],qty,[free],mrp,rate,disc1,disc2,sdiscount,addis,bddis,abcsamo,batch,exp,misc2,ssta,tax,sstaamo,amount,misc1,misc4,mfritem,company,godwon,rout,area,mr,rem1,rate_qty,rate_qty_dis,bedonp,assval,bedp,exiamo,ssex,nera) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd1.Parameters.AddWithValue("@flg", dr.Item("flg"))
                        cmd1.Parameters.AddWithValue("@flag", dr.Item("flag"))
                        cmd1.Parameters.AddWithValue("@vcn", dr.Item("vcn"))
                        ' Each date fills the other when it is missing. A null date takes cDate,
                        ' and a null cdate takes date. If both are null, both columns receive the
                        ' formatted null.
                        If IsDBNull(dr.Item("date")) Then
                            cmd1.Parameters.AddWithValue("@date", Format(dr.Item("cDate"), "dd-MM-yyyy"))
                        Else
                            cmd1.Parameters.AddWithValue("@date", Format(dr.Item("Date"), "dd-MM-yyyy"))
                        End If

                        cmd1.Parameters.AddWithValue("@challan", dr.Item("challan"))
                        If IsDBNull(dr.Item("cdate")) Then
                            cmd1.Parameters.AddWithValue("@cdate", Format(dr.Item("Date"), "dd-MM-yyyy"))
                        Else
                            cmd1.Parameters.AddWithValue("@cdate", Format(dr.Item("cDate"), "dd-MM-yyyy"))
                        End If
                        cmd1.Parameters.AddWithValue("@voucher", dr.Item("voucher"))
                        cmd1.Parameters.AddWithValue("@codep", dr.Item("codep"))
                        cmd1.Parameters.AddWithValue("@code", dr.Item("code"))
                        cmd1.Parameters.AddWithValue("@pack", dr.Item("pack"))
                        ' A line with a rate and an amount but no quantity and no free quantity is
                        ' stored as quantity 1, free 0, and its disc1 is forced to 0 further
                        ' below.
                        If Val(dr.Item("rate")) <> 0 And Val(dr.Item("ammmount")) <> 0 And Val(dr.Item("qty")) = 0 And Val(dr.Item("free")) = 0 Then
                            cmd1.Parameters.AddWithValue("@qty", 1)
                            cmd1.Parameters.AddWithValue("@free", 0)
                        ElseIf Val(dr.Item("qty") & String.Empty) = 0 And Val(dr.Item("free") & String.Empty) = 0 Then
                            cmd1.Parameters.AddWithValue("@qty", 1)
                            cmd1.Parameters.AddWithValue("@free", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@qty", dr.Item("qty"))
                            cmd1.Parameters.AddWithValue("@free", dr.Item("free"))
                        End If
                        cmd1.Parameters.AddWithValue("@mrp", dr.Item("mrp"))
                        cmd1.Parameters.AddWithValue("@rate", dr.Item("Rate"))
                        ' This repeats the first quantity test so that only rate-and-amount lines
                        ' with no quantity lose their disc1.
                        If Val(dr.Item("rate")) <> 0 And Val(dr.Item("ammmount")) <> 0 And Val(dr.Item("qty")) = 0 And Val(dr.Item("free")) = 0 Then
                            cmd1.Parameters.AddWithValue("@disc1", 0)
                        Else
                            cmd1.Parameters.AddWithValue("@disc1", dr.Item("disc1"))
                        End If
                        cmd1.Parameters.AddWithValue("@disc2", dr.Item("disc2"))
                        cmd1.Parameters.AddWithValue("@sdiscount", dr.Item("sdiscount"))
                        cmd1.Parameters.AddWithValue("@addis", dr.Item("addis"))
                        cmd1.Parameters.AddWithValue("@bddis", dr.Item("bddis"))
                        ' abcsamo is stored as the sum of the source abcsamo and sdiscount, with
                        ' nulls read as 0. For example, 5 and 2 give 7.
                        cmd1.Parameters.AddWithValue("@abcsamo", Val(dr.Item("abcsamo") & String.Empty) + Val(dr.Item("sdiscount") & String.Empty))
                        cmd1.Parameters.AddWithValue("@batch", dr.Item("batch"))
                        If IsDBNull(dr.Item("exp")) Then
                            cmd1.Parameters.AddWithValue("@exp", Format(Today, "dd-MM-yyyy"))
                        Else
                            cmd1.Parameters.AddWithValue("@exp", Format(dr.Item("exp"), "dd-MM-yyyy"))
                        End If
                        cmd1.Parameters.AddWithValue("@misc2", 0)
                        cmd1.Parameters.AddWithValue("@ssta", dr.Item("ssta"))

                        ' The tax column stores the source tax followed by a two-letter suffix.
                        ' For ltype N or n, character 13 of misc4 maps "I" to IM, "E" to EM and
                        ' "W" to IS, and anything else to ES. For example, tax "5" with "E" gives
                        ' "5EM".
                        If dr.Item("ltype").ToString = "N" Or dr.Item("ltype").ToString = "n" Then
                            qtyy = dr.Item("tax").ToString & (IIf(Mid(dr.Item("misc4").ToString(), 13, 1) = "I", "IM", IIf(Mid(dr.Item("misc4").ToString(), 13, 1) = "E", "EM", IIf(Mid(dr.Item("misc4").ToString(), 13, 1) = "W", "IS", "ES"))))
                            cmd1.Parameters.AddWithValue("@tax", qtyy)
                        ElseIf dr.Item("ltype").ToString = "c" Or dr.Item("ltype").ToString = "C" Then
                            ' For ltype C or c, character 13 of misc4 gives IS when it is "I" and
                            ' ES otherwise.
                            qtyy = dr.Item("tax").ToString & (IIf(Mid(dr.Item("misc4").ToString(), 13, 1) = "I", "IS", "ES"))
                            cmd1.Parameters.AddWithValue("@tax", qtyy)
                        Else
                            ' Every other ltype always gets the ES suffix.
                            qtyy = dr.Item("tax").ToString & "ES"
                            cmd1.Parameters.AddWithValue("@tax", qtyy)
                        End If
                        cmd1.Parameters.AddWithValue("@sstaamo", dr.Item("sstaamo"))
                        ' This placeholder fills the amount column. Its value is the source
                        ' ammmount minus the source abcsamo plus sstaamo. For example, 100 − 5 +
                        ' 12 = 107. The original abcsamo is used here, not the sum stored in the
                        ' abcsamo column.
                        cmd1.Parameters.AddWithValue("@ammmount", (Val(dr.Item("ammmount") & String.Empty) - Val(dr.Item("abcsamo") & String.Empty) + Val(dr.Item("sstaamo") & String.Empty)))
                        ' misc1 is filled from the source dsm, and rem1 below is filled from the
                        ' source nera.
                        cmd1.Parameters.AddWithValue("@misc1", dr.Item("dsm"))
                        cmd1.Parameters.AddWithValue("@misc4", dr.Item("misc4"))
                        ' Lines of bills whose master account is "C" are marked "CANCEL" in
                        ' mfritem. All other lines get "A".
                        If dr.Item("account").ToString() = "C" Then
                            cmd1.Parameters.AddWithValue("@mfritem", "CANCEL")
                        Else
                            cmd1.Parameters.AddWithValue("@mfritem", "A")
                        End If
                        cmd1.Parameters.AddWithValue("@company", dr.Item("company"))
                        cmd1.Parameters.AddWithValue("@godwon", dr.Item("godwon"))
                        cmd1.Parameters.AddWithValue("@rout", dr.Item("rout"))
                        cmd1.Parameters.AddWithValue("@area", dr.Item("Area"))
                        cmd1.Parameters.AddWithValue("@mr", dr.Item("mr"))
                        cmd1.Parameters.AddWithValue("@rem1", dr.Item("nera"))
                        ' rate_qty uses the source quantity, not the quantity substituted above,
                        ' so a line stored with quantity 1 from a source quantity of 0 still gets
                        ' 0. For example, quantity 10 at rate 4.5 gives 45.
                        cmd1.Parameters.AddWithValue("@rate_qty", (Val(dr.Item("qty") & String.Empty) * Val(dr.Item("rate") & String.Empty)))
                        ' rate_qty_dis subtracts the line's sdiscount from the same product. For
                        ' example, 45 − 2 gives 43.
                        cmd1.Parameters.AddWithValue("@rate_qty_dis", (Val(dr.Item("qty") & String.Empty) * Val(dr.Item("rate") & String.Empty)) - Val(dr.Item("sdiscount") & String.Empty))
                        cmd1.Parameters.AddWithValue("@bedonp", dr.Item("sed"))
                        ' The excise columns are renamed here too. sed goes to bedonp, issueqty to
                        ' assval, bed to bedp, and the original abcsamo to exiamo.
                        cmd1.Parameters.AddWithValue("@assval", dr.Item("issueqty"))
                        cmd1.Parameters.AddWithValue("@bedp", dr.Item("bed"))
                        cmd1.Parameters.AddWithValue("@exiamo", dr.Item("abcsamo"))
                        ' ssex is multiplied by the line quantity only when it is non-zero and the
                        ' master ltype is "3". Otherwise it is 0. nera is "P" in both branches.
                        If Val(dr.Item("ssex") & String.Empty) <> 0.0 And dr.Item("ltype") = "3" Then
                            cmd1.Parameters.AddWithValue("@ssex", dr.Item("ssex") * dr.Item("qty"))
                            cmd1.Parameters.AddWithValue("@nera", "P")
                        Else
                            cmd1.Parameters.AddWithValue("@ssex", 0)
                            cmd1.Parameters.AddWithValue("@nera", "P")
                        End If
                        cmd1.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString())
                    End Try


                    IndexUpdateForm.ProgressBar1.Value = j
                    IndexUpdateForm.lblCentre.Text = Math.Round((j / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & j
                    IndexUpdateForm.Refresh()
                    ' As in the header stage, the counter advances whether the row succeeded or
                    ' was reported.
                    j = j + 1
                Next
            Catch ex As Exception
                MsgBox("Error found at Bill's Items Transfer")
            End Try
            ' Final stage. It tidies the transferred lines and carries the voucher counters over.
            Try
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Transfer  : UPDATING GROUPS" + vbNewLine + "File Name : GLEDGER" + vbNewLine + "Data From : " + pathFrom
                ' Destination lines with a pack of 0, including those just copied, are set to pack
                ' 1.
                code = "update DIS  SET pack=1 where pack=0"
                cmd = New OleDbCommand(code, cn)
                cmd.ExecuteNonQuery()
                Dim ds5 As New DataSet
                sql = "select * from slipno "
                Dim Ad5 As New OleDb.OleDbDataAdapter(sql, DbFrom)
                Ad5.Fill(ds5, "slip")
                ' The first row of the source slipno table supplies the counters. It is read again
                ' here rather than reused from the start of the method.
                With ds5.Tables("slip").Rows(0)
                    ' The update has no WHERE clause, so every row in the destination slipno table
                    ' gets these voucher and svoucher values.
                    code = "update slipno  SET voucher=?,svoucher=?"
                    cmd = New OleDbCommand(code, cn)
                    cmd.Parameters.AddWithValue("@voucher", .Item("voucher"))
                    cmd.Parameters.AddWithValue("@svoucher", .Item("svoucher"))
                    cmd.ExecuteNonQuery()
                End With

            Catch ex As Exception
                MsgBox("Error found at Update Group Into Items Transfer")
            End Try
            ' Both connections are closed only when the outer Try reaches its end. The outer Catch
            ' does not close them.
            cn.Close()
            DbFrom.Close()
        Catch ex As Exception
            ' The only message for any failure outside the stages, including a failure that is not
            ' about the path, such as the destination connection failing to open.
            MsgBox("Data on selected path, not found")
        End Try
    End Sub
End Module
