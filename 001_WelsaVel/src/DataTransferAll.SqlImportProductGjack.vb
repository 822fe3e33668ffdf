' Copies product master rows and their stock batches from a SQL Server database into the
' application's own items and probat tables, showing progress on IndexUpdateForm. The routine
' reads every row of the source master table and turns the first letter of pm_13 into a tax
' category and the rest into a rate. It then finds or creates the matching items row by bill name,
' and inserts each gstock batch for that product that probat does not already hold for the item
' code. Two connections stay open together: conSql for the source and conCus for the destination.
' The module-level pathFrom, pathFromExt and connectionString must be set before the call. Because
' items are matched by bill name and batches by batch number plus code, a second run adds only
' what is missing and leaves existing rows as they are.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Globalization
Imports Newtonsoft.Json
Imports System.Dynamic
Imports Newtonsoft.Json.Linq
Imports System.Linq
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Services
Imports MimeKit
Imports Google.Apis.Gmail.v1.Data
Imports Microsoft.AspNetCore.SignalR.Client
Imports WavesWhatsApp.Messaging
Imports WavesWhatsApp.Base
Imports System.Text.RegularExpressions

Partial Module DataTransferAll

    ''' <summary>
    ''' Runs the whole import synchronously on the calling thread. It returns after the last master
    ''' row or after the first error, which is reported by message box. A failure to open either
    ''' connection is not caught here and reaches the caller instead.
    ''' </summary>
    Sub SqlImportProduct_Gjack()
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' A fixed-width font keeps the three label lines aligned, since "Importing", "File Name"
        ' and "Data From" are each nine characters before their colon.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : Item Master FROM SQL" & vbNewLine & "File Name : Product" & vbNewLine & "Data From : " & pathFrom & "\" & pathFromExt
        ' The loop below blocks the thread, so each Refresh forces an immediate repaint. Without
        ' it, the labels and bar would not update until the import ends.
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        conSql = New OleDbConnection
        ' The server name comes from pathFrom and the database name from pathFromExt. SSPI signs
        ' in with the current Windows account, so no user name or password is passed.
        conSql.ConnectionString = "Provider=SQLOLEDB;Data Source=" & pathFrom & ";Initial Catalog=" & pathFromExt & ";Integrated Security = SSPI;"
        conSql.Open()
        ' Ordering by pm_1 fixes the processing order. Items that are new to the destination
        ' therefore receive ascending codes in pm_1 order.
        Dim sql As String = "select * FROM master order by pm_1"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, conSql)
        Dim ds As DataSet = New DataSet
        Dim conCus As OleDbConnection = New OleDbConnection
        conCus.ConnectionString = connectionString
        ' If the destination cannot be opened, the already open source connection is closed before
        ' the exception is rethrown. This way, neither connection is left open on that path.
        Try
            conCus.Open()
        Catch
            conSql.Close()
            Throw
        End Try
        Try
            ' The whole source table is loaded into memory first, which gives the progress bar a
            ' known total before any row is processed.
            da.Fill(ds, "pro")
            ' With zero rows the loop never runs, so the percentage division further down is never
            ' reached with a zero maximum.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("pro").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("pro").Rows.Count
            Dim cntr As Integer = 0
            Dim typ As String
            ' These module-level values are set to zero at the start of every run.
            amountT = 0
            amountE = 0
            iDis = 0
            ' typ is declared outside the loop and taxType is module-level. A pm_13 value that
            ' starts with a letter other than V, E or M therefore reuses the category of the
            ' previous row. On the first row, it gets an empty typ.
            typ = String.Empty
            For Each dtp As DataRow In ds.Tables("pro").Rows
                ' Only the first character of pm_13 is tested. V and E both give exclusive pricing
                ' and differ only in the tax label, while M gives MRP-inclusive pricing.
                If Mid(dtp("pm_13"), 1, 1) = "V" Then
                    taxType = "Taxable"
                    typ = "Exclusive S/R"
                ElseIf Mid(dtp("pm_13"), 1, 1) = "E" Then
                    taxType = "Exempted"
                    typ = "Exclusive S/R"
                ElseIf Mid(dtp("pm_13"), 1, 1) = "M" Then
                    taxType = "Taxpaid"
                    typ = "Inclusive MRP"
                End If
                ' The rate is everything after the first character, read with Val. For example,
                ' "V12.5" has a trimmed length of 5, so Mid takes 4 characters from position 2,
                ' giving "12.5", and tax becomes 12.5. Val stops at the first character it cannot
                ' read as a number.
                tax = Val(Mid(dtp("pm_13"), 2, Len(Trim(dtp("pm_13"))) - 1))
                Dim comm As OleDbCommand = Nothing
                Dim dsh As DataSet = Nothing
                sql = String.Empty
                comm = New OleDbCommand
                comm.Connection = conCus
                ' The destination item is matched on billname against pm_2. The DataRow lookup
                ' finds column pm_2 even though it is written PM_2 here, because DataTable column
                ' names fall back to a case-insensitive match.
                comm.CommandText = "SELECT code from items where billname=?"
                ' OLE DB binds "?" placeholders by position, so the "@a" name has no effect. Only
                ' the order of added parameters matters.
                comm.Parameters.AddWithValue("@a", dtp("PM_2"))
                dsh = New DataSet
                Dim dah As OleDbDataAdapter = New OleDbDataAdapter(comm)
                dah.Fill(dsh, "items")
                If dsh.Tables("items").Rows.Count > 0 Then
                    ' If several items share the bill name, the first row returned is used, and
                    ' its code is converted with Val.
                    itmCode = Val(dsh.Tables("items").Rows(0).Item("code").ToString)
                Else
                    itmCode = 1
                    ' A new code is one more than the highest existing code. For example, if the
                    ' top code is 57, the new item gets 58. An empty items table leaves the
                    ' starting value of 1.
                    sql = "select top 1 code from items ORDER BY CODE DESC"
                    ' Reusing da is harmless here because the source master table was already
                    ' filled into ds before the loop.
                    da = New OleDbDataAdapter(sql, conCus)
                    Dim dt As DataTable = New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count > 0 Then
                        itmCode = dt.Rows(0)("code") + 1
                    End If
                    Dim cmd3puract As OleDbCommand = New OleDbCommand
                    cmd3puract.Connection = conCus
                    ' The values are bound purely by position. Each AddWithValue call below must
                    ' stay in the same order as this column list, and adding or removing a column
                    ' means adding or removing the matching call at the same position. Otherwise,
                    ' values shift into the wrong columns or the count no longer matches.
                    cmd3puract.CommandText = "INSERT INTO items(code, status, Name, barcode, billname, product, packing, unit, [Decimal], smscode, minimum, Maximum, pack,rackno, taxl, saltax, salinex, taxc, purtax, purinex, mrp, prate, lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,terHed,images,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd3puract.Parameters.AddWithValue("@code", Val(itmCode))
                    cmd3puract.Parameters.AddWithValue("@status", "Yes")
                    cmd3puract.Parameters.AddWithValue("@Name", "")
                    cmd3puract.Parameters.AddWithValue("@barcode", "")
                    ' billname is set from pm_2, the same value the lookup above searches on. This
                    ' lets a later run find this item instead of creating it again.
                    cmd3puract.Parameters.AddWithValue("@billname", dtp("pm_2"))
                    cmd3puract.Parameters.AddWithValue("@product", dtp("pm_2"))
                    cmd3puract.Parameters.AddWithValue("@packing", dtp("pm_6"))
                    cmd3puract.Parameters.AddWithValue("@unit", "Pcs")
                    cmd3puract.Parameters.AddWithValue("@decimal", "Yes")
                    cmd3puract.Parameters.AddWithValue("@smscode", "")
                    cmd3puract.Parameters.AddWithValue("@minimum", 0)
                    cmd3puract.Parameters.AddWithValue("@Maximum", 0)
                    cmd3puract.Parameters.AddWithValue("@pack", 0)
                    cmd3puract.Parameters.AddWithValue("@rackno", "")
                    ' The tax category, rate and inclusive/exclusive type are written to both the
                    ' sales and purchase columns, so both sides start with identical tax settings.
                    cmd3puract.Parameters.AddWithValue("@taxl", taxType)
                    cmd3puract.Parameters.AddWithValue("@saltax", tax)
                    cmd3puract.Parameters.AddWithValue("@salinex", typ)
                    cmd3puract.Parameters.AddWithValue("@taxc", taxType)
                    cmd3puract.Parameters.AddWithValue("@purtax", tax)
                    cmd3puract.Parameters.AddWithValue("@purinex", typ)
                    ' Price fields come straight from the source master row: MRP from pm_44,
                    ' purchase rate from pm_26 and the other rate from pm_19. The nine rate slots
                    ' stay at zero for a new item.
                    cmd3puract.Parameters.AddWithValue("@mrp", dtp("pm_44"))
                    cmd3puract.Parameters.AddWithValue("@prate", dtp("pm_26"))
                    cmd3puract.Parameters.AddWithValue("@lprate", dtp("pm_19"))
                    cmd3puract.Parameters.AddWithValue("@ratea", 0)
                    cmd3puract.Parameters.AddWithValue("@rateb", 0)
                    cmd3puract.Parameters.AddWithValue("@ratec", 0)
                    cmd3puract.Parameters.AddWithValue("@rated", 0)
                    cmd3puract.Parameters.AddWithValue("@ratee", 0)
                    cmd3puract.Parameters.AddWithValue("@ratef", 0)
                    cmd3puract.Parameters.AddWithValue("@rateg", 0)
                    cmd3puract.Parameters.AddWithValue("@rateh", 0)
                    cmd3puract.Parameters.AddWithValue("@ratei", 0)
                    cmd3puract.Parameters.AddWithValue("@tqty", 0)
                    ' The group code is whatever CreateGroupCateg returns for pm_56 with "GROUP".
                    ' It is trimmed before it is stored.
                    Dim gcode As String = CreateGroupCateg(dtp("pm_56"), "GROUP")
                    cmd3puract.Parameters.AddWithValue("@gcode", Trim(gcode))
                    cmd3puract.Parameters.AddWithValue("@gcode2", "")
                    cmd3puract.Parameters.AddWithValue("@terHed", "")
                    cmd3puract.Parameters.AddWithValue("@images", "")
                    ' Stock quantities on the item itself all start at zero. Opening stock is
                    ' carried only on the batch rows inserted below.
                    cmd3puract.Parameters.AddWithValue("@opening", 0)
                    cmd3puract.Parameters.AddWithValue("@balance", 0)
                    cmd3puract.Parameters.AddWithValue("@freeope", 0)
                    cmd3puract.Parameters.AddWithValue("@freebal", 0)
                    cmd3puract.Parameters.AddWithValue("@o_y", 0)
                    cmd3puract.Parameters.AddWithValue("@b_y", 0)
                    cmd3puract.Parameters.AddWithValue("@o_a", 0)
                    cmd3puract.Parameters.AddWithValue("@o_b", 0)
                    cmd3puract.Parameters.AddWithValue("@o_c", 0)
                    cmd3puract.Parameters.AddWithValue("@o_d", 0)
                    cmd3puract.Parameters.AddWithValue("@b_a", 0)
                    cmd3puract.Parameters.AddWithValue("@b_b", 0)
                    cmd3puract.Parameters.AddWithValue("@b_c", 0)
                    cmd3puract.Parameters.AddWithValue("@b_d", 0)
                    cmd3puract.Parameters.AddWithValue("@fo_a", 0)
                    cmd3puract.Parameters.AddWithValue("@fo_b", 0)
                    cmd3puract.Parameters.AddWithValue("@fo_c", 0)
                    cmd3puract.Parameters.AddWithValue("@fo_d", 0)
                    cmd3puract.Parameters.AddWithValue("@fb_a", 0)
                    cmd3puract.Parameters.AddWithValue("@fb_b", 0)
                    cmd3puract.Parameters.AddWithValue("@fb_c", 0)
                    cmd3puract.Parameters.AddWithValue("@fb_d", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_a", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_b", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_c", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_d", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_e", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_f", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_g", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_h", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_i", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_j", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_k", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_l", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_m", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_n", 0)
                    cmd3puract.Parameters.AddWithValue("@stq_o", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_a", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_b", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_c", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_d", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_e", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_f", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_g", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_h", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_i", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_j", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_k", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_l", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_m", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_n", 0)
                    cmd3puract.Parameters.AddWithValue("@stf_o", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_a", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_b", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_c", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_d", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_e", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_f", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_g", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_h", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_i", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_j", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_k", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_l", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_m", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_n", 0)
                    cmd3puract.Parameters.AddWithValue("@sto_o", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_a", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_b", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_c", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_d", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_e", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_f", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_g", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_h", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_i", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_j", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_k", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_l", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_m", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_n", 0)
                    cmd3puract.Parameters.AddWithValue("@stof_o", 0)
                    ' Each insert runs on its own with no surrounding transaction. Rows inserted
                    ' before a later failure stay in the destination.
                    cmd3puract.ExecuteNonQuery()
                End If
                ' Batches are read from the source connection and linked to the product through
                ' gs_1 equal to pm_1. This happens for found and newly created items alike.
                sql = "select * FROM gstock where gs_1=? order by gs_3"
                Dim cmabd As OleDbCommand = New OleDbCommand(sql, conSql)
                cmabd.Parameters.AddWithValue("@a", dtp("pm_1"))
                Dim dabd As OleDbDataAdapter = New OleDbDataAdapter(cmabd)
                Dim dtabd As DataTable = New DataTable
                dabd.Fill(dtabd)
                ' A product with no gstock rows gets no batch rows, but its item row is still
                ' created if it was missing.
                For Each drsa As DataRow In dtabd.Rows
                    comm = New OleDbCommand
                    comm.Connection = conCus
                    ' A batch is identified by its batch number together with the destination item
                    ' code. The same batch number under a different item is still inserted.
                    comm.CommandText = "SELECT batchno from probat where batchno=? and code=? "
                    comm.Parameters.AddWithValue("@a", drsa("gs_3"))
                    comm.Parameters.AddWithValue("@b", itmCode)
                    dsh = New DataSet
                    Dim dah2 As OleDbDataAdapter = New OleDbDataAdapter(comm)
                    dah2.Fill(dsh, "batch")
                    ' Only missing batches are inserted. An existing batch keeps its stored
                    ' quantities and prices even if the source has changed.
                    If dsh.Tables("batch").Rows.Count = 0 Then
                        Dim cmd2puract As OleDbCommand = New OleDbCommand
                        cmd2puract = New OleDbCommand
                        cmd2puract.Connection = conCus
                        ' As with the items insert, values are bound by position. The AddWithValue
                        ' calls below must match this column list one for one and in order.
                        cmd2puract.CommandText = "insert into probat(code,[status],[name],barcode,batchno,exp,mfd,billname,product,packing,pack,unit,unit2,[decimal],smscode,taxl,saltax,salinex,taxc,purtax,purinex,prate,lprate,mrp,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,sph,cyl,axis,addd,wtQty,htQty,mini,maxi,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd2puract.Parameters.AddWithValue("@code", itmCode)
                        cmd2puract.Parameters.AddWithValue("@status", "Yes")
                        cmd2puract.Parameters.AddWithValue("@name", "")
                        cmd2puract.Parameters.AddWithValue("@barcode", "")
                        cmd2puract.Parameters.AddWithValue("@batchno", drsa("gs_3"))
                        Dim dtu As String = drsa("gs_7")
                        Dim myDate As Date = Nothing
                        ' The expiry text is parsed as an eight-digit year-month-day string. If
                        ' parsing fails, TryParseExact leaves myDate at Date.MinValue, and that
                        ' value is stored as the expiry.
                        Date.TryParseExact(dtu, New String() {"yyyyMMdd"}, Nothing, DateTimeStyles.AdjustToUniversal, myDate)
                        cmd2puract.Parameters.AddWithValue("@exp", Convert.ToDateTime(myDate))
                        ' The manufacture date is not taken from the source. Every newly inserted
                        ' batch gets the date on which the import runs.
                        cmd2puract.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                        cmd2puract.Parameters.AddWithValue("@billname", "")
                        cmd2puract.Parameters.AddWithValue("@product", "")
                        cmd2puract.Parameters.AddWithValue("@packing", drsa("gs_8"))
                        cmd2puract.Parameters.AddWithValue("@pack", 0)
                        cmd2puract.Parameters.AddWithValue("@unit", "Pcs")
                        cmd2puract.Parameters.AddWithValue("@unit2", "")
                        cmd2puract.Parameters.AddWithValue("@decimal", "Yes")
                        cmd2puract.Parameters.AddWithValue("@smscode", "")
                        cmd2puract.Parameters.AddWithValue("@taxl", taxType)
                        cmd2puract.Parameters.AddWithValue("@saltax", tax)
                        cmd2puract.Parameters.AddWithValue("@salinex", typ)
                        cmd2puract.Parameters.AddWithValue("@taxc", taxType)
                        cmd2puract.Parameters.AddWithValue("@purtax", tax)
                        cmd2puract.Parameters.AddWithValue("@purinex", typ)
                        ' The purchase rate comes from the product's master row, while the other
                        ' prices come from the batch row itself. This means all new batches of one
                        ' product share the same purchase rate.
                        cmd2puract.Parameters.AddWithValue("@prate", dtp("pm_26"))
                        cmd2puract.Parameters.AddWithValue("@lprate", drsa("gs_13"))
                        cmd2puract.Parameters.AddWithValue("@mrp", drsa("gs_5"))
                        ' Only the first four rate slots are filled, from gs_16 through gs_19. The
                        ' remaining five start at zero.
                        cmd2puract.Parameters.AddWithValue("@ratea", drsa("gs_16"))
                        cmd2puract.Parameters.AddWithValue("@rateb", drsa("gs_17"))
                        cmd2puract.Parameters.AddWithValue("@ratec", drsa("gs_18"))
                        cmd2puract.Parameters.AddWithValue("@rated", drsa("gs_19"))
                        cmd2puract.Parameters.AddWithValue("@ratee", 0)
                        cmd2puract.Parameters.AddWithValue("@ratef", 0)
                        cmd2puract.Parameters.AddWithValue("@rateg", 0)
                        cmd2puract.Parameters.AddWithValue("@rateh", 0)
                        cmd2puract.Parameters.AddWithValue("@ratei", 0)
                        cmd2puract.Parameters.AddWithValue("@sph", "")
                        cmd2puract.Parameters.AddWithValue("@cyl", "")
                        cmd2puract.Parameters.AddWithValue("@axis", "")
                        cmd2puract.Parameters.AddWithValue("@addd", "")
                        cmd2puract.Parameters.AddWithValue("@wtQty", 0)
                        cmd2puract.Parameters.AddWithValue("@htQty", 0)
                        cmd2puract.Parameters.AddWithValue("@mini", 0)
                        cmd2puract.Parameters.AddWithValue("@maxi", 0)
                        ' Opening and balance both take gs_2, so a new batch starts with its
                        ' current stock equal to its opening stock.
                        cmd2puract.Parameters.AddWithValue("@opening", drsa("gs_2"))
                        cmd2puract.Parameters.AddWithValue("@balance", drsa("gs_2"))
                        cmd2puract.Parameters.AddWithValue("@freeope", 0)
                        cmd2puract.Parameters.AddWithValue("@freebal", 0)
                        cmd2puract.Parameters.AddWithValue("@o_y", 0)
                        cmd2puract.Parameters.AddWithValue("@b_y", 0)
                        cmd2puract.Parameters.AddWithValue("@o_a", 0)
                        cmd2puract.Parameters.AddWithValue("@o_b", 0)
                        cmd2puract.Parameters.AddWithValue("@o_c", 0)
                        cmd2puract.Parameters.AddWithValue("@o_d", 0)
                        cmd2puract.Parameters.AddWithValue("@b_a", 0)
                        cmd2puract.Parameters.AddWithValue("@b_b", 0)
                        cmd2puract.Parameters.AddWithValue("@b_c", 0)
                        cmd2puract.Parameters.AddWithValue("@b_d", 0)
                        cmd2puract.Parameters.AddWithValue("@fo_a", 0)
                        cmd2puract.Parameters.AddWithValue("@fo_b", 0)
                        cmd2puract.Parameters.AddWithValue("@fo_c", 0)
                        cmd2puract.Parameters.AddWithValue("@fo_d", 0)
                        cmd2puract.Parameters.AddWithValue("@fb_a", 0)
                        cmd2puract.Parameters.AddWithValue("@fb_b", 0)
                        cmd2puract.Parameters.AddWithValue("@fb_c", 0)
                        cmd2puract.Parameters.AddWithValue("@fb_d", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_a", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_b", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_c", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_d", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_e", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_f", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_g", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_h", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_i", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_j", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_k", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_l", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_m", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_n", 0)
                        cmd2puract.Parameters.AddWithValue("@stq_o", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_a", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_b", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_c", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_d", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_e", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_f", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_g", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_h", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_i", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_j", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_k", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_l", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_m", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_n", 0)
                        cmd2puract.Parameters.AddWithValue("@stf_o", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_a", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_b", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_c", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_d", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_e", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_f", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_g", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_h", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_i", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_j", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_k", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_l", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_m", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_n", 0)
                        cmd2puract.Parameters.AddWithValue("@sto_o", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_a", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_b", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_c", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_d", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_e", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_f", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_g", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_h", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_i", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_j", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_k", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_l", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_m", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_n", 0)
                        cmd2puract.Parameters.AddWithValue("@stof_o", 0)
                        cmd2puract.ExecuteNonQuery()
                    End If
                Next
                ' The counter advances once per master row, whether or not that row created an
                ' item or any batches.
                cntr = cntr + 1
                IndexUpdateForm.ProgressBar1.Value = cntr
                ' Math.Round rounds halves to the even neighbour. For example, 1 of 8 rows gives
                ' 12.5, which displays as "12 %", while 3 of 8 gives 37.5, which displays as "38
                ' %".
                IndexUpdateForm.lblCentre.Text = Math.Round(cntr / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & cntr
                IndexUpdateForm.Refresh()
            Next
        Catch ex As Exception
            ' Any error inside the loop ends the import at the row that raised it. The full
            ' exception text, including the stack trace, is shown, and processing does not
            ' continue with later rows.
            MsgBox(ex.ToString)
        End Try
        ' conCus and conSql are closed after both a completed run and a caught error.
        conCus.Close()
        conSql.Close()
    End Sub

End Module
