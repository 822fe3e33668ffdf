' Builds and maintains optical lens power batches in the probat table for the item in myItemCode,
' using the grid DGV as the source of powers and values. CreateList flattens the grid into dtList,
' one row per sph/cyl/addd combination. Create_Power_Batch and Update_OpeningStock then read
' dtList to insert or update probat rows, so CreateList has to run first. GetStockRates is a
' separate read-only lookup of the stock on hand for one power. Each database method opens its own
' OleDb connection from connectionString and closes it before returning.
Imports System.Data.OleDb
Partial Public Class OpticalMatirxForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the stock for one power of the current item, and also appends the price and stock to
    ''' lblInfo. It returns 0 when the form was not opened from transactionform or when no probat
    ''' row matches.
    ''' </summary>
    Private Function GetStockRates(sph As String, cyl As String, axis As String, addd As String, eye As String) As Double
        Dim V As Double = 0
        If meLoadFrom.Name = transactionform.Name Then

            ' Stock is read from the balance column by default, or from the store's own STQ_
            ' column when myStore is set to anything other than "Z". For example, store "B" reads
            ' STQ_B.
            Dim myrateName As String = "balance" : If Not myStore = Nothing AndAlso myStore.Length > 0 AndAlso Not myStore = "Z" Then myrateName = "STQ_" & myStore
            Dim conn As New OleDbConnection()
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cmd As New OleDbCommand()
            cmd = New OleDbCommand
            cmd.Connection = conn
            ' The axis condition is added only when the axis parses to a non-zero number, so a
            ' blank or "0" axis matches every axis. OleDb binds "?" markers by position, so the
            ' parameters below must be added in the same order as the markers, with axis last.
            cmd.CommandText = "select code,pack," & myrateName & "," & myItemRateName & " from probat where code=" & myItemCode & " and  batchno=? and  sph=? and cyl=? and addd=? " & IIf(Val(axis & String.Empty) = 0, "", " and axis=?")
            cmd.Parameters.AddWithValue("@batchno", eye & String.Empty)
            cmd.Parameters.AddWithValue("@sph", sph & String.Empty)
            cmd.Parameters.AddWithValue("@cyl", cyl & String.Empty)
            cmd.Parameters.AddWithValue("@addd", addd & String.Empty)
            If Val(axis & String.Empty) <> 0 Then cmd.Parameters.AddWithValue("@axis", axis & String.Empty)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dt As DataTable = New DataTable()
            da.Fill(dt)
            conn.Close()
            ' Only the first matching row is used when several rows share the same power.
            If dt.Rows.Count > 0 Then
                Dim dtRow As DataRow = dt.Rows(0)
                Dim pack = 0
                ' The pack size comes from the item table itemDt rather than from the probat row.
                ' If more than one row has the code, the last one wins.
                For Each drow As DataRow In itemDt.Select("code=" & myItemCode)
                    pack = Val(drow!pack & String.Empty)
                Next
                lblInfo.Text += " || Rs." & dtRow(myItemRateName) & "   Stock= " & IIf(pack > 0, Val(dtRow(myrateName) & String.Empty) / pack, Val(dtRow(myrateName) & String.Empty))
                ' Stock is stored in loose units and shown in packs when pack is greater than 0.
                ' For example, a balance of 24 with pack 2 gives 12, while pack 0 leaves 24
                ' unchanged.
                V = IIf(pack > 0, Val(dtRow(myrateName) & String.Empty) / pack, Val(dtRow(myrateName) & String.Empty))
            End If
        End If
        Return V
    End Function


    ''' <summary>
    ''' Rebuilds dtList from the grid every time, so any earlier list is discarded. Row 0 of DGV
    ''' holds the column headings, column 0 holds sph, and the "eye" column supplies batchno.
    ''' </summary>
    Sub CreateList()
        dtList = New DataTable
        dtList.Columns.Add("sph")
        dtList.Columns.Add("cyl")
        dtList.Columns.Add("axis")
        dtList.Columns.Add("addd")
        dtList.Columns.Add("rate")
        dtList.Columns.Add("batchno")
        dtList.Columns.Add("opening")

        ' In single-vision styles the heading row holds cyl values and addd stays blank. In all
        ' other styles cell 1 holds cyl and the heading row holds addd values.
        If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
            ' Rows from 1 to Count-2 are read, which skips the heading row and the last grid row.
            ' Rows with a blank sph are ignored.
            For i As Integer = 1 To DGV.Rows.Count - 2
                If (DGV.Rows(i).Cells(0).Value & String.Empty).ToString.Length > 0 Then
                    ' Value columns start at index 2 and stop before the last column. A cell is
                    ' kept whenever its heading is non-blank, even if the cell is empty, because
                    ' Val("") is 0. So a grid with 3 rows and 5 columns gives at most 2 list rows.
                    For j As Integer = 2 To DGV.Columns.Count - 2
                        If (DGV.Rows(0).Cells(j).Value & String.Empty).ToString.Length > 0 Then
                            dtList.Rows.Add()
                            With dtList.Rows(dtList.Rows.Count - 1)
                                .Item("batchno") = DGV.Rows(i).Cells("eye").Value & String.Empty
                                .Item("sph") = DGV.Rows(i).Cells(0).Value & String.Empty
                                .Item("cyl") = DGV.Rows(0).Cells(j).Value & String.Empty
                                .Item("axis") = ""
                                .Item("addd") = ""
                                ' The same cell value is used for both rate and opening. Which one
                                ' matters depends on whether Create_Power_Batch or
                                ' Update_OpeningStock consumes the list.
                                .Item("rate") = Val(DGV.Rows(i).Cells(j).Value & String.Empty)
                                .Item("opening") = Val(DGV.Rows(i).Cells(j).Value & String.Empty)
                            End With
                        End If
                    Next
                End If
            Next
        Else
            ' Rows with a blank sph are skipped here too.
            For i As Integer = 1 To DGV.Rows.Count - 2
                If (DGV.Rows(i).Cells(0).Value & String.Empty).ToString.Length > 0 Then
                    ' Value columns start one column later than in single vision, because cell 1
                    ' holds cyl. Here the test is on the row's cyl cell, not on the column
                    ' heading.
                    For j As Integer = 3 To DGV.Columns.Count - 2
                        If (DGV.Rows(i).Cells(1).Value & String.Empty).ToString.Length > 0 Then
                            dtList.Rows.Add()
                            With dtList.Rows(dtList.Rows.Count - 1)
                                .Item("batchno") = DGV.Rows(i).Cells("eye").Value & String.Empty
                                .Item("sph") = DGV.Rows(i).Cells(0).Value & String.Empty
                                .Item("cyl") = DGV.Rows(i).Cells(1).Value & String.Empty
                                ' Every row takes the form-level axis, or blank when that axis is
                                ' 0. This keeps the key consistent with the filters and updates in
                                ' the other methods.
                                .Item("axis") = IIf(Not axis = 0, axis, "")
                                .Item("addd") = DGV.Rows(0).Cells(j).Value & String.Empty
                                .Item("rate") = Val(DGV.Rows(i).Cells(j).Value & String.Empty)
                                .Item("opening") = Val(DGV.Rows(i).Cells(j).Value & String.Empty)
                            End With
                        End If
                    Next
                End If
            Next
        End If
        ' Shows how many combinations were produced. This equals the number of probat rows the
        ' batch methods will touch for each item.
        lblCompbination.Text = "Comb." & vbNewLine & dtList.Rows.Count
    End Sub

    ''' <summary>
    ''' Writes every dtList combination into probat for the item in myItemCode. Missing combinations
    ''' are inserted; existing ones are updated according to meLoadAs. The connection is closed in
    ''' Finally, so any database error still propagates to the caller. Returns True when no
    ''' exception occurs.
    ''' </summary>
    Function Create_Power_Batch() As Boolean
        Dim conn As New OleDbConnection()
        conn.ConnectionString = connectionString
        conn.Open()
        Try
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = conn
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        ' Runs before itemDt is read, so the item rows selected below reflect whatever
        ' DataTable_Items loads for ItemCodesDataTable.
        If ItemCodesDataTable.Length > 0 Then DataTable_Items(0, ItemCodesDataTable)

        For Each itemRow In itemDt.Select("code=" & myItemCode)
            Dim dt As New DataTable
            ' In delete-and-insert mode, all batches of the item are removed and every combination
            ' is re-inserted with fresh values. This mode needs the setting flag set to "Y" and
            ' comptype containing both "OPTICAL" and "MANUF". Otherwise the existing keys are
            ' loaded into dt so that each combination can be checked before it is written.
            If setting.OptMatrixDeleteAndInsert = "Y" And InStr(comptype, "OPTICAL") > 0 And InStr(comptype, "MANUF") > 0 Then
                cmd = New OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = "delete from probat where code=" & myItemCode
                cmd.ExecuteNonQuery()
            Else
                cmd = New OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = "select code,batchno,sph,cyl,axis,addd from probat where code=" & myItemCode
                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                da2.Fill(dt)
            End If


            Dim brcode As String = String.Empty
            ' With barcode mode "B", the starting point is the existing barcode sorted by length
            ' and then by value, so "A10" ranks above "A9". Each inserted row then advances the
            ' barcode once through Get_NextAlfaNumericValue. If the table has no barcode yet,
            ' inserts get a blank barcode.
            If setting.Barcode = "B" Then
                cmd = New OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = "select top 1 barcode from probat order by len(barcode) desc,barcode desc"
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                Dim dt1 As DataTable = New DataTable()
                da1.Fill(dt1)
                If dt1.Rows.Count > 0 Then
                    brcode = Trim(dt1.Rows(0)!barcode & String.Empty)
                End If
            End If

            Dim noOfRecord As Integer = 0
            For Each drow As DataRow In dtList.Rows
                Dim vFtr As String = String.Empty
                ' The key is matched as text, so a list axis of "" only matches a stored axis that
                ' is also "".
                vFtr = "code=" & itemRow!code & " and batchno='" & drow!batchno & "' and sph='" & drow!sph & "' and cyl='" & drow!cyl & "' and axis='" & drow!axis & "' and addd='" & drow!addd & "'"
                Dim bln As Boolean = False
                ' In delete-and-insert mode bln stays False, so every combination goes down the
                ' insert path.
                If Not (setting.OptMatrixDeleteAndInsert = "Y" And InStr(comptype, "OPTICAL") > 0 And InStr(comptype, "MANUF") > 0) Then
                    For Each cRow As DataRow In dt.Select(vFtr, "")
                        bln = True
                    Next
                End If

                If bln = False Then
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    Dim cmdC As String = String.Empty
                    Dim cmdQ As String = String.Empty
                    ' Adds one STQ_ column for each store row in dtSupportAll whose scode is not
                    ' "Z". The same filter and sort order are repeated when the parameters are
                    ' added, which keeps column names and values aligned by position.
                    For Each dtR As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' ", "scode,pcode")
                        cmdC += ",STQ_" & dtR!scode
                        cmdQ += ",?"
                    Next
                    ' There are 64 fixed columns, matched by the 64 parameters added below, plus
                    ' the store columns. Adding or removing a column means changing the column
                    ' list, the "?" list and the parameter order together.
                    cmd.CommandText = "insert into probat(code,[status],[name],barcode,batchno,exp,mfd,billname,product,packing,pack,unit,unit2,[decimal],smscode,taxl,saltax,salinex,taxc,purtax,purinex,prate,lprate,mrp,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,sph,cyl,axis,addd,wtQty,htQty,mini,maxi,syncs,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d" & cmdC & ") "
                    cmd.CommandText += " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" & cmdQ & ")"
                    cmd.Parameters.AddWithValue("@code", itemRow!code)
                    cmd.Parameters.AddWithValue("@status", "Yes")
                    cmd.Parameters.AddWithValue("@name", "")
                    If brcode.Length > 0 Then
                        brcode = Get_NextAlfaNumericValue(brcode)
                        cmd.Parameters.AddWithValue("@barcode", brcode)
                    Else
                        cmd.Parameters.AddWithValue("@barcode", "")
                    End If
                    cmd.Parameters.AddWithValue("@batchno", drow!batchno)
                    cmd.Parameters.AddWithValue("@exp", DBNull.Value)
                    cmd.Parameters.AddWithValue("@mfd", DBNull.Value)
                    cmd.Parameters.AddWithValue("@billname", "")
                    cmd.Parameters.AddWithValue("@product", "")
                    cmd.Parameters.AddWithValue("@packing", itemRow!packing)
                    cmd.Parameters.AddWithValue("@pack", itemRow!pack)
                    cmd.Parameters.AddWithValue("@unit", itemRow!unit)
                    cmd.Parameters.AddWithValue("@unit2", itemRow!unit2)
                    cmd.Parameters.AddWithValue("@decimal", "Yes")
                    cmd.Parameters.AddWithValue("@smscode", "")
                    cmd.Parameters.AddWithValue("@taxl", itemRow!taxl)
                    cmd.Parameters.AddWithValue("@saltax", itemRow!saltax)
                    cmd.Parameters.AddWithValue("@salinex", itemRow!salinex)
                    cmd.Parameters.AddWithValue("@taxc", itemRow!taxc)
                    cmd.Parameters.AddWithValue("@purtax", itemRow!purtax)
                    cmd.Parameters.AddWithValue("@purinex", itemRow!purinex)
                    cmd.Parameters.AddWithValue("@prate", itemRow!prate)
                    cmd.Parameters.AddWithValue("@lprate", itemRow!lprate)
                    cmd.Parameters.AddWithValue("@mrp", itemRow!mrp)
                    ' New batches take the list value as ratea whatever meLoadAs is. Minimum,
                    ' maximum, opening and balance all start at 0.
                    cmd.Parameters.AddWithValue("@ratea", drow!rate)
                    cmd.Parameters.AddWithValue("@rateb", 0)
                    cmd.Parameters.AddWithValue("@ratec", 0)
                    cmd.Parameters.AddWithValue("@rated", 0)
                    cmd.Parameters.AddWithValue("@ratee", 0)
                    cmd.Parameters.AddWithValue("@ratef", 0)
                    cmd.Parameters.AddWithValue("@rateg", 0)
                    cmd.Parameters.AddWithValue("@rateh", 0)
                    cmd.Parameters.AddWithValue("@ratei", 0)

                    cmd.Parameters.AddWithValue("@sph", drow!sph)
                    cmd.Parameters.AddWithValue("@cyl", drow!cyl)
                    cmd.Parameters.AddWithValue("@axis", drow!axis)
                    cmd.Parameters.AddWithValue("@addd", drow!addd)
                    cmd.Parameters.AddWithValue("@wtQty", 0)
                    cmd.Parameters.AddWithValue("@htQty", 0)
                    cmd.Parameters.AddWithValue("@mini", 0)
                    cmd.Parameters.AddWithValue("@maxi", 0)
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    ' Opening starts at 0 here. Opening values from the list are written
                    ' separately by Update_OpeningStock.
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

                    For Each dtR As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' ", "scode,pcode")
                        cmd.Parameters.AddWithValue("STQ_" & dtR!scode, 0)
                    Next
                    cmd.ExecuteNonQuery()

                ElseIf meLoadAs = "minimum" Then
                    ' Existing batch, "minimum" mode: the list value becomes the reorder minimum.
                    ' syncs is reset to "N" on every write.
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "update probat set mini=?,syncs=? where sph=? and cyl=? AND axis=? AND addd=? and batchno=? and code=? "
                    cmd.Parameters.AddWithValue("@mini", drow!rate)
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@sph", drow!sph)
                    cmd.Parameters.AddWithValue("@cyl", drow!cyl)
                    cmd.Parameters.AddWithValue("@axis", drow!axis)
                    cmd.Parameters.AddWithValue("@addd", drow!addd)
                    cmd.Parameters.AddWithValue("@batchno", drow!batchno)
                    cmd.Parameters.AddWithValue("@code", itemRow!code)
                    cmd.ExecuteNonQuery()
                ElseIf meLoadAs = "maximum" Then
                    ' "maximum" mode does the same for the maximum level.
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "update probat set maxi=?,syncs=? where sph=? and cyl=? AND axis=? AND addd=? and batchno=? and code=? "
                    cmd.Parameters.AddWithValue("@maxi", drow!rate)
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@sph", drow!sph)
                    cmd.Parameters.AddWithValue("@cyl", drow!cyl)
                    cmd.Parameters.AddWithValue("@axis", drow!axis)
                    cmd.Parameters.AddWithValue("@addd", drow!addd)
                    cmd.Parameters.AddWithValue("@batchno", drow!batchno)
                    cmd.Parameters.AddWithValue("@code", itemRow!code)
                    cmd.ExecuteNonQuery()
                Else
                    ' In any other mode, the list value goes into the column named by
                    ' myItemRateName.
                    cmd = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "update probat set " & myItemRateName & "=?,syncs=? where sph=? and cyl=? AND axis=? AND addd=? and batchno=? and code=? "
                    cmd.Parameters.AddWithValue("@rate", drow!rate)
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@sph", drow!sph)
                    cmd.Parameters.AddWithValue("@cyl", drow!cyl)
                    cmd.Parameters.AddWithValue("@axis", drow!axis)
                    cmd.Parameters.AddWithValue("@addd", drow!addd)
                    cmd.Parameters.AddWithValue("@batchno", drow!batchno)
                    cmd.Parameters.AddWithValue("@code", itemRow!code)
                    cmd.ExecuteNonQuery()
                End If
                noOfRecord += 1
            Next

        Next

        Finally
            conn.Close()
        End Try
        ' Always True when reached. Failures surface as exceptions, not as False.
        Return True
    End Function

    Sub Update_OpeningStock()
        ' Chooses opening by default, or the store's STO_ column when myStore is set and is not
        ' "Z", following the same rule as GetStockRates.
        Dim myrateName As String = "opening" : If Not myStore = Nothing AndAlso myStore.Length > 0 AndAlso Not myStore = "Z" Then myrateName = "STO_" & myStore
        Dim conn As New OleDbConnection()
        conn.ConnectionString = connectionString
        conn.Open()
        Try
        Dim cmd As OleDbCommand = New OleDbCommand

        cmd = New OleDbCommand
        cmd.Connection = conn
        ' The item's opening is reset to 0 across all its batches first. That is why list rows
        ' with a 0 opening can be skipped below, and why batches no longer in the grid end up at
        ' 0.
        cmd.CommandText = "update probat set " & myrateName & "=0,syncs=? where code=? "
        cmd.Parameters.AddWithValue("@syncs", "N")
        cmd.Parameters.AddWithValue("@code", myItemCode)
        cmd.ExecuteNonQuery()


        For Each drow As DataRow In dtList.Rows
            If Val(drow!opening & String.Empty) <> 0 Then
                cmd = New OleDbCommand
                cmd.Connection = conn
                ' Only probat rows that already exist are updated. Create_Power_Batch should
                ' therefore run on the same dtList beforehand, or the openings for new
                ' combinations are silently lost.
                cmd.CommandText = "update probat set " & myrateName & "=?,syncs=? where sph=? and cyl=? AND axis=? AND addd=? and batchno=? and code=? "
                cmd.Parameters.AddWithValue("@opening", Val(drow!opening & String.Empty))
                cmd.Parameters.AddWithValue("@syncs", "N")
                cmd.Parameters.AddWithValue("@sph", drow!sph)
                cmd.Parameters.AddWithValue("@cyl", drow!cyl)
                cmd.Parameters.AddWithValue("@axis", drow!axis)
                cmd.Parameters.AddWithValue("@addd", drow!addd)
                cmd.Parameters.AddWithValue("@batchno", drow!batchno)
                cmd.Parameters.AddWithValue("@code", myItemCode)
                cmd.ExecuteNonQuery()
            End If
        Next
        Finally
            conn.Close()
        End Try


    End Sub

End Class
