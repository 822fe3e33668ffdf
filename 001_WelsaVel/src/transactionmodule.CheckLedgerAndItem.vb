' Copies ledger accounts and items from temporary import tables into the live ledgername and items
' tables, reusing an existing record when one matches. Each function reads the temp rows for one
' code through the caller's connection cn. It then opens its own connection, built from
' connectionString, for every lookup, update and insert, and closes it again after each statement.
' A match is stamped syncs 'N' and its id or code is returned; otherwise a new code is generated,
' the row is inserted under it, and that code is returned. Items also resolve their group through
' CheckItemGroup and, when batch prompting is on, go on to CheckBatch.
Imports System.Data.OleDb

Partial Module transactionmodule

    ''' <summary>
    ''' Returns the ledgername id that the templed rows for code map to: an existing match, a newly
    ''' inserted account, or empty when no temp row exists or the insert fails. With several temp
    ''' rows the value from the last one wins. An openingType of "YES" carries the temp opening
    ''' balance into a new account; any other value stores 0.
    ''' </summary>
    Function CheckLedger(ByVal cn As OleDb.OleDbConnection, ByVal code As String, ByVal openingType As String) As String
        ' bcn targets the live tables through the module's connectionString, while cn is only used
        ' to read templed.
        Dim bcn As New OleDb.OleDbConnection
        bcn.ConnectionString = connectionString
        CheckLedger = String.Empty
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from templed where id=? "
        ' Prefixing "" turns a Nothing code into an empty string, so the parameter always gets a
        ' string value.
        cmd.Parameters.AddWithValue("@id", "" & code)
        Dim dptt As New OleDbDataAdapter(cmd)
        Dim dtt As New DataTable
        ' Fill opens cn itself if it is closed and closes it again afterwards, so the caller need
        ' not open it.
        dptt.Fill(dtt)
        If dtt.Rows.Count > 0 Then
            For Each row As DataRow In dtt.Rows
                cmd = New OleDbCommand
                cmd.Connection = bcn
                ' A blank or null city matches on name alone; a non-blank city must match too, so
                ' the same name in two cities counts as two accounts.
                If Trim("" & row("city") & String.Empty).Length = 0 Then
                    cmd.CommandText = "select id from ledgername where lname=? "
                    cmd.Parameters.AddWithValue("@lname", row("lname"))
                Else
                    cmd.CommandText = "select id from ledgername where lname=? and city=? "
                    cmd.Parameters.AddWithValue("@lname", row("lname"))
                    cmd.Parameters.AddWithValue("@city", "" & row("city") & String.Empty)
                End If
                Dim dp As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                Try
                    ' The Finally closes bcn even if Fill throws, so it is closed before the next
                    ' statement opens it again.
                    bcn.Open()
                    dp.Fill(dt)
                Finally
                    bcn.Close()
                End Try
                If dt.Rows.Count > 0 Then
                    ' Only the first matching account is used when several share the name (and
                    ' city); that account is then stamped syncs 'N'.
                    CheckLedger = dt.Rows(0).Item("id")
                    cmd = New OleDbCommand
                    cmd.Connection = bcn
                    cmd.CommandText = "update ledgername set syncs=? where id=? "
                    cmd.Parameters.AddWithValue("@a", "N")
                    cmd.Parameters.AddWithValue("@b", CheckLedger)
                    Try
                        bcn.Open()
                        cmd.ExecuteNonQuery()
                    Finally
                        bcn.Close()
                    End Try
                Else
                    ' A new code is drawn only when no match exists; the insert copies every
                    ' templed column, with id swapped for this code.
                    CheckLedger = new_LedgerCode()
                    Dim fldstr As String = String.Empty
                    Dim valstr As String = String.Empty
                    For Each col As DataColumn In dtt.Columns
                        ' Column names are bracketed so names that clash with SQL keywords still
                        ' parse in the generated column list.
                        fldstr = fldstr & "[" & col.ColumnName & "],"
                        valstr = valstr & "?,"
                    Next
                    If fldstr.Length > 0 Then
                        ' Drops the trailing comma: for columns id, lname and city the strings
                        ' become "[id],[lname],[city]" and "?,?,?". The length check covers a
                        ' table with no columns, where Len - 1 would be negative.
                        fldstr = Microsoft.VisualBasic.Strings.Mid(fldstr, 1, Len(fldstr) - 1)
                        valstr = Microsoft.VisualBasic.Strings.Mid(valstr, 1, Len(valstr) - 1)
                    End If
                    cmd = New OleDbCommand
                    cmd.Connection = bcn
                    cmd.CommandText = "insert into ledgername(" & fldstr & ") Values(" & valstr & ")"
                    ' OleDb binds ? placeholders by position, not by name, so parameters must be
                    ' added in the same column order that built fldstr.
                    For Each col As DataColumn In dtt.Columns
                        If UCase(col.ColumnName) = "ID" Then
                            cmd.Parameters.AddWithValue("@" & col.ColumnName, CheckLedger)
                        ElseIf UCase(col.ColumnName) = "OPENING" Then
                            If openingType = "YES" Then
                                cmd.Parameters.AddWithValue("@" & col.ColumnName, row(col.ColumnName))
                            Else
                                cmd.Parameters.AddWithValue("@" & col.ColumnName, 0)
                            End If
                        ElseIf IsDBNull(row(col.ColumnName)) Then
                            cmd.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                        ElseIf row(col.ColumnName).ToString.Length = 0 Then
                            cmd.Parameters.AddWithValue("@" & col.ColumnName, row(col.ColumnName))
                        Else
                            cmd.Parameters.AddWithValue("@" & col.ColumnName, row(col.ColumnName))
                        End If
                    Next
                    ' On failure the connection is closed, the returned id is cleared, and the
                    ' user is told which name failed; the loop then goes on with any further temp
                    ' rows.
                    Try
                        bcn.Open()
                        cmd.ExecuteNonQuery()
                        bcn.Close()
                    Catch ex As Exception
                        bcn.Close()
                        CheckLedger = String.Empty
                        MsgBox("Account not Created of " & row("lname"))
                    End Try
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Item counterpart of CheckLedger: returns the items code for the tempItem rows with this
    ''' code, matching on name, billname and packing, or 0 when tempItem has no such row. With
    ''' several temp rows the code from the last one is returned. openingType is not applied to the
    ''' item itself; it is only forwarded to CheckBatch.
    ''' </summary>
    Function CheckItem(ByVal cn As OleDbConnection, ByVal code As Double, ByVal openingType As String) As Double
        Dim bcn As New OleDb.OleDbConnection
        bcn.ConnectionString = connectionString
        CheckItem = 0
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        ' code is a Double, so it is concatenated into the SQL as its numeric text rather than
        ' bound as a parameter.
        cmd.CommandText = "select * from tempItem where code=" & code
        Dim dptt As New OleDbDataAdapter(cmd)
        Dim dtt As New DataTable
        dptt.Fill(dtt)
        If dtt.Rows.Count > 0 Then
            For Each row As DataRow In dtt.Rows
                cmd = New OleDbCommand
                cmd.Connection = bcn
                ' name is bracketed as a possible reserved word; all three fields must match, so a
                ' different packing means a separate item.
                cmd.CommandText = "select code from items where [name]=? and billname=? and packing=? "
                cmd.Parameters.AddWithValue("@a", row("name"))
                cmd.Parameters.AddWithValue("@b", row("billname"))
                cmd.Parameters.AddWithValue("@c", row("packing"))

                Dim dp As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                Try
                    bcn.Open()
                    dp.Fill(dt)
                Finally
                    bcn.Close()
                End Try
                If dt.Rows.Count > 0 Then
                    ' The first match is used, and its syncs is reset to 'N' as in CheckLedger.
                    CheckItem = dt.Rows(0).Item("code")
                    cmd = New OleDbCommand
                    cmd.Connection = bcn
                    cmd.CommandText = "update items set syncs=? where code=? "
                    cmd.Parameters.AddWithValue("@a", "N")
                    cmd.Parameters.AddWithValue("@b", CheckItem)
                    Try
                        bcn.Open()
                        cmd.ExecuteNonQuery()
                    Finally
                        bcn.Close()
                    End Try
                    ' With batch prompting on, batches are reconciled for an existing item too,
                    ' passing both the temp code and the local code.
                    If Setting.Askbatch = "Y" Then
                        CheckBatch(cn, code, CheckItem, openingType)
                    End If
                Else
                    ' For a new item the code comes from new_ItemCode, and the group code comes
                    ' from CheckItemGroup, resolved through cn from the temp row's gcode.
                    CheckItem = new_ItemCode()

                    Dim groupcode As String = CheckItemGroup(cn, row("gcode") & String.Empty)
                    Dim fldstr As String = String.Empty
                    Dim valstr As String = String.Empty
                    For Each col As DataColumn In dtt.Columns
                        Select Case Mid(UCase(col.ColumnName), 1, 3)
                            Case "STD", "STC"
                                Continue For
                            Case Else
                                fldstr = fldstr & "[" & col.ColumnName & "],"
                                valstr = valstr & "?,"
                        End Select
                    Next
                    If fldstr.Length > 0 Then
                        fldstr = Microsoft.VisualBasic.Strings.Mid(fldstr, 1, Len(fldstr) - 1)
                        valstr = Microsoft.VisualBasic.Strings.Mid(valstr, 1, Len(valstr) - 1)
                    End If
                    ' The record is built field by field into an ItemClass and written by
                    ' ItemInsert; each value is read by column name, so tempItem must have every
                    ' column used below.
                    Dim obj = New ItemClass()
                    obj.Compcode = compid
                    obj.Code = CheckItem
                    obj.Status = row("status")
                    obj.Online = row("status")
                    obj.CodeName = row("name")
                    obj.Barcode = row("barcode")
                    obj.Barcode2 = row("barcode2")
                    obj.Billname = row("billname")
                    obj.Product = row("product")
                    obj.Packing = row("packing")
                    obj.Unit = row("unit")
                    obj.Unit2 = row("unit2")
                    obj.Decimal = row("decimal")
                    obj.Smscode = row("smscode")
                    obj.Minimum = row("minimum")
                    obj.Maximum = row("maximum")
                    ' pack is concatenated with empty strings first, so a null becomes "" and Val
                    ' returns 0 instead of failing.
                    obj.Pack = Val("" & row("pack") & String.Empty)
                    obj.Rackno = row("rackno")
                    obj.Taxes.Taxl = row("taxl")
                    obj.Taxes.Saltax = Val(row("saltax"))
                    obj.Taxes.Salinex = row("salinex")
                    obj.Taxes.Taxc = row("taxc")
                    obj.Taxes.Purtax = Val(row("purtax"))
                    obj.Taxes.Purinex = row("purinex")
                    ' With DontImportRateTax set to "Y", the item is stored as "Exempted" with all
                    ' three GST rates at 0, while the sgstinex and pgstinex flags are still
                    ' copied.
                    If Setting.DontImportRateTax = "Y" Then
                        obj.Taxes.Gsttype = "Exempted"
                        obj.Taxes.Sgst = 0
                        obj.Taxes.Cgst = 0
                        obj.Taxes.Igst = 0
                        obj.Taxes.Sgstinex = row("sgstinex")
                        obj.Taxes.Pgstinex = row("pgstinex")
                    Else
                        obj.Taxes.Gsttype = row("gsttype")
                        obj.Taxes.Sgst = Val(row("sgst"))
                        obj.Taxes.Cgst = Val(row("cgst"))
                        obj.Taxes.Igst = Val(row("igst"))
                        obj.Taxes.Sgstinex = row("sgstinex")
                        obj.Taxes.Pgstinex = row("pgstinex")
                    End If


                    obj.Taxes.Itemtype = row("itemtype")
                    obj.Taxes.Hsn = row("hsn")
                    obj.Rates.Mrp = Val(row("mrp"))
                    obj.Rates.Prate = Val(row("prate"))
                    obj.Rates.Lprate = Val(row("lprate"))
                    obj.Rates.Ratea = Val(row("rateA"))
                    obj.Rates.Rateb = Val(row("rateB"))
                    obj.Rates.Ratec = Val(row("rateC"))
                    obj.Rates.Rated = Val(row("rateD"))
                    obj.Rates.Ratee = Val(row("rateE"))
                    obj.Rates.Ratef = Val(row("rateF"))
                    obj.Rates.Rateg = Val(row("rateG"))
                    obj.Rates.Rateh = Val(row("rateH"))
                    obj.Rates.Ratei = Val(row("rateI"))
                    obj.Lbt = Val(row("lbt"))
                    obj.Schh = row("schh")
                    obj.Narco = row("narco")
                    obj.Schh1 = row("schh1")
                    ' The creator is taken from the temp row, and the creation stamp is the
                    ' current time as dd-MM-yyyy HH:mm:ss; both pass through EncryptData, while
                    ' edt holds only today's date unencrypted.
                    obj.Ceby = EncryptData(row("ceby"))
                    obj.Cedt = EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss"))
                    obj.Cmby = EncryptData("")
                    obj.Cmdt = EncryptData("")
                    obj.Edt = Format(Now.Date, "dd-MM-yyyy")
                    obj.Tqty = 0
                    obj.Gcode = Trim(groupcode)
                    obj.Gcode2 = Trim(row("gcode2"))
                    obj.Gcode3 = Trim(row("gcode3"))
                    obj.TerHed = row("terhed")
                    obj.Images = Trim(row("images"))
                    ' Every quantity balance starts at zero, whatever openingType is.
                    obj.Balances.Opening = 0
                    obj.Balances.Balance = 0
                    obj.Balances.Freeope = 0
                    obj.Balances.Freebal = 0
                    obj.Balances.O_y = 0
                    obj.Balances.B_y = 0
                    obj.Balances.O_a = 0
                    obj.Balances.O_b = 0
                    obj.Balances.O_c = 0
                    obj.Balances.O_d = 0
                    obj.Balances.B_a = 0
                    obj.Balances.B_b = 0
                    obj.Balances.B_c = 0
                    obj.Balances.B_d = 0
                    obj.Balances.Fo_a = 0
                    obj.Balances.Fo_b = 0
                    obj.Balances.Fo_c = 0
                    obj.Balances.Fo_d = 0
                    obj.Balances.Fb_a = 0
                    obj.Balances.Fb_b = 0
                    obj.Balances.Fb_c = 0
                    obj.Balances.Fb_d = 0

                    obj.SecondType = "NO"
                    obj.SecondName = ""
                    obj.Sec1 = ""
                    obj.Sec2 = ""
                    obj.Sec3 = ""
                    obj.Sec4 = ""
                    obj.Sec5 = ""
                    obj.Sec6 = ""
                    obj.Sec7 = ""
                    obj.Sec8 = ""
                    obj.Sec9 = ""
                    obj.Sec10 = ""
                    ' syncs 'N' is the same flag set on existing items above.
                    obj.Syncs = "N"
                    obj.Fixdis = Val(row("fixdis"))
                    obj.Fixdis1 = Val(row("fixdis1"))
                    obj.Salvdis = Val(row("salvdis"))
                    obj.Salvdis1 = Val(row("salvdis1"))
                    obj.Saldis = Val(row("saldis"))

                    obj.Onqty = Val(row("onqty"))
                    obj.Salfix = Val(row("salfix"))
                    obj.Halfsche = row("halfsche")
                    obj.Purdis = Val(row("purdis"))

                    obj.Deal = Val(row("deal"))
                    obj.Free = Val(row("free"))
                    obj.QtrSche = row("qtrsche")
                    obj.Bedyn = row("bedyn")
                    obj.Salexi = Val(row("salexi"))
                    obj.Misc1 = row("misc1")
                    obj.Misc5 = row("misc5")
                    obj.Misc6 = row("misc6")
                    obj.Rackno2 = Val(row("rackno2"))
                    obj.ImgServer = row("imgserver")
                    obj.Extra = Val(row("extra"))

                    Try
                        ' One balance entry is made per store: rows of dtSupportAll whose sgcode
                        ' is 'GODWON', excluding scodes 'Z' and 'Y', in scode order, each with
                        ' zero quantities.
                        Dim dataRows() As DataRow = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                        For Each store As DataRow In dataRows
                            Dim itembl As New StoreWiseItemBalanceClass
                            itembl.Store = store("scode")
                            itembl.STO = 0
                            itembl.STOF = 0
                            itembl.STQ = 0
                            itembl.STF = 0
                            obj.StoreBalance.Add(itembl)
                        Next
                    Catch ex As Exception

                    End Try
                    ' No Try surrounds this call, so any exception from ItemInsert leaves
                    ' CheckItem and reaches the caller.
                    ItemInsert(obj)


                    ' Batches are handled after the item is inserted, with the same arguments as
                    ' for a matched item.
                    If Setting.Askbatch = "Y" Then
                        CheckBatch(cn, code, CheckItem, openingType)
                    End If

                End If
            Next
        End If
    End Function


End Module
