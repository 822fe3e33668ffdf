' Keeps the probat batch table in step with dis, answers "does a matching row exist?" questions
' for other code, loads the latest transaction dates into module-level variables, and reports
' whether a given form instance is open. Each database routine opens its own OleDbConnection from
' the shared connectionString, runs parameterized SQL, and closes the connection at the end of a
' normal run. The routines share no state with each other. They do read and write globals such as
' comptype, Setting, financialyearfrom and the myLastTransactionDate variables. The existence
' checks all work the same way: they fill a DataSet and return True when the first table has at
' least one row.
Imports System.Data.OleDb

Partial Module transactionmodule

    ''' <summary>
    ''' For each distinct combination of item values found in dis, makes sure probat has a matching
    ''' batch row, and inserts one filled with defaults when none is found. Existing probat rows are
    ''' never modified. The lookup key depends on the configuration: lens values when comptype
    ''' contains OPTICAL, otherwise the batch number (formatted in M.R.P mode), plus mrp when
    ''' SizeStockMRPwise is Y.
    ''' </summary>
    Sub Re_Update_Batch()
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim mcmd As New OleDbCommand
        mcmd.Connection = mcon
        ' Grouping on every selected column collapses exact duplicates, so each result row is one
        ' distinct combination. Two dis lines that share code and batch but differ in rate or tax
        ' still give two rows. Because the first one's insert runs at once on this connection, the
        ' second one's lookup finds that row and is skipped. Only code is ordered, so which of
        ' them wins within a code is not fixed.
        mcmd.CommandText = "select code,batch,tax,ssta,sph,cyl,axis,addd,wtqty,htqty,rate,flag,mrp from dis group by code,batch,tax,ssta,sph,cyl,axis,addd,wtqty,htqty,rate,flag,mrp order by code"
        Dim muDT As New DataTable
        Dim muDA As New OleDbDataAdapter(mcmd)
        muDA.Fill(muDT)
        For Each MUSROW As DataRow In muDT.Rows
            ' A fresh command per row stops parameters from the previous lookup carrying over.
            ' OleDb binds ? placeholders by position, so each branch below appends its clause and
            ' adds its parameter together, keeping the two in the same order.
            mcmd = New OleDbCommand
            mcmd.Connection = mcon
            Dim muexiststr = "select * from probat where code=? "
            mcmd.CommandText = muexiststr
            mcmd.Parameters.AddWithValue("@code", MUSROW.Item("code"))
            ' InStr returning more than 0 means OPTICAL appears anywhere in comptype. The lens
            ' fields are matched as strings, and & "" turns a null field into an empty string
            ' instead of DBNull.
            If InStr(comptype, "OPTICAL") > 0 Then
                mcmd.CommandText = mcmd.CommandText & " and sph=? and cyl=? and axis=? and addd=?"
                mcmd.Parameters.AddWithValue("@sph", MUSROW.Item("sph") & "")
                mcmd.Parameters.AddWithValue("@cyl", MUSROW.Item("cyl") & "")
                mcmd.Parameters.AddWithValue("@axis", MUSROW.Item("axis") & "")
                mcmd.Parameters.AddWithValue("@addd", MUSROW.Item("addd") & "")
            Else
                ' In M.R.P mode the batch is treated as a number and formatted to Setting.Deci
                ' decimals. For example, with Deci 2, batch "45.5" becomes "45.50", and a blank or
                ' non-numeric batch gives Val 0, so "0.00". The insert below formats it the same
                ' way, so lookup and stored value agree.
                If Setting.BatchHeading = "M.R.P" Then
                    mcmd.CommandText = mcmd.CommandText & " and batchno=? "
                    mcmd.Parameters.AddWithValue("@batchno", Format(Val(MUSROW.Item("batch")), "0." & New String("0", Setting.Deci)))
                Else
                    mcmd.CommandText = mcmd.CommandText & " and batchno=? "
                    mcmd.Parameters.AddWithValue("@batchno", MUSROW.Item("batch"))
                    ' mrp narrows the match only when size stock is kept MRP-wise. Otherwise the
                    ' same batch number at different MRPs counts as one probat row.
                    If Setting.SizeStockMRPwise = "Y" Then
                        mcmd.CommandText = mcmd.CommandText & " and mrp=? "
                        mcmd.Parameters.AddWithValue("@mrp", Val((MUSROW.Item("mrp"))))
                    End If
                End If
            End If
            Dim muDA1 As New OleDbDataAdapter(mcmd)
            Dim muDT1 As New DataTable
            muDA1.Fill(muDT1)
            Dim AddFlg As Boolean = False
            ' Any matching row at all counts as the batch already existing.
            If muDT1.Rows.Count > 0 Then AddFlg = True
            If AddFlg = False Then
                'insert new batch
                mcmd = New OleDbCommand
                mcmd.Connection = mcon
                ' The values are bound positionally to the ? list, so every AddWithValue below
                ' must stay in exactly the column order given here. Adding a column means adding
                ' both a placeholder and a parameter at the matching position.
                mcmd.CommandText = "insert into probat(code,[status],[name],barcode,batchno,exp,mfd,billname,product,packing,pack,unit,unit2,[decimal],smscode,taxl,saltax,salinex,taxc,purtax,purinex,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,sph,cyl,axis,addd,wtQty,htQty,mini,maxi,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                mcmd.Parameters.AddWithValue("@code", MUSROW.Item("code"))
                ' New batches are created active with a blank name.
                mcmd.Parameters.AddWithValue("@status", "Yes")
                mcmd.Parameters.AddWithValue("@name", "")
                ' When the copy-barcode setting is Y, the barcode takes the dis batch value;
                ' otherwise it is left blank.
                If Setting.AskExtraItemDetailCopyBarcode = "Y" Then
                    mcmd.Parameters.AddWithValue("@barcode", MUSROW.Item("batch"))
                Else
                    mcmd.Parameters.AddWithValue("@barcode", "")
                End If
                If Setting.BatchHeading = "M.R.P" Then
                    mcmd.Parameters.AddWithValue("@batchno", Format(Val(MUSROW.Item("batch")), "0." & New String("0", Setting.Deci)))
                Else
                    mcmd.Parameters.AddWithValue("@batchno", MUSROW.Item("batch"))
                End If
                ' Expiry, manufacture, descriptive and packing fields get fixed values, not values
                ' taken from dis.
                mcmd.Parameters.AddWithValue("@exp", "01-01-2020")
                mcmd.Parameters.AddWithValue("@mfd", "01-01-2020")
                mcmd.Parameters.AddWithValue("@billname", "")
                mcmd.Parameters.AddWithValue("@product", "")
                mcmd.Parameters.AddWithValue("@packing", "")
                mcmd.Parameters.AddWithValue("@pack", 0)
                mcmd.Parameters.AddWithValue("@unit", "Pcs")
                mcmd.Parameters.AddWithValue("@unit2", "")
                mcmd.Parameters.AddWithValue("@decimal", "Yes")
                mcmd.Parameters.AddWithValue("@smscode", "")
                ' The dis tax code is decoded by position: a first character of T means Taxable,
                ' anything else Exempted. Characters 2 and 3 equal to IS mean Inclusive S/R,
                ' anything else Exclusive S/R. For example, "TIS" gives Taxable and Inclusive,
                ' "TES" gives Taxable and Exclusive, and a bare "E" gives Exempted and Exclusive,
                ' because Mid returns an empty string. The same decoding fills both the sale and
                ' purchase fields.
                mcmd.Parameters.AddWithValue("@taxl", IIf(Mid(MUSROW.Item("tax"), 1, 1) = "T", "Taxable", "Exempted"))
                mcmd.Parameters.AddWithValue("@saltax", MUSROW.Item("ssta"))
                mcmd.Parameters.AddWithValue("@salinex", IIf(Mid(MUSROW.Item("tax"), 2, 2) = "IS", "Inclusive S/R", "Exclusive S/R"))
                mcmd.Parameters.AddWithValue("@taxc", IIf(Mid(MUSROW.Item("tax"), 1, 1) = "T", "Taxable", "Exempted"))
                mcmd.Parameters.AddWithValue("@purtax", MUSROW.Item("ssta"))
                mcmd.Parameters.AddWithValue("@purinex", IIf(Mid(MUSROW.Item("tax"), 2, 2) = "IS", "Inclusive S/R", "Exclusive S/R"))
                mcmd.Parameters.AddWithValue("@mrp", MUSROW.Item("mrp"))
                ' The flag decides where the dis rate goes. With flag "9" it goes into ratea, and
                ' prate and lprate stay 0. With any other flag it goes into prate and lprate, and
                ' ratea stays 0.
                If MUSROW.Item("flag") = "9" Then
                    mcmd.Parameters.AddWithValue("@prate", 0)
                    mcmd.Parameters.AddWithValue("@lprate", 0)
                    mcmd.Parameters.AddWithValue("@ratea", MUSROW.Item("rate"))
                Else
                    mcmd.Parameters.AddWithValue("@prate", MUSROW.Item("rate"))
                    mcmd.Parameters.AddWithValue("@lprate", MUSROW.Item("rate"))
                    mcmd.Parameters.AddWithValue("@ratea", 0)
                End If
                ' The remaining rate slots start at 0.
                mcmd.Parameters.AddWithValue("@rateb", 0)
                mcmd.Parameters.AddWithValue("@ratec", 0)
                mcmd.Parameters.AddWithValue("@rated", 0)
                mcmd.Parameters.AddWithValue("@ratee", 0)
                mcmd.Parameters.AddWithValue("@ratef", 0)
                mcmd.Parameters.AddWithValue("@rateg", 0)
                mcmd.Parameters.AddWithValue("@rateh", 0)
                mcmd.Parameters.AddWithValue("@ratei", 0)
                ' Lens values and wtqty and htqty are copied unchanged from the dis group row.
                mcmd.Parameters.AddWithValue("@sph", MUSROW.Item("sph"))
                mcmd.Parameters.AddWithValue("@cyl", MUSROW.Item("cyl"))
                mcmd.Parameters.AddWithValue("@axis", MUSROW.Item("axis"))
                mcmd.Parameters.AddWithValue("@addd", MUSROW.Item("addd"))
                mcmd.Parameters.AddWithValue("@wtQty", MUSROW.Item("wtqty"))
                mcmd.Parameters.AddWithValue("@htQty", MUSROW.Item("htqty"))
                ' All opening, balance, free and stock quantity fields start at 0, so a new batch
                ' row carries no stock.
                mcmd.Parameters.AddWithValue("@mini", 0)
                mcmd.Parameters.AddWithValue("@maxi", 0)
                mcmd.Parameters.AddWithValue("@opening", 0)
                mcmd.Parameters.AddWithValue("@balance", 0)
                mcmd.Parameters.AddWithValue("@freeope", 0)
                mcmd.Parameters.AddWithValue("@freebal", 0)
                mcmd.Parameters.AddWithValue("@o_y", 0)
                mcmd.Parameters.AddWithValue("@b_y", 0)
                mcmd.Parameters.AddWithValue("@o_a", 0)
                mcmd.Parameters.AddWithValue("@o_b", 0)
                mcmd.Parameters.AddWithValue("@o_c", 0)
                mcmd.Parameters.AddWithValue("@o_d", 0)
                mcmd.Parameters.AddWithValue("@b_a", 0)
                mcmd.Parameters.AddWithValue("@b_b", 0)
                mcmd.Parameters.AddWithValue("@b_c", 0)
                mcmd.Parameters.AddWithValue("@b_d", 0)
                mcmd.Parameters.AddWithValue("@fo_a", 0)
                mcmd.Parameters.AddWithValue("@fo_b", 0)
                mcmd.Parameters.AddWithValue("@fo_c", 0)
                mcmd.Parameters.AddWithValue("@fo_d", 0)
                mcmd.Parameters.AddWithValue("@fb_a", 0)
                mcmd.Parameters.AddWithValue("@fb_b", 0)
                mcmd.Parameters.AddWithValue("@fb_c", 0)
                mcmd.Parameters.AddWithValue("@fb_d", 0)
                mcmd.Parameters.AddWithValue("@stq_a", 0)
                mcmd.Parameters.AddWithValue("@stq_b", 0)
                mcmd.Parameters.AddWithValue("@stq_c", 0)
                mcmd.Parameters.AddWithValue("@stq_d", 0)
                mcmd.Parameters.AddWithValue("@stq_e", 0)
                mcmd.Parameters.AddWithValue("@stq_f", 0)
                mcmd.Parameters.AddWithValue("@stq_g", 0)
                mcmd.Parameters.AddWithValue("@stq_h", 0)
                mcmd.Parameters.AddWithValue("@stq_i", 0)
                mcmd.Parameters.AddWithValue("@stq_j", 0)
                mcmd.Parameters.AddWithValue("@stq_k", 0)
                mcmd.Parameters.AddWithValue("@stq_l", 0)
                mcmd.Parameters.AddWithValue("@stq_m", 0)
                mcmd.Parameters.AddWithValue("@stq_n", 0)
                mcmd.Parameters.AddWithValue("@stq_o", 0)
                mcmd.Parameters.AddWithValue("@stf_a", 0)
                mcmd.Parameters.AddWithValue("@stf_b", 0)
                mcmd.Parameters.AddWithValue("@stf_c", 0)
                mcmd.Parameters.AddWithValue("@stf_d", 0)
                mcmd.Parameters.AddWithValue("@stf_e", 0)
                mcmd.Parameters.AddWithValue("@stf_f", 0)
                mcmd.Parameters.AddWithValue("@stf_g", 0)
                mcmd.Parameters.AddWithValue("@stf_h", 0)
                mcmd.Parameters.AddWithValue("@stf_i", 0)
                mcmd.Parameters.AddWithValue("@stf_j", 0)
                mcmd.Parameters.AddWithValue("@stf_k", 0)
                mcmd.Parameters.AddWithValue("@stf_l", 0)
                mcmd.Parameters.AddWithValue("@stf_m", 0)
                mcmd.Parameters.AddWithValue("@stf_n", 0)
                mcmd.Parameters.AddWithValue("@stf_o", 0)
                mcmd.Parameters.AddWithValue("@sto_a", 0)
                mcmd.Parameters.AddWithValue("@sto_b", 0)
                mcmd.Parameters.AddWithValue("@sto_c", 0)
                mcmd.Parameters.AddWithValue("@sto_d", 0)
                mcmd.Parameters.AddWithValue("@sto_e", 0)
                mcmd.Parameters.AddWithValue("@sto_f", 0)
                mcmd.Parameters.AddWithValue("@sto_g", 0)
                mcmd.Parameters.AddWithValue("@sto_h", 0)
                mcmd.Parameters.AddWithValue("@sto_i", 0)
                mcmd.Parameters.AddWithValue("@sto_j", 0)
                mcmd.Parameters.AddWithValue("@sto_k", 0)
                mcmd.Parameters.AddWithValue("@sto_l", 0)
                mcmd.Parameters.AddWithValue("@sto_m", 0)
                mcmd.Parameters.AddWithValue("@sto_n", 0)
                mcmd.Parameters.AddWithValue("@sto_o", 0)
                mcmd.Parameters.AddWithValue("@stof_a", 0)
                mcmd.Parameters.AddWithValue("@stof_b", 0)
                mcmd.Parameters.AddWithValue("@stof_c", 0)
                mcmd.Parameters.AddWithValue("@stof_d", 0)
                mcmd.Parameters.AddWithValue("@stof_e", 0)
                mcmd.Parameters.AddWithValue("@stof_f", 0)
                mcmd.Parameters.AddWithValue("@stof_g", 0)
                mcmd.Parameters.AddWithValue("@stof_h", 0)
                mcmd.Parameters.AddWithValue("@stof_i", 0)
                mcmd.Parameters.AddWithValue("@stof_j", 0)
                mcmd.Parameters.AddWithValue("@stof_k", 0)
                mcmd.Parameters.AddWithValue("@stof_l", 0)
                mcmd.Parameters.AddWithValue("@stof_m", 0)
                mcmd.Parameters.AddWithValue("@stof_n", 0)
                mcmd.Parameters.AddWithValue("@stof_o", 0)
                ' The insert runs immediately, so later rows in this same loop see the new batch
                ' when they do their lookup.
                mcmd.ExecuteNonQuery()
                ' In M.R.P mode a blank dis batch was just stored in probat as the formatted zero
                ' ("0.00" with Deci 2). This update writes that same value into the dis lines of
                ' this code, so dis and probat use matching batch values.
                If Setting.BatchHeading = "M.R.P" Then
                    ' Appending String.Empty turns a null batch into an empty string, so null and
                    ' blank batches both enter this branch.
                    If Trim(MUSROW.Item("batch") & String.Empty).Length = 0 Then
                        mcmd = New OleDbCommand
                        mcmd.Connection = mcon
                        ' The SQL condition batch='' matches only empty strings, not NULL batch
                        ' values.
                        mcmd.CommandText = "Update dis set batch=? where batch='' and code=?"
                        mcmd.Parameters.AddWithValue("@batch", Format(Val(MUSROW.Item("batch")), "0." & New String("0", Setting.Deci)))
                        mcmd.Parameters.AddWithValue("@code", MUSROW.Item("code"))
                        mcmd.ExecuteNonQuery()
                    End If
                End If
            Else
                ' An existing batch is left untouched; nothing is updated for it.
                Continue For
            End If
        Next
        mcon.Close()
    End Sub

    ''' <summary>
    ''' Returns True when TableName has at least one row whose [type] equals type1 and whose
    ''' FieldName1 compares to SearchString1 using sign1. When FieldName2 is given, the row must
    ''' also satisfy FieldName2 sign2 SearchString2. Table name, field names and signs are pasted
    ''' into the SQL text, so they must be a valid table, valid columns and operators such as = or
    ''' &gt;=; only the values are parameters. For example, fields "no" and "" with sign1 "=" and
    ''' value "15" give SELECT no from TableName where [type]=? and no=?, bound to type1 and then
    ''' "15".
    ''' </summary>
    Public Function CheckBillNo_AllType(ByVal TableName As String, ByVal FieldName1 As String, ByVal SearchString1 As String, ByVal sign1 As String, ByVal FieldName2 As String, ByVal SearchString2 As String, ByVal sign2 As String, type1 As String) As Boolean
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim result As Boolean = False
        Dim myCommand As New OleDbCommand
        myCommand.Connection = mcon
        ' FieldName2 must not be Nothing, because its Length is read. An empty string drops the
        ' second column and condition, and SearchString2 and sign2 are then ignored.
        If FieldName2.Length > 0 Then
            myCommand.CommandText = "SELECT " & FieldName1 & "," & FieldName2 & " from " & TableName & " where [type]=? "
        Else
            myCommand.CommandText = "SELECT " & FieldName1 & " from " & TableName & " where [type]=? "
        End If
        ' Parameters are added in placeholder order (type, then the first value, then the second),
        ' as OleDb binding requires.
        myCommand.Parameters.AddWithValue("@type", type1 & "")
        myCommand.CommandText = myCommand.CommandText & " and " & FieldName1 & sign1 & "?"
        myCommand.Parameters.AddWithValue("@a", SearchString1)
        If FieldName2.Length > 0 Then
            myCommand.CommandText = myCommand.CommandText & " and " & FieldName2 & sign2 & "? "
            ' Appending String.Empty turns a Nothing SearchString2 into an empty string.
            myCommand.Parameters.AddWithValue("@b", SearchString2 + String.Empty)
        End If

        Dim myAdapter As New OleDbDataAdapter(myCommand)
        Dim myData As New DataSet
        ' Tables(0) below is this "Table_table", because the DataSet is new and is filled only
        ' once.
        myAdapter.Fill(myData, "Table_table")
        ' The connection can be closed before the rows are checked, because the DataSet already
        ' holds the results.
        mcon.Close()
        If myData.Tables(0).Rows.Count > 0 Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns True when any row of TableName has FieldName equal to SearchString. For example,
    ''' table "t", field "name" and value "ABC" run SELECT name from t WHERE name=? with "ABC"
    ''' bound. The table and field names are pasted into the SQL, so they must be valid identifiers.
    ''' </summary>
    Public Function CheckOldRecord(ByVal TableName As String, ByVal FieldName As String, ByVal SearchString As String, ByVal datatype As Integer) As Boolean
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim result As Boolean = False
        Dim myQuery As String
        If datatype = 1 Then
            myQuery = "SELECT " & FieldName & " from " & TableName & " WHERE " & FieldName & "=? "
        Else
            myQuery = "SELECT " & FieldName & " from " & TableName & " WHERE " & FieldName & "=? "
        End If
        Dim myCommand As New OleDbCommand
        myCommand.Connection = mcon
        myCommand.CommandText = myQuery
        myCommand.Parameters.AddWithValue("@a", SearchString)
        Dim myAdapter As New OleDbDataAdapter(myCommand)
        Dim myData As New DataSet()
        myAdapter.Fill(myData, "Table_table")
        mcon.Close()
        If myData.Tables(0).Rows.Count > 0 Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns True when at least one row of TableName meets both conditions, first on FieldName1
    ''' with sign1 and SearchString1, then on FieldName2. The names and signs are spliced into the
    ''' SQL text. FieldName2 is always used here, so it must be a real column; an empty one leaves
    ''' the SELECT list ending in a comma.
    ''' </summary>
    Public Function CheckOldRecord_2Field(ByVal TableName As String, ByVal FieldName1 As String, ByVal SearchString1 As String, ByVal sign1 As String, ByVal FieldName2 As String, ByVal SearchString2 As String, ByVal sign2 As String, ByVal datatype1 As Integer, ByVal datatype2 As Integer) As Boolean
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim result As Boolean = False
        Dim myQuery As String = "SELECT " & FieldName1 & "," & FieldName2 & " from " & TableName
        If datatype1 = 1 Then
            myQuery = myQuery & " WHERE " & FieldName1 & sign1 & "?"
        Else
            myQuery = myQuery & " WHERE " & FieldName1 & sign1 & "? "
        End If
        If datatype2 = 1 Then
            myQuery = myQuery & " and " & FieldName2 & sign2 & "? "
        Else
            myQuery = myQuery & " and " & FieldName2 & sign1 & "? "
        End If


        Dim myCommand As New OleDbCommand
        myCommand.Connection = mcon
        myCommand.CommandText = myQuery
        ' SearchString1 binds to the first ? and SearchString2 to the second, matching the order
        ' in which the conditions were appended.
        myCommand.Parameters.AddWithValue("@a", SearchString1)
        myCommand.Parameters.AddWithValue("@b", SearchString2 + String.Empty)
        Dim myAdapter As New OleDbDataAdapter(myCommand)
        Dim myData As New DataSet()
        myAdapter.Fill(myData, "Table_table")
        mcon.Close()
        If myData.Tables(0).Rows.Count > 0 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Checks dis, not probat, for a line with this code and exactly these four lens values, all
    ''' passed as strings. Returns True if at least one such line exists.
    ''' </summary>
    Public Function CheckOldRecord_OPTICAL(ByVal code As Double, ByVal sph As String, ByVal cyl As String, ByVal axis As String, ByVal addd As String) As Boolean
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim result As Boolean = False
        Dim myQuery As String
        myQuery = "SELECT code from dis where code=? and sph=? and cyl=? and axis=? and addd=? "
        Dim myCommand As New OleDbCommand
        myCommand.Connection = mcon
        myCommand.CommandText = myQuery
        myCommand.Parameters.AddWithValue("@a", code)
        myCommand.Parameters.AddWithValue("@b", sph)
        myCommand.Parameters.AddWithValue("@c", cyl)
        myCommand.Parameters.AddWithValue("@d", axis)
        myCommand.Parameters.AddWithValue("@e", addd)
        Dim myAdapter As New OleDbDataAdapter(myCommand)
        Dim myData As New DataSet()
        myAdapter.Fill(myData, "Table_table")
        mcon.Close()
        If myData.Tables(0).Rows.Count > 0 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Fills the global last-transaction dates used elsewhere. All three are first reset to
    ''' financialyearfrom, so a table with no rows, or a failure part-way through, leaves them at
    ''' the start of the financial year. The file argument picks which tables are queried; an empty
    ''' or unrecognised value takes the final branch, which covers vouchers and mdis together.
    ''' </summary>
    Public Sub Get_LastTran_Date(Optional ByVal file As String = "")
        Dim mcon As New OleDbConnection
        mcon.ConnectionString = connectionString
        mcon.Open()
        myLastTransactionDateAccounts = financialyearfrom
        myLastTransactionDateInventoryBills = financialyearfrom
        myLastTransactionDateInventoryChallan = financialyearfrom
        Dim myquery As String = String.Empty
        Dim mylastdisdate As Date = financialyearfrom
        Dim mylastdischdate As Date = financialyearfrom
        Dim mylastvoucherdate As Date = financialyearfrom
        Try
            If file = "mdis" Then
                'inventory
                'last dis date
                myquery = "select top 1 date from mdis GROUP BY date order by date desc"
                ' Ordering the grouped dates descending and taking the top one gives the latest
                ' distinct date in the table.
                Dim mydisdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSdate As New DataSet
                mydisdate.Fill(myDSdate, "last")
                If myDSdate.Tables("last").Rows.Count > 0 Then
                    ' ToString turns a null date into an empty string, so the empty-string test
                    ' keeps the default date when the latest value is null.
                    If Not IsDBNull(myDSdate.Tables("last").Rows(0).Item("date").ToString()) AndAlso myDSdate.Tables("last").Rows(0).Item("date").ToString() <> "" Then
                        mylastdisdate = Convert.ToDateTime(myDSdate.Tables("last").Rows(0).Item("date").ToString())
                    End If
                End If


                'last dis challan date
                myquery = "select top 1 chdate from mdis group by chdate order by chdate desc"
                Dim mydischdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSchdate As New DataSet
                mydischdate.Fill(myDSchdate, "last")
                If myDSchdate.Tables("last").Rows.Count > 0 Then
                    If Not IsDBNull(myDSchdate.Tables("last").Rows(0).Item("chdate").ToString()) AndAlso myDSchdate.Tables("last").Rows(0).Item("chdate").ToString() <> "" Then
                        mylastdischdate = Convert.ToDateTime(myDSchdate.Tables("last").Rows(0).Item("chdate").ToString())
                    End If
                End If

            ElseIf file = "voucher" Then
                'accounts
                'last vouchers date
                myquery = "select top 1 e_date from vouchers group by e_date order by e_date desc"
                Dim myvoucherdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSvdate As New DataSet
                myvoucherdate.Fill(myDSvdate, "last")
                If myDSvdate.Tables("last").Rows.Count > 0 Then
                    mylastvoucherdate = Convert.ToDateTime(myDSvdate.Tables("last").Rows(0).Item("e_date").ToString())
                End If
            ElseIf file = "bricksdetail" Then
                'bricks detail
                'bricks detail date
                myquery = "select top 1 entrydate from bricksdetail group by entrydate order by entrydate desc"
                Dim mybricksdetaildate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSdate As New DataSet
                mybricksdetaildate.Fill(myDSdate, "last")
                If myDSdate.Tables("last").Rows.Count > 0 Then
                    mylastdisdate = Convert.ToDateTime(myDSdate.Tables("last").Rows(0).Item("entrydate").ToString())
                End If
            ElseIf file = "facsalary" Then
                'factory salary
                'salary date
                myquery = "select top 1 edate from facsalary group by edate order by edate desc"
                Dim mydisdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSdate As New DataSet
                mydisdate.Fill(myDSdate, "last")
                If myDSdate.Tables("last").Rows.Count > 0 Then
                    mylastdisdate = Convert.ToDateTime(myDSdate.Tables("last").Rows(0).Item("edate").ToString())
                End If
            Else
                'accounts
                'last vouchers date
                myquery = "select top 1 e_date from vouchers where pdc is null or pdc='' group by e_date order by e_date desc"
                Dim myvoucherdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSvdate As New DataSet
                myvoucherdate.Fill(myDSvdate, "last")
                If myDSvdate.Tables("last").Rows.Count > 0 Then
                    ' There is no empty-value test here, unlike the inventory queries. A null
                    ' e_date would reach Convert.ToDateTime as an empty string, which throws and
                    ' is handled by the Catch below.
                    myLastTransactionDateAccounts = Convert.ToDateTime(myDSvdate.Tables("last").Rows(0).Item("e_date").ToString())
                End If

                'inventory
                'last dis date
                myquery = "select top 1 date from mdis group by date order by date desc"
                Dim mydisdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSdate As New DataSet
                mydisdate.Fill(myDSdate, "last")
                If myDSdate.Tables("last").Rows.Count > 0 Then
                    If Not IsDBNull(myDSdate.Tables("last").Rows(0).Item("date").ToString()) AndAlso myDSdate.Tables("last").Rows(0).Item("date").ToString() <> "" Then
                        ' The latest mdis date sets the bills date, and chdate sets the challan
                        ' date below. These are separate queries, so each keeps its own default
                        ' when its column yields nothing.
                        myLastTransactionDateInventoryBills = Convert.ToDateTime(myDSdate.Tables("last").Rows(0).Item("date").ToString())
                    End If
                End If


                'last dis challan date
                myquery = "select top 1 chdate from mdis group by chdate order by chdate desc"
                Dim mydischdate As New OleDbDataAdapter(myquery, mcon)
                Dim myDSchdate As New DataSet
                mydischdate.Fill(myDSchdate, "last")
                If myDSchdate.Tables("last").Rows.Count > 0 Then
                    If Not IsDBNull(myDSchdate.Tables("last").Rows(0).Item("chdate").ToString()) AndAlso myDSchdate.Tables("last").Rows(0).Item("chdate").ToString() <> "" Then
                        myLastTransactionDateInventoryChallan = Convert.ToDateTime(myDSchdate.Tables("last").Rows(0).Item("chdate").ToString())
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure is shown with the full exception text and not rethrown. Dates assigned
            ' before the failure keep their new values, later ones stay at financialyearfrom, and
            ' the connection is then closed below.
            MsgBox(ex.ToString)
        End Try
        mcon.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when this exact form instance is among the application's open forms. A
    ''' different instance of the same form class does not count, and an instance that has been
    ''' closed returns False.
    ''' </summary>
    Public Function CheckFormLoaded(ByRef formname As Form) As Boolean
        Dim result As Boolean = False
        If Application.OpenForms.OfType(Of Form)().Contains(formname) Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function

End Module
