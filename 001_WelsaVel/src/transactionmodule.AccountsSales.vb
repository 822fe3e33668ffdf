' Turns one saved bill into double-entry rows in the vouchers table. It reads the bill header from
' the first row of the first table and the item lines from the second. It folds the items into one
' total per tax rate, tax code, ledger and store. It then writes a party or payment line, one
' sales line per total, and any tax, excise, round-off and other-charge lines. Missing sales and
' tax ledgers are created on the fly in supportall and the ledger table, and the cached
' dtSupportAll and dtLedger tables are reloaded after each creation so later lookups find them.
' Module-level values salescode, stsearch and salesname are overwritten as it runs. Every posting
' step runs in its own Try block that reports through ErrorInfoForm and carries on, so one failed
' insert leaves the rest of the voucher written.
Partial Module transactionmodule
    ''' <summary>
    ''' Posts the accounting lines of one bill. The header is the first row of mdisDt and the item
    ''' lines are the rows of disDt. Nothing is written unless the header Type is S, R, W, O, DS or
    ''' CS. The header row must carry every column read below (Type, final, cash, salun, taxun,
    ''' ltype, status, codep, voucher, Date, Round, the othamt, othcode and otheffect triples and
    ''' the audit columns). A missing column or an empty mdisDt throws into the outer Catch, which
    ''' shows the exception and returns. voucherno and entryno are read only for the quantity lookup
    ''' and are never reassigned here; the vouchers rows are keyed by the header's voucher value.
    ''' </summary>
    Sub BillUpdate_Accounts_Sales(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String)
        ' Declared before the Try so that the outer Catch can close it. It is opened only after
        ' the header type has been accepted, so for any other type it is never opened.
        Dim cn2 As New OleDb.OleDbConnection
        Try
            Dim Book As String = ""
            Dim bookcode As String = ""
            Dim lastscode As String = String.Empty
            ' Running line number inside this voucher. Every insert adds one first, so the lines
            ' get 1, 2, 3 and so on in the order they are written, and the same number goes to
            ' both e_no and eno. Each block increments before its ExecuteNonQuery, so a block that
            ' fails after the increment leaves a gap in the numbering.
            Dim eno As Double = 0
            Dim sscode As String = String.Empty
            Dim tname As String = String.Empty
            Dim sname As String = String.Empty
            Dim tnam As String = String.Empty
            Dim taxname As String = String.Empty
            Dim stcode As String = String.Empty
            ' Module-level flag shared with the ledger lookup below. It is reset here so a value
            ' left by an earlier call cannot make the first total look as if its ledger already
            ' exists.
            stsearch = False
            ' Seed codes, used only when the supportall read for new ledgers returns no rows;
            ' otherwise they are replaced by the next codes after the last existing row. supcode
            ' is a String, so the number is stored as the text 200. salescode is module-level and
            ' is also overwritten by header overrides and by each ledger lookup.
            Dim supcode As String = 200
            salescode = 300
            tnam = 400
            Dim trrow, salesrow As DataRow
            Dim Dt1 As New DataSet
            Dim Qry As String
            Dim dts As New DataSet
            Dim dts1 As New DataSet
            Dim Dt11 As New DataSet
            Dim cmd As OleDb.OleDbCommand
            ' TrDr is the side used for the party and payment lines, and TrCr is the opposite
            ' side, which the store-total line reads. Both are set below from the bill type and
            ' from the sign of final plus cash.
            Dim TrDr As String = String.Empty
            Dim TrCr As String = String.Empty

            Dim sstaty As String
            Dim dtdis As New DataTable
            ' Working table of totals, filled twice. First it holds one row per tax, rate, flag
            ' and store group of the items. It is then cleared and refilled with those rows
            ' regrouped by tax, rate, ledger override and store. Every later posting step reads
            ' this table, not disDt.
            dtdis.Columns.Add("rate_qty_dis", GetType(Double))
            dtdis.Columns.Add("sstaamo", GetType(Double))
            dtdis.Columns.Add("excise", GetType(Double))
            dtdis.Columns.Add("ssta", GetType(Double))
            dtdis.Columns.Add("tax", GetType(String))
            dtdis.Columns.Add("flag", GetType(String))
            dtdis.Columns.Add("mfrmisc1", GetType(String))
            dtdis.Columns.Add("mfrmisc2", GetType(String))
            dtdis.Columns.Add("godwon", GetType(String))

            ' Only the first header row is used; any further rows in mdisDt are ignored.
            trrow = mdisDt.Rows(0)
            ' A type outside this list skips the whole body, so the method writes nothing and
            ' opens no connection.
            If trrow.Item("Type").ToString = "S" Or trrow.Item("Type").ToString = "R" Or trrow.Item("Type").ToString = "W" Or trrow.Item("Type").ToString = "O" Or trrow.Item("Type").ToString = "DS" Or trrow.Item("Type").ToString = "CS" Then
                If trrow.Item("Type").ToString = "S" Then
                    Book = "S"
                    bookcode = "YA"
                    ' For S, DS and O, a bill total (final plus cash) of zero or more puts the
                    ' party on the debit side, and a negative total flips it. Example: final 500
                    ' and cash 0 give TrDr Dr and TrCr Cr; final -120 and cash 0 give TrDr Cr and
                    ' TrCr Dr.
                    If (trrow.Item("final") + trrow.Item("cash")) < 0 Then
                        TrDr = "Cr"
                        TrCr = "Dr"
                    Else
                        TrDr = "Dr"
                        TrCr = "Cr"
                    End If
                ElseIf trrow.Item("Type").ToString = "DS" Then
                    Book = "DS"
                    bookcode = "YS"
                    If (trrow.Item("final") + trrow.Item("cash")) < 0 Then
                        TrDr = "Cr"
                        TrCr = "Dr"
                    Else
                        TrDr = "Dr"
                        TrCr = "Cr"
                    End If
                ElseIf trrow.Item("Type").ToString = "CS" Then
                    ' CS uses the opposite orientation from S. A non-negative total gives TrDr Cr,
                    ' so the party is credited; a negative total gives TrDr Dr.
                    Book = "CS"
                    bookcode = "YS"
                    If (trrow.Item("final") + trrow.Item("cash")) < 0 Then
                        TrDr = "Dr"
                        TrCr = "Cr"
                    Else
                        TrDr = "Cr"
                        TrCr = "Dr"
                    End If
                ElseIf trrow.Item("Type").ToString = "O" Then
                    ' Type O is written under book D with code YB, with the same sign rule as S.
                    Book = "D"
                    bookcode = "YB"
                    If (trrow.Item("final") + trrow.Item("cash")) < 0 Then
                        TrDr = "Cr"
                        TrCr = "Dr"
                    Else
                        TrDr = "Dr"
                        TrCr = "Cr"
                    End If
                ElseIf trrow.Item("Type").ToString = "R" Or trrow.Item("Type").ToString = "W" Then
                    ' R and W share book E and code YF. Like CS, they credit the party when the
                    ' total is zero or more.
                    Book = "E"
                    bookcode = "YF"
                    If (trrow.Item("final") + trrow.Item("cash")) < 0 Then
                        TrDr = "Dr"
                        TrCr = "Cr"
                    Else
                        TrDr = "Cr"
                        TrCr = "Dr"
                    End If
                End If
                ' A non-empty salun on the header forces one sales ledger (salun) and one tax
                ' ledger (taxun) for the whole bill. These codes are copied into every total as
                ' mfrmisc1 and mfrmisc2, and totals that carry them skip the supportall lookup and
                ' ledger creation. An empty salun leaves both blank, so each rate finds or creates
                ' its own ledgers.
                If trrow.Item("salun") <> "" Then
                    sscode = trrow.Item("salun")
                    tname = trrow.Item("taxun")
                    salescode = trrow.Item("salun")
                    tnam = trrow.Item("taxun")
                Else
                    sscode = ""
                    tname = ""
                End If


                Dim tcmd As New OleDb.OleDbCommand
                'Sales Voucher In Approach
                dtdis.Rows.Clear()
                ' Groups the item lines by tax code, rate, flag, store and status, drops groups
                ' whose mfritem is DELETE or CANCEL, and sums the item amount, tax amount and
                ' excise amount of each group. ssta and the three amount columns are read with
                ' Field(Of Double), so a null value there throws into the outer Catch. A null tax,
                ' flag or godwon becomes Nothing and forms a group of its own.
                Dim arrm1 = From a In disDt Group By tax = a.Field(Of String)("tax"), ssta = a.Field(Of Double)("ssta"),
                                  flag = a.Field(Of String)("flag"), godwon = a.Field(Of String)("godwon"), mfritem = a.Field(Of String)("mfritem") Into g = Group
                               Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                               Select ssta, tax, flag, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sstaamo = g.Sum(Function(p) p.Field(Of Double)("sstaamo")), excise = g.Sum(Function(p) p.Field(Of Double)("exiamo"))
                ' Each group becomes one first-pass row. Rows.Add with no arguments appends a
                ' blank row, which is then taken as the last row and filled column by column.
                For Each dr In arrm1
                    dtdis.Rows.Add()
                    Dim dtrow As DataRow = dtdis.Rows(dtdis.Rows.Count - 1)
                    ' On a plain sale (Type S), flag 5 groups are stored negated. When the second
                    ' grouping drops the flag, they then subtract from the other items of the same
                    ' rate. Example: a rate with 1000 of ordinary items and 200 of flag 5 items
                    ' ends as 1000 + (-200) = 800.
                    If trrow.Item("Type").ToString = "S" And dr.flag = "5" Then
                        dtrow("rate_qty_dis") = dr.rate_qty_dis * -1
                        dtrow("sstaamo") = dr.sstaamo * -1
                        dtrow("excise") = dr.excise * -1
                    Else
                        dtrow("rate_qty_dis") = dr.rate_qty_dis
                        dtrow("sstaamo") = dr.sstaamo
                        dtrow("excise") = dr.excise
                    End If
                    dtrow("ssta") = dr.ssta
                    If trrow.Item("ltype") = "P" Then
                        dtrow("tax") = IIf(Setting.SalInExAccount = "Y", dr.tax, Mid(dr.tax, 1, 1) + "E" + Mid(dr.tax, 3, 1))
                    ElseIf trrow.Item("ltype") = "I" Then
                        dtrow("tax") = Left(dr.tax, 1) + "IS"
                    ElseIf trrow.Item("ltype") = "E" Then
                        dtrow("tax") = Left(dr.tax, 1) + "ES"
                    End If
                    ' The flag is copied but is not a key of the second grouping, so rows that
                    ' differ only in flag merge there.
                    dtrow("flag") = dr.flag
                    dtrow("mfrmisc1") = sscode
                    dtrow("mfrmisc2") = tname
                    ' The store is kept only when item-wise store accounts are on with a store
                    ' code other than 0. Otherwise every group gets an empty store, so stores do
                    ' not split the totals and the store-total line further down is not written.
                    If Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                        dtrow("godwon") = dr.godwon
                    Else
                        dtrow("godwon") = String.Empty
                    End If
                    dtrow = Nothing
                Next
                ' The first-pass rows are copied out and the table is emptied, so the same dtdis
                ' can hold the regrouped totals that every later step reads.
                If dtdis.Rows.Count > 0 Then
                    Dim dtdisnew As New DataTable
                    dtdisnew = dtdis.Copy
                    dtdis.Rows.Clear()
                    'Groupping start for data table
                    Dim qtyes = From a In dtdisnew Group By tax = a.Field(Of String)("tax"), ssta = a.Field(Of Double)("ssta"),
                                     mfrmisc1 = a.Field(Of String)("mfrmisc1"), mfrmisc2 = a.Field(Of String)("mfrmisc2"),
                                    godwon = a.Field(Of String)("godwon") Into g = Group
                                      Select ssta, tax, mfrmisc1, mfrmisc2, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                                 sstaamo = g.Sum(Function(p) p.Field(Of Double)("sstaamo")), excise = g.Sum(Function(p) p.Field(Of Double)("excise"))
                    ' The regrouped query merges the first-pass rows by tax code, rate, override
                    ' ledgers and store and sums the three amounts. Each result row becomes one
                    ' row of dtdis and, later, at most one sales line.
                    For Each row In qtyes
                        dtdis.Rows.Add()
                        Dim dtrowo As DataRow = dtdis.Rows(dtdis.Rows.Count - 1)
                        dtrowo("rate_qty_dis") = row.rate_qty_dis
                        dtrowo("sstaamo") = row.sstaamo
                        dtrowo("excise") = row.excise
                        dtrowo("ssta") = row.ssta
                        dtrowo("tax") = row.tax
                        dtrowo("mfrmisc1") = row.mfrmisc1
                        dtrowo("mfrmisc2") = row.mfrmisc2
                        dtrowo("godwon") = row.godwon
                        ' Only totals without a header override need a ledger lookup. The
                        ' supportall cache is searched for a J62 row with misc4 vat, the same rate
                        ' and a matching type. The whole type must match when SalInExAccount is Y;
                        ' otherwise only its first and third characters are compared.
                        If row.mfrmisc1 = "" Then
                            ' Example: rate 12 and tax code TES with SalInExAccount N build a
                            ' filter on tax=12 with substring(type,1,1)='T' and
                            ' substring(type,3,1)='S'. DataTable filter expressions use a 1-based
                            ' SUBSTRING(expr, start, length).
                            Qry = " sgcode='J62' and misc4='vat' and tax=" & row.ssta & " " & IIf(Setting.SalInExAccount = "Y", " and type='" & row.tax & "'", " and substring(type,1,1)='" & Mid(row.tax, 1, 1) & "'  and substring(type,3,1)='" & Mid(row.tax, 3, 1) & "'") & ""
                            stsearch = False
                            ' The loop only records whether any row matched; the row itself is not
                            ' used at this point.
                            Dim foundrows() As DataRow = dtSupportAll.Select(Qry, "code")
                            For i As Integer = 0 To foundrows.Length - 1
                                Dim foundrow As DataRow = foundrows(i)
                                stsearch = True
                                Exit For
                            Next
                            ' No sale type exists yet for this rate and tax code. New supportall
                            ' codes are worked out, a sale-type entry is added, and its sales and
                            ' tax ledgers are created.
                            If stsearch = False Then
                                'create new ledger
                                Dim cn As New OleDb.OleDbConnection
                                cn.ConnectionString = connectionString
                                cn.Open()
                                ' The J6 and J5 group rows are sorted numerically by code, so the
                                ' last row carries the highest code. The server form uses CAST;
                                ' the other form uses Val, a function of the Access SQL dialect.
                                If DataFrom = "server" Then
                                    Qry = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
                                Else
                                    Qry = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
                                End If
                                Dim adp = New OleDb.OleDbDataAdapter(Qry, cn)
                                Dt1 = New DataSet
                                adp.Fill(Dt1, "supportall")
                                cn.Close()
                                ' New codes are one above the last row: code+1 for the supportall
                                ' entry, and that same row's scode+1 and tcode+1 for the sales and
                                ' tax ledgers. Example: a last row with code 57, scode 340 and
                                ' tcode 440 gives 58, 341 and 441. With no rows, the seed values
                                ' set at the start are used.
                                If Dt1.Tables("supportall").Rows.Count > 0 Then
                                    salesrow = Dt1.Tables("supportall").Rows(Dt1.Tables("supportall").Rows.Count - 1)
                                    supcode = Val(salesrow.Item("code")) + 1
                                    salescode = salesrow.Item("scode") + 1
                                    tnam = salesrow.Item("tcode") + 1
                                End If
                                Try
                                    ' Names are built from the first and last character of the tax
                                    ' code and from the rate formatted with Setting.DecimalGSTper
                                    ' decimals. Example: first character T, last character S, rate
                                    ' 5 and two decimals give the short name LS 5.00 %, the sales
                                    ' ledger LOCAL SALES 5.00 % and the tax ledger LOCAL SALES TAX
                                    ' 5.00 %.
                                    If Left(row.tax, 1) = "T" Then
                                        If Right(row.tax, 1) = "M" Then
                                            stcode = "LS MRP " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            sname = "LOCAL SALES MRP " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            taxname = "LOCAL SALES MRP TAX " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            ' Registers the new sale type in supportall. The
                                            ' arguments include the new code, the short name,
                                            ' group J62 with the sales code and name, group D12
                                            ' with the tax code and name, the numeric rate and the
                                            ' tax code.
                                            InsertInto_SupportAll_SaleTypes(cn, supcode, stcode, "J62", salescode, sname, "D12", tnam, taxname, Val(row.ssta), row.tax, "N", "stype", "", "", 0, "", "vat")
                                        ElseIf Right(row.tax, 1) = "S" Then
                                            stcode = "LS " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            sname = "LOCAL SALES " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            taxname = "LOCAL SALES TAX " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            InsertInto_SupportAll_SaleTypes(cn, supcode, stcode, "J62", salescode, sname, "D12", tnam, taxname, Val(row.ssta), row.tax, "N", "stype", "", "", 0, "", "vat")
                                        End If
                                    ElseIf Left(row.tax, 1) = "P" Then
                                        ' Codes starting with P follow the same pattern as T, with
                                        ' TAXPAID in the names and LSP as the short-name prefix.
                                        If Right(row.tax, 1) = "M" Then
                                            stcode = "LSP MRP " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            sname = "LOCAL SALES TAXPAID ON MRP " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            taxname = "LOCAL SALES TAXPAID ON MRP TAX " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            InsertInto_SupportAll_SaleTypes(cn, supcode, stcode, "J62", salescode, sname, "D12", tnam, taxname, Val(row.ssta), row.tax, "N", "stype", "", "", 0, "", "vat")
                                        ElseIf Right(row.tax, 1) = "S" Then
                                            stcode = "LSP " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            sname = "LOCAL SALES TAXPAID " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            taxname = "LOCAL SALES TAXPAID TAX " + Format(row.ssta, "0." + New String("0", Setting.DecimalGSTper)) + " %"
                                            InsertInto_SupportAll_SaleTypes(cn, supcode, stcode, "J62", salescode, sname, "D12", tnam, taxname, Val(row.ssta), row.tax, "N", "stype", "", "", 0, "", "vat")
                                        End If
                                    ElseIf Left(row.tax, 1) = "E" Then
                                        ' Exempt codes get fixed names whatever the rate, and no
                                        ' tax ledger is created for them further down.
                                        stcode = "LS EXMT"
                                        sname = "LOCAL SALES EXEMPTED"
                                        taxname = "LOCAL SALES EXEMPTED TAX"
                                        InsertInto_SupportAll_SaleTypes(cn, supcode, stcode, "J62", salescode, sname, "D12", tnam, taxname, Val(row.ssta), row.tax, "N", "stype", "", "", 0, "", "vat")
                                    End If
                                    ' Reloading the cache right after the insert lets a later
                                    ' total with the same rate and type find this entry instead of
                                    ' creating a second one. It also lets the posting loop below
                                    ' read the new codes.
                                    dataTable_SupportAll()
                                Catch ex As Exception
                                    ' Each failure is shown in ErrorInfoForm with a step number,
                                    ' page and description. Processing then continues with the
                                    ' next step.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                                Try
                                    ' Creates the sales ledger under group J62 with the new sales
                                    ' code and name. It is attempted even if the sale-type insert
                                    ' above failed.
                                    InsertInto_SupportAll_SalesPurchLedgers(cn, "J62", salescode, sname)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                                ' Exempt tax codes (first character E) get no tax ledger.
                                If Left(row.tax, 1) <> "E" Then
                                    Try
                                        InsertInto_SupportAll_SalesPurchLedgers(cn, "D12", tnam, taxname)
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If

                                ' Reloads the ledger cache, so the existence checks below and
                                ' LedgerBalanceUpdate_dtLedger see the new ledgers.
                                dataTable_Ledgers()
                            Else
                                ' A sale type already exists. Qry still holds the same filter, so
                                ' the same rows are fetched again and each one is checked for
                                ' missing ledgers.
                                Dt1 = New DataSet
                                foundrows = dtSupportAll.Select(Qry, "code")
                                For i As Integer = 0 To foundrows.Length - 1
                                    Dim foundrow As DataRow = foundrows(i)
                                    ' Repeats the rate and type test that the filter already made.
                                    ' Each row that passes gets its sales ledger (scode) created
                                    ' when dtLedger lacks it, and also its tax ledger (tcode)
                                    ' unless its type starts with E.
                                    If foundrow.Item("tax") = row.ssta And (IIf(Setting.SalInExAccount = "Y", Trim(foundrow.Item("Type").ToString) = Trim(row.tax), Mid(Trim(foundrow.Item("Type").ToString), 1, 1) = Mid(Trim(row.tax), 1, 1) And Mid(Trim(foundrow.Item("Type").ToString), 3, 1) = Mid(Trim(row.tax), 3, 1))) Then
                                        Dim foundld As Boolean = False
                                        Dim rows As DataRow()
                                        ' A ledger counts as existing when dtLedger has a row
                                        ' whose id equals the code; the loop only sets the flag.
                                        rows = dtLedger.Select("id='" & foundrow.Item("scode") & "'")
                                        For Each row1 As DataRow In rows
                                            foundld = True
                                        Next
                                        If foundld = False Then
                                            'create new ledger
                                            Try
                                                ' A fresh connection object with the shared
                                                ' connection string is passed to the insert helper
                                                ' each time. The cache is reloaded at once, so a
                                                ' later total that uses the same code does not
                                                ' insert it again.
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection With {.ConnectionString = connectionString}, "J62", foundrow.Item("scode"), foundrow.Item("sname"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' Tax ledgers are checked only for non-exempt types,
                                        ' matching the creation branch above.
                                        If Left(foundrow.Item("type").ToString, 1) <> "E" Then
                                            foundld = False
                                            Dim rows1 As DataRow()
                                            rows1 = dtLedger.Select("id='" & foundrow.Item("tcode") & "'")
                                            For Each row2 As DataRow In rows1
                                                foundld = True
                                            Next
                                            If foundld = False Then
                                                'create new ledger
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection With {.ConnectionString = connectionString}, "D12", foundrow.Item("tcode"), foundrow.Item("tname"))
                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

                'Sales And Tax Voucher
                'Sales Voucher Cash

                Dim cmdqty As OleDb.OleDbCommand
                ' Item code, quantity and rate copied onto every payment line when
                ' quantity-in-ledger is on; all three stay 0 otherwise.
                Dim ccode As Double
                Dim cqty As Double
                Dim crate As Double

                ' One connection serves all the vouchers inserts and the closing update. It stays
                ' open through the remaining steps and is closed at the end or in the outer Catch.
                cn2.ConnectionString = connectionString
                cn2.Open()
                ccode = 0
                cqty = 0
                crate = 0
                ' Re-reads the saved item lines of this bill from dis, matching voucher and vcn
                ' and skipping DELETE and CANCEL lines. OleDb binds the ? placeholders by
                ' position, so the order of the AddWithValue calls, not their names, decides which
                ' value fills which placeholder. A null entryno is sent as an empty string.
                If Setting.QtyInLedger = "Y" Then
                    cmdqty = New OleDb.OleDbCommand
                    cmdqty.Connection = cn2
                    cmdqty.CommandText = "select qty,rate,code,flag from dis where voucher=? and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    cmdqty.Parameters.AddWithValue("@voucher", voucherno)
                    cmdqty.Parameters.AddWithValue("@vcn", If(entryno, String.Empty))
                    Dim adap = New OleDb.OleDbDataAdapter(cmdqty)
                    Dim qtyds = New DataSet
                    adap.Fill(qtyds, "dis")
                    ' Each row overwrites the three values, so only the last row returned is kept.
                    ' Flag 5 rows keep their quantity and other rows are negated. Example: rows
                    ' (code 10, qty 3, flag 1) then (code 11, qty 2, flag 5) leave ccode 11 and
                    ' cqty 2 with that row's rate; in the reverse order they leave ccode 10 and
                    ' cqty -3.
                    For Each rtd As DataRow In qtyds.Tables(0).Rows
                        If rtd("flag") = "5" Then
                            ccode = rtd("code")
                            cqty = rtd("qty")
                            crate = rtd("rate")
                        Else
                            ccode = rtd("code")
                            cqty = rtd("qty") * -1
                            crate = rtd("rate")
                        End If
                    Next
                End If

                ' Cash and card bills are settled at once. The party may get a zero-amount line
                ' that points at the payment account, and the payment account gets the amount.
                If trrow.Item("status").ToString = "CASH" Or trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                    Try
                        ' The zero line is written for card statuses, for any party other than
                        ' 2001, or when user-wise cash accounts are on and the party differs from
                        ' the user's cash account. Example: a cash bill to party 2001 with
                        ' user-wise accounts off writes no zero line, while a cash bill to party
                        ' 4501 writes one.
                        If trrow.Item("codep").ToString <> "2001" Or (UserPower.UserWiseCashAccount = "Y" And trrow.Item("codep").ToString <> UserPower.UserWiseCashAccountCode) Or trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            ' The 25 placeholders bind in order, so the parameters below must be
                            ' added in exactly the listed column order. That includes the cd,
                            ' debit and credit trio, which each branch adds in the same order.
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            ' Both branches post zero amounts and only cd follows TrDr. The line
                            ' links the party to the payment account without moving money.
                            If TrDr = "Dr" Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                            If trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                                ' Card statuses map to fixed accounts: CARD-1 to 181, CARD-2 to
                                ' 182, PUMPCARD to 183.
                                cmd.Parameters.AddWithValue("@pcode1", IIf(trrow.Item("status") = "CARD-1", "181", IIf(trrow.Item("status") = "CARD-2", "182", IIf(trrow.Item("status") = "PUMPCARD", "183", "2001"))))
                            Else
                                ' Cash goes to the user's own cash account when user-wise cash
                                ' accounts are on, otherwise to 2001.
                                cmd.Parameters.AddWithValue("@pcode1", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                            End If
                            ' The creator and modifier columns and their times are copied from the
                            ' header, here and on every later line.
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                            cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                            cmd.Parameters.AddWithValue("@icode", ccode)
                            cmd.Parameters.AddWithValue("@iqty", cqty)
                            cmd.Parameters.AddWithValue("@irate", crate)
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        End If
                        ' Payment account line: the card account or the cash account carries the
                        ' money for this bill on the TrDr side.
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        If trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                            cmd.Parameters.AddWithValue("@pcode", IIf(trrow.Item("status") = "CARD-1", "181", IIf(trrow.Item("status") = "CARD-2", "182", IIf(trrow.Item("status") = "PUMPCARD", "183", "2001"))))
                        Else
                            cmd.Parameters.AddWithValue("@pcode", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                        End If
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        If TrDr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            If trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                                ' Card bills post the whole final amount; cash bills post only the
                                ' cash column. Amounts are rounded to Setting.Deci places and made
                                ' positive, because cd carries the side. Example: cash -250.456
                                ' with Deci 2 is posted as 250.46.
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)))
                            End If
                            cmd.Parameters.AddWithValue("@credit", 0)
                            ' Keeps the in-memory ledger balance in dtLedger in step with this
                            ' line. The account is read back from the @pcode parameter, so it is
                            ' the same code that is written.
                            LedgerBalanceUpdate_dtLedger(cmd.Parameters("@pcode").Value, cmd.Parameters("@debit").Value, "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            If trrow.Item("status").ToString = "CARD-1" Or trrow.Item("status").ToString = "CARD-2" Or trrow.Item("status").ToString = "PUMPCARD" Then
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)))
                            End If
                            LedgerBalanceUpdate_dtLedger(cmd.Parameters("@pcode").Value, cmd.Parameters("@credit").Value, "Cr")
                        End If
                        ' The counterpart column holds the party, except that party 2001 leaves it
                        ' blank. Blank pcode1 values are filled with the last sales ledger code by
                        ' the update at the end.
                        If trrow.Item("codep").ToString <> "2001" Then
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep"))
                        Else
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        End If
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", ccode)
                        cmd.Parameters.AddWithValue("@iqty", cqty)
                        cmd.Parameters.AddWithValue("@irate", crate)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try
                    'Sales Voucher Split
                ElseIf trrow.Item("status").ToString = "SPLIT" Then
                    ' Split bills: the party is posted with the whole final amount and the cash
                    ' account with the cash part, both on the TrDr side, each updating its
                    ' in-memory balance.
                    Try
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", trrow.Item("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        If TrDr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(trrow.Item("codep"), Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(trrow.Item("codep"), Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)), "Cr")
                        End If
                        ' The party line's counterpart is the cash account, chosen the same way as
                        ' for cash bills.
                        cmd.Parameters.AddWithValue("@pcode1", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", ccode)
                        cmd.Parameters.AddWithValue("@iqty", cqty)
                        cmd.Parameters.AddWithValue("@irate", crate)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        ' The cash line uses the same cash-account choice and names the party as
                        ' its counterpart.
                        cmd.Parameters.AddWithValue("@pcode", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        If TrDr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(trrow.Item("cash")), Setting.Deci)), "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep"))
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", ccode)
                        cmd.Parameters.AddWithValue("@iqty", cqty)
                        cmd.Parameters.AddWithValue("@irate", crate)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                        ' With multi-adjustment on, the card and cheque parts of a split bill each
                        ' get their own line on the TrDr side. A part is written only when its
                        ' amount is above zero; zero or negative parts are skipped.
                        If Setting.MultiAdjustmentCashReceived = "Y" Then
                            ' The card 1 part goes to account 181 with the party as counterpart
                            ' and updates that account's in-memory balance.
                            If Val(trrow.Item("amtCard1")) > 0 Then
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "181")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                                If TrDr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("amtCard1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                    LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(trrow.Item("amtCard1")), Setting.Deci)), "Dr")
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("amtCard1")), Setting.Deci)))
                                    LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(trrow.Item("amtCard1")), Setting.Deci)), "Cr")
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep"))
                                cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", Book)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", ccode)
                                cmd.Parameters.AddWithValue("@iqty", cqty)
                                cmd.Parameters.AddWithValue("@irate", crate)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.ExecuteNonQuery()
                            End If
                            ' The card 2 part goes to account 182 in the same way.
                            If Val(trrow.Item("amtCard2")) > 0 Then
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "182")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                                If TrDr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("amtCard2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                    LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(trrow.Item("amtCard2")), Setting.Deci)), "Dr")
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("amtCard2")), Setting.Deci)))
                                    LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(trrow.Item("amtCard2")), Setting.Deci)), "Cr")
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep"))
                                cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", Book)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", ccode)
                                cmd.Parameters.AddWithValue("@iqty", cqty)
                                cmd.Parameters.AddWithValue("@irate", crate)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.ExecuteNonQuery()
                            End If
                            ' The cheque part is written with account code 181 and the party as
                            ' counterpart.
                            If Val(trrow.Item("amtCheque")) > 0 Then
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "181")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                                If TrDr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("amtCheque")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("amtCheque")), Setting.Deci)))
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep"))
                                cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", Book)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", ccode)
                                cmd.Parameters.AddWithValue("@iqty", cqty)
                                cmd.Parameters.AddWithValue("@irate", crate)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Else
                    'Sales Voucher Credit
                    Try
                        ' Credit bills (any other status) get a single party line for the whole
                        ' final amount on the TrDr side. Its pcode1 is blank, and the closing
                        ' update fills it with the last sales ledger code.
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", trrow.Item("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        If TrDr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(trrow.Item("codep"), Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)), "Dr")
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(trrow.Item("codep"), Math.Abs(Math.Round(Val(trrow.Item("final")), Setting.Deci)), "Cr")
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "")
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", trrow.Item("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", trrow.Item("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", trrow.Item("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", ccode)
                        cmd.Parameters.AddWithValue("@iqty", cqty)
                        cmd.Parameters.AddWithValue("@irate", crate)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' Totals shared by the store line and the per-rate loop. Each is reset or
                ' reassigned before use.
                Dim qtypur As String = String.Empty
                Dim tinv As Double
                Dim amtexc As Double
                Dim amtsst As Double
                Dim amtssta As Double
                ' The store split applies only to plain sales (Type S) when all of these hold: the
                ' store is not 01, stores are asked per item (StoreAsk E), auto selection and the
                ' other-account store settings are on, and the store code is not 0. The totals of
                ' the configured store are then posted as one line to account 177, and the
                ' per-rate loop below handles only the other stores.
                If Setting.Store <> "01" And Setting.StoreAsk = "E" And Setting.StoreItemWise_AutoSelection = "Y" And trrow.Item("type") = "S" And Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                    ' Filter text for dtdis.Select. It stays empty when the condition fails, and
                    ' Select with an empty filter returns every row.
                    qtypur = "godwon='" + Setting.StoreItemWise_StoreCode + "'"
                    amtexc = 0
                    amtsst = 0
                    amtssta = 0
                    ' Sums item, tax and excise amounts across all rates of the configured store,
                    ' so this one line carries item value plus tax plus excise. Example: store
                    ' totals of 800 with tax 40 and 200 with tax 10, no excise, give one line of
                    ' 1050.
                    For Each tr1 As DataRow In dtdis.Select(qtypur, "ssta,tax")
                        amtexc = amtexc + tr1.Item("excise")
                        amtsst = amtsst + tr1.Item("rate_qty_dis")
                        amtssta = amtssta + tr1.Item("sstaamo")
                    Next
                    If amtssta <> 0 Or amtsst <> 0 Then
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        ' The sales-side lines use this shorter 19-column insert, without the mr,
                        ' gene1, ccode and item fields of the payment lines. The parameter order
                        ' must still follow the column list.
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "177")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        ' With TrCr Cr, a positive item total is credited and a zero or negative
                        ' one debited. With TrCr Dr, a negative total is debited and a zero or
                        ' positive one credited. Since this line runs only for Type S, TrCr is Dr
                        ' only when final plus cash is negative.
                        If TrCr = "Cr" Then
                            If amtsst > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            If amtsst < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                    End If
                    ' From here on the per-rate loop reads only rows of other stores, so the
                    ' configured store's amounts are not posted twice.
                    qtypur = "godwon<>'" + Setting.StoreItemWise_StoreCode + "'"
                End If
                ' One sales line per remaining total, sorted by rate and tax code. Each total has
                ' its own Try, so a failure on one rate is reported and the loop moves on to the
                ' next.
                For Each tr1 As DataRow In dtdis.Select(qtypur, "ssta,tax")
                    Try
                        ' Totals carrying header overrides post directly to those sales and tax
                        ' ledgers.
                        If tr1.Item("mfrmisc1") <> "" Then
                            amtexc = tr1.Item("excise")
                            amtsst = tr1.Item("rate_qty_dis")
                            amtssta = tr1.Item("sstaamo")
                            salescode = tr1.Item("mfrmisc1")
                            tnam = tr1.Item("mfrmisc2")
                        Else
                            ' Without an override, the ledgers come from the first supportall row
                            ' matching the rate and tax code, using the same filter as the
                            ' creation step. If nothing matches, the amounts stay 0 and the check
                            ' below skips the total.
                            amtexc = 0
                            amtsst = 0
                            amtssta = 0
                            Qry = "sgcode='J62'  and misc4='vat' and tax=" & tr1.Item("ssta") & " " & IIf(Setting.SalInExAccount = "Y", " and type='" & tr1.Item("tax") & "'", " and substring(type,1,1)='" & Mid(tr1.Item("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(tr1.Item("tax"), 3, 1) & "'") & ""
                            Dim foundrows() As DataRow = dtSupportAll.Select(Qry)
                            For i As Integer = 0 To foundrows.Length - 1
                                Dim foundrow As DataRow = foundrows(i)
                                Try
                                    amtexc = tr1.Item("excise")
                                    amtsst = tr1.Item("rate_qty_dis")
                                    amtssta = tr1.Item("sstaamo")
                                    ' salesname is module-level. It and the other values read here
                                    ' come from the first matching row only, because the loop
                                    ' exits after it.
                                    salesname = foundrow.Item("sname").ToString()
                                    taxname = foundrow.Item("TNAME").ToString()
                                    salescode = foundrow.Item("scode")
                                    tnam = foundrow.Item("tcode")
                                    tinv = foundrow.Item("tax")
                                    sstaty = foundrow.Item("Type")
                                    Exit For
                                Catch ex As Exception
                                End Try
                            Next
                        End If
                        ' When excise is on with rounding, excise is rounded to a whole amount
                        ' before it is added anywhere. Math.Round rounds halves to even, so 12.6
                        ' becomes 13 and 12.5 becomes 12.
                        If Setting.Excise = "Y" And Setting.ExciseRound = "Y" Then amtexc = Math.Round(amtexc, 0)

                        ' A total with no item amount and no tax is skipped, even when it has
                        ' excise.
                        If amtssta <> 0 Or amtsst <> 0 Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", salescode.ToString)
                            ' Remembers the sales ledger of the latest line written. The closing
                            ' update uses the last one as the counterpart for blank pcode1 values.
                            lastscode = salescode.ToString

                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            ' For S, DS and O, a positive item total is credited to sales and a
                            ' zero or negative one debited. For R, W and CS the sides are swapped.
                            If (trrow.Item("type") = "S" Or trrow.Item("type") = "DS" Or trrow.Item("type") = "O") Then
                                If amtsst > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    ' What the sales line carries depends on the tax code and the
                                    ' excise setting. Codes starting with P include their tax in
                                    ' the sales line; others leave it to the tax line. With
                                    ' ExciseAccount Y excise goes to its own line; otherwise it is
                                    ' added here. Example: item 1000, tax 50, excise 20 give 1070
                                    ' for P with ExciseAccount N, 1050 for P with Y, 1020 for
                                    ' other codes with N, and 1000 for other codes with Y.
                                    If Left(tr1.Item("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtexc), Setting.Deci)))
                                        End If
                                    End If
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(tr1.Item("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtexc), Setting.Deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If amtsst > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(tr1.Item("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtsst + amtexc), Setting.Deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Left(tr1.Item("tax").ToString, 1) = "P" Then
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtssta + amtexc), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtsst + amtexc), Setting.Deci)))
                                        End If
                                    End If
                                End If
                            End If

                            ' The party is the counterpart of every sales, tax, excise, round and
                            ' other-charge line.
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                            '''''''''''''Sales Tax Account''''''''''''''
                            If Left(tr1.Item("tax").ToString, 1) = "T" And amtssta <> 0 Then
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", tnam.ToString)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                                ' Uses the sales-line direction rule, keyed on the tax amount: for
                                ' S, DS and O positive tax is credited, for the other types
                                ' debited. Example: tax -18 on a Type S bill gives Dr 18.
                                If (trrow.Item("type") = "S" Or trrow.Item("type") = "DS" Or trrow.Item("type") = "O") Then
                                    If amtssta > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtssta), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtssta), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If amtssta > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtssta), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtssta), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", Book)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.ExecuteNonQuery()
                            End If

                            '''''''''''''''Excise Account''''''''''''
                            If amtexc <> 0 And Setting.ExciseAccount = "Y" Then
                                cmd = New OleDb.OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "161")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                                If (trrow.Item("type") = "S" Or trrow.Item("type") = "DS" Or trrow.Item("type") = "O") Then
                                    If amtexc > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtexc), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtexc), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If amtexc > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amtexc), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amtexc), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                                eno = eno + 1
                                cmd.Parameters.AddWithValue("@e_no", eno)
                                cmd.Parameters.AddWithValue("@eno", eno)
                                cmd.Parameters.AddWithValue("@book", Book)
                                cmd.Parameters.AddWithValue("@type", bookcode)
                                cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next

                'Sales Voucher Round
                If trrow.Item("Round") <> 0 Then
                    Try
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "121")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        ' For S, DS and O, both branches of the total test write the same entry. A
                        ' negative round-off is debited and a positive one credited, whatever the
                        ' bill total. Example: Round -0.40 gives Dr 0.40.
                        If (trrow.Item("type") = "S" Or trrow.Item("type") = "DS" Or trrow.Item("type") = "O") Then
                            If trrow.Item("final") + trrow.Item("cash") > 0 Then
                                If CDbl(trrow.Item("Round")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("Round")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                                End If
                            End If
                        Else
                            ' For R, W and CS, a negative round-off is credited only when final
                            ' plus cash is positive; every other case is debited. Example: Round
                            ' -0.30 with total 500 gives Cr 0.30, Round -0.30 with total -500
                            ' gives Dr 0.30, and Round 0.20 gives Dr 0.20.
                            If CDbl(trrow.Item("Round")) < 0 And trrow.Item("final") + trrow.Item("cash") > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("Round")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' Sum of the other charges whose effect is neither Y nor S. Those charges are
                ' posted to their own ledgers, and this sum is then posted once more to account
                ' 131.
                Dim tamt As Double = 0
                'Sales Voucher Other 1
                Try
                    ' Other charge 1 is posted only when its amount is non-zero and it has a
                    ' ledger code.
                    If trrow.Item("othamt1") <> 0 And trrow.Item("othcode1").ToString <> "" Then
                        ' With effect Y or S, the charge is posted to its ledger only. Any other
                        ' effect, including blank, posts the same line and also adds the amount to
                        ' tamt.
                        If trrow.Item("otheffect1") = "Y" Or trrow.Item("otheffect1") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            ' On a TrDr Dr bill, a positive charge is credited to its ledger and a
                            ' negative one debited. On a TrDr Cr bill, a positive charge is
                            ' debited and a zero or negative one credited. Example: TrDr Dr and
                            ' othamt1 25 give Cr 25 on othcode1.
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt1")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt1")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        Else
                            ' Assigns rather than adds, since tamt is still 0 at this point;
                            ' charges 2 and 3 add to it.
                            tamt = Val(trrow.Item("othamt1"))
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt1")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt1")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt1")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                'Sales Voucher Other 2
                Try
                    ' Other charge 2 follows the same rules as charge 1, with its own amount, code
                    ' and effect columns.
                    If trrow.Item("othamt2") <> 0 And trrow.Item("othcode2").ToString <> "" Then
                        If trrow.Item("otheffect2") = "Y" Or trrow.Item("otheffect2") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt2")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt2")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        Else
                            ' Adds to whatever charge 1 contributed.
                            tamt = tamt + Val(trrow.Item("othamt2"))
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt2")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt2")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt2")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                'Sales Voucher Other 3
                Try
                    ' Other charge 3 follows the same rules as charges 1 and 2.
                    If trrow.Item("othamt3") <> 0 And trrow.Item("othcode3").ToString <> "" Then
                        If trrow.Item("otheffect3") = "Y" Or trrow.Item("otheffect3") = "S" Then
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt3")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt3")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        Else
                            ' Adds to the running sum from charges 1 and 2.
                            tamt = tamt + Val(trrow.Item("othamt3"))
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", trrow.Item("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                            If TrDr = "Dr" Then
                                If CDbl(trrow.Item("othamt3")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                End If
                            Else
                                If CDbl(trrow.Item("othamt3")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(trrow.Item("othamt3")), Setting.Deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                            eno = eno + 1
                            cmd.Parameters.AddWithValue("@e_no", eno)
                            cmd.Parameters.AddWithValue("@eno", eno)
                            cmd.Parameters.AddWithValue("@book", Book)
                            cmd.Parameters.AddWithValue("@type", bookcode)
                            cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    ' Posts the sum of the non-Y/S charges to account 131. A positive sum is
                    ' debited and a negative one credited, regardless of TrDr. Example: charge 1
                    ' of 25 and charge 3 of -5, both with effect N, give tamt 20 and Dr 20 on 131.
                    If tamt <> 0 Then
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", 131)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(trrow.Item("Date")))
                        If tamt > 0 Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(tamt, Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(tamt, Setting.Deci)))
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", trrow.Item("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", trrow.Item("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", trrow.Item("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", trrow.Item("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", trrow.Item("cmdt"))
                        eno = eno + 1
                        cmd.Parameters.AddWithValue("@e_no", eno)
                        cmd.Parameters.AddWithValue("@eno", eno)
                        cmd.Parameters.AddWithValue("@book", Book)
                        cmd.Parameters.AddWithValue("@type", bookcode)
                        cmd.Parameters.AddWithValue("@remark", trrow.Item("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.ExecuteNonQuery()
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' Fills every vouchers row with this voucher number and a blank pcode1 with the
                ' last sales ledger written. This covers the credit party line and the payment
                ' line when the party is 2001. If no sales line was written, lastscode is empty
                ' and the blanks stay blank. No inner Try surrounds this update, so a failure here
                ' goes to the outer Catch.
                Qry = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                cmd = New OleDb.OleDbCommand(Qry, cn2)
                cmd.Parameters.AddWithValue("@pcode1", lastscode)
                cmd.Parameters.AddWithValue("@voucher", trrow.Item("voucher"))
                cmd.ExecuteNonQuery()
                ' Closed here on success; the outer Catch closes it on failure.
                cn2.Close()
            End If
        Catch ex As Exception
            ' Any error outside the inner Try blocks shows the full exception text and stops the
            ' method. This includes an empty mdisDt, a missing column or a null amount in the
            ' grouping. Lines already inserted stay in vouchers, because no transaction wraps
            ' them.
            MsgBox(ex.ToString)
            cn2.Close()
        End Try
    End Sub
End Module
