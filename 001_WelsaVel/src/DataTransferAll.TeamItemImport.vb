' Copies three dBASE tables from the DATA folder beside the executable into the company database:
' SUPPORT rows become item groups in supportall, PRO rows become items, and PROBAT rows become
' batches in probat. Each pass loads the whole source table into a DataSet, looks for a matching
' target row with a parameterized SELECT, and inserts only when none is found, while driving the
' progress bar and labels on IndexUpdateForm. Two joined UPDATEs at the end replace each item's
' source group code with the generated group code and copy item code and tax settings onto batches
' with the same name. The pass order matters because those UPDATEs need groups, items and batches
' already in place.
Imports System.Data.OleDb

Partial Module DataTransferAll
    Public Sub TeamItem_Import()
        Dim cmd1 As New OleDbCommand, cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter()
        Dim dsCustomer As New DataSet
        ' Repaints both forms before the slow database work starts, so the progress screen is
        ' visible while the loops hold the UI thread.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0

        ' DbFrom is a module-level connection shared by all three passes; it stays open until one
        ' of the Close calls below.
        DbFrom = New OleDbConnection()
        ' With the dBASE IV extended property, Jet treats the DATA folder as the database and each
        ' .dbf file in it as a table, so SUPPORT, PRO and PROBAT below are file names.
        DbFrom.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\DATA\;Extended Properties=dBASE IV;User ID=Admin;Password=;"
        DbFrom.Open()

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' The header names the pass being run; it is rewritten before each of the three passes.
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" & vbCrLf & "File Name : SALETYPE" & vbCrLf & "Data From : " & DataTransferAll.pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()

        Dim Database As New OleDbConnection()
        ' Target connection; all duplicate checks, code lookups, inserts and the final UPDATEs go
        ' through it.
        Database.ConnectionString = CompanyModule.connectionString
        Database.Open()
        Dim sql As String
        Try
            sql = "select * from SUPPORT "
            Dim Adapter As New OleDbDataAdapter(sql, DbFrom)
            Dim dsActLedger As New DataSet
            ' Fill reads every SUPPORT row into memory before any insert, so the loop below never
            ' reads from the source while writing to the target.
            Adapter.Fill(dsActLedger, "table_SALTYP")
            ' The bar's Maximum is the row count, so the counter in the loop reaches exactly
            ' Maximum on the last row.
            IndexUpdateForm.ProgressBar1.Maximum = dsActLedger.Tables("table_SALTYP").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dsActLedger.Tables("table_SALTYP").Rows.Count
            ' The change flag is set as soon as the source table is read, even if it has no rows
            ' or every row is skipped as a duplicate.
            anychangeindata = "Yes"
            Dim min As Integer = 1
            For Each ActLedgerRow As DataRow In dsActLedger.Tables("table_SALTYP").Rows
                'CHECK DUPLICATE RECORD
                Dim cmd2 = New OleDbCommand
                ' A group counts as existing when both its source code (stored in form) and its
                ' name match a GROUP row; the same code under a new name is inserted again.
                Dim SqlSel As String = "SELECT code from supportall where form=? AND sname=? and sgcode='GROUP'  "
                cmd2.Connection = Database
                cmd2.CommandText = SqlSel
                ' OLE DB binds ? markers by the order parameters are added, not by their names, so
                ' gpcode must come first and gpname second.
                cmd2.Parameters.AddWithValue("@a", ActLedgerRow("gpcode"))
                cmd2.Parameters.AddWithValue("@b", ActLedgerRow("gpname"))
                Dim dsgrp As New DataSet
                Dim Ada As New OleDbDataAdapter(cmd2)
                Ada.Fill(dsgrp, "group")

                If dsgrp.Tables("group").Rows.Count = 0 Then

                    ' Starting code when supportall has no GROUP rows yet; gcode is a module-level
                    ' field shared with other code in the module.
                    gcode = "2"

                    Dim itmRecCnt As String = String.Empty
                    ' The numeric cast differs by back end: cast(... as int) for the server, Val()
                    ' for a Jet file. Ordering by text would rank "9" above "10", so after codes 9
                    ' and 10 the next code would be 10 again instead of 11.
                    If DataFrom = "server" Then
                        itmRecCnt = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY cast(code as int) DESC"
                    Else
                        itmRecCnt = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY val(code) DESC"
                    End If
                    Dim adapter2 As New OleDbDataAdapter(itmRecCnt, Database)
                    Dim dscode As New DataSet
                    adapter2.Fill(dscode, "supt_Table")
                    ' Only when a GROUP row exists is the default replaced: a highest code of "17"
                    ' becomes 18 here.
                    If dscode.Tables(0).Rows.Count > 0 Then
                        gcode = dscode.Tables("supt_Table").Rows(0).Item("code").ToString()
                        gcode = Val(gcode) + 1

                    End If
                    Dim cmd1S = New OleDbCommand()
                    cmd1S.Connection = Database
                    ' Seventeen columns take seventeen positional values; the parameter added as
                    ' @tgcode fills the gcode column with an empty string.
                    cmd1S.CommandText = "INSERT INTO supportall(form,code,sname,parnam,sgcode,gcode,TNAME,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper)VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    ' form keeps the source group code; the UPDATE at the end uses it to find
                    ' items that still hold this source code.
                    cmd1S.Parameters.AddWithValue("@form", ActLedgerRow("gpcode"))
                    cmd1S.Parameters.AddWithValue("@code", gcode)
                    cmd1S.Parameters.AddWithValue("@sname", ActLedgerRow("gpname"))
                    cmd1S.Parameters.AddWithValue("@parnam", ActLedgerRow("gpname"))
                    cmd1S.Parameters.AddWithValue("@sgcode", "GROUP")
                    cmd1S.Parameters.AddWithValue("@tgcode", "")
                    cmd1S.Parameters.AddWithValue("@tname", "")
                    ' New groups get a fixed "Purchase Rate" basis and zero in all nine percentage
                    ' columns.
                    cmd1S.Parameters.AddWithValue("@onbases", "Purchase Rate")
                    cmd1S.Parameters.AddWithValue("@aper", 0)
                    cmd1S.Parameters.AddWithValue("@bper", 0)
                    cmd1S.Parameters.AddWithValue("@cper", 0)
                    cmd1S.Parameters.AddWithValue("@dper", 0)
                    cmd1S.Parameters.AddWithValue("@eper", 0)
                    cmd1S.Parameters.AddWithValue("@fper", 0)
                    cmd1S.Parameters.AddWithValue("@gper", 0)
                    cmd1S.Parameters.AddWithValue("@hper", 0)
                    cmd1S.Parameters.AddWithValue("@iper", 0)
                    ' The insert runs on each new group, so the next duplicate row's code lookup
                    ' sees it and gets a higher number.
                    cmd1S.ExecuteNonQuery()
                End If
                ' min starts at 1 and is set before it is incremented, so the bar reads 1 after
                ' the first row and Maximum after the last.
                IndexUpdateForm.ProgressBar1.Value = min
                ' Percentage done, rounded: row 3 of 4 shows 75 %. An empty table never enters the
                ' loop, so the division never sees zero.
                IndexUpdateForm.lblCentre.Text = CStr(Math.Round((CDbl(min) / CDbl(IndexUpdateForm.ProgressBar1.Maximum)) * 100, 0)) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (min)
                IndexUpdateForm.Refresh()
                min = min + 1
            Next
        Catch ex As Exception
            ' Any failure in the group pass stops the whole import, including the item and batch
            ' passes and the final UPDATEs, after closing both connections.
            MsgBox("Error found at Item Group Transfer" & vbCrLf & ex.ToString)
            Database.Close()
            DbFrom.Close()
            Exit Sub
        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' Second pass: item master from the PRO file.
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & vbCrLf & "File Name : PRO" & vbCrLf & "Data From : " & DataTransferAll.pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        Try
            'Item
            sql = "select * from PRO WHERE pdname<>'  '"
            Dim itmAdapter As New OleDbDataAdapter(sql, DbFrom)
            Dim dsItems As New DataSet
            itmAdapter.Fill(dsItems, "PRO")
            ' Maximum is reset to the PRO row count; the value was set to 0 just before, so the
            ' bar never starts above the new Maximum.
            IndexUpdateForm.ProgressBar1.Maximum = dsItems.Tables("PRO").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dsItems.Tables("PRO").Rows.Count
            anychangeindata = "Yes"
            Dim nitm As Integer = 0
            For Each itmrow As DataRow In dsItems.Tables("PRO").Rows
                'CHECK DUPLICATE RECORD
                Dim cmd2 = New OleDbCommand
                ' An item matches when billname equals the source pdname and name equals the
                ' source pdcode, the same mapping used by the insert below.
                Dim SqlSel As String = "SELECT code from items where billname=? AND name=?"
                cmd2.Connection = Database
                cmd2.CommandText = SqlSel
                cmd2.Parameters.AddWithValue("@a", itmrow("pdname"))
                cmd2.Parameters.AddWithValue("@b", itmrow("pdcode"))

                Dim dsitms As New DataSet
                Dim Ada As New OleDbDataAdapter(cmd2)
                Ada.Fill(dsitms, "items")
                If dsitms.Tables("items").Rows.Count = 0 Then
                    '=============LAST CODE GENERATE
                    itmCode = 2001
                    Dim itmRecCnt As String = ""

                    ' Ordering by code descending returns the current highest code, and re-reading
                    ' it for each new row makes codes grow by one per insert: 2005 gives 2006,
                    ' then 2007.
                    itmRecCnt = "select top 1 code from items ORDER BY CODE DESC"

                    Dim adapter2 As New OleDbDataAdapter(itmRecCnt, Database)
                    Dim dsitemList As New DataSet

                    adapter2.Fill(dsitemList, "items")
                    If dsitemList.Tables("items").Rows.Count > 0 Then
                        ' The stored code is added to as a number through late binding, so it
                        ' needs to be numeric.
                        itmCode = dsitemList.Tables("items").Rows(0).Item("code") + 1

                    End If
                    cmd = New OleDbCommand()
                    cmd.Connection = Database
                    ' 119 columns matched by 119 positional values; the parameters below are added
                    ' in the same column order, and both tax branches add exactly six, so the
                    ' count holds either way.
                    cmd.CommandText = "INSERT INTO items(code,[status],[Name],barcode,billname,product,packing,unit,[decimal],smscode,minimum,maximum,[pack],taxl,saltax,salinex,taxc,purtax,purinex,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,gcode3,gcode4,gcode5,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? " & _
                      "  ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" &
                    ")"

                    cmd.Parameters.AddWithValue("@code", itmCode)
                    cmd.Parameters.AddWithValue("@status", "Yes")
                    cmd.Parameters.AddWithValue("@name", itmrow("pdcode"))
                    cmd.Parameters.AddWithValue("@barcode", "")
                    cmd.Parameters.AddWithValue("@billname", itmrow("pdname"))
                    cmd.Parameters.AddWithValue("@product", "")
                    ' A null pdqlty becomes an empty packing string; IIf evaluates both branches,
                    ' but neither can fail here.
                    cmd.Parameters.AddWithValue("@packing", IIf(Not IsDBNull(itmrow("pdqlty")), itmrow("pdqlty"), ""))
                    cmd.Parameters.AddWithValue("@unit", itmrow("pdbpacking"))
                    cmd.Parameters.AddWithValue("@decimal", "Yes")
                    cmd.Parameters.AddWithValue("@smscode", "")
                    cmd.Parameters.AddWithValue("@minimum", 0)
                    cmd.Parameters.AddWithValue("@maximum", 0)
                    cmd.Parameters.AddWithValue("@pack", itmrow("pdboxsize"))
                    ' Only the tax code "S14" marks an item taxable at 14 on both sale and
                    ' purchase; any other code, including a null one, whose ToString is empty,
                    ' gives Exempted with rate 0.
                    If itmrow("pdstxcode").ToString = "S14" Then
                        cmd.Parameters.AddWithValue("@taxl", "Taxable")
                        cmd.Parameters.AddWithValue("@saltax", 14)
                        cmd.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                        cmd.Parameters.AddWithValue("@taxc", "Taxable")
                        ' The parameter name differs from the purtax column, but binding is by
                        ' position, so it still fills purtax.
                        cmd.Parameters.AddWithValue("@putax", 14)
                        cmd.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                    Else
                        cmd.Parameters.AddWithValue("@taxl", "Exempted")
                        cmd.Parameters.AddWithValue("@saltax", 0)
                        cmd.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                        cmd.Parameters.AddWithValue("@taxc", "Exempted")
                        cmd.Parameters.AddWithValue("@putax", 0)
                        cmd.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                    End If
                    cmd.Parameters.AddWithValue("@mrp", 0)
                    cmd.Parameters.AddWithValue("@prate", 0)
                    cmd.Parameters.AddWithValue("@lprate", 0)
                    cmd.Parameters.AddWithValue("@ratea", 0)
                    cmd.Parameters.AddWithValue("@rateb", 0)
                    cmd.Parameters.AddWithValue("@ratec", 0)
                    cmd.Parameters.AddWithValue("@rated", 0)
                    cmd.Parameters.AddWithValue("@ratee", 0)
                    cmd.Parameters.AddWithValue("@ratef", 0)
                    cmd.Parameters.AddWithValue("@rateg", 0)
                    cmd.Parameters.AddWithValue("@rateh", 0)
                    cmd.Parameters.AddWithValue("@ratei", 0)
                    cmd.Parameters.AddWithValue("@tqty", 0)
                    ' gcode first receives the source group code pdgpcode; the UPDATE at the end
                    ' replaces it with the numeric code generated for that group.
                    cmd.Parameters.AddWithValue("@gcode", itmrow("pdgpcode"))
                    cmd.Parameters.AddWithValue("@gcode2", "")
                    cmd.Parameters.AddWithValue("@gcode3", "")
                    cmd.Parameters.AddWithValue("@gcode4", "")
                    cmd.Parameters.AddWithValue("@gcode5", "")
                    cmd.Parameters.AddWithValue("@opening", 0)
                    cmd.Parameters.AddWithValue("@balance", 0)
                    cmd.Parameters.AddWithValue("@freeope", 0)
                    cmd.Parameters.AddWithValue("@freebal", 0)
                    cmd.Parameters.AddWithValue("@o_y", 0)
                    cmd.Parameters.AddWithValue("@b_y", 0)
                    cmd.Parameters.AddWithValue("@o_a", 0)
                    cmd.Parameters.AddWithValue("@o_b", 0)
                    cmd.Parameters.AddWithValue("@o_c", 0)
                    cmd.Parameters.AddWithValue("@o_d", 0)
                    cmd.Parameters.AddWithValue("@b_a", 0)
                    cmd.Parameters.AddWithValue("@b_b", 0)
                    cmd.Parameters.AddWithValue("@b_c", 0)
                    cmd.Parameters.AddWithValue("@b_d", 0)
                    cmd.Parameters.AddWithValue("@fo_a", 0)
                    cmd.Parameters.AddWithValue("@fo_b", 0)
                    cmd.Parameters.AddWithValue("@fo_c", 0)
                    cmd.Parameters.AddWithValue("@fo_d", 0)
                    cmd.Parameters.AddWithValue("@fb_a", 0)
                    cmd.Parameters.AddWithValue("@fb_b", 0)
                    cmd.Parameters.AddWithValue("@fb_c", 0)
                    cmd.Parameters.AddWithValue("@fb_d", 0)
                    cmd.Parameters.AddWithValue("@stq_a", 0)
                    cmd.Parameters.AddWithValue("@stq_b", 0)
                    cmd.Parameters.AddWithValue("@stq_c", 0)
                    cmd.Parameters.AddWithValue("@stq_d", 0)
                    cmd.Parameters.AddWithValue("@stq_e", 0)
                    cmd.Parameters.AddWithValue("@stq_f", 0)
                    cmd.Parameters.AddWithValue("@stq_g", 0)
                    cmd.Parameters.AddWithValue("@stq_h", 0)
                    cmd.Parameters.AddWithValue("@stq_i", 0)
                    cmd.Parameters.AddWithValue("@stq_j", 0)
                    cmd.Parameters.AddWithValue("@stq_k", 0)
                    cmd.Parameters.AddWithValue("@stq_l", 0)
                    cmd.Parameters.AddWithValue("@stq_m", 0)
                    cmd.Parameters.AddWithValue("@stq_n", 0)
                    cmd.Parameters.AddWithValue("@stq_o", 0)
                    cmd.Parameters.AddWithValue("@stf_a", 0)
                    cmd.Parameters.AddWithValue("@stf_b", 0)
                    cmd.Parameters.AddWithValue("@stf_c", 0)
                    cmd.Parameters.AddWithValue("@stf_d", 0)
                    cmd.Parameters.AddWithValue("@stf_e", 0)
                    cmd.Parameters.AddWithValue("@stf_f", 0)
                    cmd.Parameters.AddWithValue("@stf_g", 0)
                    cmd.Parameters.AddWithValue("@stf_h", 0)
                    cmd.Parameters.AddWithValue("@stf_i", 0)
                    cmd.Parameters.AddWithValue("@stf_j", 0)
                    cmd.Parameters.AddWithValue("@stf_k", 0)
                    cmd.Parameters.AddWithValue("@stf_l", 0)
                    cmd.Parameters.AddWithValue("@stf_m", 0)
                    cmd.Parameters.AddWithValue("@stf_n", 0)
                    cmd.Parameters.AddWithValue("@stf_o", 0)
                    cmd.Parameters.AddWithValue("@sto_a", 0)
                    cmd.Parameters.AddWithValue("@sto_b", 0)
                    cmd.Parameters.AddWithValue("@sto_c", 0)
                    cmd.Parameters.AddWithValue("@sto_d", 0)
                    cmd.Parameters.AddWithValue("@sto_e", 0)
                    cmd.Parameters.AddWithValue("@sto_f", 0)
                    cmd.Parameters.AddWithValue("@sto_g", 0)
                    cmd.Parameters.AddWithValue("@sto_h", 0)
                    cmd.Parameters.AddWithValue("@sto_i", 0)
                    cmd.Parameters.AddWithValue("@sto_j", 0)
                    cmd.Parameters.AddWithValue("@sto_k", 0)
                    cmd.Parameters.AddWithValue("@sto_l", 0)
                    cmd.Parameters.AddWithValue("@sto_m", 0)
                    cmd.Parameters.AddWithValue("@sto_n", 0)
                    cmd.Parameters.AddWithValue("@sto_o", 0)
                    cmd.Parameters.AddWithValue("@stof_a", 0)
                    cmd.Parameters.AddWithValue("@stof_b", 0)
                    cmd.Parameters.AddWithValue("@stof_c", 0)
                    cmd.Parameters.AddWithValue("@stof_d", 0)
                    cmd.Parameters.AddWithValue("@stof_e", 0)
                    cmd.Parameters.AddWithValue("@stof_f", 0)
                    cmd.Parameters.AddWithValue("@stof_g", 0)
                    cmd.Parameters.AddWithValue("@stof_h", 0)
                    cmd.Parameters.AddWithValue("@stof_i", 0)
                    cmd.Parameters.AddWithValue("@stof_j", 0)
                    cmd.Parameters.AddWithValue("@stof_k", 0)
                    cmd.Parameters.AddWithValue("@stof_l", 0)
                    cmd.Parameters.AddWithValue("@stof_m", 0)
                    cmd.Parameters.AddWithValue("@stof_n", 0)
                    cmd.Parameters.AddWithValue("@stof_o", 0)
                    cmd.ExecuteNonQuery()
                End If
                ' nitm counts every PRO row, inserted or skipped, so the bar tracks rows read, not
                ' rows written.
                nitm = nitm + 1
                IndexUpdateForm.ProgressBar1.Value = nitm
                IndexUpdateForm.lblCentre.Text = CStr(Math.Round((CDbl(nitm) / CDbl(IndexUpdateForm.ProgressBar1.Maximum)) * 100, 0)) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (nitm)
                IndexUpdateForm.Refresh()
            Next
        Catch ex As Exception
            ' A failure here also ends the whole import, skipping batches and the final UPDATEs.
            MsgBox("Error found at Item Transfer" & vbCrLf & ex.ToString)
            Database.Close()
            DbFrom.Close()
            Exit Sub
        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM BATCH MASTER" & vbCrLf & "File Name : PROBAT" & vbCrLf & "Data From : " & DataTransferAll.pathFrom
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        ' Declared outside the Try so the counter exists in every path of the batch pass.
        Dim nitm1 As Integer = 0
        Try
            'batch
            sql = "select * from PROBAT"
            Dim itm1Adapter As New OleDbDataAdapter(sql, DbFrom)
            Dim dsItem1 As New DataSet
            itm1Adapter.Fill(dsItem1, "PROBAT")
            IndexUpdateForm.ProgressBar1.Maximum = dsItem1.Tables("PROBAT").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dsItem1.Tables("PROBAT").Rows.Count
            anychangeindata = "Yes"

            For Each itmrow1 As DataRow In dsItem1.Tables("PROBAT").Rows
                ' Each batch row has its own Try: a failing row shows its error and the loop moves
                ' on, and the progress counter below still advances for it.
                Try
                    'CHECK DUPLICATE RECORD
                    Dim cmd2 = New OleDbCommand
                    ' A batch is a duplicate when its item name and three attribute values all
                    ' match; the source columns map as lotpdcode to name, lotatval1 to sph,
                    ' lotcode to cyl and lotatval2 to axis.
                    Dim SqlSel As String = "SELECT batchno from probat where name=? AND sph=? and cyl=? and axis=? "
                    cmd2.Connection = Database
                    cmd2.CommandText = SqlSel

                    cmd2.Parameters.AddWithValue("@b", itmrow1("lotpdcode"))
                    cmd2.Parameters.AddWithValue("@sph", itmrow1("lotatval1"))
                    cmd2.Parameters.AddWithValue("@cyl", itmrow1("lotcode"))
                    cmd2.Parameters.AddWithValue("@axis", itmrow1("lotatval2"))

                    Dim dsitms As New DataSet
                    Dim Ada As New OleDbDataAdapter(cmd2)
                    Ada.Fill(dsitms, "batch")

                    If dsitms.Tables("batch").Rows.Count = 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = Database
                        ' The VALUES list uses named markers, but OLE DB still binds by the order
                        ' of Add calls, so the 57 parameters below follow the column order even
                        ' where their names differ from the markers.
                        cmd.CommandText = "INSERT INTO PROBAT(sph,cyl,axis,addd,[exp],mfd,[code],[Name],billname,product,packing,unit,[decimal],smscode,[pack],mini,maxi,taxl,saltax,salinex,taxc,purtax,purinex,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,barcode,opening,balance,freeope,freebal,sto_a,sto_b,sto_c,sto_d,stof_a,stof_b,stof_c,stof_d,stq_a,stq_b,stq_c,stq_d,stf_a,stf_b,stf_c,stf_d) VALUES(@sph,@cyl,@axis,@addd,@exp,@mfd,@code,@Name,@billname,@product,@packing,@unit,@decimal,@smscode,@pack,@minimum,@maximum,@taxl,@saltax,@salinex,@taxc,@purtax,@purinex,@mrp,@prate,@lprate,@ratea,@rateb,@ratec,@rated,@ratee,@ratef,@rateg,@rateh,@ratei,@tqty,@barcode,@opening,@balance,@freeope,@freebal,@sto_a,@sto_b,@sto_c,@sto_d,@stof_a,@stof_b,@stof_c,@stof_d,@stq_a,@stq_b,@stq_c,@stq_d,@stf_a,@stf_b,@stf_c,@stf_d)"
                        cmd.Parameters.AddWithValue("@sph", itmrow1("lotatval1"))
                        cmd.Parameters.AddWithValue("@cyl", itmrow1("lotcode"))
                        cmd.Parameters.AddWithValue("@axis", itmrow1("lotatval2"))
                        cmd.Parameters.AddWithValue("@addd", "")
                        ' Expiry and manufacture dates are left null for every imported batch.
                        cmd.Parameters.AddWithValue("@exp", DBNull.Value)
                        cmd.Parameters.AddWithValue("@mfd", DBNull.Value)
                        ' code starts at 0 and tax fields start as Exempted; the UPDATE at the end
                        ' copies the real code and tax settings from the item with the same name.
                        cmd.Parameters.AddWithValue("@code", 0)
                        cmd.Parameters.AddWithValue("@name", itmrow1("lotpdcode"))
                        cmd.Parameters.AddWithValue("@billname", "")
                        cmd.Parameters.AddWithValue("@product", "")
                        cmd.Parameters.AddWithValue("@packing", "")
                        ' Every imported batch gets the fixed unit "PAIR".
                        cmd.Parameters.AddWithValue("@unit", "PAIR")
                        cmd.Parameters.AddWithValue("@decimal", "Yes")
                        cmd.Parameters.AddWithValue("@smsode", "")
                        cmd.Parameters.AddWithValue("@pack", itmrow1("lotboxsize"))
                        cmd.Parameters.AddWithValue("@mini", 0)
                        cmd.Parameters.AddWithValue("@maxi", 0)
                        cmd.Parameters.AddWithValue("@taxl", "Exempted")
                        cmd.Parameters.AddWithValue("@saltax", 0)
                        cmd.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                        cmd.Parameters.AddWithValue("@taxc", "Exempted")
                        cmd.Parameters.AddWithValue("@putax", 0)
                        cmd.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                        ' Each nullable source price is replaced by 0 so the rate columns are
                        ' never null; non-null values are passed through unchanged.
                        If IsDBNull(itmrow1("lotmrp")) Then
                            cmd.Parameters.AddWithValue("@mrp", 0)
                        Else
                            cmd.Parameters.AddWithValue("@mrp", itmrow1("lotmrp"))
                        End If
                        If IsDBNull(itmrow1("lotpprice")) Then
                            cmd.Parameters.AddWithValue("@prate", 0)
                        Else
                            cmd.Parameters.AddWithValue("@prate", itmrow1("lotpprice"))
                        End If
                        If IsDBNull(itmrow1("lotnpprice")) Then
                            cmd.Parameters.AddWithValue("@lprate", 0)
                        Else
                            cmd.Parameters.AddWithValue("@lprate", itmrow1("lotnpprice"))
                        End If
                        If IsDBNull(itmrow1("lotsprice")) Then
                            cmd.Parameters.AddWithValue("@ratea", 0)
                        Else
                            cmd.Parameters.AddWithValue("@ratea", itmrow1("lotsprice"))
                        End If
                        If IsDBNull(itmrow1("lottprice")) Then
                            cmd.Parameters.AddWithValue("@rateb", 0)
                        Else
                            cmd.Parameters.AddWithValue("@rateb", itmrow1("lottprice"))
                        End If
                        cmd.Parameters.AddWithValue("@ratec", 0)
                        cmd.Parameters.AddWithValue("@rated", 0)
                        cmd.Parameters.AddWithValue("@ratee", 0)
                        cmd.Parameters.AddWithValue("@ratef", 0)
                        cmd.Parameters.AddWithValue("@rateg", 0)
                        cmd.Parameters.AddWithValue("@rateh", 0)
                        cmd.Parameters.AddWithValue("@ratei", 0)
                        cmd.Parameters.AddWithValue("@tqty", 0)
                        cmd.Parameters.AddWithValue("@barcode", "")
                        ' The opening quantity is copied as is, with no null check, unlike the
                        ' price fields.
                        cmd.Parameters.AddWithValue("@opening", itmrow1("lotoplqty"))
                        cmd.Parameters.AddWithValue("@balance", 0)
                        cmd.Parameters.AddWithValue("@freeope", 0)
                        cmd.Parameters.AddWithValue("@freebal", 0)
                        cmd.Parameters.AddWithValue("@sto_a", 0)
                        cmd.Parameters.AddWithValue("@sto_b", 0)
                        cmd.Parameters.AddWithValue("@sto_c", 0)
                        cmd.Parameters.AddWithValue("@sto_d", 0)
                        cmd.Parameters.AddWithValue("@stof_a", 0)
                        cmd.Parameters.AddWithValue("@stof_b", 0)
                        cmd.Parameters.AddWithValue("@stof_c", 0)
                        cmd.Parameters.AddWithValue("@stof_d", 0)
                        cmd.Parameters.AddWithValue("@stq_a", 0)
                        cmd.Parameters.AddWithValue("@stq_b", 0)
                        cmd.Parameters.AddWithValue("@stq_c", 0)
                        cmd.Parameters.AddWithValue("@stq_d", 0)
                        cmd.Parameters.AddWithValue("@stf_a", 0)
                        cmd.Parameters.AddWithValue("@stf_b", 0)
                        cmd.Parameters.AddWithValue("@stf_c", 0)
                        cmd.Parameters.AddWithValue("@stf_d", 0)
                        cmd.ExecuteNonQuery()
                    End If

                Catch ex As Exception

                    MsgBox(ex.ToString)
                End Try
                ' Counter and label updates sit outside the inner Try, so they run for failed rows
                ' as well.
                nitm1 = nitm1 + 1
                IndexUpdateForm.ProgressBar1.Value = nitm1
                IndexUpdateForm.lblCentre.Text = CStr(Math.Round((CDbl(nitm1) / CDbl(IndexUpdateForm.ProgressBar1.Maximum)) * 100, 0)) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (nitm1)
                IndexUpdateForm.Refresh()
            Next
        Catch ex As Exception
            ' Unlike the first two passes, a failure here does not exit: control falls through to
            ' the final UPDATEs, which still run.
            MsgBox("Error found at Batch Transfer" & vbCrLf & ex.ToString)
        End Try

        Try
            Dim cmd3 = New OleDbCommand()
            cmd3.Connection = Database
            ' Jet multi-table UPDATE with a comma join: each item whose gcode equals a GROUP row's
            ' form gets that row's code. For example, if source group "A5" was stored with code
            ' 18, items holding "A5" now hold 18.
            cmd3.CommandText = "UPDATE items, SUPPORTall SET [items].[gcode]=SUPPORTall.CODE WHERE(([SUPPORTall].[form] = [items].[GCODE] and supportall.sgcode='GROUP'))"
            cmd3.ExecuteNonQuery()

            Dim cmd4 = New OleDbCommand()
            cmd4.Connection = Database
            ' Links batches to items by name, copying the item's code and its six tax fields into
            ' probat; without this, batches keep code 0 and the Exempted defaults.
            cmd4.CommandText = "UPDATE items, probat SET [probat].[code]=items.CODE,probat.taxl=items.taxl,probat.saltax=items.saltax,probat.salinex=items.salinex,probat.taxc=items.taxc,probat.purtax=items.purtax,probat.purinex=items.purinex WHERE(([probat].[name] = [items].[name] ))"
            cmd4.ExecuteNonQuery()
        Finally
            ' Finally closes both connections even when an UPDATE throws; having no Catch, that
            ' error then reaches the caller.
            Database.Close()
            DbFrom.Close()
        End Try
    End Sub

End Module
