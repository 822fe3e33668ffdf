' Imports pending dispatch records from the mdis and dis tables into the transaction form selected
' by TFindex, or lists them in PendingTransationsForm so the user can pick.
' Select_Pending_Transactions either loads matching vouchers straight away through
' Load_PendingTransaction_ItemList or Load_Pending_Transaction, or fills the picker with the first
' category that has rows and locks the transaction form behind ShadowForm. The three direct-load
' blocks share one connection, the form's myPendingVoucher list and the module-level myRowNo. Each
' block marks its vouchers as account 'S' once they are loaded. ParseInListValues turns a
' comma-separated challan string into typed values, so the challan filter is bound through ?
' markers and not spliced into the SQL.
Partial Module transactionmodule

    ''' <summary>
    ''' Does nothing unless the form holds a new transaction and challan loading is not "N". Inside
    ''' that, it chooses between an automatic import and the interactive picker.
    ''' </summary>
    Public Sub Select_Pending_Transactions(ByVal myPartyCode As String, ByVal myTranType As String, ByVal selectedChallan As String)
        Dim lSqlMdis As String = String.Empty
        ' Any of the three import blocks can set this flag, so the form is recalculated and
        ' refreshed once at the end and not after each block.
        Dim meTransactionImported As Boolean = False
        If newTranForm(TFindex).MyCheckTransaction = "new" And setting.LoadChallan <> "N" Then
            ' VB's And binds tighter than Or, so this test has three alternatives. The first is
            ' challans set to "A" or chosen explicitly, for a non-challan form or type L. The
            ' second is orders set to "A" for types S or P. The third is jobs set to "A" for type
            ' S. These are the same conditions that guard the three blocks below.
            If (setting.LoadChallan = "A" Or selectedChallan.Length > 0) And (newTranForm(TFindex).MeAsChallan = False Or myTranType = "L") Or
                    setting.LoadOrder = "A" And (myTranType = "S" Or myTranType = "P") Or setting.LoadJob = "A" And myTranType = "S" Then
                Dim MConnection As New OleDb.OleDbConnection
                MConnection.ConnectionString = connectionString
                ' The connection is opened before the Try, and the Finally closes it even when a
                ' loader or an update throws.
                MConnection.Open()
                Try
                ' Starting from "0" means the voucher IN list spliced into the later updates is
                ' never empty. Whatever the loaders add must keep it a comma-separated list of
                ' numbers.
                newTranForm(TFindex).myPendingVoucher = "0"
                If ((setting.LoadChallan = "A" Or selectedChallan.Length > 0) And (newTranForm(TFindex).MeAsChallan = False Or myTranType = "L")) Then
                    If myTranType = "L" Then
                        ' Type L reads sales ('S') challans. Other types read mdis rows of their
                        ' own type. Account='N' selects rows not yet imported, and the update
                        ' below flips them to 'S'.
                        lSqlMdis = "select * from mdis where type='S' AND Account='N' and  codep=? "
                    Else
                        lSqlMdis = "select * from mdis where type=? AND Account='N' and  codep=? "
                    End If
                    Dim challanValues As New System.Collections.Generic.List(Of Object)
                    ' Adds one marker per parsed value. For example "12,'A7'" parses to 12.0 and
                    ' "A7", which appends " AND challan in (?,?) ".
                    If selectedChallan.Length > 0 Then
                        challanValues = ParseInListValues(selectedChallan)
                        Dim challanMarkers As New System.Collections.Generic.List(Of String)
                        For Each challanValue As Object In challanValues
                            challanMarkers.Add("?")
                        Next
                        lSqlMdis = lSqlMdis & " AND challan in (" & String.Join(",", challanMarkers) & ") "
                    End If
                    lSqlMdis = lSqlMdis & " order by challan "

                    Dim mdisDA As New OleDb.OleDbDataAdapter(lSqlMdis, MConnection)
                    ' OleDb binds ? parameters by position, so values must be added in SQL order:
                    ' type (omitted for L, whose type is literal), then party, then each challan.
                    ' The If(...) substitutes an empty string for Nothing.
                    If myTranType <> "L" Then mdisDA.SelectCommand.Parameters.AddWithValue("?", If(myTranType, String.Empty))
                    mdisDA.SelectCommand.Parameters.AddWithValue("?", If(myPartyCode, String.Empty))
                    For Each challanValue As Object In challanValues
                        mdisDA.SelectCommand.Parameters.AddWithValue("?", challanValue)
                    Next
                    Dim mdisDS As New DataSet
                    Dim mdisDR As DataRow
                    mdisDA.Fill(mdisDS, "mdis")
                    If mdisDS.Tables("mdis").Rows.Count > 0 Then
                        ' myRowNo restarts at 1 before each batch of vouchers is loaded.
                        myRowNo = 1
                        For Each mdisDR In mdisDS.Tables("mdis").Rows
                            ' Order-type (V) records load with mode "O". All others load with "C".
                            ' The mode is passed on as the loader's meDirectLoadFor.
                            If myTranType = "V" Then
                                Load_PendingTransaction_ItemList(mdisDR!voucher, mdisDR!challan, "O")
                            Else
                                Load_PendingTransaction_ItemList(mdisDR!voucher, mdisDR!challan, "C")
                            End If
                        Next
                        ' Runs after all rows are loaded, so other details and the status update
                        ' cover every voucher collected in this block. Setting account='S' keeps
                        ' them out of the Account='N' query on the next call.
                        Load_Pending_Transaction_OtherDetail(newTranForm(TFindex).myPendingVoucher)
                        Dim ckCmd = New OleDb.OleDbCommand
                        ckCmd.Connection = MConnection
                        ckCmd.CommandText = "update mdis set account='S' where voucher in (" & Trim(newTranForm(TFindex).myPendingVoucher) & ")"
                        ckCmd.ExecuteNonQuery()
                        meTransactionImported = True
                    End If
                End If
                ' Runs on its own, not as an else of the challan block, so one call can import
                ' both challans and orders. Each block repeats the update over the whole
                ' accumulated voucher list.
                If setting.LoadOrder = "A" And (myTranType = "S" Or myTranType = "P") Then
                    lSqlMdis = "select * from mdis where type='V' AND Account='N' and  codep=? order by challan"
                    Dim mdisDA As New OleDb.OleDbDataAdapter(lSqlMdis, MConnection)
                    mdisDA.SelectCommand.Parameters.AddWithValue("?", If(myPartyCode, String.Empty))
                    Dim mdisDS As New DataSet
                    mdisDA.Fill(mdisDS, "mdis")
                    If mdisDS.Tables("mdis").Rows.Count > 0 Then
                        myRowNo = 1
                        For Each mdisDR As DataRow In mdisDS.Tables("mdis").Rows
                            Load_Pending_Transaction(mdisDR!voucher, "O")
                            ' Only order vouchers refresh the temporary stock data from the form's
                            ' dtDis after each load. The job block does not.
                            update_StockTempDis(newTranForm(TFindex).dtDis, 0, True)
                        Next
                        Load_Pending_Transaction_OtherDetail(newTranForm(TFindex).myPendingVoucher)
                        Dim ckCmd = New OleDb.OleDbCommand
                        ckCmd.Connection = MConnection
                        ckCmd.CommandText = "update mdis set account='S' where voucher in (" & Trim(newTranForm(TFindex).myPendingVoucher) & ")"
                        ckCmd.ExecuteNonQuery()
                        meTransactionImported = True
                    End If
                End If
                If setting.LoadJob = "A" And myTranType = "S" Then
                    lSqlMdis = "select * from mdis where type='J' AND Account='N' and  codep=? order by challan"
                    Dim mdisDA As New OleDb.OleDbDataAdapter(lSqlMdis, MConnection)
                    mdisDA.SelectCommand.Parameters.AddWithValue("?", If(myPartyCode, String.Empty))
                    Dim mdisDS As New DataSet
                    mdisDA.Fill(mdisDS, "mdis")
                    If mdisDS.Tables("mdis").Rows.Count > 0 Then
                        myRowNo = 1
                        For Each mdisDR As DataRow In mdisDS.Tables("mdis").Rows
                            Load_Pending_Transaction(mdisDR!voucher, "J")
                        Next
                        Load_Pending_Transaction_OtherDetail(newTranForm(TFindex).myPendingVoucher)
                        Dim ckCmd = New OleDb.OleDbCommand
                        ckCmd.Connection = MConnection
                        ckCmd.CommandText = "update mdis set account='S' where voucher in (" & Trim(newTranForm(TFindex).myPendingVoucher) & ")"
                        ckCmd.ExecuteNonQuery()
                        meTransactionImported = True
                    End If
                End If
                If meTransactionImported = True Then
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).Bill_Calculations()
                    newTranForm(TFindex).list1_refresh("ALL")
                    ' Puts the cursor on the billname cell of the last grid row, where the
                    ' imported lines end, and gives the grid focus. The row check avoids indexing
                    ' an empty grid.
                    If newTranForm(TFindex).DGV.Rows.Count > 0 Then newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells("billname")
                    newTranForm(TFindex).DGV.Focus()
                End If
                Finally
                MConnection.Close()
                End Try
            Else
                ' Interactive path: the picker's public fields are set before Load_DGVList so the
                ' list is filtered for this party and transaction type.
                newTranForm(TFindex).Activate()
                newTranForm(TFindex).Focus()

                PendingTransationsForm.myPartyCode = myPartyCode
                ' New lines will go after the grid's current row. This needs DGV.CurrentRow to be
                ' set.
                myRowNo = newTranForm(TFindex).DGV.CurrentRow.Index + 1
                PendingTransationsForm.myTransType = myTranType
                PendingTransationsForm.myMenu = "no"
                PendingTransationsForm.meLoadInChallan = newTranForm(TFindex).MeAsChallan
                ' For non-challan forms or type L, it tries categories in order: "C", then "O",
                ' then "J", then "SPI". "SPI" is tried only for types R, W, B or Q and party codes
                ' other than "2001". It stops at the first list that has rows. If every list is
                ' empty, no picker appears and the form stays enabled.
                If newTranForm(TFindex).MeAsChallan = False Or myTranType = "L" Then
                    PendingTransationsForm.meDirectLoadFor = "C"

                    ' meDirectLoadFor is set before the list is loaded so the picker knows which
                    ' category it holds once the user chooses.
                    PendingTransationsForm.Load_DGVList("C", myPartyCode)
                    If PendingTransationsForm.DGV.Rows.Count > 0 Then
                        ' The transaction form is disabled while the picker is open. ShadowForm is
                        ' closed and shown again so it is realigned to the picker each time.
                        newTranForm(TFindex).Enabled = False

                        ShadowForm.Close()
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(PendingTransationsForm)

                        PendingTransationsForm.DGV.Focus()
                    Else
                        PendingTransationsForm.meDirectLoadFor = "O"

                        PendingTransationsForm.Load_DGVList("O", myPartyCode)
                        If PendingTransationsForm.DGV.Rows.Count > 0 Then
                            newTranForm(TFindex).Enabled = False

                            ShadowForm.Close()
                            ShadowForm.Show()
                            ShadowForm.ShadoAlign(PendingTransationsForm)

                            PendingTransationsForm.DGV.Focus()
                        Else
                            PendingTransationsForm.meDirectLoadFor = "J"

                            PendingTransationsForm.Load_DGVList("J", myPartyCode)
                            If PendingTransationsForm.DGV.Rows.Count > 0 Then
                                newTranForm(TFindex).Enabled = False

                                ShadowForm.Close()
                                ShadowForm.Show()
                                ShadowForm.ShadoAlign(PendingTransationsForm)

                                PendingTransationsForm.DGV.Focus()
                            Else
                                If myTranType = "R" Or myTranType = "W" Or myTranType = "B" Or myTranType = "Q" Then
                                    If myPartyCode <> "2001" Then
                                        PendingTransationsForm.meDirectLoadFor = "SPI"
                                        PendingTransationsForm.Load_DGVList("SPI", myPartyCode)
                                        If PendingTransationsForm.DGV.Rows.Count > 0 Then
                                            newTranForm(TFindex).Enabled = False

                                            ShadowForm.Close()
                                            ShadowForm.Show()
                                            ShadowForm.ShadoAlign(PendingTransationsForm)
                                            PendingTransationsForm.DGV.Focus()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                ElseIf myTranType = "S" Or myTranType = "L" Or myTranType = "P" Or myTranType = "D" Then
                    ' Reached when the form is a challan and the type is not L. For types S, P and
                    ' D, orders are offered first, and for S jobs are offered if no orders exist.
                    PendingTransationsForm.meDirectLoadFor = "O"
                    PendingTransationsForm.Load_DGVList("O", myPartyCode)
                    If PendingTransationsForm.DGV.Rows.Count > 0 Then
                        newTranForm(TFindex).Enabled = False

                        ShadowForm.Close()
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(PendingTransationsForm)

                        PendingTransationsForm.DGV.Focus()
                    Else
                        If myTranType = "S" Or myTranType = "L" Then
                            PendingTransationsForm.meDirectLoadFor = "J"
                            PendingTransationsForm.Load_DGVList("J", myPartyCode)
                            If PendingTransationsForm.DGV.Rows.Count > 0 Then
                                newTranForm(TFindex).Enabled = False
                                ShadowForm.Close()
                                ShadowForm.Show()
                                ShadowForm.ShadoAlign(PendingTransationsForm)
                                PendingTransationsForm.DGV.Focus()
                            End If
                        End If
                    End If
                ElseIf myTranType = "R" Or myTranType = "L" Then
                    ' The picker records "SI" as its load mode, but its list is filled with
                    ' category "I".
                    PendingTransationsForm.meDirectLoadFor = "SI" ''right click se pending trans 
                    PendingTransationsForm.Load_DGVList("I", myPartyCode)
                    If PendingTransationsForm.DGV.Rows.Count > 0 Then
                        newTranForm(TFindex).Enabled = False
                        ShadowForm.Close()
                        ShadowForm.Show()
                        ShadowForm.ShadoAlign(PendingTransationsForm)
                        PendingTransationsForm.DGV.Focus()
                    Else
                        If myTranType = "S" Or myTranType = "L" Then
                            PendingTransationsForm.meDirectLoadFor = "J"
                            PendingTransationsForm.Load_DGVList("J", myPartyCode)
                            If PendingTransationsForm.DGV.Rows.Count > 0 Then
                                newTranForm(TFindex).Enabled = False
                                ShadowForm.Close()
                                ShadowForm.Show()
                                ShadowForm.ShadoAlign(PendingTransationsForm)
                                PendingTransationsForm.DGV.Focus()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the live lines of one voucher and challan from dis, joined to the item master. It
    ''' skips lines with zero qty and zero free, and lines whose mfritem is DELETE or CANCEL. Lines
    ''' come in misc1 order and each is forwarded to Load_Pending_Transaction with the given mode.
    ''' </summary>
    Public Sub Load_PendingTransaction_ItemList(ByVal voucher As Double, ByVal challan As String, ByVal meDirectLoadFor As String)
        Dim MConnection As New OleDb.OleDbConnection
        MConnection.ConnectionString = connectionString
        MConnection.Open()
        Dim mSQLString As String = String.Empty
        ' The balance column comes from BALANCE when no source store is set; otherwise it comes
        ' from that store's column. For example, store "2" gives (STQ_2+b_d-o_d). The voucher
        ' number is concatenated into the SQL, while the challan is bound as the single ?
        ' parameter.
        mSQLString = "select " & IIf(newTranForm(TFindex).myStoreFrom = Nothing, "(BALANCE+b_d-o_d) as balance,", "(STQ_" & newTranForm(TFindex).myStoreFrom & "+b_d-o_d) as balance,") & "i.name AS name,i.billname,i.packing,i.schh,i.narco,i.schh1,i.[decimal],i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,i.gcode2,i.gcode3,d.* from dis as d,items as i where d.voucher=" & voucher & " and d.vcn=? AND (d.qty<>0 OR d.free<>0) and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' and i.code=d.code  order by d.misc1"

        Dim disDA As New OleDb.OleDbDataAdapter(mSQLString, MConnection)
        disDA.SelectCommand.Parameters.AddWithValue("?", If(challan, String.Empty))
        Dim disDS As New DataSet
        Dim disDR As DataRow
        Try
        disDA.Fill(disDS, "dis")
        Finally
        ' The connection is closed right after Fill, so the rows are processed from the DataSet
        ' after it is closed.
        MConnection.Close()
        End Try

        If disDS.Tables("dis").Rows.Count > 0 Then
            For Each disDR In disDS.Tables("dis").Rows
                ' Numeric fields go through Val and text fields through Trim before being passed.
                ' The whole DataRow is passed as well, so the loader can read any other selected
                ' column, including the computed balance.
                Load_Pending_Transaction(Val(disDR!voucher), meDirectLoadFor, Val(disDR!qty), Val(disDR!free), Val(disDR!code), Trim(disDR!batch), Trim(disDR!sph), Trim(disDR!cyl), Trim(disDR!axis), Trim(disDR!addd), Val(disDR!misc1), disDR)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Splits on commas that are not inside quotes. Quoted items are kept verbatim as strings,
    ''' including an empty ''. Unquoted items lose all whitespace, are dropped if empty, and become
    ''' a Double when they parse with invariant culture, otherwise a string. For example, "5, x
    ''' ,'3'" gives 5.0, "x" and "3".
    ''' </summary>
    Private Function ParseInListValues(ByVal list As String) As System.Collections.Generic.List(Of Object)
        Dim values As New System.Collections.Generic.List(Of Object)
        Dim current As New System.Text.StringBuilder
        Dim quoted As Boolean = False
        Dim quoteChar As Char = Nothing
        Dim inQuote As Boolean = False
        Dim i As Integer = 0
        ' The loop runs one position past the end, so i = list.Length flushes the last item as if
        ' a comma followed it.
        While i <= list.Length
            If i = list.Length OrElse (Not inQuote AndAlso list(i) = ","c) Then
                Dim text As String = current.ToString()
                If quoted Then
                    values.Add(text)
                Else
                    text = text.Trim()
                    If text.Length > 0 Then
                        Dim number As Double
                        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, number) Then
                            values.Add(number)
                        Else
                            values.Add(text)
                        End If
                    End If
                End If
                ' Resets the item state so a quote in one item does not make the next item a
                ' string.
                current.Clear()
                quoted = False
                inQuote = False
            Else
                Dim c As Char = list(i)
                If inQuote Then
                    If c = quoteChar Then
                        ' Inside quotes, a doubled quote character adds one literal quote and
                        ' skips the second. For example, 'O''Neil' gives O'Neil.
                        If i + 1 < list.Length AndAlso list(i + 1) = quoteChar Then
                            current.Append(c)
                            i += 1
                        Else
                            inQuote = False
                        End If
                    Else
                        current.Append(c)
                    End If
                ElseIf c = "'"c OrElse c = """"c Then
                    inQuote = True
                    quoted = True
                    quoteChar = c
                ElseIf Not Char.IsWhiteSpace(c) Then
                    current.Append(c)
                End If
            End If
            i += 1
        End While
        Return values
    End Function


End Module
