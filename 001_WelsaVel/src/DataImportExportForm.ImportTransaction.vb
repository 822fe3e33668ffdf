' Imports a transfer file of type .wvs into the main database. The file is copied to a temporary
' Access database and read through Jet OLE DB. A transfer header row is written to SupportAll
' first. If requested, ledger and item masters are imported next. Inventory bills from tempMdis
' and their detail rows from tempDis are then inserted into mdis and dis with new voucher numbers,
' and their accounting entries are posted through BillUpdate_Accounts and u_PostToAPI. Last, the
' voucher rows from tempVouchers that no bill claimed are copied into vouchers. The in-memory
' ORDNO1 column of the voucher table is shared state that tells the accounts pass which rows the
' inventory pass has already handled, so the inventory pass must run first.
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports TaxProEInvoice.API

Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as an Async Sub, so the caller gets no task to await and nothing is returned. The form
    ''' is disabled while the import runs, and the Await points let the message loop keep the wait
    ''' form painted. Errors are reported only through message boxes.
    ''' </summary>
    Public Async Sub Import_Transaction()
        Dim browsefile As String
        ' If the dialog is cancelled, FileName stays an empty string. The length check below then
        ' skips the whole import, because the result of ShowDialog is not examined.
        Dim openfile As New OpenFileDialog With {.Title = "Select file to import", .InitialDirectory = My.Application.Info.DirectoryPath & "\Exports", .Filter = "WVS File|*.wvs"}
        openfile.ShowDialog()
        browsefile = openfile.FileName 'File location
        Dim ran As New Random
        ' The import works on a copy at a random name under the Temp folder. Writes such as the
        ' ordno1 reset below therefore change only the copy, never the file the user picked.
        Dim temp_newloc As String = My.Application.Info.DirectoryPath & "\Temp\tmp" & ran.Next() & ".mdb" 'copy location
        Dim tempconn As New OleDbConnection
        ' Everything else, including the cleanup at the end, runs only when a file was chosen.
        If browsefile.ToString.Length > 0 Then
            Try
                ' The form is disabled and the wait overlay is shown and explicitly refreshed,
                ' because the long synchronous database calls that follow would otherwise leave
                ' these windows unpainted.
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                pleasewaitform.lblMsg1.Text = "Importing Data"
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Show()
                Me.Refresh()
                pleasewaitform.Refresh()

                Dim accountsdt, accountsd1, accountdis, inventorydt2 As DataTable
                Dim accountsdtColstr, accountsdtColstrp, accountdisColstr, accountdisColstrp, inventorydtColstr, inventorydtcolstrp As String
                Dim accountsdtrow, inventorydt2row As DataRow
                Dim taccountsdtcol, taccountdiscol, tinventorydtcol2 As DataColumn
                Dim dbTrans As OleDbTransaction

                ' The file is copied through the late-bound Scripting.FileSystemObject rather than
                ' System.IO.
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(browsefile, temp_newloc)

                ' The copied .wvs file is opened as an Access database with the Jet 4.0 OLE DB
                ' provider, which is available only to 32-bit processes.
                tempconn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & temp_newloc & ";Persist Security Info=False;"
                tempconn.Open()

                Dim tempcmd As New OleDbCommand
                Dim tempda1 As New OleDbDataAdapter
                tempcmd = New OleDbCommand
                tempcmd.Connection = tempconn
                ' The first row of tempBrToHo supplies the party name and scode for the transfer
                ' header record.
                tempcmd.CommandText = "select * from tempBrToHo "
                tempda1.SelectCommand = tempcmd
                Dim FromBOTab = New DataTable()
                tempda1.Fill(FromBOTab)

                '----- insert into from bo table -----
                Dim connection As New OleDbConnection
                ' connectionString points at the main database. This connection is opened and
                ' closed around each use instead of being held open, except during the per-bill
                ' transaction.
                connection.ConnectionString = connectionString
                Dim oCmd As OleDbCommand
                ' The code generated for this import batch is later stamped into the TRANSFER
                ' column of every imported mdis row and the ORDNO1 column of every imported
                ' vouchers row. This links those rows to this SupportAll record.
                Dim FromBOCode = new_TransferCode("FROMBO")
                oCmd = New OleDbCommand

                oCmd.Connection = connection
                ' OLE DB binds parameters by position, not by name. The order of the AddWithValue
                ' calls must match the order of the question marks, and the @names are only
                ' labels.
                oCmd.CommandText = "insert into SupportAll (code,sgcode,parnam,scode,ceby,cedt) values(?,?,?,?,?,?)"
                oCmd.Parameters.AddWithValue("@code", FromBOCode)
                oCmd.Parameters.AddWithValue("@sgcode", "FROMBO")

                ' When tempBrToHo is empty, the header is still written, with empty strings for
                ' parnam and scode.
                If FromBOTab.Rows.Count > 0 Then
                    oCmd.Parameters.AddWithValue("@PARNAM", FromBOTab.Rows(0)("parnam"))
                    oCmd.Parameters.AddWithValue("@SCODE", FromBOTab.Rows(0)("scode"))
                Else
                    oCmd.Parameters.AddWithValue("@PARNAM", "")
                    oCmd.Parameters.AddWithValue("@SCODE", "")
                End If
                ' The creating user and the creation time are stored encrypted. cedt receives only
                ' TimeOfDay, which is a time without a date.
                oCmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                oCmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(TimeOfDay))
                connection.Open()
                oCmd.ExecuteNonQuery()
                connection.Close()

                ' When opening import is set to YES, every ledger and item in the file is passed
                ' through CheckLedger and CheckItem before any transactions are imported. The
                ' return values are discarded here; the calls are made only for their effect on
                ' the main masters.
                If txtImportOpening.Text = "YES" Then
                    'Ledger
                    tempcmd = New OleDbCommand
                    tempcmd.Connection = tempconn
                    tempcmd.CommandText = "select * from tempLed "
                    Dim tempda_ledger As New OleDbDataAdapter
                    tempda_ledger.SelectCommand = tempcmd
                    Dim tempda_ledger_tbl = New DataTable()
                    tempda_ledger.Fill(tempda_ledger_tbl)

                    pleasewaitform.lblMsg2.Text = "of Ledger Master"
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Minimum = 0
                    ' Maximum is the row count plus one, so Value, which ends at the row count,
                    ' never exceeds it. For an empty table the bar keeps the range 0 to 1; for
                    ' example, 3 ledgers give a range of 0 to 4 and a final Value of 3.
                    pleasewaitform.pgBar.Maximum = tempda_ledger_tbl.Rows.Count + 1
                    pleasewaitform.pgBar.Visible = True
                    pleasewaitform.Refresh()
                    Me.Refresh()
                    mainform.Refresh()

                    Dim trow As DataRow
                    i = 0
                    For Each trow In tempda_ledger_tbl.Rows
                        CheckLedger(tempconn, trow("id"), txtOpening.Text)
                        i = i + 1
                        pleasewaitform.pgBar.Value = i
                    Next
                    'Item
                    tempcmd = New OleDbCommand
                    tempcmd.Connection = tempconn
                    tempcmd.CommandText = "select * from tempItem "
                    Dim tempda_item As New OleDbDataAdapter
                    tempda_item.SelectCommand = tempcmd
                    Dim tempda_item_tbl = New DataTable()
                    tempda_item.Fill(tempda_item_tbl)

                    Dim urow As DataRow
                    pleasewaitform.lblMsg2.Text = "of Item Master"
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Minimum = 0
                    pleasewaitform.pgBar.Maximum = tempda_item_tbl.Rows.Count + 1
                    pleasewaitform.pgBar.Visible = True
                    pleasewaitform.Refresh()
                    Me.Refresh()
                    mainform.Refresh()

                    i = 0
                    For Each urow In tempda_item_tbl.Rows
                        CheckItem(tempconn, urow("code"), txtOpening.Text)
                        i = i + 1
                        pleasewaitform.pgBar.Value = i
                    Next
                End If

                tempcmd = New OleDbCommand
                tempcmd.Connection = tempconn
                ' Every voucher in the temporary copy is reset to ordno1 'N'. The DataTable loaded
                ' next therefore starts with all rows pending, and the code below flips rows to
                ' 'Y' in memory as they are consumed.
                tempcmd.CommandText = "update tempVouchers set ordno1='N' "
                tempcmd.ExecuteNonQuery()

                'Accounts
                tempcmd = New OleDbCommand
                tempcmd.Connection = tempconn
                ' Only vouchers whose e_date falls inside the current financial year, bounds
                ' included, are taken. The two parameters fill the two placeholders in that order.
                tempcmd.CommandText = "select * from tempVouchers where e_date>=? and e_date<=? "
                tempcmd.Parameters.AddWithValue("@a", financialyearfrom)
                tempcmd.Parameters.AddWithValue("@b", financialyearto)

                Dim tempda_accounts As New OleDbDataAdapter
                tempda_accounts.SelectCommand = tempcmd
                accountsdt = New DataTable()
                tempda_accounts.Fill(accountsdt)

                ' This builds the column list and the matching placeholders for a generic INSERT.
                ' For columns voucher and book the result is "[voucher],[book]" and "?,?". Every
                ' column is included here, unlike the dis list below, which drops ID.
                accountsdtColstr = String.Empty
                accountsdtColstrp = String.Empty
                For Each taccountsdtcol In accountsdt.Columns
                    accountsdtColstr = accountsdtColstr & "[" & taccountsdtcol.ColumnName & "],"
                    accountsdtColstrp = accountsdtColstrp & "?,"
                Next

                ' The trailing comma is trimmed only when at least one column exists, so a table
                ' with no columns leaves both strings empty.
                If accountsdtColstr.Length > 0 Then
                    accountsdtColstr = Mid(accountsdtColstr, 1, Len(accountsdtColstr) - 1)
                    accountsdtColstrp = Mid(accountsdtColstrp, 1, Len(accountsdtColstrp) - 1)
                End If

                'Old Accounts
                tempcmd = New OleDbCommand
                tempcmd.Connection = tempconn
                ' tempSalePur is loaded whole, without a date filter. It is used only to find the
                ' sgcode of a bill's salun value.
                tempcmd.CommandText = "select * from tempSalePur "
                Dim tempda_accounts1 As New OleDbDataAdapter
                tempda_accounts1.SelectCommand = tempcmd
                accountsd1 = New DataTable()
                tempda_accounts1.Fill(accountsd1)

                ' A failure anywhere in the inventory pass that is not caught per bill, such as a
                ' missing tempDis or tempMdis table, lands in the Catch further down. That Catch
                ' marks the vouchers of every loaded bill as handled, and the accounts pass still
                ' runs afterwards.
                Try
                    'Dis
                    tempcmd = New OleDbCommand
                    tempcmd.Connection = tempconn
                    ' Detail rows are limited to the financial year by their own date column,
                    ' independently of the bill header filter below.
                    tempcmd.CommandText = "select * from tempDis where date>=? and date<=? "
                    tempcmd.Parameters.AddWithValue("@a", financialyearfrom)
                    tempcmd.Parameters.AddWithValue("@b", financialyearto)

                    Dim tempda_accountdis As New OleDbDataAdapter
                    tempda_accountdis.SelectCommand = tempcmd
                    accountdis = New DataTable()
                    tempda_accountdis.Fill(accountdis)

                    accountdisColstr = String.Empty
                    accountdisColstrp = String.Empty

                    For Each taccountdiscol In accountdis.Columns
                        ' The ID column is left out of the dis insert, so the target table does
                        ' not receive the file's ID values. The mdis list below keeps every
                        ' column.
                        If UCase(taccountdiscol.ColumnName) <> "ID" Then
                            accountdisColstr = accountdisColstr & "[" & taccountdiscol.ColumnName & "],"
                            accountdisColstrp = accountdisColstrp & "?,"
                        End If
                    Next

                    If accountdisColstr.Length > 0 Then
                        accountdisColstr = Mid(accountdisColstr, 1, Len(accountdisColstr) - 1)
                        accountdisColstrp = Mid(accountdisColstrp, 1, Len(accountdisColstrp) - 1)
                    End If

                    'Mdis and sdis
                    tempcmd = New OleDbCommand
                    tempcmd.Connection = tempconn
                    ' A bill is taken when either its bill date or its challan date lies in the
                    ' year. Four positional parameters fill the two ranges in order. The sort by
                    ' type, vcn and challan fixes the order in which bills receive new voucher
                    ' numbers.
                    tempcmd.CommandText = "select * from tempMdis where ((date>=? and date<=?) or (chdate>=? and chdate<=?))  ORDER by [type],vcn,challan"
                    tempcmd.Parameters.AddWithValue("@a", financialyearfrom)
                    tempcmd.Parameters.AddWithValue("@b", financialyearto)
                    tempcmd.Parameters.AddWithValue("@c", financialyearfrom)
                    tempcmd.Parameters.AddWithValue("@d", financialyearto)

                    Dim tempda_inventory1 As New OleDbDataAdapter
                    tempda_inventory1.SelectCommand = tempcmd
                    inventorydt2 = New DataTable()
                    tempda_inventory1.Fill(inventorydt2)

                    inventorydtColstr = String.Empty
                    inventorydtcolstrp = String.Empty

                    For Each tinventorydtcol2 In inventorydt2.Columns
                        inventorydtColstr = inventorydtColstr & "[" & tinventorydtcol2.ColumnName & "],"
                        inventorydtcolstrp = inventorydtcolstrp & "?,"
                    Next

                    If inventorydtColstr.Length > 0 Then
                        inventorydtColstr = Mid(inventorydtColstr, 1, Len(inventorydtColstr) - 1)
                        inventorydtcolstrp = Mid(inventorydtcolstrp, 1, Len(inventorydtcolstrp) - 1)
                    End If

                    pleasewaitform.lblMsg2.Text = "of Inventory"
                    pleasewaitform.pgBar.Minimum = 0
                    ' The inventory bar keeps whatever Value the previous phase left. The first
                    ' assignment inside the loop then sets it back to 0.
                    pleasewaitform.pgBar.Maximum = inventorydt2.Rows.Count + 1
                    pleasewaitform.pgBar.Visible = True
                    pleasewaitform.Refresh()
                    Me.Refresh()
                    mainform.Refresh()

                    If inventorydt2.Rows.Count > 0 Then

                        ' The row counter feeds the progress bar.
                        Dim _rowCount As Double = 0

                        For Each inventorydt2row In inventorydt2.Rows
                            pleasewaitform.lblMsg2.Text = "of Inventory " & inventorydt2row.Item("vcn")
                            Dim _dfalse As Boolean = False

                            ' When duplicates are not allowed, the bill is looked up in mdis by
                            ' type, account flag and mapped party code. Bills with account "Y" are
                            ' matched on vcn, and all others on challan. The matching date column
                            ' is added to the test when the date-wise check is on, and any
                            ' existing row marks the bill as a duplicate.
                            If txtDuplicate.Text = "NO" Then
                                tempcmd = New OleDbCommand
                                tempcmd.Connection = connection
                                tempcmd.CommandText = "select voucher from mdis where [type]=? and account=? AND codep=? "
                                tempcmd.Parameters.AddWithValue("@ty", inventorydt2row.Item("type"))
                                tempcmd.Parameters.AddWithValue("@acc", inventorydt2row.Item("account"))
                                ' The party code from the file is mapped through CheckLedger
                                ' before the comparison, because mdis holds main-database ledger
                                ' codes.
                                tempcmd.Parameters.AddWithValue("@codep", CheckLedger(tempconn, inventorydt2row("codep"), txtOpening.Text))
                                If inventorydt2row("account") = "Y" Then
                                    tempcmd.CommandText = tempcmd.CommandText & " and vcn=? "
                                    tempcmd.Parameters.AddWithValue("@vcn", inventorydt2row("vcn"))
                                    If txtDupDateWise.Text = "YES" Then
                                        tempcmd.CommandText = tempcmd.CommandText & " and date=? "
                                        tempcmd.Parameters.AddWithValue("@date", inventorydt2row("date"))
                                    End If
                                Else
                                    tempcmd.CommandText = tempcmd.CommandText & " and challan=? "
                                    tempcmd.Parameters.AddWithValue("@challan", inventorydt2row("challan"))
                                    If txtDupDateWise.Text = "YES" Then
                                        tempcmd.CommandText = tempcmd.CommandText & " and chdate=? "
                                        tempcmd.Parameters.AddWithValue("@chdate", inventorydt2row("chdate"))
                                    End If
                                End If
                                Dim otempdt As New DataTable
                                Dim oTempda As New OleDbDataAdapter
                                oTempda.SelectCommand = tempcmd
                                connection.Open()
                                oTempda.Fill(otempdt)
                                connection.Close()
                                If otempdt.Rows.Count > 0 Then
                                    _dfalse = True
                                End If
                            End If
                            ' Every tempVouchers row that shares this bill's file voucher number
                            ' is marked 'Y' before the import is attempted. This happens whether
                            ' the bill is a duplicate, succeeds or fails, so the accounts pass
                            ' never inserts those rows separately. For example, a bill with
                            ' voucher 57 and three voucher rows marks all three.
                            Dim tdydt_rows() As DataRow = accountsdt.Select("voucher=" & inventorydt2row.Item("voucher"))
                            Dim i As Integer
                            For i = 0 To tdydt_rows.Length - 1
                                tdydt_rows(i)("ORDNO1") = "Y"
                            Next

                            Try
                                ' For a duplicate, the jump lands on the label at the end of the
                                ' Try block. All inserts are skipped, but the progress update
                                ' after the Try still runs.
                                If _dfalse = True Then
                                    GoTo todel1
                                End If

                                Dim _voucher As Double
                                Dim _salur, _othercode1, _othercode2, _othercode3, _salurnew, _taxurnew As String
                                Dim disdata_row As DataRow
                                Dim accountdiscol As DataColumn

                                ' _salur is the main-database ledger code for the bill's party,
                                ' and it replaces codep in mdis, dis and the accounts table.
                                _salur = CheckLedger(tempconn, inventorydt2row.Item("codep"), txtOpening.Text)
                                _othercode1 = String.Empty
                                _othercode2 = String.Empty
                                _othercode3 = String.Empty

                                _salurnew = String.Empty
                                _taxurnew = String.Empty

                                ' Each other-charge ledger is mapped only when its code is
                                ' non-blank. A blank code becomes an empty string in the insert,
                                ' not DBNull.
                                If Trim(inventorydt2row.Item("othCode1") & String.Empty).Length > 0 Then
                                    _othercode1 = CheckLedger(tempconn, inventorydt2row.Item("othcode1"), txtOpening.Text)
                                End If
                                If Trim(inventorydt2row.Item("othCode2") & String.Empty).Length > 0 Then
                                    _othercode2 = CheckLedger(tempconn, inventorydt2row.Item("othcode2"), txtOpening.Text)
                                End If
                                If Trim(inventorydt2row.Item("othCode3") & String.Empty).Length > 0 Then
                                    _othercode3 = CheckLedger(tempconn, inventorydt2row.Item("othcode3"), txtOpening.Text)
                                End If

                                ' A salun other than blank, LOCAL or CENTRAL is mapped through
                                ' tempSalePur. Types P, B, Q and C search for an sgcode starting
                                ' with J5, and all other types search for J6. Quotes are doubled
                                ' for the filter expression, and SUBSTRING in DataTable.Select is
                                ' 1-based.
                                If Trim(inventorydt2row.Item("salun") & String.Empty).Length > 0 And Trim(inventorydt2row.Item("salun") & String.Empty) <> "LOCAL" And Trim(inventorydt2row.Item("salun") & String.Empty) <> "CENTRAL" Then
                                    Dim _salursql As String = String.Empty
                                    If inventorydt2row("type") = "P" Or inventorydt2row("type") = "B" Or inventorydt2row("type") = "Q" Or inventorydt2row("type") = "C" Then
                                        _salursql = "scode='" & Replace(inventorydt2row("salun") & String.Empty, "'", "''") & "' and substring(sgcode,1,2)='J5'"
                                    Else
                                        _salursql = "scode='" & Replace(inventorydt2row("salun") & String.Empty, "'", "''") & "' and substring(sgcode,1,2)='J6'"
                                    End If

                                    Dim _firstSalerecords As DataRow()
                                    _firstSalerecords = accountsd1.Select(_salursql)
                                    ' Only the first matching tempSalePur row is used, because of
                                    ' the Exit For. salun is mapped as an scode and taxun as a
                                    ' tcode under that row's sgcode. With no match, both new codes
                                    ' stay empty strings.
                                    For Each tcdt_row As DataRow In _firstSalerecords
                                        _salurnew = CheckLedgerSalePur(tempconn, inventorydt2row("salun"), tcdt_row("sgcode"), "scode")
                                        _taxurnew = CheckLedgerSalePur(tempconn, inventorydt2row("taxun"), tcdt_row("sgcode"), "tcode")
                                        Exit For
                                    Next
                                End If
                                ' The new voucher number is fetched before the transaction opens.
                                ' It replaces the file's voucher number in mdis, dis and the
                                ' account vouchers.
                                _voucher = GetVoucherNo()
                                connection.Open()
                                ' One transaction covers the mdis header and all of its dis rows,
                                ' so a bill is committed whole or rolled back whole.
                                dbTrans = connection.BeginTransaction(IsolationLevel.ReadCommitted)
                                tempcmd = New OleDbCommand
                                tempcmd.Transaction = dbTrans
                                tempcmd.Connection = connection
                                ' The placeholders were built from inventorydt2.Columns in the
                                ' same order as the loop below, which keeps the positional
                                ' parameters aligned.
                                tempcmd.CommandText = "insert into mdis(" & inventorydtColstr & ") Values(" & inventorydtcolstrp & ")"
                                For Each tinventorydtcol2 In inventorydt2.Columns
                                    If UCase(tinventorydtcol2.ColumnName) = "TRANSFER" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, FromBOCode)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "CODEP" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _salur)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "OTHCODE1" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _othercode1)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "OTHCODE2" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _othercode2)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "OTHCODE3" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _othercode3)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "VOUCHER" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _voucher)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "SALUN" And Trim(inventorydt2row.Item("salun") & String.Empty) <> "LOCAL" And Trim(inventorydt2row.Item("salun") & String.Empty) <> "CENTRAL" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _salurnew)
                                    ElseIf UCase(tinventorydtcol2.ColumnName) = "TAXUN" And Trim(inventorydt2row.Item("salun") & String.Empty) <> "LOCAL" And Trim(inventorydt2row.Item("salun") & String.Empty) <> "CENTRAL" Then
                                        tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, _taxurnew)
                                    Else
                                        ' Every column not overridden above is copied from the
                                        ' file row unchanged, and DBNull is passed through as
                                        ' DBNull.
                                        If IsDBNull(inventorydt2row.Item(tinventorydtcol2.ColumnName)) Then
                                            tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, DBNull.Value)
                                        Else
                                            If inventorydt2row.Item(tinventorydtcol2.ColumnName).ToString.Length = 0 Then
                                                tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, inventorydt2row.Item(tinventorydtcol2.ColumnName))
                                            Else
                                                tempcmd.Parameters.AddWithValue("@" & tinventorydtcol2.ColumnName, inventorydt2row.Item(tinventorydtcol2.ColumnName))
                                            End If
                                        End If
                                    End If
                                Next
                                tempcmd.ExecuteNonQuery()

                                Dim salealldt As New DataTable
                                ' salealldt takes the tempDis schema and collects this bill's
                                ' rewritten detail rows, which are handed to BillUpdate_Accounts
                                ' after the commit.
                                salealldt = accountdis.Clone

                                ' Detail rows are found by the file's original voucher number. The
                                ' new number is written into each copied row below.
                                For Each disdata_row In accountdis.Select("voucher=" & inventorydt2row.Item("voucher"))
                                    Dim _item As Double

                                    ' The file's item code is mapped to the main-database item
                                    ' code, returned as a Double.
                                    _item = CheckItem(tempconn, disdata_row("code"), txtOpening.Text)

                                    ' ImportRow copies the detail row, and the three assignments
                                    ' after it rewrite the party, voucher and item in the copy,
                                    ' leaving the source row unchanged.
                                    salealldt.ImportRow(disdata_row)
                                    salealldt.Rows(salealldt.Rows.Count - 1).Item("codep") = _salur
                                    salealldt.Rows(salealldt.Rows.Count - 1).Item("voucher") = _voucher
                                    salealldt.Rows(salealldt.Rows.Count - 1).Item("code") = _item

                                    'Rate,Tax,Cgstp,Sgstp,Igstp
                                    Dim _TaxAndRates As New TaxAndRates
                                    ' When DontImportRateTax is "Y", rate, tax and the three GST
                                    ' percentages come from GetTaxAndRates for the mapped party
                                    ' and item, not from the file. Otherwise _TaxAndRates stays a
                                    ' default instance that is never read.
                                    If Setting.DontImportRateTax = "Y" Then
                                        _TaxAndRates = GetTaxAndRates(_salur, _item)
                                    End If

                                    tempcmd = New OleDbCommand
                                    tempcmd.Transaction = dbTrans
                                    tempcmd.Connection = connection
                                    tempcmd.CommandText = "insert into dis(" & accountdisColstr & ") Values(" & accountdisColstrp & ")"
                                    ' Each override writes the value both to the insert and to the
                                    ' copied row in salealldt, so the accounts built later match
                                    ' what was stored. The copied percentages are formatted to two
                                    ' decimals; an Igst of 18 becomes "18.00".
                                    For Each accountdiscol In accountdis.Columns
                                        If UCase(accountdiscol.ColumnName) <> "ID" Then
                                            If UCase(accountdiscol.ColumnName) = "CODEP" Then
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _salur)
                                            ElseIf UCase(accountdiscol.ColumnName) = "VOUCHER" Then
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _voucher)
                                            ElseIf UCase(accountdiscol.ColumnName) = "CODE" Then
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _item)
                                            ElseIf UCase(accountdiscol.ColumnName) = "RATE" AndAlso Setting.DontImportRateTax = "Y" Then
                                                salealldt.Rows(salealldt.Rows.Count - 1).Item(accountdiscol.ColumnName) = _TaxAndRates.Rate
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _TaxAndRates.Rate)
                                            ElseIf UCase(accountdiscol.ColumnName) = "TAX" AndAlso Setting.DontImportRateTax = "Y" Then
                                                salealldt.Rows(salealldt.Rows.Count - 1).Item("tax") = _TaxAndRates.Tax
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _TaxAndRates.Tax)
                                            ElseIf UCase(accountdiscol.ColumnName) = "IGSTP" AndAlso Setting.DontImportRateTax = "Y" Then
                                                salealldt.Rows(salealldt.Rows.Count - 1).Item("igstp") = Format(_TaxAndRates.Igst, "0.00")
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _TaxAndRates.Igst)
                                            ElseIf UCase(accountdiscol.ColumnName) = "SGSTP" AndAlso Setting.DontImportRateTax = "Y" Then
                                                salealldt.Rows(salealldt.Rows.Count - 1).Item("sgstp") = Format(_TaxAndRates.Sgst, "0.00")
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _TaxAndRates.Sgst)
                                            ElseIf UCase(accountdiscol.ColumnName) = "CGSTP" AndAlso Setting.DontImportRateTax = "Y" Then
                                                salealldt.Rows(salealldt.Rows.Count - 1).Item("cgstp") = Format(_TaxAndRates.Cgst, "0.00")
                                                tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, _TaxAndRates.Cgst)
                                            Else
                                                If IsDBNull(disdata_row.Item(accountdiscol.ColumnName)) Then
                                                    tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, DBNull.Value)
                                                Else
                                                    If disdata_row(accountdiscol.ColumnName).ToString.Length = 0 Then
                                                        tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, disdata_row(accountdiscol.ColumnName))
                                                    Else
                                                        tempcmd.Parameters.AddWithValue("@" & accountdiscol.ColumnName, disdata_row(accountdiscol.ColumnName))
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    tempcmd.ExecuteNonQuery()
                                Next
                                ' dbTrans is cleared after the commit. If the accounting steps
                                ' below fail, the Catch then finds no open transaction and the
                                ' committed bill stays.
                                dbTrans.Commit()
                                dbTrans = Nothing
                                connection.Close()

                                'Accounts

                                Dim accountsalealldt As New DataTable
                                ' The header row is copied into a table with the dtMdis schema.
                                ' ImportRow matches columns by name, so columns of the file that
                                ' dtMdis lacks are not carried over. The mapped codes and new
                                ' voucher are then written into the copy.
                                accountsalealldt = dtMdis.Clone
                                accountsalealldt.ImportRow(inventorydt2row)
                                accountsalealldt.Rows(0).Item("codep") = _salur
                                accountsalealldt.Rows(0).Item("voucher") = _voucher
                                accountsalealldt.Rows(0).Item("othcode1") = _othercode1
                                accountsalealldt.Rows(0).Item("othcode2") = _othercode2
                                accountsalealldt.Rows(0).Item("othcode3") = _othercode3


                                Dim paymoddt As New DataTable
                                ' An empty table with the pay-modes schema is passed, so the bill
                                ' is posted without payment-mode rows.
                                paymoddt = dtPayModes.Clone

                                Dim _accountVouchers As New List(Of AccountVoucherClass)
                                ' BillUpdate_Accounts builds the account voucher entries for the
                                ' bill from the new voucher number, the file's vcn and type, the
                                ' header copy and the detail copies.
                                _accountVouchers = Await BillUpdate_Accounts(_voucher, inventorydt2row.Item("vcn"), inventorydt2row.Item("type"), accountsalealldt, salealldt, paymoddt)

                                ' The Task constructor and Start run u_PostToAPI on the thread
                                ' pool. The Await resumes on the form's context, and the Boolean
                                ' result is not examined.
                                Dim apitask = New Task(Of Boolean)(Function() u_PostToAPI(_accountVouchers))
                                apitask.Start()
                                Await apitask

' This label is the target for duplicates and sits at the very end of the Try block.
todel1:
                            Catch ex As Exception
                                ' A failure before the commit rolls back both the header and the
                                ' detail inserts. Either way the error is shown, and the loop
                                ' continues with the next bill.
                                If dbTrans IsNot Nothing Then
                                    dbTrans.Rollback()
                                    dbTrans = Nothing
                                End If
                                connection.Close()
                                MsgBox(ex.Message)
                            End Try

                            ' The bar shows the counter before it is incremented, so it runs from
                            ' 0 to the row count minus one.
                            pleasewaitform.pgBar.Value = _rowCount
                            pleasewaitform.pgBar.Refresh()
                            _rowCount = _rowCount + 1
                        Next
                    End If
                Catch ex As Exception
                    ' The vouchers of every loaded bill, including bills never reached, are marked
                    ' handled. The accounts pass then does not import them as plain vouchers.
                    If inventorydt2 IsNot Nothing Then
                        For Each inventorydt2row In inventorydt2.Rows
                            For Each tdydt_row As DataRow In accountsdt.Select("voucher=" & inventorydt2row.Item("voucher"))
                                tdydt_row("ORDNO1") = "Y"
                            Next
                        Next
                    End If
                    connection.Close()
                    MsgBox("Inventory Not Found")
                End Try

                'Accounts

                pleasewaitform.lblMsg2.Text = "of Accounts"
                pleasewaitform.pgBar.Minimum = 0
                ' The accounts bar uses the same plus-one range as the other phases.
                pleasewaitform.pgBar.Maximum = accountsdt.Rows.Count + 1

                pleasewaitform.pgBar.Visible = True
                pleasewaitform.Refresh()
                Me.Refresh()
                mainform.Refresh()

                If accountsdt.Rows.Count > 0 Then
                    Dim _rowCount As Double = 0
                    ' Select returns a fixed array of the rows still pending, but their values
                    ' keep changing. The recheck below is needed because importing one row of a
                    ' voucher marks its sibling rows 'Y' before the loop reaches them; for voucher
                    ' 90 with rows A and B, handling A marks B, so B is skipped.
                    Dim rowsarray As DataRow() = accountsdt.Select("ORDNO1='N'")
                    For Each accountsdtrow In rowsarray
                        If Trim(accountsdtrow("ORDNO1") & String.Empty) = "N" Then
                            Dim _dfalse As Boolean = False
                            ' When duplicates are not allowed, a voucher already in vouchers with
                            ' the same book, type, remark, remark1 and vchno is skipped. e_date
                            ' joins the test when the date-wise check is on. A match marks every
                            ' row of that file voucher as handled.
                            If txtDuplicate.Text = "NO" Then
                                tempcmd = New OleDbCommand
                                tempcmd.Connection = connection
                                tempcmd.CommandText = "select voucher from vouchers where book=? and [type]=? and remark=? and remark1=? and vchno=? "
                                tempcmd.Parameters.AddWithValue("@a", accountsdtrow("book"))
                                tempcmd.Parameters.AddWithValue("@b", accountsdtrow("type"))
                                tempcmd.Parameters.AddWithValue("@c", accountsdtrow("remark"))
                                tempcmd.Parameters.AddWithValue("@d", accountsdtrow("remark1"))
                                tempcmd.Parameters.AddWithValue("@e", accountsdtrow("vchno"))
                                If txtDupDateWise.Text = "YES" Then
                                    tempcmd.CommandText = tempcmd.CommandText & " and e_date=? "
                                    tempcmd.Parameters.AddWithValue("@date", accountsdtrow("e_date"))
                                End If
                                Dim otempdt As New DataTable
                                Dim oTempda As New OleDbDataAdapter
                                oTempda.SelectCommand = tempcmd
                                connection.Open()
                                oTempda.Fill(otempdt)
                                connection.Close()
                                If otempdt.Rows.Count > 0 Then
                                    Dim tdydt_rows() As DataRow = accountsdt.Select("voucher=" & accountsdtrow("voucher"))
                                    Dim i As Integer
                                    For i = 0 To tdydt_rows.Length - 1
                                        tdydt_rows(i)("ordno1") = "Y"
                                    Next
                                    _dfalse = True
                                End If
                            End If

                            If _dfalse = False Then
                                Dim _otherLed1, _otherLed2 As String
                                _otherLed1 = String.Empty
                                _otherLed2 = String.Empty
                                Dim _vcn As Double
                                ' One new voucher number is drawn per file voucher group and
                                ' shared by all rows of the group.
                                _vcn = GetVoucherNo()

                                ' All rows of the group are inserted together, with their pcode
                                ' and pcode1 mapped through CheckLedger.
                                Dim tdydt_rows() As DataRow = accountsdt.Select("voucher=" & accountsdtrow("voucher"))
                                Dim _newp, _newp1 As String
                                For Each tdydt_row As DataRow In tdydt_rows
                                    _newp = String.Empty
                                    _newp1 = String.Empty

                                    If _newp.Length > 0 Then
                                        _otherLed1 = _newp
                                    Else
                                        _otherLed1 = CheckLedger(tempconn, tdydt_row("pcode"), txtOpening.Text)
                                    End If
                                    If _newp1.Length > 0 Then
                                        _otherLed2 = _newp1
                                    Else
                                        _otherLed2 = CheckLedger(tempconn, tdydt_row("pcode1"), txtOpening.Text)
                                    End If

                                    tempcmd = New OleDbCommand
                                    tempcmd.Connection = connection
                                    ' No transaction is used here; each row is committed on its
                                    ' own. An exception propagates to the outermost Catch, and
                                    ' that ends the whole import after showing the error.
                                    tempcmd.CommandText = "insert into vouchers(" & accountsdtColstr & ") Values(" & accountsdtColstrp & ")"
                                    For Each taccountsdtcol In accountsdt.Columns
                                        If UCase(taccountsdtcol.ColumnName) = "ORDNO1" Then
                                            ' In the main database, ORDNO1 receives the batch code
                                            ' rather than the 'Y' or 'N' flag used in memory.
                                            tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, FromBOCode)
                                        ElseIf UCase(taccountsdtcol.ColumnName) = "PCODE" Then
                                            tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, _otherLed1)
                                        ElseIf UCase(taccountsdtcol.ColumnName) = "PCODE1" Then
                                            tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, _otherLed2)
                                        ElseIf UCase(taccountsdtcol.ColumnName) = "VOUCHER" Then
                                            tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, _vcn)
                                        Else
                                            If IsDBNull(tdydt_row.Item(taccountsdtcol.ColumnName)) Then
                                                tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, DBNull.Value)
                                            Else
                                                If tdydt_row.Item(taccountsdtcol.ColumnName).ToString.Length = 0 Then
                                                    tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, tdydt_row.Item(taccountsdtcol.ColumnName))
                                                Else
                                                    tempcmd.Parameters.AddWithValue("@" & taccountsdtcol.ColumnName, tdydt_row.Item(taccountsdtcol.ColumnName))
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' The Finally closes the connection even when the insert
                                    ' throws.
                                    connection.Open()
                                    Try
                                        tempcmd.ExecuteNonQuery()
                                    Finally
                                        connection.Close()
                                    End Try
                                    ' The row is marked only after its insert succeeds.
                                    tdydt_row("ordno1") = "Y"
                                Next
                            End If
                        End If

                        pleasewaitform.pgBar.Value = _rowCount
                        pleasewaitform.pgBar.Refresh()
                        _rowCount = _rowCount + 1
                    Next
                End If
                connection.Close()

                ' The import panel is shown only when the whole import completed without reaching
                ' the outer Catch.
                panelImport.Visible = True
            Catch EX As Exception
                MsgBox(EX.ToString)
            End Try

            ' The temporary connection is closed before the delete, because Jet keeps the database
            ' file open. IOExceptions from the delete are ignored, so a leftover temp file does
            ' not stop the cleanup.
            tempconn.Close()
            Try
                If File.Exists(temp_newloc) Then File.Delete(temp_newloc)
            Catch ioex As IOException
            End Try

            ' The form is re-enabled and the wait windows are closed on both the success and the
            ' error paths, because the outer Catch handles every exception from the import.
            Me.Enabled = True
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
    End Sub

End Class
