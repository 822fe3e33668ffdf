' Rebuilds the SUPPORTALL and items tables of an OleDb database from CSV exports in the folder
' pathFrom, and shows progress on IndexUpdateForm as it goes. One sub does the work in a fixed
' order. It reads a flag from slipno.csv, then clears SUPPORTALL and refills it from saletype.csv
' in three passes (GROUP, SALT, CATEG). It then clears items and refills it from pro.csv. Last,
' UPDATE joins replace the export's group, category and salt keys in items with the codes just
' given to the matching SUPPORTALL rows, so the SUPPORTALL passes must run first. Each pass has
' its own Try, so when one fails it shows a message and the next pass still runs on the same open
' connection.
Imports System.Data.OleDb
Imports TaxProEInvoice.API

Partial Module DataTransferAll 'Import Export
    
    ''' <summary>
    ''' Takes no arguments and returns nothing. It relies on the module-level pathFrom,
    ''' connectionString and anychangeindata, and on the forms mainform and IndexUpdateForm. Both
    ''' tables are emptied before they are refilled, so a run replaces their contents rather than
    ''' merging into them. No transaction is used, so rows inserted before a failure in a pass stay
    ''' in place.
    ''' </summary>
    Sub MargItem_ImportCSV()
        Dim command As OleDbCommand = New OleDbCommand
        Dim command1 As OleDbCommand = New OleDbCommand
        Dim adp As Common.DataAdapter = New OleDbDataAdapter
        Dim ds As DataSet = New DataSet

        ' Refresh repaints at once. The whole import runs on the calling thread, so these calls
        ' are what keep the form's labels and bar current.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Dim table As DataTable = New DataTable
        Dim str As String
        ' inex is the last character of column mf11 in the first row of slipno.csv, and it later
        ' picks which set of tax-inclusion labels the items get. It is read outside any Try, so a
        ' missing file or a file with no rows raises out of the sub before the connection is
        ' opened.
        Dim inex = Right(csvToDatatable_2((pathFrom & "\slipno.csv"), ",").Rows(0).Item("mf11"), 1)
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' A monospaced font keeps the colons of the three header lines in one column, since each
        ' caption before its colon is ten characters wide.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" & Chr(13) & Chr(10) & "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = 0
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Dim connectionIN As OleDbConnection

        connectionIN = New OleDbConnection
        connectionIN.ConnectionString = connectionString
        ' One connection serves every pass and the closing updates. It is closed only in the
        ' Finally at the end of the sub.
        connectionIN.Open()
        Dim dtgr As New DataTable

        Try
            ' dtgr holds all of saletype.csv and is reused, unchanged, by the GROUP, SALT and
            ' CATEG passes, each of which selects its own rows by sgcode. If this read fails, dtgr
            ' stays the empty table created above.
            dtgr = csvToDatatable_2((pathFrom & "\saletype.csv"), ",")
            ' SUPPORTALL is emptied only here, once, so the SALT and CATEG passes append to what
            ' the GROUP pass wrote.
            str = "DELETE from SUPPORTALL "
            command = New OleDbCommand(str, connectionIN)
            command.ExecuteNonQuery()

            ' The bar's maximum is the row count of the whole file, not of the filtered rows, so a
            ' pass that uses only part of the file stops short of 100 %. For example, with 200
            ' rows of which 41 are groups, the last group shows a bar value of 40 and 20 %.
            IndexUpdateForm.ProgressBar1.Maximum = dtgr.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & Chr(13) & Chr(10) & dtgr.Rows.Count
            ' The flag is set as soon as the old rows are gone, even if no row is inserted
            ' afterwards.
            anychangeindata = "Yes"

            Dim i As Integer = 1
            ' Group rows are the ones whose sgcode is ZZZZZZ in the export. They are stored with
            ' sgcode GROUP, which is the value the closing gcode update looks for.
            For Each dr As DataRow In dtgr.Select("sgcode='ZZZZZZ'", "")

                command = New OleDbCommand
                command.Connection = connectionIN
                ' OleDb binds each ? by position, not by name, so the AddWithValue calls must stay
                ' in the column order of this list. Here @tgcode fills gcode and @tname fills
                ' TNAME.
                command.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                command.Parameters.AddWithValue("@form", dr("scode"))
                ' code is i + 1 with i starting at 1, so the first row of the pass gets 2, the
                ' next gets 3, and so on. Each of the three passes restarts i, so each starts its
                ' codes again at 2.
                command.Parameters.AddWithValue("@code", i + 1)

                command.Parameters.AddWithValue("@sname", dr("sname"))
                command.Parameters.AddWithValue("@parnam", dr("parnam"))
                command.Parameters.AddWithValue("@sgcode", "GROUP")

                ' A null tgcode becomes an empty gcode, and TNAME is empty on both branches.
                If IsDBNull(dr("tgcode")) = True Then
                    command.Parameters.AddWithValue("@tgcode", "")
                    command.Parameters.AddWithValue("@tname", "")
                Else
                    command.Parameters.AddWithValue("@tgcode", dr("tgcode"))
                    command.Parameters.AddWithValue("@tname", "")
                End If

                ' Every support row gets the basis text Purchase Rate and zero in all nine
                ' percentage columns.
                command.Parameters.AddWithValue("@onbases", "Purchase Rate")
                command.Parameters.AddWithValue("@aper", 0)
                command.Parameters.AddWithValue("@bper", 0)
                command.Parameters.AddWithValue("@cper", 0)
                command.Parameters.AddWithValue("@dper", 0)
                command.Parameters.AddWithValue("@eper", 0)
                command.Parameters.AddWithValue("@fper", 0)
                command.Parameters.AddWithValue("@gper", 0)
                command.Parameters.AddWithValue("@hper", 0)
                command.Parameters.AddWithValue("@iper", 0)
                command.ExecuteNonQuery()

                ' The bar shows the rows done before this one: after the first insert i is 1 and
                ' the bar is 0.
                IndexUpdateForm.ProgressBar1.Value = i - 1
                IndexUpdateForm.lblCentre.Text = Math.Round((((i - 1) / IndexUpdateForm.ProgressBar1.Maximum * 100)), 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & Chr(13) & Chr(10) & (i - 1)
                IndexUpdateForm.Refresh()

                i = i + 1
            Next

        Catch ex As Exception

            ' The message names the pass but not the error. The sub then goes on to the SALT pass,
            ' and any rows already inserted stay.
            MsgBox("Error found at Item Group Transfer")

        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM SALT MASTER" & Chr(13) & Chr(10) & "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = 0
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Try

            ' Same file and same total as the group pass, so the percentage again counts against
            ' every row of saletype.csv.
            IndexUpdateForm.ProgressBar1.Maximum = dtgr.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & Chr(13) & Chr(10) & dtgr.Rows.Count
            anychangeindata = "Yes"

            Dim i As Integer = 1
            ' Salt rows keep sgcode SALT, which is the value the closing gcode3 update matches.
            For Each dr As DataRow In dtgr.Select("sgcode='SALT'", "")

                command = New OleDbCommand
                command.Connection = connectionIN
                command.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                command.Parameters.AddWithValue("@form", dr("scode"))
                command.Parameters.AddWithValue("@code", i + 1)

                command.Parameters.AddWithValue("@sname", dr("sname"))
                command.Parameters.AddWithValue("@parnam", dr("parnam"))
                command.Parameters.AddWithValue("@sgcode", "SALT")
                If IsDBNull(dr("tgcode")) = True Then
                    command.Parameters.AddWithValue("@tgcode", "")
                    command.Parameters.AddWithValue("@tname", "")
                Else
                    command.Parameters.AddWithValue("@tgcode", dr("tgcode"))
                    command.Parameters.AddWithValue("@tname", "")
                End If


                command.Parameters.AddWithValue("@onbases", "Purchase Rate")
                command.Parameters.AddWithValue("@aper", 0)
                command.Parameters.AddWithValue("@bper", 0)
                command.Parameters.AddWithValue("@cper", 0)
                command.Parameters.AddWithValue("@dper", 0)
                command.Parameters.AddWithValue("@eper", 0)
                command.Parameters.AddWithValue("@fper", 0)
                command.Parameters.AddWithValue("@gper", 0)
                command.Parameters.AddWithValue("@hper", 0)
                command.Parameters.AddWithValue("@iper", 0)
                command.ExecuteNonQuery()

                IndexUpdateForm.ProgressBar1.Value = i - 1
                IndexUpdateForm.lblCentre.Text = Math.Round((((i - 1) / IndexUpdateForm.ProgressBar1.Maximum * 100)), 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & Chr(13) & Chr(10) & (i - 1)
                IndexUpdateForm.Refresh()

                i = i + 1
            Next

        Catch ex As Exception

            MsgBox("Error found at SALT Transfer")

        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM CATEGARY MASTER" & Chr(13) & Chr(10) & "File Name : SALETYPE" + vbNewLine + "Data From : " + pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = 0
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        Try

            ' No new maximum is set here, so the bar keeps the row count of saletype.csv set in
            ' the SALT pass.
            anychangeindata = "Yes"

            Dim i As Integer = 1
            ' The export marks categories as CATEGO, but they are stored as CATEG, which is the
            ' value the closing gcode2 update matches.
            For Each dr As DataRow In dtgr.Select("sgcode='CATEGO'", "")

                command = New OleDbCommand
                command.Connection = connectionIN
                command.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                command.Parameters.AddWithValue("@form", dr("scode"))
                command.Parameters.AddWithValue("@code", i + 1)

                command.Parameters.AddWithValue("@sname", dr("sname"))
                command.Parameters.AddWithValue("@parnam", dr("parnam"))
                command.Parameters.AddWithValue("@sgcode", "CATEG")
                If IsDBNull(dr("tgcode")) = True Then
                    command.Parameters.AddWithValue("@tgcode", "")
                    command.Parameters.AddWithValue("@tname", "")
                Else
                    command.Parameters.AddWithValue("@tgcode", dr("tgcode"))
                    command.Parameters.AddWithValue("@tname", "")
                End If
                command.Parameters.AddWithValue("@onbases", "Purchase Rate")
                command.Parameters.AddWithValue("@aper", 0)
                command.Parameters.AddWithValue("@bper", 0)
                command.Parameters.AddWithValue("@cper", 0)
                command.Parameters.AddWithValue("@dper", 0)
                command.Parameters.AddWithValue("@eper", 0)
                command.Parameters.AddWithValue("@fper", 0)
                command.Parameters.AddWithValue("@gper", 0)
                command.Parameters.AddWithValue("@hper", 0)
                command.Parameters.AddWithValue("@iper", 0)
                command.ExecuteNonQuery()

                IndexUpdateForm.ProgressBar1.Value = i - 1
                IndexUpdateForm.lblCentre.Text = Math.Round((((i - 1) / IndexUpdateForm.ProgressBar1.Maximum * 100)), 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & Chr(13) & Chr(10) & (i - 1)
                IndexUpdateForm.Refresh()

                i = i + 1
            Next

        Catch ex As Exception

            MsgBox("Error found at CATEGERY Transfer")

        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' Unlike the earlier passes, the item pass reads its own file and sets its own bar
        ' maximum.
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & Chr(13) & Chr(10) & "File Name : PRO" + vbNewLine + "Data From : " + pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            Dim dtgrnew As New DataTable
            ' pro.csv is read inside the Try and before the delete, so a missing file shows the
            ' item error message and leaves items as it was.
            dtgrnew = csvToDatatable_2((pathFrom & "\pro.csv"), ",")

            ' All items are removed before any insert, so a failure part way through leaves only
            ' the items inserted up to that point.
            str = "DELETE from items "
            command = New OleDbCommand(str, connectionIN)
            command.ExecuteNonQuery()

            IndexUpdateForm.ProgressBar1.Maximum = dtgrnew.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & Chr(13) & Chr(10) & dtgrnew.Rows.Count
            anychangeindata = "Yes"

            Dim i As Integer = 0

            ' Only rows with a non-empty billname are imported. The others are skipped but still
            ' count in the bar's maximum.
            For Each dr As DataRow In dtgrnew.Select("billname<>''", "")
                command = New OleDbCommand
                command.Connection = connectionIN
                ' As above, parameters bind by position, so the AddWithValue calls below must keep
                ' exactly this column order. The names given to them, such as @putax for purtax,
                ' have no effect.
                command.CommandText = "INSERT INTO items(code,[status],[Name],barcode,billname,product,packing,unit,[decimal],smscode,minimum,maximum,[pack],taxl,saltax,salinex,taxc,purtax,purinex,gsttype,sgst,cgst,igst,sgstinex,pgstinex,itemtype,hsn,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,gcode3,gcode4,gcode5,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?   ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                command.Parameters.AddWithValue("@code", dr("code"))
                ' Every imported item is marked with status Yes, and smscode is left empty.
                command.Parameters.AddWithValue("@status", "Yes")

                command.Parameters.AddWithValue("@name", dr("Name"))
                ' The barcode column is filled from the export's rackno column.
                command.Parameters.AddWithValue("@barcode", dr("rackno"))
                command.Parameters.AddWithValue("@billname", dr("billname"))
                command.Parameters.AddWithValue("@product", dr("product"))
                command.Parameters.AddWithValue("@packing", dr("packing"))
                command.Parameters.AddWithValue("@unit", dr("unit"))
                command.Parameters.AddWithValue("@decimal", dr("decimal"))

                command.Parameters.AddWithValue("@smscode", "")


                ' Null minimum, maximum and tqty become 0, and null gcode2 to gcode5 become empty
                ' strings. The other export columns are passed as they are.
                If IsDBNull(dr("minimum")) = True Then
                    command.Parameters.AddWithValue("@minimum", 0)
                Else
                    command.Parameters.AddWithValue("@minimum", dr("minimum"))
                End If

                If IsDBNull(dr("maximum")) = True Then
                    command.Parameters.AddWithValue("@maximum", 0)
                Else
                    command.Parameters.AddWithValue("@maximum", dr("maximum"))
                End If

                command.Parameters.AddWithValue("@pack", dr("pack"))
                ' The export's taxl letter picks the tax class: T gives Taxable, P gives Taxpaid,
                ' and any other value, empty included, gives Exempted. The same mapping fills taxc
                ' and gsttype.
                command.Parameters.AddWithValue("@taxl", IIf(dr("taxl").ToString = "T", "Taxable", IIf(dr("taxl").ToString = "P", "Taxpaid", "Exempted")))


                ' The export's saltax value feeds the saltax, purtax and sgst columns alike.
                command.Parameters.AddWithValue("@saltax", dr("saltax"))

                If IsDBNull(dr("misc5")) = False Then
                    If inex = "N" Then
                        command.Parameters.AddWithValue("@salinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive MRP", IIf(Mid(dr("misc5").ToString, 2, 1) = "E", "Exclusive MRP", IIf(Mid(dr("misc5").ToString, 2, 1) = "S", "Exclusive S/R", IIf(Mid(dr("misc5").ToString, 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))
                    Else
                        command.Parameters.AddWithValue("@salinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))
                    End If
                Else
                    command.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                End If


                command.Parameters.AddWithValue("@taxc", IIf(dr("taxl").ToString = "T", "Taxable", IIf(dr("taxl").ToString = "P", "Taxpaid", "Exempted")))
                command.Parameters.AddWithValue("@putax", dr("saltax"))

                ' The purchase inclusion label is derived from misc5 exactly as the sale label
                ' above.
                If IsDBNull(dr("misc5")) = False Then
                    If inex = "N" Then
                        command.Parameters.AddWithValue("@purinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive MRP", IIf(Mid(dr("misc5").ToString, 2, 1) = "E", "Exclusive MRP", IIf(Mid(dr("misc5").ToString, 2, 1) = "S", "Exclusive S/R", IIf(Mid(dr("misc5").ToString, 2, 1) = "W", "Inclusive S/R", "Exclusive S/R")))))
                    Else
                        command.Parameters.AddWithValue("@purinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))
                    End If

                Else
                    command.Parameters.AddWithValue("@purinex", "Exclusive S/R")

                End If

                command.Parameters.AddWithValue("@gsttype", IIf(dr("taxl").ToString = "T", "Taxable", IIf(dr("taxl").ToString = "P", "Taxpaid", "Exempted")))
                command.Parameters.AddWithValue("@sgst", dr("saltax"))
                command.Parameters.AddWithValue("@cgst", dr("cgst"))
                command.Parameters.AddWithValue("@igst", dr("igst"))

                command.Parameters.AddWithValue("@sgstinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))
                command.Parameters.AddWithValue("@pgstinex", IIf(Mid(dr("misc5").ToString, 2, 1) = "I", "Inclusive S/R", "Exclusive S/R"))

                command.Parameters.AddWithValue("@itemtype", "GOODS")
                ' The HSN code is built by CreateHsnSacCode from the formulafor column, an empty
                ' second argument and the igst value converted with Val.
                command.Parameters.AddWithValue("@hsn", CreateHsnSacCode(dr("formulafor"), "", Val(dr("igst"))))

                command.Parameters.AddWithValue("@mrp", dr("mrp"))
                command.Parameters.AddWithValue("@prate", dr("prate"))
                command.Parameters.AddWithValue("@lprate", dr("lprate"))

                command.Parameters.AddWithValue("@ratea", dr("ratea"))
                command.Parameters.AddWithValue("@rateb", dr("rateb"))
                command.Parameters.AddWithValue("@ratec", dr("ratec"))
                command.Parameters.AddWithValue("@rated", dr("rated"))
                command.Parameters.AddWithValue("@ratee", dr("ratee"))
                command.Parameters.AddWithValue("@ratef", dr("ratef"))
                command.Parameters.AddWithValue("@rateg", dr("rateg"))
                command.Parameters.AddWithValue("@rateh", dr("rateh"))
                command.Parameters.AddWithValue("@ratei", dr("ratei"))

                If IsDBNull(dr("tqty")) = True Then
                    command.Parameters.AddWithValue("@tqty", 0)
                Else
                    command.Parameters.AddWithValue("@tqty", dr("tqty"))
                End If

                ' gcode is passed as read, and the closing update later swaps it for the
                ' SUPPORTALL group code.
                command.Parameters.AddWithValue("@gcode", dr("gcode"))
                If IsDBNull(dr("gcode2")) = True Then
                    command.Parameters.AddWithValue("@gcode2", "")
                Else
                    command.Parameters.AddWithValue("@gcode2", dr("gcode2"))
                End If

                If IsDBNull(dr("gcode3")) = True Then
                    command.Parameters.AddWithValue("@gcode3", "")
                Else
                    command.Parameters.AddWithValue("@gcode3", dr("gcode3"))
                End If

                If IsDBNull(dr("gcode4")) = True Then
                    command.Parameters.AddWithValue("@gcode4", "")
                Else
                    command.Parameters.AddWithValue("@gcode4", dr("gcode4"))
                End If

                If IsDBNull(dr("gcode5")) = True Then
                    command.Parameters.AddWithValue("@gcode5", "")
                Else
                    command.Parameters.AddWithValue("@gcode5", dr("gcode5"))
                End If


                ' Opening and balance quantities come from the export, while the o_, b_, fo_, fb_
                ' and st columns below all start at zero.
                command.Parameters.AddWithValue("@opening", dr("opening"))
                command.Parameters.AddWithValue("@balance", dr("balance"))
                command.Parameters.AddWithValue("@freeope", dr("freeope"))
                command.Parameters.AddWithValue("@freebal", dr("freebal"))

                command.Parameters.AddWithValue("@o_y", 0)
                command.Parameters.AddWithValue("@b_y", 0)
                command.Parameters.AddWithValue("@o_a", 0)
                command.Parameters.AddWithValue("@o_b", 0)
                command.Parameters.AddWithValue("@o_c", 0)
                command.Parameters.AddWithValue("@o_d", 0)
                command.Parameters.AddWithValue("@b_a", 0)
                command.Parameters.AddWithValue("@b_b", 0)
                command.Parameters.AddWithValue("@b_c", 0)
                command.Parameters.AddWithValue("@b_d", 0)
                command.Parameters.AddWithValue("@fo_a", 0)
                command.Parameters.AddWithValue("@fo_b", 0)
                command.Parameters.AddWithValue("@fo_c", 0)
                command.Parameters.AddWithValue("@fo_d", 0)
                command.Parameters.AddWithValue("@fb_a", 0)
                command.Parameters.AddWithValue("@fb_b", 0)
                command.Parameters.AddWithValue("@fb_c", 0)
                command.Parameters.AddWithValue("@fb_d", 0)
                command.Parameters.AddWithValue("@stq_a", 0)
                command.Parameters.AddWithValue("@stq_b", 0)
                command.Parameters.AddWithValue("@stq_c", 0)
                command.Parameters.AddWithValue("@stq_d", 0)
                command.Parameters.AddWithValue("@stq_e", 0)
                command.Parameters.AddWithValue("@stq_f", 0)
                command.Parameters.AddWithValue("@stq_g", 0)
                command.Parameters.AddWithValue("@stq_h", 0)
                command.Parameters.AddWithValue("@stq_i", 0)
                command.Parameters.AddWithValue("@stq_j", 0)
                command.Parameters.AddWithValue("@stq_k", 0)
                command.Parameters.AddWithValue("@stq_l", 0)
                command.Parameters.AddWithValue("@stq_m", 0)
                command.Parameters.AddWithValue("@stq_n", 0)
                command.Parameters.AddWithValue("@stq_o", 0)
                command.Parameters.AddWithValue("@stf_a", 0)
                command.Parameters.AddWithValue("@stf_b", 0)
                command.Parameters.AddWithValue("@stf_c", 0)
                command.Parameters.AddWithValue("@stf_d", 0)
                command.Parameters.AddWithValue("@stf_e", 0)
                command.Parameters.AddWithValue("@stf_f", 0)
                command.Parameters.AddWithValue("@stf_g", 0)
                command.Parameters.AddWithValue("@stf_h", 0)
                command.Parameters.AddWithValue("@stf_i", 0)
                command.Parameters.AddWithValue("@stf_j", 0)
                command.Parameters.AddWithValue("@stf_k", 0)
                command.Parameters.AddWithValue("@stf_l", 0)
                command.Parameters.AddWithValue("@stf_m", 0)
                command.Parameters.AddWithValue("@stf_n", 0)
                command.Parameters.AddWithValue("@stf_o", 0)
                command.Parameters.AddWithValue("@sto_a", 0)
                command.Parameters.AddWithValue("@sto_b", 0)
                command.Parameters.AddWithValue("@sto_c", 0)
                command.Parameters.AddWithValue("@sto_d", 0)
                command.Parameters.AddWithValue("@sto_e", 0)
                command.Parameters.AddWithValue("@sto_f", 0)
                command.Parameters.AddWithValue("@sto_g", 0)
                command.Parameters.AddWithValue("@sto_h", 0)
                command.Parameters.AddWithValue("@sto_i", 0)
                command.Parameters.AddWithValue("@sto_j", 0)
                command.Parameters.AddWithValue("@sto_k", 0)
                command.Parameters.AddWithValue("@sto_l", 0)
                command.Parameters.AddWithValue("@sto_m", 0)
                command.Parameters.AddWithValue("@sto_n", 0)
                command.Parameters.AddWithValue("@sto_o", 0)
                command.Parameters.AddWithValue("@stof_a", 0)
                command.Parameters.AddWithValue("@stof_b", 0)
                command.Parameters.AddWithValue("@stof_c", 0)
                command.Parameters.AddWithValue("@stof_d", 0)
                command.Parameters.AddWithValue("@stof_e", 0)
                command.Parameters.AddWithValue("@stof_f", 0)
                command.Parameters.AddWithValue("@stof_g", 0)
                command.Parameters.AddWithValue("@stof_h", 0)
                command.Parameters.AddWithValue("@stof_i", 0)
                command.Parameters.AddWithValue("@stof_j", 0)
                command.Parameters.AddWithValue("@stof_k", 0)
                command.Parameters.AddWithValue("@stof_l", 0)
                command.Parameters.AddWithValue("@stof_m", 0)
                command.Parameters.AddWithValue("@stof_n", 0)
                command.Parameters.AddWithValue("@stof_o", 0)
                command.ExecuteNonQuery()

                ' Here i starts at 0, so the bar and the counter show the rows done before the
                ' current one. With 100 imported rows, the last pass shows 99 and 99 %.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round(((i / IndexUpdateForm.ProgressBar1.Maximum * 100)), 0) & " %"

                IndexUpdateForm.lblRight.Text = "Records Update" & Chr(13) & Chr(10) & i
                IndexUpdateForm.Refresh()

                i = i + 1
            Next
        Catch ex As Exception
            ' After this message the closing updates still run against whatever items were
            ' inserted.
            MsgBox("Error found at Item Transfer")

        End Try
        ' These updates have no Catch of their own and run after the item step, whether or not it succeeded.
        ' gcode changes from the export's group code to the SUPPORTALL code of the matching GROUP
        ' row. StrComp with 0 compares in binary, so case must match.
        Try
        Dim Command3 As OleDbCommand = New OleDbCommand
        Command3.Connection = connectionIN
        ' Items whose gcode matches no GROUP row keep the value they had in the export.
        Command3.CommandText = "UPDATE items as i, SUPPORTall as s SET i.gcode=S.CODE WHERE strcomp(s.[form],i.GCODE,0)=0 and s.sgcode='GROUP' "
        Command3.ExecuteNonQuery()

        Dim Command4 As OleDbCommand = New OleDbCommand
        Command4.Connection = connectionIN
        ' Category codes come from gcode5 of the export: gcode2 is overwritten with the code of
        ' the CATEG row whose form equals gcode5. This update compares with plain =, not with the
        ' binary StrComp used for groups.
        Command4.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode2]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE5] and supportall.sgcode='CATEG'))"
        Command4.ExecuteNonQuery()

        Dim Command5 As OleDbCommand = New OleDbCommand
        Command5.Connection = connectionIN
        ' gcode3 is replaced in place by the code of the SALT row whose form equals it.
        Command5.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode3]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE3] and supportall.sgcode='SALT'))"
        Command5.ExecuteNonQuery()

        Dim Command6 As OleDbCommand = New OleDbCommand
        Command6.Connection = connectionIN
        ' This must stay after the gcode2 update, which reads gcode5. Afterwards gcode4 and gcode5
        ' are empty for every item.
        Command6.CommandText = "UPDATE items SET gcode4='',gcode5=''"
        Command6.ExecuteNonQuery()

        Finally
            ' The Finally covers only the closing updates. An error in one of them skips the rest,
            ' but the connection is still closed before the error propagates.
            connectionIN.Close()
        End Try
    End Sub

End Module
