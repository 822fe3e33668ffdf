' Finds or creates three kinds of records in an OleDb database: ledger accounts, area or route
' entries in supportAll, and items. Each method first looks the record up by its name in
' uppercase. If nothing matches, it takes the highest existing code plus one, or a fixed starting
' value when there is none, and inserts a row filled with defaults. Results go back through
' module-level state: Lid for ledgers, routId (also returned) for routes, and itmCode and
' itmCode_Name for items. In CreateLedger and CreateAreaRoute, DataFrom = "server" switches the
' highest-code query to MAX with a cast, and other sources use TOP 1 ordered by Val. Errors are
' shown in a message box and not thrown, apart from a failed Open in CreateAreaRoute.
Imports System.Data.OleDb
Partial Module DataTransferAll

    ''' <summary>
    ''' Leaves the ledger's ID in Lid: either the existing match or a newly numbered and inserted
    ''' row. Lid is "" when lname is empty or when any step throws. The optional arguments default
    ''' to "", so city only narrows the search when one is given.
    ''' </summary>
    Public Sub CreateLedger(ByVal lname As String, ByVal add1 As String, ByVal add2 As String, ByVal rout As String, ByVal acgrp As String, Optional acBase As String = "", Optional city As String = "", Optional mobile As String = "", Optional phone As String = "", Optional gstno As String = "")
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = connectionString
        Try
            ' An empty name skips the database entirely. A Nothing name throws here, and the Catch
            ' handles it, which also leaves Lid empty.
            If lname.Length > 0 Then
                Dim SQL2 As String = String.Empty
                Dim dscmd As New OleDbCommand
                dscmd.Connection = dbcon
                ' Only the exact text "AcName" matches by name alone. Any other acBase, including
                ' the default "", takes the full match below. With name-only matching, duplicate
                ' names resolve to whichever row comes back first.
                If acBase = "AcName" Then
                    dscmd.CommandText = "SELECT l.id from ledgername as l where l.lname=? "
                    ' The name is uppercased here and again in the insert, so a ledger written by
                    ' this method is found again by the same call.
                    dscmd.Parameters.AddWithValue("@lname", UCase(lname))

                Else
                    ' OleDb ignores parameter names and binds by position. The four values
                    ' therefore follow the order of the ? marks: add1 goes to [add], add2 to add1
                    ' and acgrp to ordno. The same column mapping is used in the insert.
                    dscmd.CommandText = "SELECT id from ledgername where lname=? and [add]=? and add1=? and ordno=? "
                    dscmd.Parameters.AddWithValue("@lname", UCase(lname))
                    dscmd.Parameters.AddWithValue("@add1", add1)
                    dscmd.Parameters.AddWithValue("@add2", add2)
                    dscmd.Parameters.AddWithValue("@acgrp", acgrp)
                    ' The city condition and its parameter are both appended last, which keeps the
                    ' text and the positional parameters in step.
                    If city.Length > 0 Then
                        dscmd.CommandText = dscmd.CommandText & " and city=? "
                        dscmd.Parameters.AddWithValue("@city", city)
                    End If
                End If

                Dim DS1 As New DataSet
                Dim DA1 As New OleDbDataAdapter(dscmd)
                dbcon.Open()
                DA1.Fill(DS1, "ledger")
                dbcon.Close()
                ' A match ends the method with Lid set to that row's id; nothing is inserted.
                If DS1.Tables("ledger").Rows.Count > 0 Then
                    Lid = DS1.Tables("ledger").Rows(0).Item("id").ToString
                Else
                    If DataFrom = "server" Then
                        ' Only the server path uses MAX, and an aggregate with no GROUP BY always
                        ' returns one row, with NULL on an empty table. That NULL row takes the
                        ' 3001 fallback below, as the empty TOP 1 result does.
                        SQL2 = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
                    Else
                        ' Val makes the sort numeric, so "3010" ranks above "999", which a text
                        ' sort would not do.
                        SQL2 = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
                    End If
                    DS1 = New DataSet
                    DA1 = New OleDbDataAdapter(SQL2, dbcon)
                    DA1.Fill(DS1, "ledger")
                    ' The second test covers the server path's single NULL row; the first covers
                    ' an empty TOP 1 result.
                    If DS1.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(DS1.Tables(0).Rows(0)("ID")) Then
                        X = DS1.Tables("ledger").Rows(0).Item("ID").ToString
                        ' Example: a highest ID of "3007" gives Val 3007, plus 1, so 3008. CShort
                        ' limits this to 32767; a highest ID of 32767 overflows, and the Catch
                        ' clears Lid.
                        X = CShort(Val(X) + 1)
                    Else
                        X = "3001"
                    End If
                    Lid = X.ToString()
                    '**************creating new Ledger*******
                    Dim cmd As New OleDbCommand
                    cmd.Connection = dbcon
                    ' Every value below binds by position to this column list. Adding or moving a
                    ' column means placing its AddWithValue call at the same position.
                    cmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,gsthead,gstno)VALUES(?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@ordno", acgrp)
                    cmd.Parameters.AddWithValue("@ID", Lid)
                    ' Both operands are strings, so + joins them. acgrp "12" with Lid "3008" gives
                    ' "123008".
                    cmd.Parameters.AddWithValue("@ordnoid", acgrp + Lid)
                    cmd.Parameters.AddWithValue("@lname", UCase(lname))
                    cmd.Parameters.AddWithValue("@ref", "B")
                    ' The same shift as in the lookup: the add1 argument is stored in [add] and
                    ' add2 in add1, so the full-match search can find this row.
                    cmd.Parameters.AddWithValue("@add", add1)
                    cmd.Parameters.AddWithValue("@add1", add2)
                    cmd.Parameters.AddWithValue("@city", city)
                    cmd.Parameters.AddWithValue("@paradd", "")
                    cmd.Parameters.AddWithValue("@paradd1", "")
                    cmd.Parameters.AddWithValue("@office", "")
                    cmd.Parameters.AddWithValue("@office1", "")
                    cmd.Parameters.AddWithValue("@mobile", mobile)
                    cmd.Parameters.AddWithValue("@phone", phone)
                    cmd.Parameters.AddWithValue("@Email", "")
                    cmd.Parameters.AddWithValue("@Web", "")
                    cmd.Parameters.AddWithValue("@confir", "")
                    cmd.Parameters.AddWithValue("@desi", "")
                    cmd.Parameters.AddWithValue("@sthed", "TIN No.")
                    cmd.Parameters.AddWithValue("@stno", "")
                    cmd.Parameters.AddWithValue("@csthed", "")
                    cmd.Parameters.AddWithValue("@cstno", "")
                    cmd.Parameters.AddWithValue("@dlhed", "")
                    cmd.Parameters.AddWithValue("@dlno", "")
                    ' The new ledger starts with zero opening, debit, credit and balance, with
                    ' debit as the balance side.
                    cmd.Parameters.AddWithValue("@optype", "Dr")
                    cmd.Parameters.AddWithValue("@opening", "0.00")
                    cmd.Parameters.AddWithValue("@debit", "0.00")
                    cmd.Parameters.AddWithValue("@credit", "0.00")
                    cmd.Parameters.AddWithValue("@balance", "0.00")
                    cmd.Parameters.AddWithValue("@baltype", "Dr")
                    cmd.Parameters.AddWithValue("@group", "")
                    cmd.Parameters.AddWithValue("@image", "")
                    cmd.Parameters.AddWithValue("@trans", "")
                    cmd.Parameters.AddWithValue("@type", "Retailer")
                    cmd.Parameters.AddWithValue("@price", "A-Rate")
                    cmd.Parameters.AddWithValue("@duedays", "0")
                    cmd.Parameters.AddWithValue("@tax", 0)
                    cmd.Parameters.AddWithValue("@limit", 0)
                    cmd.Parameters.AddWithValue("@no1", 0)
                    cmd.Parameters.AddWithValue("@no2", 0)
                    cmd.Parameters.AddWithValue("@con", "Only Indicate")
                    cmd.Parameters.AddWithValue("@rate", "Yes,Yes,Yes,Yes,Yes,Yes,Yes")
                    cmd.Parameters.AddWithValue("@form", "Defaults")
                    cmd.Parameters.AddWithValue("@addis", 0)
                    cmd.Parameters.AddWithValue("@bddis", 0)
                    cmd.Parameters.AddWithValue("@disc1", 0)
                    cmd.Parameters.AddWithValue("@disc2", 0)
                    cmd.Parameters.AddWithValue("@mr", "")
                    cmd.Parameters.AddWithValue("@area", "")
                    ' rout is stored as given. Only the name and group columns take the lookup
                    ' values; the rest are fixed defaults or the optional arguments.
                    cmd.Parameters.AddWithValue("@rout", rout)
                    cmd.Parameters.AddWithValue("@reasion", "")
                    cmd.Parameters.AddWithValue("@mob2", "")
                    cmd.Parameters.AddWithValue("@mob3", "")
                    cmd.Parameters.AddWithValue("@mob4", "")
                    cmd.Parameters.AddWithValue("@email2", "")
                    cmd.Parameters.AddWithValue("@email3", "")
                    cmd.Parameters.AddWithValue("@email4", "")
                    cmd.Parameters.AddWithValue("@gsthead", "GSTIN")
                    cmd.Parameters.AddWithValue("@gstno", gstno)
                    ' The connection was closed after the lookup. The Fill above opened and closed
                    ' it by itself because it found it closed, so it must be opened again for
                    ' ExecuteNonQuery.
                    dbcon.Open()
                    cmd.ExecuteNonQuery()
                    dbcon.Close()
                End If
            Else
                Lid = ""
            End If
        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller carries on. Lid is cleared so
            ' that no code of an unwritten ledger is passed on.
            Lid = ""
            ' The failure can come while the connection is open, between Open and Close on either
            ' path, so it is closed here too.
            dbcon.Close()
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the code for the name rout under group code type, creating a supportAll row when
    ''' none exists. The result is also left in routId.
    ''' </summary>
    Public Function CreateAreaRoute(ByVal rout As String, ByVal type As String) As String
        ' Reset first, so a failure in the lookup returns "" rather than a code from an earlier
        ' call.
        routId = String.Empty
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = connectionString

        ' The Open is outside the Try, so a connection failure reaches the caller as an exception.
        ' The connection then stays open through every fill and the insert, because a Fill on an
        ' open connection leaves it open, and is closed only after the Try.
        dbcon.Open()
        Try
            Dim SQL1 As String

            ' A name is unique only within its sgcode, so the same route text under another type
            ' is a separate entry.
            SQL1 = "SELECT code from supportAll where sname=? and sgcode=? "
            Dim selCmd As New OleDbCommand(SQL1, dbcon)
            selCmd.Parameters.AddWithValue("@sname", UCase(rout))
            selCmd.Parameters.AddWithValue("@sgcode", type)
            Dim DS As New DataSet
            Dim DA As New OleDbDataAdapter(selCmd)
            DA.Fill(DS, "rout")
            ' An existing row returns its code as text, and nothing is written.
            If DS.Tables("rout").Rows.Count > 0 Then
                routId = DS.Tables("rout").Rows(0).Item("code").ToString
            Else
                If DataFrom = "server" Then
                    ' Codes are numbered separately for each sgcode, so each type has its own
                    ' sequence. With MAX, an empty type still returns one NULL row, which takes
                    ' the fallback 2 below.
                    SQL1 = "SELECT max(cast(code as int)) AS code FROM supportall where  sgcode=?  "
                Else
                    ' Val sorts the codes numerically within this type only.
                    SQL1 = "SELECT TOP 1 code FROM supportall WHERE sgcode=? ORDER BY val(code) DESC"
                End If
                Dim maxCmd As New OleDbCommand(SQL1, dbcon)
                maxCmd.Parameters.AddWithValue("@sgcode", type)
                DS = New DataSet
                DA = New OleDbDataAdapter(maxCmd)
                DA.Fill(DS, "rout")
                ' An empty TOP 1 result and the server's NULL MAX row both take the fallback.
                If DS.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(DS.Tables(0).Rows(0)("code")) Then
                    X = DS.Tables("rout").Rows(0).Item("code").ToString
                    ' Example: a highest code of "14" for this type gives 15. As in CreateLedger,
                    ' CShort throws above 32767, and the error goes to the message box.
                    X = CShort(Val(X) + 1)
                Else
                    ' First code given to a type that has no code yet.
                    X = "2"
                End If
                ' The new code is kept as text and is used both for the insert and as the return
                ' value.
                routId = X.ToString
                Dim cmd As New OleDbCommand
                cmd.Connection = dbcon
                ' sname and parnam both receive the uppercased rout, the same text used by the
                ' lookup above.
                cmd.CommandText = "insert into supportall(code,sname,parnam,sgcode) values(?,?,?,?)"
                cmd.Parameters.AddWithValue("@code", routId)
                cmd.Parameters.AddWithValue("@sname", UCase(rout))
                cmd.Parameters.AddWithValue("@parnam", UCase(rout))
                cmd.Parameters.AddWithValue("@sgcode", type)
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' The connection is closed after the Catch as well, so the close happens whether or not an
        ' error occurred inside the Try.
        dbcon.Close()
        Return routId
    End Function
    ''' <summary>
    ''' Sets itmCode, and itmCode_Name when the item exists, for the item whose billname matches
    ''' Iname. If there is no match, it inserts the item under the next code. Only the existing-item
    ''' branch sets itmCode_Name; the create branch leaves it as it was.
    ''' </summary>
    Public Sub CreateItem(ByVal Iname As String, ByVal codename As String, ByVal mrp As Double, ByVal rate As Double, ByVal prate As Double, ByVal taxtype As String, ByVal tax As Double, ByVal grpname As String, Optional hsn As String = "")
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = connectionString
        Try
            Dim SQL1 As String = String.Empty
            Dim dscmd As New OleDbCommand
            dscmd.Connection = dbcon
            ' There is no empty-name check here, unlike CreateLedger: an empty Iname is looked up
            ' and, if absent, inserted like any other.
            dscmd.CommandText = "SELECT code,name from items where billname=?"
            dscmd.Parameters.AddWithValue("@a", UCase(Iname))
            Dim DS1 As New DataSet
            Dim DA1 As New OleDbDataAdapter(dscmd)
            dbcon.Open()
            DA1.Fill(DS1, "items")
            dbcon.Close()
            If DS1.Tables("items").Rows.Count > 0 Then
                ' Val turns the stored code into a number. A match ends the method without writing
                ' anything.
                itmCode = Val(DS1.Tables("items").Rows(0).Item("code").ToString)
                itmCode_Name = DS1.Tables("items").Rows(0).Item("name").ToString
            Else
                Dim salinex As String = "Exclusive S/R"
                ' Only the exact letter "T" gives "Taxable". Anything else, including "t" or "",
                ' gives "Exempted". The resulting word fills taxl, taxc and gsttype alike.
                If taxtype = "T" Then
                    taxtype = "Taxable"
                Else
                    taxtype = "Exempted"
                End If
                ' The starting code, kept when the items table has no rows.
                itmCode = 1
                ' There is no DataFrom branch here. The order follows the code column's own type,
                ' with no Val or cast as in the two methods above.
                SQL1 = "select top 1 code from items ORDER BY CODE DESC"
                Dim DA As New OleDbDataAdapter(SQL1, dbcon)
                Dim DS As New DataSet
                DA.Fill(DS, "items")
                If DS.Tables("items").Rows.Count > 0 Then
                    ' Example: a highest code of 57 gives 58.
                    itmCode = DS.Tables("items").Rows(0).Item("code") + 1
                End If
                Dim cmd2 As New OleDbCommand
                cmd2.Connection = dbcon
                cmd2.CommandText = "INSERT INTO items(code, status, Name, barcode, billname, product, packing, unit, [Decimal], smscode, minimum, Maximum, pack,rackno, taxl, saltax, salinex, taxc, purtax, purinex,gsttype,sgst,cgst,igst,sgstinex,pgstinex,itemtype, mrp, prate, lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,terHed,images,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd2.Parameters.AddWithValue("@code", Val(itmCode))
                cmd2.Parameters.AddWithValue("@status", "Yes")
                cmd2.Parameters.AddWithValue("@Name", codename)
                cmd2.Parameters.AddWithValue("@barcode", "")
                ' billname and product take Iname as passed, while the lookup compares against it
                ' in uppercase.
                cmd2.Parameters.AddWithValue("@billname", Iname)
                cmd2.Parameters.AddWithValue("@product", Iname)
                cmd2.Parameters.AddWithValue("@packing", "")
                cmd2.Parameters.AddWithValue("@unit", "Pcs")
                cmd2.Parameters.AddWithValue("@decimal", "Yes")
                cmd2.Parameters.AddWithValue("@smscode", "")
                cmd2.Parameters.AddWithValue("@minimum", 0)
                cmd2.Parameters.AddWithValue("@Maximum", 0)
                cmd2.Parameters.AddWithValue("@pack", 0)
                cmd2.Parameters.AddWithValue("@rackno", "")
                cmd2.Parameters.AddWithValue("@taxl", taxtype)
                cmd2.Parameters.AddWithValue("@saltax", tax)
                cmd2.Parameters.AddWithValue("@salinex", salinex)
                cmd2.Parameters.AddWithValue("@taxc", taxtype)
                cmd2.Parameters.AddWithValue("@purtax", tax)
                cmd2.Parameters.AddWithValue("@purinex", salinex)
                cmd2.Parameters.AddWithValue("@gsttype", taxtype)
                ' sgst and cgst each get half of tax rounded to two places, and igst gets the full
                ' rate. Example: tax 18 gives 9 and 9 with igst 18. Math.Round rounds halves to
                ' even, so tax 0.25 gives 0.12.
                cmd2.Parameters.AddWithValue("@sgst", Math.Round(tax / 2, 2))
                cmd2.Parameters.AddWithValue("@cgst", Math.Round(tax / 2, 2))
                cmd2.Parameters.AddWithValue("@igst", tax)
                cmd2.Parameters.AddWithValue("@sgstinex", salinex)
                cmd2.Parameters.AddWithValue("@pgstinex", salinex)
                cmd2.Parameters.AddWithValue("@itemtype", "GOODS")
                cmd2.Parameters.AddWithValue("@mrp", mrp)
                cmd2.Parameters.AddWithValue("@prate", prate)
                cmd2.Parameters.AddWithValue("@lprate", prate)
                cmd2.Parameters.AddWithValue("@ratea", rate)
                cmd2.Parameters.AddWithValue("@rateb", 0)
                cmd2.Parameters.AddWithValue("@ratec", 0)
                cmd2.Parameters.AddWithValue("@rated", 0)
                cmd2.Parameters.AddWithValue("@ratee", 0)
                cmd2.Parameters.AddWithValue("@ratef", 0)
                cmd2.Parameters.AddWithValue("@rateg", 0)
                cmd2.Parameters.AddWithValue("@rateh", 0)
                cmd2.Parameters.AddWithValue("@ratei", 0)
                cmd2.Parameters.AddWithValue("@tqty", 0)
                ' CreateGroupCateg runs while this method's connection is closed, before the Open
                ' at insert time. Whatever it returns for grpname and "GROUP" is trimmed and
                ' stored as gcode.
                Dim grpno = CreateGroupCateg(grpname, "GROUP")
                cmd2.Parameters.AddWithValue("@gcode", Trim(grpno))
                cmd2.Parameters.AddWithValue("@gcode2", "")
                cmd2.Parameters.AddWithValue("@terHed", "")
                cmd2.Parameters.AddWithValue("@images", "")
                cmd2.Parameters.AddWithValue("@opening", 0)
                cmd2.Parameters.AddWithValue("@balance", 0)
                cmd2.Parameters.AddWithValue("@freeope", 0)
                cmd2.Parameters.AddWithValue("@freebal", 0)
                cmd2.Parameters.AddWithValue("@o_y", 0)
                cmd2.Parameters.AddWithValue("@b_y", 0)
                cmd2.Parameters.AddWithValue("@o_a", 0)
                cmd2.Parameters.AddWithValue("@o_b", 0)
                cmd2.Parameters.AddWithValue("@o_c", 0)
                cmd2.Parameters.AddWithValue("@o_d", 0)
                cmd2.Parameters.AddWithValue("@b_a", 0)
                cmd2.Parameters.AddWithValue("@b_b", 0)
                cmd2.Parameters.AddWithValue("@b_c", 0)
                cmd2.Parameters.AddWithValue("@b_d", 0)
                cmd2.Parameters.AddWithValue("@fo_a", 0)
                cmd2.Parameters.AddWithValue("@fo_b", 0)
                cmd2.Parameters.AddWithValue("@fo_c", 0)
                cmd2.Parameters.AddWithValue("@fo_d", 0)
                cmd2.Parameters.AddWithValue("@fb_a", 0)
                cmd2.Parameters.AddWithValue("@fb_b", 0)
                cmd2.Parameters.AddWithValue("@fb_c", 0)
                cmd2.Parameters.AddWithValue("@fb_d", 0)
                cmd2.Parameters.AddWithValue("@stq_a", 0)
                cmd2.Parameters.AddWithValue("@stq_b", 0)
                cmd2.Parameters.AddWithValue("@stq_c", 0)
                cmd2.Parameters.AddWithValue("@stq_d", 0)
                cmd2.Parameters.AddWithValue("@stq_e", 0)
                cmd2.Parameters.AddWithValue("@stq_f", 0)
                cmd2.Parameters.AddWithValue("@stq_g", 0)
                cmd2.Parameters.AddWithValue("@stq_h", 0)
                cmd2.Parameters.AddWithValue("@stq_i", 0)
                cmd2.Parameters.AddWithValue("@stq_j", 0)
                cmd2.Parameters.AddWithValue("@stq_k", 0)
                cmd2.Parameters.AddWithValue("@stq_l", 0)
                cmd2.Parameters.AddWithValue("@stq_m", 0)
                cmd2.Parameters.AddWithValue("@stq_n", 0)
                cmd2.Parameters.AddWithValue("@stq_o", 0)
                cmd2.Parameters.AddWithValue("@stf_a", 0)
                cmd2.Parameters.AddWithValue("@stf_b", 0)
                cmd2.Parameters.AddWithValue("@stf_c", 0)
                cmd2.Parameters.AddWithValue("@stf_d", 0)
                cmd2.Parameters.AddWithValue("@stf_e", 0)
                cmd2.Parameters.AddWithValue("@stf_f", 0)
                cmd2.Parameters.AddWithValue("@stf_g", 0)
                cmd2.Parameters.AddWithValue("@stf_h", 0)
                cmd2.Parameters.AddWithValue("@stf_i", 0)
                cmd2.Parameters.AddWithValue("@stf_j", 0)
                cmd2.Parameters.AddWithValue("@stf_k", 0)
                cmd2.Parameters.AddWithValue("@stf_l", 0)
                cmd2.Parameters.AddWithValue("@stf_m", 0)
                cmd2.Parameters.AddWithValue("@stf_n", 0)
                cmd2.Parameters.AddWithValue("@stf_o", 0)
                cmd2.Parameters.AddWithValue("@sto_a", 0)
                cmd2.Parameters.AddWithValue("@sto_b", 0)
                cmd2.Parameters.AddWithValue("@sto_c", 0)
                cmd2.Parameters.AddWithValue("@sto_d", 0)
                cmd2.Parameters.AddWithValue("@sto_e", 0)
                cmd2.Parameters.AddWithValue("@sto_f", 0)
                cmd2.Parameters.AddWithValue("@sto_g", 0)
                cmd2.Parameters.AddWithValue("@sto_h", 0)
                cmd2.Parameters.AddWithValue("@sto_i", 0)
                cmd2.Parameters.AddWithValue("@sto_j", 0)
                cmd2.Parameters.AddWithValue("@sto_k", 0)
                cmd2.Parameters.AddWithValue("@sto_l", 0)
                cmd2.Parameters.AddWithValue("@sto_m", 0)
                cmd2.Parameters.AddWithValue("@sto_n", 0)
                cmd2.Parameters.AddWithValue("@sto_o", 0)
                cmd2.Parameters.AddWithValue("@stof_a", 0)
                cmd2.Parameters.AddWithValue("@stof_b", 0)
                cmd2.Parameters.AddWithValue("@stof_c", 0)
                cmd2.Parameters.AddWithValue("@stof_d", 0)
                cmd2.Parameters.AddWithValue("@stof_e", 0)
                cmd2.Parameters.AddWithValue("@stof_f", 0)
                cmd2.Parameters.AddWithValue("@stof_g", 0)
                cmd2.Parameters.AddWithValue("@stof_h", 0)
                cmd2.Parameters.AddWithValue("@stof_i", 0)
                cmd2.Parameters.AddWithValue("@stof_j", 0)
                cmd2.Parameters.AddWithValue("@stof_k", 0)
                cmd2.Parameters.AddWithValue("@stof_l", 0)
                cmd2.Parameters.AddWithValue("@stof_m", 0)
                cmd2.Parameters.AddWithValue("@stof_n", 0)
                cmd2.Parameters.AddWithValue("@stof_o", 0)
                ' The connection was closed after the lookup, and the Fill for the highest code
                ' opened and closed it by itself, so it is opened here only for the insert.
                dbcon.Open()
                cmd2.ExecuteNonQuery()
                dbcon.Close()
            End If

        Catch ex As Exception
            ' The error may come after the Open for the insert, so the connection is closed before
            ' the message is shown. Nothing is rethrown, and itmCode keeps whatever value it had
            ' reached.
            dbcon.Close()
            MsgBox(ex.ToString)

        End Try

    End Sub


End Module
