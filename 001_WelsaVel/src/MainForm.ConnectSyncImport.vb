' Imports branch data from an already opened source database into the program's own database and
' books it under one new transfer code. The method reads the source's temporary tables of
' inventory invoices (tempMdis headers, tempDis lines), account vouchers (tempVouchers) and
' sale/purchase ledgers (tempSalePur), then opens a second connection to the program's own
' database. Each invoice is matched against existing mdis rows. It is skipped, or replaced when
' the incoming copy is newer, and its ledger and item codes are remapped before insertion. The
' account vouchers are then processed the same way. The in-memory ORDNO1 flag on the voucher rows
' carries state from the first pass to the second, so that vouchers already covered by an invoice
' are not imported twice.
Imports WelsaVel.AI.Nova
Imports System.IO.Compression
Imports System.Data.OleDb
Partial Class mainform
    Inherits Form

    ''' <summary>
    ''' Expects cn to be open on the source database; cn is read from and updated, and is disposed
    ''' near the end of the method. It is declared Async because each imported invoice awaits
    ''' BillUpdate_Accounts before the next one is read.
    ''' </summary>
    Public Async Sub Connect_Sync_Import(cn As OleDbConnection)
        ' Closes any shadow left from an earlier operation, so the wait form and its shadow are
        ' shown fresh and aligned.
        WaitShadow.Close()

        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Importing Data"
        pleasewaitform.lblMsg2.Text = "from " & compbranchsync
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Show()
        Refresh()
        pleasewaitform.Refresh()

        Dim cm As OleDbCommand = New OleDbCommand
        Dim da As New OleDbDataAdapter
        cm = New OleDbCommand
        cm.Connection = cn
        ' tempBrToHo is read only for the party name and scode stored on the transfer record
        ' below.
        cm.CommandText = "select * from tempBrToHo "
        da = New OleDbDataAdapter(cm)
        Dim dtx As New DataTable
        da.Fill(dtx)

        Dim cx3 As New OleDbConnection
        cx3.ConnectionString = connectionString
        cx3.Open()
        Try


        ' Generates one transfer code for the whole run. The same value goes into SupportAll, into
        ' the TRANSFER column of every imported mdis row and into the ORDNO1 column of every
        ' imported voucher.
        Dim new_transfer As String = item_module.new_TransferCode("FROMBO")

        cm = New OleDbCommand
        cm.Connection = cx3
        cm.CommandText = "insert into SupportAll (code,sgcode,parnam,scode,ceby,cedt) values(?,?,?,?,?,?)"
        cm.Parameters.AddWithValue("@code", new_transfer)
        cm.Parameters.AddWithValue("@sgcode", "FROMBO")
        ' An empty tempBrToHo still produces a transfer record, with empty party name and scode.
        If dtx.Rows.Count > 0 Then
            cm.Parameters.AddWithValue("@PARNAM", dtx.Rows(0)("parnam"))
            cm.Parameters.AddWithValue("@SCODE", dtx.Rows(0)("scode"))
        Else
            cm.Parameters.AddWithValue("@PARNAM", "")
            cm.Parameters.AddWithValue("@SCODE", "")
        End If
        ' Creator name and time are stored encrypted. Later timestamps (cmdt, mdt) are likewise
        ' decrypted before they are compared.
        cm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        cm.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(TimeOfDay))
        cm.ExecuteNonQuery()

        cm = New OleDbCommand
        cm.Connection = cn
        ' Only invoice lines dated inside the current financial year are loaded. Lines are matched
        ' to their header later by voucher number.
        cm.CommandText = "select * from tempDis where date>=? and date<=? "
        cm.Parameters.AddWithValue("@a", financialyearfrom)
        cm.Parameters.AddWithValue("@b", financialyearto)
        da = New OleDbDataAdapter(cm)
        Dim dtTempDisInv As New DataTable
        da.Fill(dtTempDisInv)
        Dim DisColumnsNames As String = String.Empty
        Dim DisColumnsQuery As String = String.Empty
        ' The bracketed column list and the "?" list are built in the same column order that
        ' parameters are added in at the inserts. OleDb binds "?" by position, and the "@name"
        ' given to each parameter plays no part. The ID column is left out here and is skipped
        ' again at the insert, so the two lists stay aligned.
        For Each col As DataColumn In dtTempDisInv.Columns
            If UCase(col.ColumnName) <> "ID" Then
                DisColumnsNames = DisColumnsNames & "[" & col.ColumnName & "],"
                DisColumnsQuery = DisColumnsQuery & "?,"
            End If
        Next
        ' Drops the trailing comma, e.g. "[a],[b]," (8 chars) becomes Mid(...,1,7) = "[a],[b]".
        ' The guard avoids Mid with length -1 when no columns were found.
        If DisColumnsNames.Length > 0 Then
            DisColumnsNames = Mid(DisColumnsNames, 1, Len(DisColumnsNames) - 1)
            DisColumnsQuery = Mid(DisColumnsQuery, 1, Len(DisColumnsQuery) - 1)
        End If


        cm = New OleDbCommand
        cm.Connection = cn
        ' A header is taken if either its date or its chdate falls in the financial year. Unlike
        ' the dis list, the mdis column list keeps every column.
        cm.CommandText = "select * from tempMdis where ((date>=? and date<=?) or (chdate>=? and chdate<=?))  "
        cm.Parameters.AddWithValue("@a", financialyearfrom)
        cm.Parameters.AddWithValue("@b", financialyearto)
        cm.Parameters.AddWithValue("@c", financialyearfrom)
        cm.Parameters.AddWithValue("@d", financialyearto)
        da = New OleDbDataAdapter(cm)
        Dim dtTempmdis As New DataTable
        da.Fill(dtTempmdis)
        Dim MDisColumnsNames As String = String.Empty
        Dim MDisColumnsQuery As String = String.Empty
        For Each col As DataColumn In dtTempmdis.Columns
            MDisColumnsNames = MDisColumnsNames & "[" & col.ColumnName & "],"
            MDisColumnsQuery = MDisColumnsQuery & "?,"
        Next
        If MDisColumnsNames.Length > 0 Then
            MDisColumnsNames = Mid(MDisColumnsNames, 1, Len(MDisColumnsNames) - 1)
            MDisColumnsQuery = Mid(MDisColumnsQuery, 1, Len(MDisColumnsQuery) - 1)
        End If


        cm = New OleDbCommand
        cm.Connection = cn
        ' Resets the import flag on every source voucher. Rows still 'N' after the inventory pass
        ' are the ones the accounts pass imports.
        cm.CommandText = "update tempVouchers set ordno1='N' "
        cm.ExecuteNonQuery()

        cm = New OleDbCommand
        cm.Connection = cn
        ' From here on, ORDNO1 is changed only in this in-memory table, never written back to the
        ' source.
        cm.CommandText = "select * from tempVouchers where e_date>=? and e_date<=? "
        cm.Parameters.AddWithValue("@a", financialyearfrom)
        cm.Parameters.AddWithValue("@b", financialyearto)
        da = New OleDbDataAdapter(cm)
        Dim dtTempVcr As New DataTable
        da.Fill(dtTempVcr)
        Dim VcrColumnsNames As String = String.Empty
        Dim VcrColumnsQuery As String = String.Empty
        For Each col As DataColumn In dtTempVcr.Columns
            VcrColumnsNames = VcrColumnsNames & "[" & col.ColumnName & "],"
            VcrColumnsQuery = VcrColumnsQuery & "?,"
        Next
        If VcrColumnsNames.Length > 0 Then
            VcrColumnsNames = Mid(VcrColumnsNames, 1, Len(VcrColumnsNames) - 1)
            VcrColumnsQuery = Mid(VcrColumnsQuery, 1, Len(VcrColumnsQuery) - 1)
        End If


        cm = New OleDbCommand
        cm.Connection = cn
        ' All tempSalePur rows are loaded unfiltered; they are searched in memory for each
        ' invoice's sale/purchase ledger.
        cm.CommandText = "select * from tempSalePur "
        da = New OleDbDataAdapter(cm)
        Dim dtTempSalePur As New DataTable
        da.Fill(dtTempSalePur)

        pleasewaitform.lblMsg2.Text = "of Inventory"
        pleasewaitform.pgBar.Minimum = 0
        ' Maximum is the row count plus one, and the value is set before the counter increments.
        ' So for 10 invoices the bar moves through 0..9 of 11.
        pleasewaitform.pgBar.Maximum = dtTempmdis.Rows.Count + 1
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.Refresh()
        Refresh()
        If dtTempmdis.Rows.Count > 0 Then

            Dim cnt As Double = 0
            For Each mdr As DataRow In dtTempmdis.Rows

                Dim VcnFound As Boolean = False

                cm = New OleDbCommand
                cm.Connection = cx3
                ' Looks for an invoice already in the target with the same type and account. The
                ' key is completed below, by vcn or by challan.
                cm.CommandText = "select voucher,cmdt from mdis where [type]=? and account=? "
                cm.Parameters.AddWithValue("@ty", mdr("type"))
                cm.Parameters.AddWithValue("@acc", mdr("account"))
                ' Invoices whose account flag is "Y" are keyed by vcn; all others are keyed by
                ' challan.
                If mdr("account") = "Y" Then
                    cm.CommandText = cm.CommandText & " and vcn=? "
                    cm.Parameters.AddWithValue("@vcn", mdr("vcn"))
                Else
                    cm.CommandText = cm.CommandText & " and challan=? "
                    cm.Parameters.AddWithValue("@challan", mdr("challan"))
                End If

                da = New OleDbDataAdapter(cm)
                Dim dxtr As New DataTable
                da.Fill(dxtr)

                If dxtr.Rows.Count > 0 Then

                    For Each dr As DataRow In dxtr.Rows


                        ' An incoming invoice with no cmdt timestamp counts as already present
                        ' when any match exists. Nothing is deleted or inserted for it.
                        If Trim(mdr("cmdt") & String.Empty).Length > 0 Then

                            ' A matching target invoice without a timestamp is treated as older.
                            ' It is deleted, and the incoming copy is inserted.
                            If Trim(dr("cmdt") & String.Empty).Length > 0 Then
                                ' Both timestamps are decrypted and parsed as dates. If the
                                ' existing copy is the same age or newer, the import is skipped
                                ' and that voucher's source account rows are flagged so the
                                ' accounts pass skips them too.
                                If Convert.ToDateTime(EncryptDecrypt.DecryptData(dr("cmdt"))) >= Convert.ToDateTime(EncryptDecrypt.DecryptData(mdr("cmdt"))) Then
                                    VcnFound = True
                                    ' The filter is built from the voucher number without quotes;
                                    ' e.g. voucher 105 gives "voucher=105".
                                    Dim vodr() As DataRow = dtTempVcr.Select("voucher=" & mdr("voucher"))
                                    Dim k As Integer = 0
                                    Do While k < vodr.Length
                                        vodr(k).Item("ORDNO1") = "Y"
                                        k = k + 1
                                    Loop
                                Else
                                    ' The older existing invoice is removed by its own voucher
                                    ' number from all five tables (mdis, dis, vouchers, pend,
                                    ' pendings) before the incoming copy is inserted.
                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from mdis where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from dis where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from vouchers where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from pend where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from pendings where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    cm.ExecuteNonQuery()

                                End If

                            Else

                                ' Same five-table removal as above, here because the existing
                                ' invoice has no timestamp to compare.
                                cm = New OleDbCommand
                                cm.Connection = cx3
                                cm.CommandText = "delete from mdis where voucher=?"
                                cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                cm.ExecuteNonQuery()

                                cm = New OleDbCommand
                                cm.Connection = cx3
                                cm.CommandText = "delete from dis where voucher=?"
                                cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                cm.ExecuteNonQuery()

                                cm = New OleDbCommand
                                cm.Connection = cx3
                                cm.CommandText = "delete from vouchers where voucher=?"
                                cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                cm.ExecuteNonQuery()

                                cm = New OleDbCommand
                                cm.Connection = cx3
                                cm.CommandText = "delete from pend where voucher=?"
                                cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                cm.ExecuteNonQuery()

                                cm = New OleDbCommand
                                cm.Connection = cx3
                                cm.CommandText = "delete from pendings where voucher=?"
                                cm.Parameters.AddWithValue("@voucher", dr("voucher"))
                                cm.ExecuteNonQuery()
                            End If
                        Else
                            VcnFound = True
                        End If
                    Next

                End If

                ' No match, or only older matches that were just deleted. VcnFound is set by any
                ' match that is newer or equal, or by any match when the incoming cmdt is blank,
                ' so in those cases the whole invoice is skipped.
                If Not VcnFound Then
                    ' Source ledger codes are translated to target codes through
                    ' Connect_Sync_CheckLedger. The invoice's party code is also reused on every
                    ' line and in the accounting tables.
                    Dim codep As String = Connect_Sync_CheckLedger(cn, mdr("codep"), "NO")


                    Dim othCode1 As String = String.Empty
                    Dim othCode2 As String = String.Empty
                    Dim othCode3 As String = String.Empty
                    Dim salun As String = String.Empty
                    Dim taxun As String = String.Empty


                    ' The optional other-ledger codes are translated only when present; blank ones
                    ' are written as empty strings.
                    If Trim(mdr("othCode1") & String.Empty).Length > 0 Then
                        othCode1 = Connect_Sync_CheckLedger(cn, mdr("othCode1"), "NO")
                    End If
                    If Trim(mdr("othCode2") & String.Empty).Length > 0 Then
                        othCode2 = Connect_Sync_CheckLedger(cn, mdr("othCode2"), "NO")
                    End If
                    If Trim(mdr("othCode3") & String.Empty).Length > 0 Then
                        othCode3 = Connect_Sync_CheckLedger(cn, mdr("othCode3"), "NO")
                    End If

                    ' Blank, "LOCAL" and "CENTRAL" values are not looked up, so salun and taxun
                    ' stay empty and are written empty.
                    If Trim(mdr("salun") & String.Empty).Length > 0 And Trim(mdr("salun") & String.Empty) <> "LOCAL" And Trim(mdr("salun") & String.Empty) <> "CENTRAL" Then
                        Dim Locationcheck As String = String.Empty
                        ' Types P, B, Q and C are looked up among tempSalePur rows whose sgcode
                        ' starts with J5; every other type uses J6.
                        If mdr("type") = "P" Or mdr("type") = "B" Or mdr("type") = "Q" Or mdr("type") = "C" Then
                            Locationcheck = "scode='" & mdr("salun") & "' and substring(sgcode,1,2)='J5'"
                        Else
                            Locationcheck = "scode='" & mdr("salun") & "' and substring(sgcode,1,2)='J6'"
                        End If
                        ' Only the first matching row is used, because of Exit For. If no row
                        ' matches, salun and taxun stay empty.
                        Dim saleDr() As DataRow = dtTempSalePur.Select(Locationcheck)
                        For Each sdr As DataRow In saleDr
                            salun = CheckLedgerSalePur(cn, mdr("salun"), sdr("sgcode"), "scode")
                            taxun = CheckLedgerSalePur(cn, mdr("taxun"), sdr("sgcode"), "tcode")
                            Exit For
                        Next
                    End If




                    ' Each imported invoice gets a fresh voucher number from the target. That
                    ' number replaces the source number in mdis, dis and the accounting tables.
                    Dim new_voucher As Double = GetVoucherNo()


                    cm = New OleDbCommand
                    cm.Connection = cx3
                    ' Parameters are appended in the same column order as MDisColumnsNames, with
                    ' the remapped values substituted by column name (case-insensitive). Every
                    ' other column is copied from the source row, with DBNull passed through.
                    cm.CommandText = "insert into mdis(" & MDisColumnsNames & ") Values(" & MDisColumnsQuery & ")"
                    For Each col As DataColumn In dtTempmdis.Columns
                        If UCase(col.ColumnName) = "TRANSFER" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, new_transfer)
                        ElseIf UCase(col.ColumnName) = "CODEP" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, codep)
                        ElseIf UCase(col.ColumnName) = "OTHCODE1" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, othCode1)
                        ElseIf UCase(col.ColumnName) = "OTHCODE2" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, othCode2)
                        ElseIf UCase(col.ColumnName) = "OTHCODE3" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, othCode3)
                        ElseIf UCase(col.ColumnName) = "VOUCHER" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, new_voucher)
                        ElseIf UCase(col.ColumnName) = "SALUN" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, salun)
                        ElseIf UCase(col.ColumnName) = "TAXUN" Then
                            cm.Parameters.AddWithValue("@" & col.ColumnName, taxun)
                        Else
                            If IsDBNull(mdr.Item(col.ColumnName)) Then
                                cm.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                            Else
                                If mdr.Item(col.ColumnName).ToString.Length = 0 Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, mdr.Item(col.ColumnName))
                                Else
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, mdr.Item(col.ColumnName))
                                End If
                            End If
                        End If
                    Next
                    cm.ExecuteNonQuery()


                    '========>>>>DIS<<<<============================'======================DIS======================================='
                    '========>>>>DIS<<<<============================'======================DIS======================================='

                    Dim ImportTempDis As New DataTable
                    ' Clone copies only the schema. This table collects the inserted lines with
                    ' their remapped codes, for BillUpdate_Accounts.
                    ImportTempDis = dtTempDisInv.Clone

                    Dim DrRow() As DataRow
                    ' Selects the source lines of this invoice by their original voucher number,
                    ' before the renumbering.
                    DrRow = dtTempDisInv.Select("voucher=" & mdr("voucher"))
                    For Each ddr As DataRow In DrRow

                        ' Each line's item code is translated to the target item code; the result
                        ' is numeric.
                        Dim new_code As Double = Connect_Sync_CheckItem(cn, ddr("code"), "NO")

                        cm = New OleDbCommand

                        cm.Connection = cx3
                        cm.CommandText = "insert into dis(" & DisColumnsNames & ") Values(" & DisColumnsQuery & ")"
                        ' ID is skipped here, as in DisColumnsNames, so the "?" count and the
                        ' parameter count match.
                        For Each col As DataColumn In dtTempDisInv.Columns
                            If UCase(col.ColumnName) <> "ID" Then
                                If UCase(col.ColumnName) = "CODEP" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, codep)
                                ElseIf UCase(col.ColumnName) = "VOUCHER" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, new_voucher)
                                ElseIf UCase(col.ColumnName) = "CODE" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, new_code)
                                Else
                                    If IsDBNull(ddr.Item(col.ColumnName)) Then
                                        cm.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                                    Else
                                        If ddr.Item(col.ColumnName).ToString.Length = 0 Then
                                            cm.Parameters.AddWithValue("@" & col.ColumnName, ddr.Item(col.ColumnName))
                                        Else
                                            cm.Parameters.AddWithValue("@" & col.ColumnName, ddr.Item(col.ColumnName))
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        cm.ExecuteNonQuery()

                        ' ImportRow appends a copy as the last row. The three assignments then
                        ' overwrite that copy's keys with the target values, leaving the source
                        ' row unchanged.
                        ImportTempDis.ImportRow(ddr)
                        ImportTempDis.Rows(ImportTempDis.Rows.Count - 1).Item("codep") = codep
                        ImportTempDis.Rows(ImportTempDis.Rows.Count - 1).Item("voucher") = new_voucher
                        ImportTempDis.Rows(ImportTempDis.Rows.Count - 1).Item("code") = new_code


                    Next

                    Dim ImportTempMdis As New DataTable
                    ' A one-row header table with the schema of the form's dtMdis. Its party,
                    ' voucher and other-ledger codes are replaced with the target values.
                    ImportTempMdis = dtMdis.Clone
                    ImportTempMdis.ImportRow(mdr)
                    ImportTempMdis.Rows(0).Item("codep") = codep
                    ImportTempMdis.Rows(0).Item("voucher") = new_voucher
                    ImportTempMdis.Rows(0).Item("othcode1") = othCode1
                    ImportTempMdis.Rows(0).Item("othcode2") = othCode2
                    ImportTempMdis.Rows(0).Item("othcode3") = othCode3

                    Dim ImportPayMode As New DataTable
                    ' The pay-mode table is passed with schema only and no rows.
                    ImportPayMode = dtPayModes.Clone

                    ' Each invoice is posted before the next one is read. The form stays
                    ' responsive while this awaits. BillUpdate_Accounts only builds the entries;
                    ' they are written as the HO/BO import writes them (DataImportExportForm).
                    Dim posting As List(Of AccountVoucherClass) = Await BillUpdate_Accounts(new_voucher, mdr("vcn"), mdr("type"), ImportTempMdis, ImportTempDis, ImportPayMode)
                    ' Entries are written as a new accounting voucher only when
                    ' BillUpdate_Accounts returns at least one.
                    If posting IsNot Nothing AndAlso posting.Count > 0 Then InsertAccountingVoucher("new", posting)

                    ' The source account vouchers under the invoice's original number are flagged,
                    ' so the accounts pass does not import them separately.
                    Dim VcrDr() As DataRow = dtTempVcr.Select("voucher=" & mdr("voucher"))
                    For Each ro As DataRow In VcrDr
                        ro("ORDNO1") = "Y"
                    Next

                End If

                ' The counter advances for every invoice, whether it was imported or skipped.
                pleasewaitform.pgBar.Value = cnt
                pleasewaitform.pgBar.Refresh()
                cnt = cnt + 1
            Next
        End If

        pleasewaitform.lblMsg2.Text = "of Accounts"
        pleasewaitform.pgBar.Minimum = 0
        pleasewaitform.pgBar.Maximum = dtTempVcr.Rows.Count + 1
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.Refresh()
        Refresh()

        If dtTempVcr.Rows.Count > 0 Then
            Dim cnt As Double = 0
            ' The filter is evaluated once, after the inventory pass, so vouchers flagged there
            ' are already excluded.
            Dim drr() As DataRow = dtTempVcr.Select("ORDNO1='N'")
            For Each dr As DataRow In drr
                ' Re-checked because importing one voucher flags all of its rows. E.g. voucher 17
                ' with three rows is fully inserted at its first row, and the other two are
                ' skipped here.
                If Trim(dr("ORDNO1") & String.Empty) = "N" Then
                    Dim VoucherFound As Boolean = False

                    cm = New OleDbCommand
                    cm.Connection = cx3
                    ' An existing voucher matches on book, type, remark, remark1 and vchno
                    ' together.
                    cm.CommandText = "select voucher,mdt from vouchers where book=? and [type]=? and remark=? and remark1=? and vchno=? "
                    cm.Parameters.AddWithValue("@a", dr("book"))
                    cm.Parameters.AddWithValue("@b", dr("type"))
                    ' Null remarks and numbers are sent as empty strings, so they match empty
                    ' values in the target.
                    cm.Parameters.AddWithValue("@c", dr("remark") & String.Empty)
                    cm.Parameters.AddWithValue("@d", dr("remark1") & String.Empty)
                    cm.Parameters.AddWithValue("@e", dr("vchno") & String.Empty)
                    da = New OleDbDataAdapter(cm)
                    Dim dxtr As New DataTable
                    da.Fill(dxtr)

                    If dxtr.Rows.Count > 0 Then

                        For Each dr1 As DataRow In dxtr.Rows

                            ' As with invoices, a blank incoming mdt means any match counts as
                            ' found. The voucher is then not imported, and its remaining rows stay
                            ' 'N'.
                            If Trim(dr("mdt") & String.Empty).Length > 0 Then

                                If Trim(dr1("mdt") & String.Empty).Length > 0 Then
                                    ' Both mdt values are decrypted and parsed. If the existing
                                    ' copy is the same age or newer, all rows of this voucher are
                                    ' flagged and skipped.
                                    If Convert.ToDateTime(EncryptDecrypt.DecryptData(dr1("mdt"))) >= Convert.ToDateTime(EncryptDecrypt.DecryptData(dr("mdt"))) Then
                                        VoucherFound = True
                                        Dim vodr() As DataRow = dtTempVcr.Select("voucher=" & dr("voucher"))
                                        Dim k As Integer = 0
                                        Do While k < vodr.Length
                                            vodr(k).Item("ordno1") = "Y"
                                            k = k + 1
                                        Loop
                                    Else
                                        ' The older existing voucher is removed from vouchers,
                                        ' pend and pendings. The inventory tables are not touched
                                        ' in this pass.
                                        cm = New OleDbCommand
                                        cm.Connection = cx3
                                        cm.CommandText = "delete from vouchers where voucher=?"
                                        cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                        cm.ExecuteNonQuery()

                                        cm = New OleDbCommand
                                        cm.Connection = cx3
                                        cm.CommandText = "delete from pend where voucher=?"
                                        cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                        cm.ExecuteNonQuery()

                                        cm = New OleDbCommand
                                        cm.Connection = cx3
                                        cm.CommandText = "delete from pendings where voucher=?"
                                        cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                        cm.ExecuteNonQuery()

                                    End If

                                Else

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from vouchers where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from pend where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                    cm.ExecuteNonQuery()

                                    cm = New OleDbCommand
                                    cm.Connection = cx3
                                    cm.CommandText = "delete from pendings where voucher=?"
                                    cm.Parameters.AddWithValue("@voucher", dr1("voucher"))
                                    cm.ExecuteNonQuery()

                                End If

                            Else
                                ' Any match counts as found when the incoming mdt is blank; see
                                ' above.
                                VoucherFound = True
                            End If
                        Next
                    End If

                    If Not VoucherFound Then
                        Dim pcode As String = String.Empty
                        Dim pcode1 As String = String.Empty
                        ' One new number is taken per voucher and shared by all of its rows.
                        Dim new_voucher As Double = GetVoucherNo()
                        ' Gathers every row of the source voucher, including rows later in drr,
                        ' and inserts them all together.
                        Dim orddr() As DataRow = dtTempVcr.Select("voucher=" & dr("voucher"))
                        For Each vdr As DataRow In orddr
                            Dim PCode_value As String = String.Empty
                            Dim PCode1_value As String = String.Empty


                            If PCode_value.Length > 0 Then
                                pcode = PCode_value
                            Else
                                ' The ledger translation runs again for each row, since rows of
                                ' the same voucher may carry different ledgers.
                                pcode = Connect_Sync_CheckLedger(cn, vdr("pcode"), "NO")
                            End If

                            If PCode1_value.Length > 0 Then
                                pcode1 = PCode1_value
                            Else
                                pcode1 = Connect_Sync_CheckLedger(cn, vdr("pcode1"), "NO")
                            End If

                            cm = New OleDbCommand
                            cm.Connection = cx3
                            cm.CommandText = "insert into vouchers(" & VcrColumnsNames & ") Values(" & VcrColumnsQuery & ")"
                            For Each col As DataColumn In dtTempVcr.Columns
                                ' The target's ORDNO1 column receives the run's transfer code, not
                                ' the in-memory 'Y'/'N' flag.
                                If UCase(col.ColumnName) = "ORDNO1" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, new_transfer)

                                ElseIf UCase(col.ColumnName) = "PCODE" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, pcode)
                                ElseIf UCase(col.ColumnName) = "PCODE1" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, pcode1)
                                ElseIf UCase(col.ColumnName) = "VOUCHER" Then
                                    cm.Parameters.AddWithValue("@" & col.ColumnName, new_voucher)
                                Else
                                    If IsDBNull(vdr.Item(col.ColumnName)) Then
                                        cm.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                                    Else
                                        If vdr.Item(col.ColumnName).ToString.Length = 0 Then
                                            cm.Parameters.AddWithValue("@" & col.ColumnName, vdr.Item(col.ColumnName))
                                        Else
                                            cm.Parameters.AddWithValue("@" & col.ColumnName, vdr.Item(col.ColumnName))
                                        End If
                                    End If
                                End If
                            Next
                            cm.ExecuteNonQuery()

                            ' Flagging each inserted row keeps the outer loop from inserting it
                            ' again.
                            vdr("ordno1") = "Y"
                        Next

                    End If
                End If

                pleasewaitform.pgBar.Value = cnt
                pleasewaitform.pgBar.Refresh()
                cnt = cnt + 1
            Next
        End If


        ' Both connections are released before the import files are deleted.
        cn.Dispose()
        cn.Close()
        cx3.Close()
        ' Each file is deleted in its own Try with the error ignored, so a failed deletion never
        ' stops the others or the method.
        Try
            If IO.File.Exists(filenm) Then
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.deletefile(filenm, True)
            End If
        Catch ex As Exception
        End Try

        Try
            If IO.File.Exists(filename) Then
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.deletefile(filename, True)
            End If
        Catch ex As Exception
        End Try
        Try
            If IO.File.Exists(importFileName) Then
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.deletefile(importFileName, True)
            End If
        Catch ex As Exception
        End Try
        Finally
            ' Runs even when the import throws after the target connection opened: it closes that
            ' connection, re-enables the form and removes the wait form and its shadow.
            cx3.Close()
            Enabled = True

            pleasewaitform.Close()
            WaitShadow.Close()
        End Try

    End Sub

End Class
