' Copies item master data from a source read through DbFrom into two target tables, SUPPORTALL and
' items, over one OleDb connection built from connectionString. It first walks ITEMAS.DBF through
' an ADODB ODBC connection and only writes each name to the debug output. It then clears
' SUPPORTALL and refills it in three passes over SALTYP: group rows, then SALT rows, then CATEGO
' rows. Next it clears items and refills it from PRO. Last, it rewrites the group text codes on
' items into the numeric codes handed out in SUPPORTALL. The passes must keep this order, and each
' pass reports its progress on IndexUpdateForm.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB

Partial Module DataTransferAll

    ''' <summary>
    ''' Runs every step in a fixed order on the UI thread, refreshing the forms by hand so progress
    ''' shows during long loops. Each transfer pass has its own Try, so a failure shows a message
    ''' box and the next pass still runs. Rows already written are not rolled back, because no
    ''' transaction is used.
    ''' </summary>
    Public Sub ExcellentOpticalItem_Import()
        ' DbCmd writes to SUPPORTALL and AccessDBFrom writes to items. Both are replaced by new
        ' objects before use, so these first instances are placeholders.
        Dim DbCmd As New OleDbCommand
        Dim AccessDBFrom As New OleDbCommand
        Dim FromDa As New OleDbDataAdapter
        Dim FromDS As New DataSet
        Dim Sql As String


        ' Resets the progress display before any work starts.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        ' The ADODB read below sits outside every Try, so a failure to open ITEMAS.DBF ends the
        ' whole sub before either target table is touched.
        DbFromAdodb = New ADODB.Connection
        DbFromAdodb.ConnectionString = "DSN=Visual FoxPro Tables;UID=;PWD=;SourceDB=" & pathFrom & "\ITEMAS.DBF;SourceType=DBF;Exclusive=No;BackgroundFetch=Yes;Collate=Machine;Null=Yes;Deleted=Yes;"
        DbFromAdodb.Open()

        Sql = "select * from itemas "
        Dim record As Recordset
        record = New ADODB.Recordset
        ' Opens the DBF by its full path as the recordset source. The loop only writes each name
        ' to the debug output, and no data from it reaches the targets.
        record.Open(pathFrom & "\itemas.dbf", DbFromAdodb)
        While (Not record.EOF)
            System.Diagnostics.Debug.WriteLine(record.Fields("name").Value)
            record.MoveNext()
        End While
        record.Close()
        DbFromAdodb.Close()

        ' cst stays empty for the whole sub, so the cst = "N" branches for salinex and purinex are
        ' never taken and the Else branches decide those values.
        Dim cst As String = ""

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' A fixed-width font keeps the three "Transfer / File Name / Data From" lines aligned.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom

        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()

        ' RsSrc is the single target connection shared by every insert and update below. It stays
        ' open across all passes and is closed only in the Finally at the end.
        Dim RsSrc As OleDbConnection
        RsSrc = New OleDbConnection
        RsSrc.ConnectionString = connectionString
        RsSrc.Open()
        Try
            ' trim() is needed because DBF character fields are space-padded, so a code stored as
            ' 'ZZZZZZ' with trailing blanks would otherwise not match. These rows are stored as
            ' GROUP entries.
            Sql = "select * from SALTYP where trim(sgcode) ='ZZZZZZ'"
            FromDa = New OleDbDataAdapter(Sql, DbFrom)
            FromDS = New DataSet()
            ' Fill runs before the DELETE. If the source read throws, control jumps to the Catch
            ' and SUPPORTALL keeps its old rows.
            FromDa.Fill(FromDS, "table_SALTYP")
            ' This is the only place SUPPORTALL is cleared. The SALT and CATEG passes append to
            ' the same table, so all three kinds share it and are told apart by sgcode.
            Sql = "DELETE from SUPPORTALL "
            DbCmd = New OleDbCommand(Sql, RsSrc)
            DbCmd.ExecuteNonQuery()
            ' With zero source rows, Maximum becomes 0 and the loop body never runs, so the
            ' percentage division below cannot divide by zero.
            IndexUpdateForm.ProgressBar1.Maximum = FromDS.Tables("table_SALTYP").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & FromDS.Tables("table_SALTYP").Rows.Count
            anychangeindata = "Yes"
            ' Count starts at 1 and code is Count + 1, so the first row gets code 2, the second 3,
            ' and so on. Each pass restarts this numbering, so a GROUP row and a SALT row can
            ' share a code, and the later UPDATEs must filter on sgcode.
            Dim Count As Integer = 1
            For Each DRow As DataRow In FromDS.Tables("table_SALTYP").Rows
                ' A new command per row gives an empty Parameters collection. Reusing one command
                ' would append another 17 parameters on every row.
                DbCmd = New OleDbCommand
                DbCmd.Connection = RsSrc
                ' OleDb binds '?' placeholders by position and ignores the parameter names. The 17
                ' AddWithValue calls below must stay in the same order as the 17 listed columns.
                ' For example, "@tgcode" fills the gcode column and "@tname" fills TNAME.
                DbCmd.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)" &
                                        "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                DbCmd.Parameters.AddWithValue("@form", DRow.Item("scode"))
                DbCmd.Parameters.AddWithValue("@code", (Count + 1))
                DbCmd.Parameters.AddWithValue("@sname", DRow.Item("sname"))
                DbCmd.Parameters.AddWithValue("@parnam", DRow.Item("parnam"))
                ' The source code ZZZZZZ is stored as the literal "GROUP", which is the value the
                ' gcode UPDATE after the item pass matches on.
                DbCmd.Parameters.AddWithValue("@sgcode", "GROUP")
                ' A null tgcode becomes an empty string. Both branches set TNAME to empty, so only
                ' gcode differs between them.
                If IsDBNull(DRow.Item("tgcode")) Then
                    DbCmd.Parameters.AddWithValue("@tgcode", "")
                    DbCmd.Parameters.AddWithValue("@tname", "")
                Else
                    DbCmd.Parameters.AddWithValue("@tgcode", DRow.Item("tgcode"))
                    DbCmd.Parameters.AddWithValue("@tname", "")
                End If
                ' Every entry gets the same fixed basis text and nine zero percentages. None of
                ' these come from the source row.
                DbCmd.Parameters.AddWithValue("@onbases", "Purchase Rate")
                DbCmd.Parameters.AddWithValue("@aper", 0)
                DbCmd.Parameters.AddWithValue("@bper", 0)
                DbCmd.Parameters.AddWithValue("@cper", 0)
                DbCmd.Parameters.AddWithValue("@dper", 0)
                DbCmd.Parameters.AddWithValue("@eper", 0)
                DbCmd.Parameters.AddWithValue("@fper", 0)
                DbCmd.Parameters.AddWithValue("@gper", 0)
                DbCmd.Parameters.AddWithValue("@hper", 0)
                DbCmd.Parameters.AddWithValue("@iper", 0)

                DbCmd.ExecuteNonQuery()
                ' Progress lags one row behind. With 3 rows and Maximum 3, it shows 0 and 0% after
                ' the first insert and 2 and 67% after the last. Count - 1 therefore never exceeds
                ' Maximum, which would throw.
                IndexUpdateForm.ProgressBar1.Value = (Count - 1)
                ' CDbl keeps the ratio fractional before rounding. 1 of 3 gives 0.333 × 100 =
                ' 33.3, rounded to 33.
                IndexUpdateForm.lblCentre.Text = Math.Round(CDbl((Count - 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Count - 1
                IndexUpdateForm.Refresh()
                Count = Count + 1
            Next
        Catch ex As Exception
            ' The message gives no exception detail. Rows inserted before the failure stay in
            ' SUPPORTALL, and execution continues with the SALT pass.
            MsgBox("Error found at Item Group Transfer")
        End Try

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM SALT MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom

        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Try
            ' SALT rows are appended to SUPPORTALL with sgcode "SALT". Their codes again start at
            ' 2.
            Sql = "select * from SALTYP where trim(sgcode) ='SALT'"
            FromDa = New OleDbDataAdapter(Sql, DbFrom)
            FromDS = New DataSet()
            ' A fresh DataSet is built each pass, so reusing the table name "salt" here and in the
            ' CATEGO pass causes no clash.
            FromDa.Fill(FromDS, "salt")
            IndexUpdateForm.ProgressBar1.Maximum = FromDS.Tables("salt").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & FromDS.Tables("salt").Rows.Count
            anychangeindata = "Yes"
            Dim Count As Integer = 1
            For Each DRow As DataRow In FromDS.Tables("salt").Rows
                DbCmd = New OleDbCommand
                DbCmd.Connection = RsSrc
                DbCmd.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)" &
                                        "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                DbCmd.Parameters.AddWithValue("@form", DRow.Item("scode"))

                DbCmd.Parameters.AddWithValue("@code", (Count + 1))
                DbCmd.Parameters.AddWithValue("@sname", DRow.Item("sname"))
                DbCmd.Parameters.AddWithValue("@parnam", DRow.Item("parnam"))
                DbCmd.Parameters.AddWithValue("@sgcode", "SALT")
                ' Null handling matches the GROUP pass: a null tgcode gives an empty gcode, and
                ' TNAME is always empty.
                If IsDBNull(DRow.Item("tgcode")) Then
                    DbCmd.Parameters.AddWithValue("@tgcode", "")
                    DbCmd.Parameters.AddWithValue("@tname", "")
                Else
                    DbCmd.Parameters.AddWithValue("@tgcode", DRow.Item("tgcode"))
                    DbCmd.Parameters.AddWithValue("@tname", "")
                End If

                DbCmd.Parameters.AddWithValue("@onbases", "Purchase Rate")
                DbCmd.Parameters.AddWithValue("@aper", 0)
                DbCmd.Parameters.AddWithValue("@bper", 0)
                DbCmd.Parameters.AddWithValue("@cper", 0)
                DbCmd.Parameters.AddWithValue("@dper", 0)
                DbCmd.Parameters.AddWithValue("@eper", 0)
                DbCmd.Parameters.AddWithValue("@fper", 0)
                DbCmd.Parameters.AddWithValue("@gper", 0)
                DbCmd.Parameters.AddWithValue("@hper", 0)
                DbCmd.Parameters.AddWithValue("@iper", 0)

                DbCmd.ExecuteNonQuery()
                ' Same one-row-behind progress as the GROUP pass, which keeps Value within
                ' Maximum.
                IndexUpdateForm.ProgressBar1.Value = (Count - 1)
                IndexUpdateForm.lblCentre.Text = Math.Round(CDbl((Count - 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Count - 1
                IndexUpdateForm.Refresh()
                Count = Count + 1
            Next
        Catch ex As Exception
            ' A failure leaves any SALT rows already inserted in place, and the category pass
            ' still runs.
            MsgBox("Error found at SALT Transfer")
        End Try
        'ITEM CATEGERE
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM CATEGARY MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom

        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Try
            ' Source rows tagged CATEGO are stored under the shorter tag "CATEG", which is the
            ' value the gcode2 UPDATE later matches.
            Sql = "select * from SALTYP where trim(sgcode) ='CATEGO'"
            FromDa = New OleDbDataAdapter(Sql, DbFrom)
            FromDS = New DataSet()
            FromDa.Fill(FromDS, "salt")
            IndexUpdateForm.ProgressBar1.Maximum = FromDS.Tables("salt").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & FromDS.Tables("salt").Rows.Count
            anychangeindata = "Yes"
            Dim Count As Integer = 1
            For Each DRow As DataRow In FromDS.Tables("salt").Rows
                DbCmd = New OleDbCommand
                DbCmd.Connection = RsSrc
                DbCmd.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)" &
                                        "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                DbCmd.Parameters.AddWithValue("@form", DRow.Item("scode"))

                DbCmd.Parameters.AddWithValue("@code", (Count + 1))
                DbCmd.Parameters.AddWithValue("@sname", DRow.Item("sname"))
                DbCmd.Parameters.AddWithValue("@parnam", DRow.Item("parnam"))
                ' This tag must stay equal to the 'CATEG' literal in the gcode2 UPDATE, or no item
                ' gets a category code.
                DbCmd.Parameters.AddWithValue("@sgcode", "CATEG")
                If IsDBNull(DRow.Item("tgcode")) Then
                    DbCmd.Parameters.AddWithValue("@tgcode", "")
                    DbCmd.Parameters.AddWithValue("@tname", "")
                Else
                    DbCmd.Parameters.AddWithValue("@tgcode", DRow.Item("tgcode"))
                    DbCmd.Parameters.AddWithValue("@tname", "")
                End If

                DbCmd.Parameters.AddWithValue("@onbases", "Purchase Rate")
                DbCmd.Parameters.AddWithValue("@aper", 0)
                DbCmd.Parameters.AddWithValue("@bper", 0)
                DbCmd.Parameters.AddWithValue("@cper", 0)
                DbCmd.Parameters.AddWithValue("@dper", 0)
                DbCmd.Parameters.AddWithValue("@eper", 0)
                DbCmd.Parameters.AddWithValue("@fper", 0)
                DbCmd.Parameters.AddWithValue("@gper", 0)
                DbCmd.Parameters.AddWithValue("@hper", 0)
                DbCmd.Parameters.AddWithValue("@iper", 0)

                ' Each insert commits on its own, so a failure partway leaves a partial category
                ' set.
                DbCmd.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = (Count - 1)
                IndexUpdateForm.lblCentre.Text = Math.Round(CDbl((Count - 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Count - 1
                IndexUpdateForm.Refresh()
                Count = Count + 1
            Next
        Catch ex As Exception
            ' Execution continues with the item pass even if this pass fails.
            MsgBox("Error found at CATEGERY Transfer")
        End Try

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & vbCrLf & "File Name : PRO" & vbCrLf & "Data From : " & pathFrom

        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        'itemas
        Try
            ' Skips PRO rows whose billname equals the blank literal. Rows with a null billname
            ' also drop out, because a comparison with null is not true.
            Sql = "select * from PRO WHERE billname<>'  '"
            FromDa = New OleDbDataAdapter(Sql, DbFrom)
            FromDS = New DataSet()
            ' As in the GROUP pass, the source is read before items is cleared, so a failed read
            ' leaves the old items intact.
            FromDa.Fill(FromDS, "PRO")
            Sql = "DELETE from items "
            AccessDBFrom = New OleDbCommand(Sql, RsSrc)
            AccessDBFrom.ExecuteNonQuery()

            IndexUpdateForm.ProgressBar1.Maximum = FromDS.Tables("PRO").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & FromDS.Tables("PRO").Rows.Count
            anychangeindata = "Yes"
            ' Here Count starts at 0, unlike the earlier passes, and item codes come from the
            ' source row rather than from Count.
            Dim Count As Integer = 0
            For Each DRow As DataRow In FromDS.Tables("PRO").Rows
                AccessDBFrom = New OleDbCommand
                AccessDBFrom.Connection = RsSrc

                ' The list holds 119 columns matched by 119 positional placeholders. Parameters
                ' are bound by the order of the AddWithValue calls below, not by name, so adding
                ' or moving a column means changing both lists in step. status, Name, decimal and
                ' pack are bracketed so they are read as column names, not keywords.
                AccessDBFrom.CommandText = "INSERT INTO items(code,[status],[Name],barcode,billname,product,packing,unit,[decimal]," &
                                        "smscode,minimum,maximum,[pack],taxl,saltax,salinex,taxc,purtax,purinex,mrp,prate,lprate,ratea,rateb,ratec," &
                                        "rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,gcode3,gcode4,gcode5," &
                                        "opening,balance,freeope,freebal,o_y,b_y," &
                                        "o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f," &
                                        "stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i," &
                                        "stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l," &
                                        "sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o)" &
                                        " VALUES(" &
                                        "?,?,?,?,?,?,?,?,?,?," &
                                        "?,?,?,?,?,?,?,?,?,?," &
                                        "?,?,?,?,?,?,?,?,?,?," &
                                        "?,?,?,?,?,?,?,?,?,?," &
                                        "?   ,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?,?,?,?" &
                                        ",?,?,?,?,?,?,?)"
                ' The item code is copied unchanged. gcode is copied as source text here and
                ' turned into a SUPPORTALL code after the loop.
                AccessDBFrom.Parameters.AddWithValue("@code", DRow.Item("code"))
                AccessDBFrom.Parameters.AddWithValue("@status", "Yes")
                AccessDBFrom.Parameters.AddWithValue("@name", DRow.Item("Name"))
                ' The barcode column is filled from the source rackno field.
                AccessDBFrom.Parameters.AddWithValue("@barcode", DRow.Item("rackno"))
                AccessDBFrom.Parameters.AddWithValue("@billname", DRow.Item("billname"))
                AccessDBFrom.Parameters.AddWithValue("@product", DRow.Item("product"))
                AccessDBFrom.Parameters.AddWithValue("@packing", DRow.Item("packing"))
                AccessDBFrom.Parameters.AddWithValue("@unit", DRow.Item("unit"))
                AccessDBFrom.Parameters.AddWithValue("@decimal", DRow.Item("decimal"))
                ' smscode is always written empty.
                AccessDBFrom.Parameters.AddWithValue("@smscode", "")
                ' Null minimum and maximum become 0. Fields without such a check, such as mrp or
                ' opening, pass a null straight through as a database null.
                If IsDBNull(DRow.Item("minimum")) Then
                    AccessDBFrom.Parameters.AddWithValue("@minimum", 0)
                Else
                    AccessDBFrom.Parameters.AddWithValue("@minimum", DRow.Item("minimum"))
                End If
                If IsDBNull(DRow.Item("maximum")) Then
                    AccessDBFrom.Parameters.AddWithValue("@maximum", 0)
                Else
                    AccessDBFrom.Parameters.AddWithValue("@maximum", DRow.Item("maximum"))
                End If
                AccessDBFrom.Parameters.AddWithValue("@pack", DRow.Item("pack"))
                ' Maps the one-letter tax flag: "T" gives Taxable, "P" gives Taxpaid, and anything
                ' else gives Exempted. A null flag becomes "" through ToString, so it also gives
                ' Exempted.
                AccessDBFrom.Parameters.AddWithValue("@taxl", IIf(DRow.Item("taxl").ToString = "T", "Taxable", IIf(DRow.Item("taxl").ToString = "P", "Taxpaid", "Exempted")))
                AccessDBFrom.Parameters.AddWithValue("@saltax", DRow.Item("saltax"))
                If Not IsDBNull(DRow.Item("misc5")) Then
                    If cst = "N" Then
                        AccessDBFrom.Parameters.AddWithValue("@salinex", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "I", "Inclusive MRP", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "E", "Exclusive MRP", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "S", "Exclusive S/R", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))
                    Else
                        AccessDBFrom.Parameters.AddWithValue("@salinex", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))

                    End If
                Else
                    AccessDBFrom.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                End If

                ' The purchase tax class uses the same letter mapping as the sale class.
                AccessDBFrom.Parameters.AddWithValue("@taxc", IIf(DRow.Item("taxl").ToString = "T", "Taxable", IIf(DRow.Item("taxl").ToString = "P", "Taxpaid", "Exempted")))
                ' The purchase tax column takes the sale tax value. The "@putax" name has no
                ' effect because binding is by position.
                AccessDBFrom.Parameters.AddWithValue("@putax", DRow.Item("saltax"))
                ' The purchase inclusive/exclusive mode follows the same misc5 rules as the sale
                ' mode, so the two always agree for a row.
                If Not IsDBNull(DRow.Item("misc5")) Then
                    If cst = "N" Then
                        AccessDBFrom.Parameters.AddWithValue("@purinex", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "I", "Inclusive MRP", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "E", "Exclusive MRP", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "S", "Exclusive S/R", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))

                    Else
                        AccessDBFrom.Parameters.AddWithValue("@purinex", IIf(Mid(DRow.Item("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))

                    End If
                Else
                    AccessDBFrom.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                End If

                AccessDBFrom.Parameters.AddWithValue("@mrp", DRow.Item("mrp"))
                AccessDBFrom.Parameters.AddWithValue("@prate", DRow.Item("prate"))
                AccessDBFrom.Parameters.AddWithValue("@lprate", DRow.Item("lprate"))
                AccessDBFrom.Parameters.AddWithValue("@ratea", DRow.Item("ratea"))
                AccessDBFrom.Parameters.AddWithValue("@rateb", DRow.Item("rateb"))
                AccessDBFrom.Parameters.AddWithValue("@ratec", DRow.Item("ratec"))
                AccessDBFrom.Parameters.AddWithValue("@rated", DRow.Item("rated"))
                AccessDBFrom.Parameters.AddWithValue("@ratee", DRow.Item("ratee"))
                AccessDBFrom.Parameters.AddWithValue("@ratef", DRow.Item("ratef"))
                AccessDBFrom.Parameters.AddWithValue("@rateg", DRow.Item("rateg"))
                AccessDBFrom.Parameters.AddWithValue("@rateh", DRow.Item("rateh"))
                AccessDBFrom.Parameters.AddWithValue("@ratei", DRow.Item("ratei"))
                ' A null total quantity is written as 0 rather than null.
                If IsDBNull(DRow.Item("tqty")) Then
                    AccessDBFrom.Parameters.AddWithValue("@tqty", 0)
                Else
                    AccessDBFrom.Parameters.AddWithValue("@tqty", DRow.Item("tqty"))
                End If

                AccessDBFrom.Parameters.AddWithValue("@gcode", DRow.Item("gcode"))
                ' Null gcode2 to gcode5 become empty strings. gcode5 must survive until the gcode2
                ' UPDATE below, which reads it, and is blanked only afterwards.
                If IsDBNull(DRow.Item("gcode2")) Then
                    AccessDBFrom.Parameters.AddWithValue("@gcode2", "")
                Else
                    AccessDBFrom.Parameters.AddWithValue("@gcode2", DRow.Item("gcode2"))
                End If
                If IsDBNull(DRow.Item("gcode3")) Then
                    AccessDBFrom.Parameters.AddWithValue("@gcode3", "")
                Else
                    AccessDBFrom.Parameters.AddWithValue("@gcode3", DRow.Item("gcode3"))
                End If
                If IsDBNull(DRow.Item("gcode4")) Then
                    AccessDBFrom.Parameters.AddWithValue("@gcode4", "")
                Else
                    AccessDBFrom.Parameters.AddWithValue("@gcode4", DRow.Item("gcode4"))
                End If
                If IsDBNull(DRow.Item("gcode5")) Then
                    AccessDBFrom.Parameters.AddWithValue("@gcode5", "")
                Else
                    AccessDBFrom.Parameters.AddWithValue("@gcode5", DRow.Item("gcode5"))
                End If
                ' Opening, balance and free quantities are copied as is. Every per-period and
                ' per-store column after them starts at zero.
                AccessDBFrom.Parameters.AddWithValue("@opening", DRow.Item("opening"))
                AccessDBFrom.Parameters.AddWithValue("@balance", DRow.Item("balance"))
                AccessDBFrom.Parameters.AddWithValue("@freeope", DRow.Item("freeope"))
                AccessDBFrom.Parameters.AddWithValue("@freebal", DRow.Item("freebal"))
                AccessDBFrom.Parameters.AddWithValue("@o_y", 0)
                AccessDBFrom.Parameters.AddWithValue("@b_y", 0)
                AccessDBFrom.Parameters.AddWithValue("@o_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@o_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@o_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@o_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@b_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@b_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@b_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@b_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@fo_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@fo_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@fo_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@fo_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@fb_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@fb_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@fb_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@fb_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_e", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_f", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_g", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_h", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_i", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_j", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_k", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_l", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_m", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_n", 0)
                AccessDBFrom.Parameters.AddWithValue("@stq_o", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_e", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_f", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_g", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_h", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_i", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_j", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_k", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_l", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_m", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_n", 0)
                AccessDBFrom.Parameters.AddWithValue("@stf_o", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_e", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_f", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_g", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_h", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_i", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_j", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_k", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_l", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_m", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_n", 0)
                AccessDBFrom.Parameters.AddWithValue("@sto_o", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_a", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_b", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_c", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_d", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_e", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_f", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_g", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_h", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_i", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_j", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_k", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_l", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_m", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_n", 0)
                AccessDBFrom.Parameters.AddWithValue("@stof_o", 0)
                AccessDBFrom.ExecuteNonQuery()
                ' Count starts at 0, so the first row shows 0 and the last shows Maximum - 1,
                ' which keeps Value within range.
                IndexUpdateForm.ProgressBar1.Value = Count
                ' 50 rows give 0% after the first insert and 98% after the last, since 49 / 50 ×
                ' 100 = 98.
                IndexUpdateForm.lblCentre.Text = Math.Round((Count / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & Count
                IndexUpdateForm.Refresh()
                Count = Count + 1
            Next
        Catch EX As Exception
            ' Items inserted before the failure remain, and the code-rewrite block below still
            ' runs on them.
            MsgBox("Error found at Item Transfer")
        End Try
        ' This Try has no Catch. A failing UPDATE leaves the sub as an exception after the Finally
        ' has closed RsSrc.
        Try
        AccessDBFrom = New OleDbCommand
        AccessDBFrom.Connection = RsSrc
        ' StrComp with mode 0 is a binary, case-sensitive match. An item with gcode "A1" and a
        ' GROUP row with form "A1" and code 2 ends with gcode 2. Items with no matching group keep
        ' their source text.
        AccessDBFrom.CommandText = "UPDATE items as i, SUPPORTall as s SET i.gcode=S.CODE WHERE strcomp(s.[form],i.GCODE,0)=0 and s.sgcode='GROUP' "
        AccessDBFrom.ExecuteNonQuery()

        AccessDBFrom = New OleDbCommand
        AccessDBFrom.Connection = RsSrc
        ' Sets gcode2 from the category whose form equals the item's GCODE5. It uses a plain =
        ' match, not the binary StrComp used for groups, so case handling follows the database's
        ' default comparison.
        AccessDBFrom.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode2]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE5] and supportall.sgcode='CATEG'))"
        AccessDBFrom.ExecuteNonQuery()

        AccessDBFrom = New OleDbCommand
        AccessDBFrom.Connection = RsSrc
        ' gcode3 is rewritten in place, from its own source text to the matching SALT row's code.
        AccessDBFrom.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode3]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE3] and supportall.sgcode='SALT'))"
        AccessDBFrom.ExecuteNonQuery()

        AccessDBFrom = New OleDbCommand
        AccessDBFrom.Connection = RsSrc
        ' This must run after the gcode2 UPDATE, because that statement reads GCODE5. Blanking
        ' gcode5 first would leave every item without a category code.
        AccessDBFrom.CommandText = "UPDATE items SET gcode4='',gcode5=''"
        AccessDBFrom.ExecuteNonQuery()
        Finally
        ' Closes the target connection whether or not the UPDATEs succeed.
        RsSrc.Close()
        End Try


    End Sub

End Module
