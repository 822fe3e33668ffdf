' Copies item masters from a folder of dBASE IV tables into the application's target database,
' showing progress on IndexUpdateForm as it goes. MargItem_Import reads the source through the
' shared DbFrom connection and writes through a second connection built from connectionString. It
' first empties SUPPORTALL and fills it with group, salt and category rows taken from SALTYP,
' giving each a numeric code, then empties items and refills it from PRO. Last, it replaces the
' source codes in the item group, category and salt columns with the numeric codes just stored in
' SUPPORTALL, so the stages must run in this order. Each stage that gets its rows sets the shared
' anychangeindata flag to "Yes".
Imports System.Data.OleDb
Partial Module DataTransferAll
    ''' <summary>
    ''' Runs the whole transfer on the calling thread. Each of the four stages has its own Try, so a
    ''' failure shows a message box and moves on to the next stage; no transaction is used, so rows
    ''' already inserted stay in place. The setup before the first Try and the closing updates after
    ''' the last one have no handler, so an exception there goes to the caller.
    ''' </summary>
    Public Sub MargItem_Import()

        Dim SQL As String
        Dim SQL_Command As New OleDbCommand
        Dim SQL_Command2 As New OleDbCommand
        Dim ItemAdapter As New OleDbDataAdapter
        Dim ItemDs As New DataSet
        Dim i As Integer
        ' Refresh repaints at once; the loops below keep the message loop busy, so these calls are
        ' what keep the progress labels visible.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        ''---------------------Source Data Connected----------------------------------------
        DbFrom = New OleDbConnection
        ' Jet's dBASE IV driver treats the DATA folder under the application directory as the
        ' database and each .dbf file in it as a table, so slipno, SALTYP and PRO are files there.
        ' The label text shows pathFrom, which this string does not use.
        DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
        DbFrom.Open()
        SQL = "select * from slipno "
        Dim SlipAdapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, DbFrom)
        Dim SliplDs As DataSet = New DataSet
        SlipAdapter.Fill(SliplDs, "slip")
        ' Only the last character of mf11 in the first slipno row is kept; it decides how misc5 is
        ' decoded in the items stage. With no rows in slipno, Rows(0) throws before any data is
        ' touched.
        Dim t As String = Right(SliplDs.Tables("slip").Rows(0).Item("mf11"), 1)
        ''-------------------ItemGrouptable_SALTYP ----------------------------------------

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()

        Dim Targetconnection As New OleDbConnection
        ' connectionString is a module-level value; every insert, delete and final update goes
        ' through this one connection.
        Targetconnection.ConnectionString = connectionString
        Targetconnection.Open()
        Try
            ' Trim lets a padded sgcode still match, and only rows marked ZZZZZZ become groups.
            SQL = "select * from SALTYP where trim(sgcode) ='ZZZZZZ'"
            Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, DbFrom)
            Dim dS As DataSet = New DataSet
            Adapter.Fill(dS, "table_SALTYP")
            ' SUPPORTALL is emptied only here, after the group rows have been read; the salt and
            ' category stages append to it, so they must follow this one. If the Fill above fails,
            ' this delete is skipped and old rows stay.
            SQL = "DELETE from SUPPORTALL "
            SQL_Command = New OleDbCommand(SQL, Targetconnection)
            SQL_Command.ExecuteNonQuery()
            ' With zero rows Maximum is 0, but the loop body never runs, so the percentage below
            ' never divides by zero.
            IndexUpdateForm.ProgressBar1.Maximum = dS.Tables("table_SALTYP").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dS.Tables("table_SALTYP").Rows.Count
            anychangeindata = "Yes"
            ' Codes handed out start at 2, because the bound value is i + 1 with i starting at 1:
            ' three group rows get codes 2, 3 and 4.
            i = 1
            For Each dRow As DataRow In dS.Tables("table_SALTYP").Rows
                SQL_Command = New OleDbCommand
                SQL_Command.Connection = Targetconnection
                ' OleDb binds ? markers by position, not by name, so the order of the AddWithValue
                ' calls must match this column list; the names passed are only labels.
                SQL_Command.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                SQL_Command.Parameters.AddWithValue("@form", dRow.Item("scode"))
                SQL_Command.Parameters.AddWithValue("@code", i + 1)
                SQL_Command.Parameters.AddWithValue("@sname", dRow.Item("sname"))
                SQL_Command.Parameters.AddWithValue("@parnam", dRow.Item("parnam"))
                ' sgcode tags the row kind; the closing UPDATE statements pick SUPPORTALL rows by
                ' this tag together with form.
                SQL_Command.Parameters.AddWithValue("@sgcode", "GROUP")
                ' The source tgcode goes into the gcode column, with "" in place of a null; TNAME
                ' is "" on both paths.
                If IsDBNull(dRow.Item("tgcode")) = True Then
                    SQL_Command.Parameters.AddWithValue("@tgcode", "")
                    SQL_Command.Parameters.AddWithValue("@tname", "")
                Else
                    SQL_Command.Parameters.AddWithValue("@tgcode", dRow.Item("tgcode"))
                    SQL_Command.Parameters.AddWithValue("@tname", "")
                End If
                ' Every imported row gets onbases "Purchase Rate" and zero in all nine percentage
                ' columns.
                SQL_Command.Parameters.AddWithValue("@onbases", "Purchase Rate")
                SQL_Command.Parameters.AddWithValue("@aper", 0)
                SQL_Command.Parameters.AddWithValue("@bper", 0)
                SQL_Command.Parameters.AddWithValue("@cper", 0)
                SQL_Command.Parameters.AddWithValue("@dper", 0)
                SQL_Command.Parameters.AddWithValue("@eper", 0)
                SQL_Command.Parameters.AddWithValue("@fper", 0)
                SQL_Command.Parameters.AddWithValue("@gper", 0)
                SQL_Command.Parameters.AddWithValue("@hper", 0)
                SQL_Command.Parameters.AddWithValue("@iper", 0)
                SQL_Command.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = i - 1
                ' The percentage uses the count before this insert: with 4 rows it shows 0, 25, 50
                ' and 75, so the last value shown is (n-1)/n of the total.
                IndexUpdateForm.lblCentre.Text = Math.Round(CInt((i - 1)) / CInt(IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i - 1
                IndexUpdateForm.Refresh()
                i = i + 1
            Next

        Catch ex As Exception
            MsgBox("Error found at Item Group Transfer")
        End Try
        ''-------------------ItemSalttable_SALTYP ----------------------------------------

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM SALT MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        ' Unlike the group stage, this one deletes nothing, so salt rows are added after the
        ' groups in SUPPORTALL.
        Try
            SQL = "select * from SALTYP where trim(sgcode) ='SALT'"
            Dim SaltAdapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, DbFrom)
            Dim Salt As DataSet = New DataSet
            SaltAdapter.Fill(Salt, "salt")

            IndexUpdateForm.ProgressBar1.Maximum = Salt.Tables("salt").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & Salt.Tables("salt").Rows.Count
            anychangeindata = "Yes"
            ' i restarts at 1, so salt codes also start at 2 and reuse values given to groups;
            ' only sgcode tells them apart, which the closing updates rely on.
            i = 1
            For Each dRow As DataRow In Salt.Tables("salt").Rows
                SQL_Command2 = New OleDbCommand
                SQL_Command2.Connection = Targetconnection
                SQL_Command2.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                SQL_Command2.Parameters.AddWithValue("@form", dRow.Item("scode"))
                SQL_Command2.Parameters.AddWithValue("@code", i + 1)
                SQL_Command2.Parameters.AddWithValue("@sname", dRow.Item("sname"))
                SQL_Command2.Parameters.AddWithValue("@parnam", dRow.Item("parnam"))
                ' Stored as SALT, matching the filter in the gcode3 update at the end.
                SQL_Command2.Parameters.AddWithValue("@sgcode", "SALT")
                If IsDBNull(dRow.Item("tgcode")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@tgcode", "")
                    SQL_Command2.Parameters.AddWithValue("@tname", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@tgcode", dRow.Item("tgcode"))
                    SQL_Command2.Parameters.AddWithValue("@tname", "")
                End If
                SQL_Command2.Parameters.AddWithValue("@onbases", "Purchase Rate")
                SQL_Command2.Parameters.AddWithValue("@aper", 0)
                SQL_Command2.Parameters.AddWithValue("@bper", 0)
                SQL_Command2.Parameters.AddWithValue("@cper", 0)
                SQL_Command2.Parameters.AddWithValue("@dper", 0)
                SQL_Command2.Parameters.AddWithValue("@eper", 0)
                SQL_Command2.Parameters.AddWithValue("@fper", 0)
                SQL_Command2.Parameters.AddWithValue("@gper", 0)
                SQL_Command2.Parameters.AddWithValue("@hper", 0)
                SQL_Command2.Parameters.AddWithValue("@iper", 0)
                SQL_Command2.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = i - 1
                IndexUpdateForm.lblCentre.Text = Math.Round(CInt((i - 1)) / CInt(IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i - 1
                IndexUpdateForm.Refresh()
                i = i + 1
            Next
        Catch ex As Exception
            ' A failure here keeps the salt rows inserted so far, and the category stage still
            ' runs.
            MsgBox("Error found at SALT Transfer")
        End Try
        ''-------------------ItemCategorytable_SALTYP ----------------------------------------

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM CATEGARY MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Try
            ' Source rows are picked by CATEGO but stored under CATEG below; the gcode2 update at
            ' the end looks for CATEG.
            SQL = "select * from SALTYP where trim(sgcode) ='CATEGO'"
            Dim SaltAdapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, DbFrom)
            Dim Salt As DataSet = New DataSet
            SaltAdapter.Fill(Salt, "salt")

            IndexUpdateForm.ProgressBar1.Maximum = Salt.Tables("salt").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & Salt.Tables("salt").Rows.Count
            anychangeindata = "Yes"
            ' Category codes again start at 2 and overlap the group and salt codes.
            i = 1
            For Each dRow As DataRow In Salt.Tables("salt").Rows
                SQL_Command2 = New OleDbCommand
                SQL_Command2.Connection = Targetconnection
                SQL_Command2.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                SQL_Command2.Parameters.AddWithValue("@form", dRow.Item("scode"))
                SQL_Command2.Parameters.AddWithValue("@code", i + 1)
                SQL_Command2.Parameters.AddWithValue("@sname", dRow.Item("sname"))
                SQL_Command2.Parameters.AddWithValue("@parnam", dRow.Item("parnam"))
                SQL_Command2.Parameters.AddWithValue("@sgcode", "CATEG")
                If IsDBNull(dRow.Item("tgcode")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@tgcode", "")
                    SQL_Command2.Parameters.AddWithValue("@tname", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@tgcode", dRow.Item("tgcode"))
                    SQL_Command2.Parameters.AddWithValue("@tname", "")
                End If
                SQL_Command2.Parameters.AddWithValue("@onbases", "Purchase Rate")
                SQL_Command2.Parameters.AddWithValue("@aper", 0)
                SQL_Command2.Parameters.AddWithValue("@bper", 0)
                SQL_Command2.Parameters.AddWithValue("@cper", 0)
                SQL_Command2.Parameters.AddWithValue("@dper", 0)
                SQL_Command2.Parameters.AddWithValue("@eper", 0)
                SQL_Command2.Parameters.AddWithValue("@fper", 0)
                SQL_Command2.Parameters.AddWithValue("@gper", 0)
                SQL_Command2.Parameters.AddWithValue("@hper", 0)
                SQL_Command2.Parameters.AddWithValue("@iper", 0)
                SQL_Command2.ExecuteNonQuery()
                IndexUpdateForm.ProgressBar1.Value = i - 1
                IndexUpdateForm.lblCentre.Text = Math.Round(CInt((i - 1)) / CInt(IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i - 1
                IndexUpdateForm.Refresh()
                i = i + 1
            Next
        Catch ex As Exception
            MsgBox("Error found at CATEGERY Transfer")
        End Try
        '---------------------------------------------------------------------------------------------------------------

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & vbCrLf & "File Name : PRO" & vbCrLf & "Data From : " & pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            ' Rows whose billname equals two spaces are skipped; under SQL comparison rules, rows
            ' with a null billname fail the test too.
            SQL = "select * from PRO WHERE billname<>'  '"
            Dim BillAdapter As OleDbDataAdapter = New OleDbDataAdapter(SQL, DbFrom)
            Dim bill As DataSet = New DataSet
            BillAdapter.Fill(bill, "PRO")
            ' items is emptied only after PRO has been read, so a failed Fill leaves the old items
            ' table as it was.
            SQL = "DELETE from items "
            SQL_Command2 = New OleDbCommand(SQL, Targetconnection)
            SQL_Command2.ExecuteNonQuery()
            IndexUpdateForm.ProgressBar1.Maximum = bill.Tables("PRO").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & bill.Tables("PRO").Rows.Count
            anychangeindata = "Yes"
            ' Here i starts at 0 and is not used as a key; it only drives the progress display,
            ' which again ends at (n-1)/n.
            i = 0
            For Each dRow As DataRow In bill.Tables("PRO").Rows
                SQL_Command2 = New OleDbCommand
                SQL_Command2.Connection = Targetconnection

                ' A column added or moved in this list needs its AddWithValue call moved to the
                ' same position, because the values are bound by order.
                SQL_Command2.CommandText = "INSERT INTO items(code,[status],[Name],barcode,billname,product,packing,unit,[decimal],smscode,minimum,maximum,[pack],taxl,saltax,salinex,taxc,purtax,purinex,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,gcode3,gcode4,gcode5,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?   ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                SQL_Command2.Parameters.AddWithValue("@code", dRow.Item("code"))
                SQL_Command2.Parameters.AddWithValue("@status", "Yes")
                SQL_Command2.Parameters.AddWithValue("@name", dRow.Item("Name"))
                ' barcode is filled from the source rackno column.
                SQL_Command2.Parameters.AddWithValue("@barcode", dRow.Item("rackno"))
                SQL_Command2.Parameters.AddWithValue("@billname", dRow.Item("billname"))
                SQL_Command2.Parameters.AddWithValue("@product", dRow.Item("product"))
                SQL_Command2.Parameters.AddWithValue("@packing", dRow.Item("packing"))
                SQL_Command2.Parameters.AddWithValue("@unit", dRow.Item("unit"))
                SQL_Command2.Parameters.AddWithValue("@decimal", dRow.Item("decimal"))
                SQL_Command2.Parameters.AddWithValue("@smscode", "")
                ' Null minimum, maximum and tqty become 0; other numeric columns such as mrp,
                ' prate, lprate and the rates are passed on as read, nulls included.
                If IsDBNull(dRow.Item("minimum")) Then
                    SQL_Command2.Parameters.AddWithValue("@minimum", 0)
                Else
                    SQL_Command2.Parameters.AddWithValue("@minimum", dRow.Item("minimum"))
                End If
                If IsDBNull(dRow.Item("maximum")) Then
                    SQL_Command2.Parameters.AddWithValue("@maximum", 0)
                Else
                    SQL_Command2.Parameters.AddWithValue("@maximum", dRow.Item("maximum"))
                End If
                SQL_Command2.Parameters.AddWithValue("@pack", dRow.Item("pack"))
                ' taxl letter: T gives Taxable, P gives Taxpaid, and anything else, including a
                ' null whose ToString is empty, gives Exempted. taxc below uses the same mapping
                ' and purtax gets the same saltax value, so sale and purchase tax settings start
                ' equal.
                SQL_Command2.Parameters.AddWithValue("@taxl", IIf(dRow.Item("taxl").ToString() = "T", "Taxable", IIf(dRow.Item("taxl").ToString() = "P", "Taxpaid", "Exempted")))
                SQL_Command2.Parameters.AddWithValue("@saltax", dRow.Item("saltax"))
                If IsDBNull((dRow.Item("misc5"))) = False Then
                    If (t = "N") Then
                        SQL_Command2.Parameters.AddWithValue("@salinex", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "I", "Inclusive MRP", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "E", "Exclusive MRP", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "S", "Exclusive S/R", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))
                    Else
                        SQL_Command2.Parameters.AddWithValue("@salinex", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))
                    End If
                Else
                    SQL_Command2.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                End If
                SQL_Command2.Parameters.AddWithValue("@taxc", IIf(dRow.Item("taxl").ToString() = "T", "Taxable", IIf(dRow.Item("taxl").ToString() = "P", "Taxpaid", "Exempted")))
                SQL_Command2.Parameters.AddWithValue("@putax", dRow.Item("saltax"))
                ' Same decoding as salinex, so purinex always equals salinex for a row.
                If IsDBNull((dRow.Item("misc5"))) = False Then
                    If (t = "N") Then
                        SQL_Command2.Parameters.AddWithValue("@purinex", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "I", "Inclusive MRP", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "E", "Exclusive MRP", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "S", "Exclusive S/R", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))
                    Else
                        SQL_Command2.Parameters.AddWithValue("@purinex", IIf(Mid(dRow.Item("misc5").ToString(), 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))
                    End If
                Else
                    SQL_Command2.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                End If
                SQL_Command2.Parameters.AddWithValue("@mrp", dRow.Item("mrp"))
                SQL_Command2.Parameters.AddWithValue("@prate", dRow.Item("prate"))
                SQL_Command2.Parameters.AddWithValue("@lprate", dRow.Item("lprate"))
                SQL_Command2.Parameters.AddWithValue("@ratea", dRow.Item("ratea"))
                SQL_Command2.Parameters.AddWithValue("@rateb", dRow.Item("rateb"))
                SQL_Command2.Parameters.AddWithValue("@ratec", dRow.Item("ratec"))
                SQL_Command2.Parameters.AddWithValue("@rated", dRow.Item("rated"))
                SQL_Command2.Parameters.AddWithValue("@ratee", dRow.Item("ratee"))
                SQL_Command2.Parameters.AddWithValue("@ratef", dRow.Item("ratef"))
                SQL_Command2.Parameters.AddWithValue("@rateg", dRow.Item("rateg"))
                SQL_Command2.Parameters.AddWithValue("@rateh", dRow.Item("rateh"))
                SQL_Command2.Parameters.AddWithValue("@ratei", dRow.Item("ratei"))
                If IsDBNull(dRow.Item("tqty")) Then
                    SQL_Command2.Parameters.AddWithValue("@tqty", 0)
                Else
                    SQL_Command2.Parameters.AddWithValue("@tqty", dRow.Item("tqty"))
                End If

                ' gcode holds the source group code for now; the first update after the loop
                ' replaces it with the SUPPORTALL code.
                SQL_Command2.Parameters.AddWithValue("@gcode", dRow.Item("gcode"))
                ' Null gcode2 to gcode5 become "". gcode3 and gcode5 are read by the closing
                ' updates, after which gcode4 and gcode5 are blanked.
                If IsDBNull(dRow.Item("gcode2")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@gcode2", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@gcode2", dRow.Item("gcode2"))
                End If
                If IsDBNull(dRow.Item("gcode3")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@gcode3", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@gcode3", dRow.Item("gcode3"))
                End If
                If IsDBNull(dRow.Item("gcode4")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@gcode4", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@gcode4", dRow.Item("gcode4"))
                End If
                If IsDBNull(dRow.Item("gcode5")) = True Then
                    SQL_Command2.Parameters.AddWithValue("@gcode5", "")
                Else
                    SQL_Command2.Parameters.AddWithValue("@gcode5", dRow.Item("gcode5"))
                End If
                SQL_Command2.Parameters.AddWithValue("@opening", dRow.Item("opening"))
                SQL_Command2.Parameters.AddWithValue("@balance", dRow.Item("balance"))
                SQL_Command2.Parameters.AddWithValue("@freeope", dRow.Item("freeope"))
                SQL_Command2.Parameters.AddWithValue("@freebal", dRow.Item("freebal"))
                SQL_Command2.Parameters.AddWithValue("@o_y", 0)        '' for setting with update process
                SQL_Command2.Parameters.AddWithValue("@b_y", 0)
                SQL_Command2.Parameters.AddWithValue("@o_a", 0)
                SQL_Command2.Parameters.AddWithValue("@o_b", 0)
                SQL_Command2.Parameters.AddWithValue("@o_c", 0)
                SQL_Command2.Parameters.AddWithValue("@o_d", 0)
                SQL_Command2.Parameters.AddWithValue("@b_a", 0)
                SQL_Command2.Parameters.AddWithValue("@b_b", 0)
                SQL_Command2.Parameters.AddWithValue("@b_c", 0)
                SQL_Command2.Parameters.AddWithValue("@b_d", 0)
                SQL_Command2.Parameters.AddWithValue("@fo_a", 0)
                SQL_Command2.Parameters.AddWithValue("@fo_b", 0)
                SQL_Command2.Parameters.AddWithValue("@fo_c", 0)
                SQL_Command2.Parameters.AddWithValue("@fo_d", 0)
                SQL_Command2.Parameters.AddWithValue("@fb_a", 0)
                SQL_Command2.Parameters.AddWithValue("@fb_b", 0)
                SQL_Command2.Parameters.AddWithValue("@fb_c", 0)
                SQL_Command2.Parameters.AddWithValue("@fb_d", 0)
                ' The stq, stf, sto and stof groups run from a to o, fifteen columns each, and all
                ' start at zero.
                SQL_Command2.Parameters.AddWithValue("@stq_a", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_b", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_c", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_d", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_e", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_f", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_g", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_h", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_i", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_j", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_k", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_l", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_m", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_n", 0)
                SQL_Command2.Parameters.AddWithValue("@stq_o", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_a", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_b", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_c", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_d", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_e", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_f", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_g", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_h", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_i", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_j", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_k", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_l", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_m", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_n", 0)
                SQL_Command2.Parameters.AddWithValue("@stf_o", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_a", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_b", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_c", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_d", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_e", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_f", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_g", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_h", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_i", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_j", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_k", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_l", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_m", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_n", 0)
                SQL_Command2.Parameters.AddWithValue("@sto_o", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_a", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_b", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_c", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_d", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_e", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_f", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_g", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_h", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_i", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_j", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_k", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_l", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_m", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_n", 0)
                SQL_Command2.Parameters.AddWithValue("@stof_o", 0)
                SQL_Command2.ExecuteNonQuery()
                ' Value never passes Maximum, since i stays below the row count inside the loop.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round(CInt(i) / CInt(IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()
                i = i + 1
            Next
        Catch ex As Exception
            ' Items inserted before the failure stay, and the closing updates below still run on
            ' them.
            MsgBox("Error found at Item Transfer")
        End Try
        ' The closing updates run after all four stages and outside any Try; they turn source
        ' codes stored in items into the numeric codes given out in SUPPORTALL.
        Dim Command4 As OleDbCommand = New OleDbCommand
        Command4.Connection = Targetconnection
        ' StrComp with compare mode 0 is a binary comparison, so group codes must match exactly,
        ' case included. Items whose gcode has no GROUP row keep the source code. Example: a GROUP
        ' row with form "A1" and code 5 turns every item with gcode "A1" into 5.
        Command4.CommandText = "UPDATE items as i, SUPPORTall as s SET i.gcode=S.CODE WHERE strcomp(s.[form],i.GCODE,0)=0 and s.sgcode='GROUP' "
        Command4.ExecuteNonQuery()
        ' The category code is matched against the source's gcode5, not gcode2, and written into
        ' gcode2; this needs gcode5 intact, so it must run before the blanking update below.
        Command4.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode2]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE5] and supportall.sgcode='CATEG'))"
        Command4.ExecuteNonQuery()
        ' Salt codes are mapped in place: gcode3 is matched against SALT rows and overwritten with
        ' their code. It uses = rather than StrComp, so the database's own text comparison decides
        ' a match.
        Command4.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode3]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE3] and supportall.sgcode='SALT'))"
        Command4.ExecuteNonQuery()
        ' Runs last because the category update reads gcode5; afterwards gcode4 and gcode5 are
        ' empty for every item.
        Command4.CommandText = "UPDATE items SET gcode4='',gcode5=''"
        Command4.ExecuteNonQuery()

        Targetconnection.Close()
        ' DbFrom is module-level and is closed here as well, so code that uses it after this sub
        ' must open it again.
        DbFrom.Close()


    End Sub


End Module
