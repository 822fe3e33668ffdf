' Copies a company's data from a source database into the company database in a fixed sequence of
' stages. Sale-type rows go into supportall in three filtered passes, then come the rate table,
' the item batch table, bill headers (mdis), bill lines (dis), and a few closing fixes to dis and
' slipno. Source rows come through the shared DbFrom connection and target writes go through one
' local connection, CCon. Each stage has its own Try, so a failing stage shows a message box and
' the next stage still runs. Before the bill stages, DbFrom is replaced by a connection to the
' application's DATA folder, so those stages and the slipno fix read from there.
Imports System.IO
Imports System.Data.OleDb
Partial Module DataTransferAll

    ''' <summary>
    ''' Any exception not caught inside a stage lands in the outer Catch at the end, which shows one
    ''' fixed message and closes CCon. This covers a missing slipno.csv, a failed CCon.Open and a
    ''' failed reopen of DbFrom. In those cases none of the later stages run.
    ''' </summary>
    Public Sub MargEntry_ImportCSV()
        ' Created outside the outer Try so that both the normal path and the outer Catch can close
        ' the same connection object.
        Dim CCon As New OleDbConnection
        Try
            Dim query As String
            Dim Da As OleDbDataAdapter
            Dim ds As DataSet
            Dim cmd1 As OleDbCommand
            Dim dcmd As OleDbCommand
            Dim drow As DataRow
            Dim dgcmd As OleDbCommand
            Dim diCmd As New OleDbCommand
            Dim djCmd As New OleDbCommand
            Dim adp As New OleDbDataAdapter
            Dim dst As New DataSet
            Dim Dmy_bs As DataTable = New DataTable
            Dim DcS As String
            Dim drd As OleDbDataReader
            Dim Dco As String
            ' Reads the first row of slipno.csv under pathFrom through csvToDatatable_2 and keeps
            ' the last character of its mf11 value. The read happens before CCon is opened, so a
            ' missing file or empty table throws into the outer Catch and nothing is transferred.
            Dim nlstr As String = Microsoft.VisualBasic.Strings.Right(csvToDatatable_2(pathFrom + "\slipno.csv", ",").Rows(0)("mf11"), 1)
            ' Each stage resets lblTop the same way. The monospaced font lines up the colons of
            ' the three header lines, since "Transfer  ", "File Name " and "Data From " are each
            ' ten characters long.
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : SALE PURCHASE MASTER" + vbCrLf + "File Name : SALETYPE" + vbCrLf + "Data From : " & pathFrom
            ' The loops run on the UI thread and do not pump messages, so both forms are repainted
            ' explicitly before the stage's work starts.
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            ' CCon is opened once and shared by every insert, update and delete in all stages, so
            ' no stage opens or closes its own target connection.
            CCon.ConnectionString = CompanyModule.connectionString
            CCon.Open()
            Try
                ' MID in Jet SQL is 1-based, so this takes SALTYP rows whose sgcode starts with J6
                ' or J5. It runs against the source connection DbFrom, not the target.
                query = "select * from SALTYP where MID(sgcode,1,2) ='J6' or MID(sgcode,1,2) ='J5'"
                ' DbFrom may be closed at this point. DataAdapter.Fill opens a closed connection
                ' for the call and returns it to its previous state afterwards.
                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                Da.Fill(ds, "table_SALTYP")
                ' The bar's maximum is the stage's row count. When the source returns no rows the
                ' loop body never runs, so the percentage division below is never reached with a
                ' zero maximum.
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("table_SALTYP").Rows.Count
                ' Set once a stage's source query has succeeded, before any row is written, so it
                ' can be "Yes" even if every insert then fails.
                anychangeindata = "Yes"
                For k As Integer = 0 To ds.Tables("table_SALTYP").Rows.Count - 1
                    ' Each row gets three numbers from fixed offsets, converted to strings by
                    ' assignment. Row 0 gets "201", "301" and "401"; row 5 gets "206", "306" and
                    ' "406". The three bands stay apart only below 100 rows: row 100 would get
                    ' 301, the same as row 0's second code.
                    Dim salcode1 As String = k + 201
                    Dim salcode As String = k + 301
                    Dim Tcode As String = k + 401
                    drow = ds.Tables("table_SALTYP").Rows(k)
                    cmd1 = New OleDbCommand()
                    cmd1.Connection = CCon
                    ' OleDb binds "?" placeholders by position, not by name, so the AddWithValue
                    ' calls below must follow the column list exactly (22 columns, 22 values). The
                    ' target form and gcode take the source row's scode and tcode.
                    cmd1.CommandText = "INSERT INTO supportall(form,gcode,code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,type,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd1.Parameters.AddWithValue("@form", drow("scode"))
                    cmd1.Parameters.AddWithValue("@gcode", drow("tcode"))
                    cmd1.Parameters.AddWithValue("@code", salcode1)
                    cmd1.Parameters.AddWithValue("@parnam", drow("parnam"))
                    cmd1.Parameters.AddWithValue("@sgcode", drow("sgcode"))
                    cmd1.Parameters.AddWithValue("@scode", salcode)
                    cmd1.Parameters.AddWithValue("@sname", drow("sname"))
                    cmd1.Parameters.AddWithValue("@tgcode", drow("tgcode"))
                    cmd1.Parameters.AddWithValue("@tcode", Tcode)
                    cmd1.Parameters.AddWithValue("@tname", drow("tname"))
                    ' A positive tax is copied with type "TES". A zero, negative or null tax
                    ' becomes 0 with type "EES". For example, tax 5 gives 5/"TES" and tax -2 gives
                    ' 0/"EES". Every branch adds tax before type, which keeps the positional order
                    ' intact.
                    If Not IsDBNull(drow("tax")) Then
                        If drow("tax") > 0 Then
                            cmd1.Parameters.AddWithValue("@tax", drow("tax"))
                            cmd1.Parameters.AddWithValue("@type", "TES")
                        Else
                            cmd1.Parameters.AddWithValue("@tax", 0)
                            cmd1.Parameters.AddWithValue("@type", "EES")
                        End If
                    Else
                        cmd1.Parameters.AddWithValue("@tax", 0)
                        cmd1.Parameters.AddWithValue("@type", "EES")
                    End If
                    ' Every imported row gets the same basis text, and all nine percentage columns
                    ' are set to zero.
                    cmd1.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    cmd1.Parameters.AddWithValue("@aper", 0)
                    cmd1.Parameters.AddWithValue("@bper", 0)
                    cmd1.Parameters.AddWithValue("@cper", 0)
                    cmd1.Parameters.AddWithValue("@dper", 0)
                    cmd1.Parameters.AddWithValue("@eper", 0)
                    cmd1.Parameters.AddWithValue("@fper", 0)
                    cmd1.Parameters.AddWithValue("@gper", 0)
                    cmd1.Parameters.AddWithValue("@hper", 0)
                    cmd1.Parameters.AddWithValue("@iper", 0)
                    cmd1.ExecuteNonQuery()
                    ' Points the ledgername entry whose scode matches the source scode at the new
                    ' number. StrComp with compare mode 0 is a binary, case-sensitive match.
                    ' ordnoid is sgcode followed by the new number, so "J5" with 301 gives
                    ' "J5301". Appending "" turns a null scode into an empty string, which then
                    ' matches only empty scodes.
                    DcS = "UPDATE ledgername set ID=?,ordnoid=? WHERE strcomp(scode,?,0)=0 "
                    dcmd = New OleDbCommand(DcS, CCon)
                    dcmd.Parameters.AddWithValue("@id", salcode)
                    dcmd.Parameters.AddWithValue("@ordnoid", drow("sgcode") & salcode)
                    dcmd.Parameters.AddWithValue("@scode", drow("scode") & "")
                    dcmd.ExecuteNonQuery()
                    ' A second pass over ledgername does the same for the row's tcode, using the
                    ' 400-band number and tgcode as the ordnoid prefix. The SET and WHERE values
                    ' are again bound in placeholder order: id, ordnoid, then the scode to match.
                    DcS = "UPDATE ledgername set ID=?,ordnoid=? WHERE strcomp(scode,?,0)=0 "
                    dcmd = New OleDbCommand(DcS, CCon)
                    dcmd.Parameters.AddWithValue("@id", Tcode)
                    dcmd.Parameters.AddWithValue("@ordnoid", drow("tgcode") & Tcode)
                    dcmd.Parameters.AddWithValue("@scode", drow("tcode") & "")
                    dcmd.ExecuteNonQuery()
                    ' The progress label shows k as a share of the row count, rounded to whole
                    ' percent. With 50 rows, k = 24 shows "48 %".
                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = Math.Round(k / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & k
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                ' Any failure inside this stage ends the stage at that row. Rows already inserted
                ' and ledgername rows already updated stay in place, because there is no
                ' transaction.
                MsgBox("Error found at Sales Purchase Transfer")
            End Try

            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : SERIES" + vbCrLf + "File Name : SALETYPE" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Try
                ' Series rows are those with sgcode 'SERIES' and a non-empty parnam; rows with a
                ' null parnam also fail the <> test in SQL.
                query = "select * from SALTYP where sgcode='SERIES' AND parnam<>''"
                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                Da.Fill(ds, "table_SALTYP")
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("table_SALTYP").Rows.Count
                anychangeindata = "Yes"
                For k As Integer = 0 To ds.Tables("table_SALTYP").Rows.Count - 1
                    drow = ds.Tables("table_SALTYP").Rows(k)
                    cmd1 = New OleDbCommand()
                    cmd1.Connection = CCon
                    ' 15 columns and 15 values, bound positionally in the order added below.
                    cmd1.CommandText = "INSERT INTO supportall(code,parnam,sgcode,sname,tname,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ' Series are renumbered 1, 2, 3 … in the order Fill returned them, replacing
                    ' any source code. tname is always "BOTH".
                    cmd1.Parameters.AddWithValue("@code", k + 1)
                    cmd1.Parameters.AddWithValue("@parnam", drow("parnam"))
                    cmd1.Parameters.AddWithValue("@sgcode", drow("sgcode"))
                    cmd1.Parameters.AddWithValue("@sname", drow("sname"))
                    cmd1.Parameters.AddWithValue("@tname", "BOTH")
                    cmd1.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    cmd1.Parameters.AddWithValue("@aper", 0)
                    cmd1.Parameters.AddWithValue("@bper", 0)
                    cmd1.Parameters.AddWithValue("@cper", 0)
                    cmd1.Parameters.AddWithValue("@dper", 0)
                    cmd1.Parameters.AddWithValue("@eper", 0)
                    cmd1.Parameters.AddWithValue("@fper", 0)
                    cmd1.Parameters.AddWithValue("@gper", 0)
                    cmd1.Parameters.AddWithValue("@hper", 0)
                    cmd1.Parameters.AddWithValue("@iper", 0)
                    cmd1.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = Math.Round(k / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & k
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                MsgBox("Error found at Series Transfer")
            End Try
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : STORE" + vbCrLf + "File Name : SALETYPE" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Try
                ' Store rows keep their own code and scode unchanged. Unlike the first stage, they
                ' are neither renumbered nor linked in ledgername.
                query = "select * from SALTYP where sgcode='GODWON' "
                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                Da.Fill(ds, "table_SALTYP")
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("table_SALTYP").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("table_SALTYP").Rows.Count
                anychangeindata = "Yes"
                For k As Integer = 0 To ds.Tables("table_SALTYP").Rows.Count - 1
                    drow = ds.Tables("table_SALTYP").Rows(k)
                    cmd1 = New OleDbCommand()
                    cmd1.Connection = CCon
                    ' 14 columns, matched by the 14 positional values that follow.
                    cmd1.CommandText = "INSERT INTO supportall(code,parnam,sgcode,scode,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd1.Parameters.AddWithValue("@code", drow("code"))
                    cmd1.Parameters.AddWithValue("@parnam", drow("parnam"))
                    cmd1.Parameters.AddWithValue("@sgcode", drow("sgcode"))
                    cmd1.Parameters.AddWithValue("@scode", drow("scode"))
                    cmd1.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    cmd1.Parameters.AddWithValue("@aper", 0)
                    cmd1.Parameters.AddWithValue("@bper", 0)
                    cmd1.Parameters.AddWithValue("@cper", 0)
                    cmd1.Parameters.AddWithValue("@dper", 0)
                    cmd1.Parameters.AddWithValue("@eper", 0)
                    cmd1.Parameters.AddWithValue("@fper", 0)
                    cmd1.Parameters.AddWithValue("@gper", 0)
                    cmd1.Parameters.AddWithValue("@hper", 0)
                    cmd1.Parameters.AddWithValue("@iper", 0)
                    cmd1.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = Math.Round(k / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & k
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                MsgBox("Error found at Godwon Transfer")
            End Try
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : RATE MASTER" + vbCrLf + "File Name : RATE" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            ' This stage also clears the percentage label before starting, which the earlier
            ' stages leave showing the last value.
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            Try
                query = "select * from rate "
                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                ' The source is read before the target is emptied, so a failed read throws before
                ' the DELETE and the existing target rates survive. A failure after the DELETE
                ' leaves the target partly filled.
                Da.Fill(ds, "rate")
                Dim DELQ_rate As String = "DELETE from RATE"
                cmd1 = New OleDbCommand(DELQ_rate, CCon)
                cmd1.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("rate").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("rate").Rows.Count
                anychangeindata = "Yes"
                For k As Integer = 0 To ds.Tables("rate").Rows.Count - 1
                    drow = ds.Tables("rate").Rows(k)
                    cmd1 = New OleDbCommand()
                    cmd1.Connection = CCon
                    ' The source column rate is written to the target column ratea.
                    cmd1.CommandText = "INSERT INTO rate(pcode,code,ratea,disc1,disc2,edisc1,srno) values(?,?,?,?,?,?,?)"
                    cmd1.Parameters.AddWithValue("@pcode", drow("pcode"))
                    cmd1.Parameters.AddWithValue("@code", drow("code"))
                    cmd1.Parameters.AddWithValue("@ratea", drow("rate"))
                    cmd1.Parameters.AddWithValue("@disc1", drow("disc1"))
                    ' Where disc2 goes depends on pcode. With a pcode, disc2 stays in disc2 and
                    ' edisc1 is 0. Without one, disc2 moves to edisc1 and disc2 is 0. A row with
                    ' pcode null and disc2 3 is stored as disc2 0, edisc1 3.
                    If Not IsDBNull(drow("pcode")) Then
                        cmd1.Parameters.AddWithValue("@disc2", drow("disc2"))
                        cmd1.Parameters.AddWithValue("@edisc1", 0)
                    Else
                        cmd1.Parameters.AddWithValue("@disc2", 0)
                        cmd1.Parameters.AddWithValue("@edisc1", drow("disc2"))
                    End If
                    ' srno is the zero-based position of the row in the filled table.
                    cmd1.Parameters.AddWithValue("@srno", k)
                    cmd1.ExecuteNonQuery()
                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = Math.Round(k / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & k
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                MsgBox("Error found at Rate Transfer")
            End Try
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : ITEM BATCH MASTER" + vbCrLf + "File Name : PROBAT" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Try
                query = "select * from PROBAT"
                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                ' Same order as the rate stage: the source is filled first and the target PROBAT
                ' is cleared only after that succeeds.
                Da.Fill(ds, "PROBAT")
                'Add PROBAT
                Dim DELQ_PROBAT As String = "DELETE from PROBAT"
                cmd1 = New OleDbCommand(DELQ_PROBAT, CCon)
                cmd1.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("PROBAT").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("PROBAT").Rows.Count
                anychangeindata = "Yes"
                For k As Integer = 0 To ds.Tables("PROBAT").Rows.Count - 1
                    ' Each batch row has its own Try. A bad row shows the full exception text, is
                    ' skipped, and the loop goes on to the next row with progress still advancing.
                    Try
                        drow = ds.Tables("PROBAT").Rows(k)
                        dcmd = New OleDbCommand()
                        dcmd.Connection = CCon
                        ' 46 columns. The values below are added strictly in this column order
                        ' because OleDb ignores the parameter names.
                        dcmd.CommandText = "INSERT INTO PROBAT(batchno,[exp],mfd,[code],[Name],billname,product,packing,unit,[decimal],smscode,[pack],mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,barcode,opening,balance,freeope,freebal,sto_a,sto_b,sto_c,sto_d,stof_a,stof_b,stof_c,stof_d,stq_a,stq_b,stq_c,stq_d,stf_a,stf_b,stf_c,stf_d) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        ' A null batch number is stored as an empty string.
                        If Not IsDBNull(drow("batchno")) Then
                            dcmd.Parameters.AddWithValue("@batchno", drow("batchno"))
                        Else
                            dcmd.Parameters.AddWithValue("@batchno", "")
                        End If

                        ' A missing expiry is replaced with today's date. Both branches pass a
                        ' day-month-four-digit-year text rather than a date value.
                        If IsDBNull(drow("exp")) Then
                            dcmd.Parameters.AddWithValue("@exp", Format(Today, "dd-MM-yyyy"))
                        Else
                            dcmd.Parameters.AddWithValue("@exp", Format(drow("exp"), "dd-MM-yyyy"))
                        End If
                        ' A missing manufacture date also becomes today's date as text. A present
                        ' one is passed through as the raw source value, without the formatting
                        ' applied to exp.
                        If IsDBNull(drow("mfd")) Then
                            dcmd.Parameters.AddWithValue("@mfd", Format(Today, "dd-MM-yyyy"))
                        Else
                            dcmd.Parameters.AddWithValue("@mfd", (drow("mfd")))
                        End If
                        dcmd.Parameters.AddWithValue("@code", drow("code"))
                        dcmd.Parameters.AddWithValue("@name", drow("Name"))
                        dcmd.Parameters.AddWithValue("@billname", drow("billname"))
                        dcmd.Parameters.AddWithValue("@product", drow("product"))
                        dcmd.Parameters.AddWithValue("@packing", drow("packing"))
                        dcmd.Parameters.AddWithValue("@unit", drow("unit"))
                        dcmd.Parameters.AddWithValue("@decimal", drow("decimal"))
                        ' smscode is always empty. The parameter's spelling has no effect, because
                        ' binding is positional.
                        dcmd.Parameters.AddWithValue("@smsode", "")
                        dcmd.Parameters.AddWithValue("@pack", drow("pack"))
                        ' From here to tqty, each null price, rate or quantity is replaced with 0,
                        ' while non-null values are copied unchanged.
                        If IsDBNull(drow("mrp")) Then
                            dcmd.Parameters.AddWithValue("@mrp", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@mrp", drow("mrp"))
                        End If
                        If IsDBNull(drow("prate")) Then
                            dcmd.Parameters.AddWithValue("@prate", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@prate", drow("prate"))
                        End If
                        If IsDBNull(drow("lprate")) Then
                            dcmd.Parameters.AddWithValue("@lprate", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@lprate", drow("lprate"))
                        End If
                        If IsDBNull(drow("ratea")) Then
                            dcmd.Parameters.AddWithValue("@ratea", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@ratea", drow("ratea"))
                        End If
                        If IsDBNull(drow("rateb")) Then
                            dcmd.Parameters.AddWithValue("@rateb", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@rateb", drow("rateb"))
                        End If

                        If IsDBNull(drow("ratec")) Then
                            dcmd.Parameters.AddWithValue("@ratec", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@ratec", drow("ratec"))
                        End If
                        If IsDBNull(drow("rated")) Then
                            dcmd.Parameters.AddWithValue("@rated", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@rated", drow("rated"))
                        End If
                        If IsDBNull(drow("ratee")) Then
                            dcmd.Parameters.AddWithValue("@ratee", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@ratee", drow("ratee"))
                        End If
                        If IsDBNull(drow("ratef")) Then
                            dcmd.Parameters.AddWithValue("@ratef", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@ratef", drow("ratef"))
                        End If
                        If IsDBNull(drow("rateg")) Then
                            dcmd.Parameters.AddWithValue("@rateg", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@rateg", drow("rateg"))
                        End If
                        If IsDBNull(drow("rateh")) Then
                            dcmd.Parameters.AddWithValue("@rateh", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@rateh", drow("rateh"))
                        End If
                        If IsDBNull(drow("ratei")) Then
                            dcmd.Parameters.AddWithValue("@ratei", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@ratei", drow("ratei"))
                        End If
                        If IsDBNull(drow("tqty")) Then
                            dcmd.Parameters.AddWithValue("@tqty", 0)
                        Else
                            dcmd.Parameters.AddWithValue("@tqty", drow("tqty"))
                        End If
                        ' The target barcode comes from the source column mycode.
                        dcmd.Parameters.AddWithValue("@barcode", drow("mycode"))


                        ' Opening and balance quantities are copied as they are, nulls included.
                        dcmd.Parameters.AddWithValue("@opening", drow("opening"))
                        dcmd.Parameters.AddWithValue("@balance", drow("balance"))
                        dcmd.Parameters.AddWithValue("@freeope", drow("freeope"))
                        dcmd.Parameters.AddWithValue("@freebal", drow("freebal"))
                        ' The a-column always comes from O_a. The b to d columns are read inside a
                        ' Try, because looking up a column the source table lacks throws. In that
                        ' case the catch supplies zeros for all three. The next three blocks
                        ' follow the same pattern for fO_, b_ and fb_.
                        dcmd.Parameters.AddWithValue("@sto_a", drow("O_a"))
                        Try
                            dcmd.Parameters.AddWithValue("@sto_b", drow("O_b"))
                            dcmd.Parameters.AddWithValue("@sto_c", drow("O_c"))
                            dcmd.Parameters.AddWithValue("@sto_d", drow("O_d"))
                        Catch ex As Exception
                            dcmd.Parameters.AddWithValue("@sto_b", 0)
                            dcmd.Parameters.AddWithValue("@sto_c", 0)
                            dcmd.Parameters.AddWithValue("@sto_d", 0)
                        End Try

                        dcmd.Parameters.AddWithValue("@stof_a", drow("fO_a"))
                        Try
                            dcmd.Parameters.AddWithValue("@stof_b", drow("fO_b"))
                            dcmd.Parameters.AddWithValue("@stof_c", drow("fO_c"))
                            dcmd.Parameters.AddWithValue("@stof_d", drow("fO_d"))
                        Catch ex As Exception
                            dcmd.Parameters.AddWithValue("@stof_b", 0)
                            dcmd.Parameters.AddWithValue("@stof_c", 0)
                            dcmd.Parameters.AddWithValue("@stof_d", 0)
                        End Try

                        dcmd.Parameters.AddWithValue("@stq_a", drow("b_a"))
                        Try

                            dcmd.Parameters.AddWithValue("@stq_b", drow("b_b"))
                            dcmd.Parameters.AddWithValue("@stq_c", drow("b_c"))
                            dcmd.Parameters.AddWithValue("@stq_d", drow("b_d"))

                        Catch ex As Exception
                            dcmd.Parameters.AddWithValue("@stq_b", 0)
                            dcmd.Parameters.AddWithValue("@stq_c", 0)
                            dcmd.Parameters.AddWithValue("@stq_d", 0)
                        End Try

                        dcmd.Parameters.AddWithValue("@stf_a", drow("fb_a"))
                        Try
                            dcmd.Parameters.AddWithValue("@stf_b", drow("fb_b"))
                            dcmd.Parameters.AddWithValue("@stf_c", drow("fb_c"))
                            dcmd.Parameters.AddWithValue("@stf_d", drow("fb_d"))
                        Catch ex As Exception
                            dcmd.Parameters.AddWithValue("@stf_b", 0)
                            dcmd.Parameters.AddWithValue("@stf_c", 0)
                            dcmd.Parameters.AddWithValue("@stf_d", 0)
                        End Try
                        ' Reached only when every value above was added without an uncaught error.
                        ' Otherwise the row-level catch reports it.
                        dcmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = Math.Round(k / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & k
                    IndexUpdateForm.Refresh()
                Next
            Catch ex As Exception
                ' Reached only when the fill, the DELETE or the setup before the loop fails, since
                ' each row has its own handler.
                MsgBox("Error found at Batch Transfer")
            End Try
            ' Row counter for the two bill stages; the header stage counts from 1 and the line
            ' stage from 0.
            Dim Sr_No As Integer = 1
            ' DbFrom is replaced by a new Jet 4.0 connection to the DATA folder beside the
            ' executable, with the dBASE IV extended property. Each table file in that folder is
            ' read as a table, and the header lines still display pathFrom. It is opened
            ' explicitly because ExecuteReader, unlike Fill, needs an open connection. If opening
            ' fails, the outer Catch ends the whole routine.
            DbFrom = New OleDbConnection()

            DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
            DbFrom.Open()
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : MAIN BILL RECORDS" + vbCrLf + "File Name : MDIS" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Try
                ' A forward-only reader over the bill headers in type order. It stays open for the
                ' whole loop while inserts run on the separate CCon connection.
                query = "select * from mdis order by type"
                Dim cmd2 As OleDbCommand
                cmd2 = New OleDbCommand(query, DbFrom)
                drd = cmd2.ExecuteReader
                ' The target mdis is emptied only after ExecuteReader has succeeded, so a failed
                ' source query leaves the existing headers untouched.
                Dco = "DELETE FROM mdis "
                dgcmd = New OleDbCommand(Dco, CCon)
                dgcmd.ExecuteNonQuery()
                ' A separate count query sizes the bar and is executed a second time for the
                ' label. The reader itself cannot report a row count in advance.
                diCmd = New OleDbCommand("select count(*) from mdis", DbFrom)
                IndexUpdateForm.ProgressBar1.Maximum = diCmd.ExecuteScalar()
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & diCmd.ExecuteScalar()
                ' Counting from 1 and updating after each row makes the last row show 100 %. With
                ' 200 headers, row 200 gives 200/200.
                Sr_No = 1
                While (drd.Read())
                    ' A failing header shows its exception text and is skipped. The reader keeps
                    ' going with the next row.
                    Try
                        dgcmd = New OleDbCommand
                        dgcmd.Connection = CCon
                        ' Both statements insert 66 columns with the same value order and differ
                        ' only in the fourth column. With no date, the value built from chDate is
                        ' written into chdate; otherwise the formatted date goes into [date].
                        If IsDBNull(drd("date")) Then
                            dgcmd.CommandText = "Insert Into mdis([type],vcn,challan,chdate,codep,voucher,amountp,amounte,amountt,ceby,taxamo,addis,bddis,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,account,status,ltype,godwon,godwonto,mr,area,rout,remark1,remark2,remark3,remark4,lrno,lrda,nocs,pm,transport,docu,docu1,docu2,misc1,misc2,misc3,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,salun,taxun,tax,isuedate,remodate,canc) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Else
                            dgcmd.CommandText = "Insert Into mdis([type],vcn,challan,[date],codep,voucher,amountp,amounte,amountt,ceby,taxamo,addis,bddis,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,account,status,ltype,godwon,godwonto,mr,area,rout,remark1,remark2,remark3,remark4,lrno,lrda,nocs,pm,transport,docu,docu1,docu2,misc1,misc2,misc3,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,salun,taxun,tax,isuedate,remodate,canc) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        End If
                        dgcmd.Parameters.AddWithValue("@type", drd("Type"))
                        dgcmd.Parameters.AddWithValue("@vcn", drd("vcn"))
                        dgcmd.Parameters.AddWithValue("@challan", drd("challan"))
                        If IsDBNull(drd("date")) Then
                            ' If both date and chDate are null, Convert.ToDateTime throws on
                            ' DBNull, and the row-level catch reports the row and skips it.
                            dgcmd.Parameters.AddWithValue("@date", Format(Convert.ToDateTime(drd("chDate")), "dd-MM-yyyy"))
                        Else
                            dgcmd.Parameters.AddWithValue("@date", Format(Convert.ToDateTime(drd("Date")), "dd-MM-yyyy"))
                        End If
                        dgcmd.Parameters.AddWithValue("@codep", drd("codep"))
                        dgcmd.Parameters.AddWithValue("@voucher", drd("voucher"))
                        ' Appending String.Empty turns a null into "", and Val("") is 0. Val reads
                        ' the leading number from text, so "12.50" becomes 12.5. The same idiom is
                        ' used for the other amounts below.
                        dgcmd.Parameters.AddWithValue("@amountp", Val(drd("amountp") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@amounte", Val(drd("amounte") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@amountt", Val(drd("amountt") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@ceby", drd("ceby") & String.Empty)

                        dgcmd.Parameters.AddWithValue("@taxamo", Val(drd("taxamo") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@addis", Val(drd("addis") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@bddis", Val(drd("bddis") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@discount", Val(drd("discount") & String.Empty))
                        ' The three additional-charge slots take their codes from othun, pacun and
                        ' freun, and their amounts from other, packing and freight. Null amounts
                        ' become 0. Each effect value comes from the shared Setting object, not
                        ' from the source row.
                        dgcmd.Parameters.AddWithValue("@othcode1", drd("othun") & String.Empty)
                        If IsDBNull(drd("other")) Then
                            dgcmd.Parameters.AddWithValue("@othamt1", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@othamt1", drd("other"))
                        End If

                        dgcmd.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                        dgcmd.Parameters.AddWithValue("@othcode2", drd("pacun") & String.Empty)
                        If IsDBNull(drd("packing")) Then
                            dgcmd.Parameters.AddWithValue("@othamt2", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@othamt2", drd("packing"))
                        End If

                        dgcmd.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                        dgcmd.Parameters.AddWithValue("@othcode3", drd("freun") & String.Empty)
                        If IsDBNull(drd("freight")) Then
                            dgcmd.Parameters.AddWithValue("@othamt3", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@othamt3", drd("freight"))
                        End If

                        dgcmd.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                        ' A null round-off becomes 0; any other value is converted to Double
                        ' first.
                        If IsDBNull(drd("Round")) Then
                            dgcmd.Parameters.AddWithValue("@round", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@round", CDbl(drd("Round")))
                        End If

                        ' The 35th character of MISC3 (Mid is 1-based) chooses how cash and final
                        ' are stored. "S" keeps both as they are. "C" moves final into cash, so
                        ' cash 100 and final 250 become cash 350 and final 0. Anything else,
                        ' including a MISC3 shorter than 35 characters where Mid returns "", keeps
                        ' both as well.
                        If Mid(drd("MISC3").ToString, 35, 1) = "S" Then
                            dgcmd.Parameters.AddWithValue("@cash", Val(drd("cash") & String.Empty))
                            dgcmd.Parameters.AddWithValue("@final", Val(drd("final") & String.Empty))
                        ElseIf Mid(drd("MISC3").ToString, 35, 1) = "C" Then
                            dgcmd.Parameters.AddWithValue("@cash", Val(drd("final") & String.Empty) + Val(drd("cash") & String.Empty))
                            dgcmd.Parameters.AddWithValue("@final", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@cash", Val(drd("cash") & String.Empty))
                            dgcmd.Parameters.AddWithValue("@final", Val(drd("final") & String.Empty))
                        End If
                        ' A non-empty vcn marks the header "Y" and an empty one "N". When vcn is
                        ' null, a source account of "V" gives "C" and any other value gives "N".
                        If Not IsDBNull(drd("vcn")) Then
                            If Not drd("vcn") = "" Then
                                dgcmd.Parameters.AddWithValue("@account", "Y")
                            Else
                                dgcmd.Parameters.AddWithValue("@account", "N")
                            End If
                        Else
                            If drd("account").ToString() = "V" Then
                                dgcmd.Parameters.AddWithValue("@account", "C")
                            Else
                                dgcmd.Parameters.AddWithValue("@account", "N")
                            End If

                        End If

                        ' The same 35th character sets the status text: "S" gives SPLIT, "C" gives
                        ' CASH, and anything else, including a short MISC3, gives CREDIT.
                        dgcmd.Parameters.AddWithValue("@status", IIf(Mid(drd("MISC3").ToString, 35, 1) = "S", "SPLIT", IIf(Mid(drd("MISC3").ToString, 35, 1) = "C", "CASH", "CREDIT")))

                        dgcmd.Parameters.AddWithValue("@ltype", drd("ltype"))
                        dgcmd.Parameters.AddWithValue("@godwon", drd("godwon"))
                        ' godwonto is filled from discafter only for rows with codep "STACgo" and
                        ' type "L"; every other header gets an empty string.
                        If drd("codep") = "STACgo" And drd("type") = "L" Then
                            dgcmd.Parameters.AddWithValue("@godwonto", drd("discafter"))
                        Else
                            dgcmd.Parameters.AddWithValue("@godwonto", "")
                        End If
                        ' Null mr, area and rout values become empty strings.
                        If IsDBNull(drd("mr")) Then
                            dgcmd.Parameters.AddWithValue("@mr", "")
                        Else
                            dgcmd.Parameters.AddWithValue("@mr", drd("mr"))
                        End If
                        If IsDBNull(drd("area")) Then
                            dgcmd.Parameters.AddWithValue("@area", "")
                        Else
                            dgcmd.Parameters.AddWithValue("@area", drd("area"))
                        End If
                        If IsDBNull(drd("rout")) Then
                            dgcmd.Parameters.AddWithValue("@rout", "")
                        Else
                            dgcmd.Parameters.AddWithValue("@rout", drd("rout"))
                        End If

                        dgcmd.Parameters.AddWithValue("@remark1", drd("remark1") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@remark2", drd("remark2") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@remark3", drd("remark3") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@remark4", drd("remark4") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@lrno", drd("lrno") & String.Empty)
                        ' lrda, isuedate and remodate are passed through unchanged, so a null
                        ' source value stays null in the target.
                        dgcmd.Parameters.AddWithValue("@lrda", drd("lrda"))
                        dgcmd.Parameters.AddWithValue("@nocs", Val(drd("nocs") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@pm", drd("pm") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@transport", drd("transport") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@docu", drd("docu") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@docu1", drd("docu1") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@docu2", drd("docu2") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@misc1", drd("misc1") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@misc2", drd("misc2") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@misc3", drd("misc3") & String.Empty)
                        ' The excise-style amounts are read from differently named source columns:
                        ' sed, addisamo, bed, bexiamo, sedun, sexiamo, rfndtax and hecess. Each is
                        ' read through Val, so a null becomes 0. The three head columns receive
                        ' fixed codes rather than source values.
                        dgcmd.Parameters.AddWithValue("@bedonp", Val(drd("sed") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@assval", Val(drd("addisamo") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@bedhed", "171")
                        dgcmd.Parameters.AddWithValue("@bedp", Val(drd("bed") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@beda", Val(drd("bexiamo") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@ecesshed", "181")
                        dgcmd.Parameters.AddWithValue("@ecessp", Val(drd("sedun") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@ecessa", Val(drd("sexiamo") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@hecesshed", "191")
                        dgcmd.Parameters.AddWithValue("@hecessp", Val(drd("rfndtax") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@hecessa", Val(drd("hecess") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@salun", drd("salun") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@taxun", drd("taxun") & String.Empty)
                        dgcmd.Parameters.AddWithValue("@tax", Val(drd("tax") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@isuedate", drd("isuedate"))
                        dgcmd.Parameters.AddWithValue("@remodate", drd("remodate"))
                        ' A header whose source account is "C" is stored with canc "Y"; all others
                        ' get "N".
                        If drd("account").ToString() = "C" Then
                            dgcmd.Parameters.AddWithValue("@canc", "Y")
                        Else
                            dgcmd.Parameters.AddWithValue("@canc", "N")
                        End If
                        dgcmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    ' Progress advances after every header, whether it was inserted or skipped.
                    IndexUpdateForm.ProgressBar1.Value = Sr_No
                    IndexUpdateForm.lblCentre.Text = Math.Round(Sr_No / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Sr_No
                    IndexUpdateForm.Refresh()
                    Sr_No = Sr_No + 1
                End While
            Catch ex As Exception
                MsgBox("Error found at Main Bill Transfer")
            Finally
                ' The reader is closed whether the stage finished or failed. drd is still Nothing
                ' if ExecuteReader never ran, which the check allows for.
                If drd IsNot Nothing Then drd.Close()
            End Try
            IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : DIS SALE RECORDS" + vbCrLf + "File Name : DIS" + vbCrLf + "Data From : " & pathFrom
            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Try
                ' Bill lines are joined to their header by voucher, which adds the header's ltype
                ' and account to each line. Lines with a vcn equal to a single space, and lines
                ' with no matching header, are left out.
                query = "select D.*,M.ltype,M.account from dis as D,mdis as M where D.vcn<>' ' and M.voucher=D.voucher"
                djCmd = New OleDbCommand(query, DbFrom)
                Da = New OleDbDataAdapter(djCmd)
                dst = New DataSet
                ' As in the earlier stages, the target dis is emptied only after the source lines
                ' have been loaded into memory.
                Da.Fill(dst, "dis")
                Dco = "DELETE FROM dis "
                dgcmd = New OleDbCommand(Dco, CCon)
                dgcmd.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Maximum = dst.Tables("dis").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dst.Tables("dis").Rows.Count
                ' Holds the tax code built for the current line; it is overwritten on every row.
                Dim tx As String = ""

                ' This stage counts from 0, so the bar shows the number of lines finished before
                ' the current one.
                Sr_No = 0
                For Each drw As DataRow In dst.Tables("dis").Rows
                    Try
                        dgcmd = New OleDbCommand
                        dgcmd.Connection = CCon

                        ' 44 columns, with values added below in exactly this order.
                        dgcmd.CommandText = "Insert into dis(flg,flag,vcn,[date],challan,cdate,voucher,codep,[code],[pack],qty,[free],mrp,rate,disc1,disc2,sdiscount,addis,bddis,abcsamo,batch,exp,misc2,ssta,tax,sstaamo,amount,misc1,misc4,mfritem,company,godwon,rout,area,mr,rem1,rate_qty,rate_qty_dis,bedonp,assval,bedp,exiamo,ssex,nera) Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        dgcmd.Parameters.AddWithValue("@flg", drw("flg"))
                        dgcmd.Parameters.AddWithValue("@flag", drw("flag"))
                        dgcmd.Parameters.AddWithValue("@vcn", drw("vcn"))
                        ' date and cdate fall back on each other: a missing date takes the cDate
                        ' value and a missing cdate takes the Date value.
                        If IsDBNull(drw("date")) Then
                            dgcmd.Parameters.AddWithValue("@date", Format(drw("cDate"), "dd-MM-yyyy"))
                        Else
                            dgcmd.Parameters.AddWithValue("@date", Format(drw("Date"), "dd-MM-yyyy"))
                        End If
                        dgcmd.Parameters.AddWithValue("@challan", drw("challan"))
                        If IsDBNull(drw("cdate")) Then
                            dgcmd.Parameters.AddWithValue("@cdate", Format(drw("Date"), "dd-MM-yyyy"))
                        Else
                            dgcmd.Parameters.AddWithValue("@cdate", Format(drw("cDate"), "dd-MM-yyyy"))
                        End If

                        dgcmd.Parameters.AddWithValue("@voucher", drw("voucher"))
                        dgcmd.Parameters.AddWithValue("@codep", drw("codep"))
                        dgcmd.Parameters.AddWithValue("@code", drw("code"))
                        dgcmd.Parameters.AddWithValue("@pack", drw("pack"))
                        ' A line with zero quantity and zero free is stored with quantity 1 and
                        ' free 0. The first branch, where rate and amount are both non-zero, gives
                        ' the same quantities but is checked again below for disc1. For example,
                        ' qty 0, free 0, rate 10 and ammmount 10 store qty 1, free 0.
                        If Val(drw("rate") & String.Empty) <> 0 And Val(drw("ammmount") & String.Empty) <> 0 And Val(drw("qty") & String.Empty) = 0 And Val(drw("free") & String.Empty) = 0 Then
                            dgcmd.Parameters.AddWithValue("@qty", 1)
                            dgcmd.Parameters.AddWithValue("@free", 0)
                        ElseIf Val(drw("qty") & String.Empty) = 0 And Val(drw("free") & String.Empty) = 0 Then
                            dgcmd.Parameters.AddWithValue("@qty", 1)
                            dgcmd.Parameters.AddWithValue("@free", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@qty", drw("qty"))
                            dgcmd.Parameters.AddWithValue("@free", drw("free"))
                        End If

                        dgcmd.Parameters.AddWithValue("@mrp", drw("mrp"))
                        dgcmd.Parameters.AddWithValue("@rate", drw("Rate"))
                        ' For the same zero-quantity case with a non-zero rate and amount, disc1
                        ' is stored as 0; all other lines keep their source disc1.
                        If Val(drw("rate") & String.Empty) <> 0 And Val(drw("ammmount") & String.Empty) <> 0 And Val(drw("qty") & String.Empty) = 0 And Val(drw("free") & String.Empty) = 0 Then
                            dgcmd.Parameters.AddWithValue("@disc1", 0)
                        Else
                            dgcmd.Parameters.AddWithValue("@disc1", drw("disc1"))
                        End If

                        dgcmd.Parameters.AddWithValue("@disc2", drw("disc2"))
                        dgcmd.Parameters.AddWithValue("@sdiscount", drw("sdiscount"))
                        dgcmd.Parameters.AddWithValue("@addis", drw("addis"))
                        dgcmd.Parameters.AddWithValue("@bddis", drw("bddis"))
                        ' abcsamo is stored as the source abcsamo plus sdiscount, so 5 and 2 give
                        ' 7.
                        dgcmd.Parameters.AddWithValue("@abcsamo", Val(drw("abcsamo") & String.Empty) + Val(drw("sdiscount") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@batch", drw("batch"))
                        If IsDBNull(drw("exp")) Then
                            dgcmd.Parameters.AddWithValue("@exp", Format(Today, "dd-MM-yyyy"))
                        Else
                            dgcmd.Parameters.AddWithValue("@exp", Format(drw("exp"), "dd-MM-yyyy"))
                        End If
                        dgcmd.Parameters.AddWithValue("@misc2", 0)
                        dgcmd.Parameters.AddWithValue("@ssta", drw("ssta"))

                        If drw("ltype").ToString = "N" Or drw("ltype").ToString = "n" Then
                            tx = drw("tax").ToString & IIf(Mid(drw("misc4").ToString, 13, 1) = "I", "IM", IIf(Mid(drw("misc4").ToString, 13, 1) = "E", "EM", IIf(Mid(drw("misc4").ToString, 13, 1) = "W", "IS", "ES")))
                            dgcmd.Parameters.AddWithValue("@tax", tx)
                        ElseIf drw("ltype").ToString = "c" Or drw("ltype").ToString = "C" Then
                            tx = drw("tax").ToString & IIf(Mid(drw("misc4").ToString, 13, 1) = "I", "IS", "ES")
                            dgcmd.Parameters.AddWithValue("@tax", tx)
                        Else
                            tx = drw("tax").ToString + "ES"
                            dgcmd.Parameters.AddWithValue("@tax", tx)
                        End If

                        dgcmd.Parameters.AddWithValue("@sstaamo", drw("sstaamo"))
                        ' The amount is recomputed as ammmount minus the source abcsamo plus
                        ' sstaamo, so 100 - 5 + 4.75 gives 99.75. The parameter name differs from
                        ' the column, but it binds to amount by position.
                        dgcmd.Parameters.AddWithValue("@ammmount", (Val(drw("ammmount") & String.Empty) - Val(drw("abcsamo") & String.Empty) + Val(drw("sstaamo") & String.Empty)))
                        ' misc1 takes the source dsm value, and rem1 further down takes nera.
                        dgcmd.Parameters.AddWithValue("@misc1", drw("dsm"))
                        dgcmd.Parameters.AddWithValue("@misc4", drw("misc4"))
                        ' Lines whose bill header has account "C" are marked CANCEL; all others
                        ' get "A".
                        If drw("account").ToString() = "C" Then
                            dgcmd.Parameters.AddWithValue("@mfritem", "CANCEL")
                        Else
                            dgcmd.Parameters.AddWithValue("@mfritem", "A")
                        End If

                        dgcmd.Parameters.AddWithValue("@company", drw("company"))
                        dgcmd.Parameters.AddWithValue("@godwon", drw("godwon"))
                        dgcmd.Parameters.AddWithValue("@rout", drw("rout"))
                        dgcmd.Parameters.AddWithValue("@area", drw("Area"))
                        dgcmd.Parameters.AddWithValue("@mr", drw("mr"))
                        dgcmd.Parameters.AddWithValue("@rem1", drw("nera"))
                        ' Both products use the source qty, not the 1 substituted above. A line
                        ' with qty 0 and rate 10 is stored with qty 1 but rate_qty 0, and
                        ' rate_qty_dis then equals minus sdiscount.
                        dgcmd.Parameters.AddWithValue("@rate_qty", Val(drw("qty") & String.Empty) * Val(drw("rate") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@rate_qty_dis", Val(drw("qty") & String.Empty) * Val(drw("rate") & String.Empty) - Val(drw("sdiscount") & String.Empty))
                        dgcmd.Parameters.AddWithValue("@bedonp", drw("sed"))
                        ' assval takes the source issueqty, and exiamo takes the unadjusted source
                        ' abcsamo, not the sum stored in abcsamo above.
                        dgcmd.Parameters.AddWithValue("@assval", drw("issueqty"))
                        dgcmd.Parameters.AddWithValue("@bedp", drw("bed"))
                        dgcmd.Parameters.AddWithValue("@exiamo", drw("abcsamo"))
                        ' ssex is multiplied by qty only for lines with a non-zero ssex and ltype
                        ' "3"; every other line gets 0. nera is "P" in both branches.
                        If Not Val(drw("ssex") & String.Empty) = 0 And drw("ltype") = "3" Then
                            dgcmd.Parameters.AddWithValue("@ssex", (drw("ssex") * drw("qty")))
                            dgcmd.Parameters.AddWithValue("@nera", "P")
                        Else
                            dgcmd.Parameters.AddWithValue("@ssex", 0)
                            dgcmd.Parameters.AddWithValue("@nera", "P")
                        End If

                        dgcmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    ' Updated after each line whether or not its insert succeeded.
                    IndexUpdateForm.ProgressBar1.Value = Sr_No
                    IndexUpdateForm.lblCentre.Text = Math.Round(Sr_No / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Sr_No
                    IndexUpdateForm.Refresh()
                    Sr_No = Sr_No + 1
                Next
            Catch ex As Exception
                MsgBox("Error found at Bill's Items Transfer")
            End Try
            ' The closing fixes run in their own Try, so a failure here is reported without
            ' skipping the CCon.Close that follows.
            Try


                IndexUpdateForm.lblTop.TextAlign = Drawing.ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Transfer  : UPDATING GROUPS" + vbCrLf + "File Name : GLEDGER" + vbCrLf + "Data From : " & pathFrom
                ' Sets pack to 1 for every line that was imported with pack 0.
                Dco = "update DIS  SET pack=1 where pack=0"
                dgcmd = New OleDbCommand(Dco, CCon)
                dgcmd.ExecuteNonQuery()
                ' This slipno is read from the DATA-folder connection set up before the bill
                ' stages, not from pathFrom.
                query = "select * from slipno "

                Da = New OleDbDataAdapter(query, DbFrom)
                ds = New DataSet
                Da.Fill(ds, "slip")
                ' Rows(0) throws when the source slipno table is empty, which lands in the catch
                ' below.
                Dim drow1 As DataRow = ds.Tables("slip").Rows(0)
                ' With no WHERE clause, every slipno row in the target receives the source voucher
                ' and svoucher values.
                Dco = "update slipno  SET voucher=?,svoucher=?"
                dgcmd = New OleDbCommand(Dco, CCon)
                dgcmd.Parameters.AddWithValue("@voucher", drow1("voucher"))
                dgcmd.Parameters.AddWithValue("@svoucher", drow1("svoucher"))
                dgcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error found at Update Group Into Items Transfer")
            End Try


            ' Reached after all stages, including ones that reported errors. Only a failure
            ' outside the stage handlers skips it in favour of the outer Catch.
            CCon.Close()

        Catch ex As Exception
            ' The same message is shown whatever the exception was, whether a missing CSV, a
            ' connection that would not open, or any other error outside the stage handlers.
            MsgBox("Data on selected path, not found")
            CCon.Close()
        End Try
    End Sub
End Module
