' Turns one saved sales-type bill into a list of AccountVoucherClass entries, one debit or credit
' line per account, which the caller receives back. The bill header (the first row of mdisDt)
' fixes the book, the entry type and the side the party falls on. The item rows (disDt) are
' grouped twice into one working row per tax slab in the local table dis. Before posting, each
' LOCAL or CENTRAL slab is matched against the shared dtSupportAll table: with no match, new
' sale-type and ledger records are inserted and the shared tables are refreshed; with a match, any
' ledger it names that is absent from dtLedger is added. Entries are then built in a fixed order
' (payments, store, margin, sales and tax per slab, excise, round-off, other charges, freight)
' under one running counter, and a guarded section's failure goes to ErrorInfoForm while later
' sections still run.
Imports System.Data.OleDb

Partial Module transactionmodule

#Region "Accounts Save Sales GST Bill - NEW"
    ''' <summary>
    ''' Builds and returns the voucher entry list for one bill. mdisDt must hold the bill header in
    ''' its first row, with columns such as Type, final, cash, salun, taxun, ltype, codep, status,
    ''' voucher, vcn, Round, othamt1-3, othcode1-3, otheffect1-3, sexiamo and misc4. disDt holds the
    ''' item rows with tax, rate, amount, flag, godwon and mfritem columns. voucherno and entryno
    ''' are used only by the quantity query when QtyInLedger is on, and dtPayMod holds advance or
    ''' split payment rows for the same voucher. Apart from ledger creation and the closing pcode1
    ''' update, nothing is written here; the caller gets the list.
    ''' </summary>
    Public Function BillUpdate_Accounts_Sales_GST_NewOld(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByVal voucherno As Double, ByVal entryno As String, ByVal dtPayMod As DataTable) As List(Of AccountVoucherClass)

        'Creating List
        Dim lstAccountsVoucher As New List(Of AccountVoucherClass)
        ' A new AccountVoucherClass is created before each Add, so every list item is its own
        ' object and none is overwritten by a later entry.
        Dim cls As AccountVoucherClass = New AccountVoucherClass
        ' Only the sections wrapped in their own Try report through ErrorInfoForm and continue;
        ' anything thrown outside them lands in the final catch, which skips every later section
        ' and returns the entries added so far.
        Try
            Dim Book As String = ""
            Dim Type As String = ""

            ' Holds the cgst amount of the current LOCAL slab so that a second tax entry can be
            ' posted on the ttamo ledger; it is reset to zero at the start of each slab.
            Dim cgstAmount As Double
            ' j, m, k and stx are shared accumulators reused by several sections: j holds excise,
            ' m MRP-based excise, k the taxable amount and stx the tax amount of whatever is being
            ' posted at that moment.
            Dim j As Double = 0
            Dim m As Double = 0
            ' Set to the tax-on-margin account code when a margin entry is made; the closing
            ' vouchers update writes it into empty pcode1 values, and it stays empty when no
            ' margin entry is posted.
            Dim TempTOMVar As String = String.Empty
            ' Running entry number; it is incremented just before each assignment to E_no and Eno,
            ' so the first entry added is numbered 1 and numbers stay consecutive in list order.
            Dim i As Double = 0
            Dim k As Double
            Dim stx As Double

            ' lSS and ex1 carry the sales and tax identifiers from the header into every grouped
            ' row as mfrmisc1 and mfrmisc2, which later decide whether a slab is looked up or
            ' posted to fixed codes.
            Dim lSS As String = String.Empty
            Dim ex1 As String = String.Empty
            Dim ex2 As String = String.Empty
            Dim ttax As String = String.Empty
            Dim ttamo As String = String.Empty
            Dim ttaxname As String = String.Empty
            Dim ttamoname As String = String.Empty
            Dim stamo As String = String.Empty
            Dim stax As String
            Dim sales2 As String = String.Empty
            Dim tax2 As String = String.Empty

            ' stsearch, salescode and salesname are module-level and shared with other code, so
            ' they are set fresh here rather than relied on from an earlier call.
            stsearch = False
            ' Seed values for the next new codes; they survive only when the supportall query
            ' below returns no rows, otherwise they are replaced by the highest existing codes
            ' plus one. stax is a String, so the number is stored as its text.
            stax = 200
            salescode = 300
            ttax = 400
            ttamo = 450

            Dim dis_row As DataRow
            Dim dis_rowS As DataRow
            Dim itemRow As DataRow
            Dim dr As DataRow

            Dim cmd As OleDbCommand
            Dim con As OleDbConnection
            Dim Fld As String

            ' ds1 and ds2 are replaced by new DataSet instances before each fill, so only the
            ' latest query result is held in them.
            Dim ds As New DataSet
            Dim ds1 As New DataSet
            Dim ds2 As New DataSet
            Dim ds3 As New DataSet

            ' ExcSCode is the side (Dr or Cr) the party or payment accounts take for this bill,
            ' and ExcTCode is always the opposite side; several later sections choose their side
            ' from these two values.
            Dim ExcSCode As String = String.Empty
            Dim ExcTCode As String = String.Empty

            ' Working table with one row per tax slab; it is filled by the first grouping, copied,
            ' cleared and refilled by the second grouping, and then drives the sales and tax
            ' entries.
            Dim dis As DataTable = New DataTable
            dis.Columns.Add("non_taxable", GetType(Double))
            dis.Columns.Add("rate_qty_dis", GetType(Double))
            dis.Columns.Add("excise", GetType(Double))
            dis.Columns.Add("igst", GetType(Double))
            dis.Columns.Add("igstamo", GetType(Double))
            dis.Columns.Add("cgst", GetType(Double))
            dis.Columns.Add("cgstamo", GetType(Double))
            dis.Columns.Add("sgst", GetType(Double))
            dis.Columns.Add("sgstamo", GetType(Double))
            dis.Columns.Add("tax", GetType(String))
            dis.Columns.Add("flag", GetType(String))
            dis.Columns.Add("mfrmisc1", GetType(String))
            dis.Columns.Add("mfrmisc2", GetType(String))
            dis.Columns.Add("godwon", GetType(String))
            dis.Columns.Add("ssex", GetType(Double))

            'MAIN 
            dis_row = mdisDt.Rows(0)
            ' Only these six header types produce entries; for any other type the whole body is
            ' skipped and an empty list is returned.
            If dis_row.Item("Type").ToString = "S" Or dis_row.Item("Type").ToString = "R" Or dis_row.Item("Type").ToString = "W" Or dis_row.Item("Type").ToString = "O" Or dis_row.Item("Type").ToString = "DS" Or dis_row.Item("Type").ToString = "CS" Then

                ' Maps the bill type to Book and Type codes and picks the party side from the sign
                ' of final plus cash. For S, DS and O a total of zero or more puts the party on
                ' Dr; for CS, R and W it puts it on Cr, and a negative total swaps the side.
                ' Example: an S bill with final 1000 and cash 0 gives ExcSCode Dr and ExcTCode Cr.
                If dis_row.Item("Type").ToString = "S" Then
                    Book = "S"
                    Type = "YA"
                    ' final and cash are added as late-bound objects, so a DBNull in either column
                    ' throws here and ends in the outer catch.
                    If dis_row.Item("final") + dis_row.Item("cash") < 0 Then
                        ExcSCode = "Cr"
                        ExcTCode = "Dr"
                    Else
                        ExcSCode = "Dr"
                        ExcTCode = "Cr"
                    End If
                ElseIf dis_row.Item("Type").ToString = "DS" Then
                    Book = "DS"
                    Type = "YS"

                    If dis_row.Item("final") + dis_row.Item("cash") < 0 Then
                        ExcSCode = "Cr"
                        ExcTCode = "Dr"
                    Else
                        ExcSCode = "Dr"
                        ExcTCode = "Cr"
                    End If
                ElseIf dis_row.Item("Type").ToString = "CS" Then
                    Book = "CS"
                    Type = "YS"
                    If dis_row.Item("final") + dis_row.Item("cash") < 0 Then
                        ExcSCode = "Dr"
                        ExcTCode = "Cr"
                    Else
                        ExcSCode = "Cr"
                        ExcTCode = "Dr"
                    End If
                ElseIf dis_row.Item("Type").ToString = "O" Then
                    ' Header type O is recorded under Book D and Type YB, not under a book named
                    ' after the type.
                    Book = "D"
                    Type = "YB"
                    If dis_row.Item("final") + dis_row.Item("cash") < 0 Then
                        ExcSCode = "Cr"
                        ExcTCode = "Dr"
                    Else
                        ExcSCode = "Dr"
                        ExcTCode = "Cr"
                    End If
                ElseIf dis_row.Item("Type").ToString = "R" Or dis_row.Item("Type").ToString = "W" Then
                    ' R and W share one book and type, and both use the reversed side rule, like
                    ' CS.
                    Book = "E"
                    Type = "YF"
                    If dis_row.Item("final") + dis_row.Item("cash") < 0 Then
                        ExcSCode = "Dr"
                        ExcTCode = "Cr"
                    Else
                        ExcSCode = "Cr"
                        ExcTCode = "Dr"
                    End If
                End If

                'SALES ACCOUNT POSTING
                If dis_row.Item("salun") <> "" And dis_row.Item("salun") <> "LOCAL" And dis_row.Item("salun") <> "CENTRAL" Then
                    lSS = dis_row.Item("salun")
                    ex1 = dis_row.Item("taxun")
                    salescode = dis_row.Item("salun")
                    ttax = dis_row.Item("taxun")
                Else
                    If dis_row.Item("salun") = "LOCAL" Or dis_row.Item("salun") = "CENTRAL" Then
                        lSS = dis_row.Item("salun")
                        ex1 = ""
                    Else
                        lSS = "LOCAL"
                        ex1 = ""
                    End If
                End If
                ' Picks the group codes under which new sales and tax ledgers are filed: LOCAL
                ' uses J62/D12 and CENTRAL uses J61/D11. Any other value, including a custom code
                ' already captured in lSS, writes LOCAL back into the header row itself, so the
                ' caller's mdisDt is changed by this call.
                If dis_row.Item("salun") = "LOCAL" Then
                    sales2 = "J62"
                    tax2 = "D12"
                ElseIf dis_row.Item("salun") = "CENTRAL" Then
                    sales2 = "J61"
                    tax2 = "D11"
                Else
                    dis_row.Item("salun") = "LOCAL"
                    sales2 = "J62"
                    tax2 = "D12"
                End If


                cmd = New OleDbCommand
                ' Clears any slab rows so each call starts from an empty working table.
                dis.Rows.Clear()

                ' First grouping: item rows marked DELETE or CANCEL are dropped, and the rest are
                ' grouped by tax code, the three rates, flag, godwon and mfritem. Note the crossed
                ' names: the result's rate_qty_dis is the sum of the ammmount column and its
                ' non_taxable is the sum of the rate_qty_dis column. Field(Of Double) throws on a
                ' DBNull in any of these columns.
                Dim grp = From p In disDt
                          Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igstp"), sgst = p.Field(Of Double)("sgstp"), cgst = p.Field(Of Double)("cgstp"), flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), mfritem = p.Field(Of String)("mfritem") Into g = Group
                          Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                          Select igstp = igst, sgstp = sgst, cgstp = cgst, tax, flag, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")), non_taxable = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstt")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstt")), excise = g.Sum(Function(p) p.Field(Of Double)("exiamo"))

                ' Each group becomes one working row; the tax code is rewritten below, so groups
                ' that differ only by original code can become identical and are merged by the
                ' second grouping.
                For Each row In grp
                    dis.Rows.Add()
                    With dis.Rows(dis.Rows.Count - 1)

                        ' On an S bill, groups with flag 5 are stored with negated amounts so they
                        ' subtract from the sales of the same slab. Example: a 1000 sale and a 200
                        ' flag-5 row at the same rates become +1000 and -200 here, then merge to
                        ' 800 in the second grouping.
                        If dis_row.Item("Type").ToString = "S" And row.flag = "5" Then
                            .Item("non_taxable") = row.non_taxable * -1
                            .Item("rate_qty_dis") = row.rate_qty_dis * -1
                            .Item("sgstamo") = row.sgstamo * -1
                            .Item("cgstamo") = row.cgstamo * -1
                            .Item("igstamo") = row.igstamo * -1
                            .Item("excise") = row.excise * -1
                        Else
                            .Item("non_taxable") = row.non_taxable
                            .Item("rate_qty_dis") = row.rate_qty_dis
                            .Item("sgstamo") = row.sgstamo
                            .Item("cgstamo") = row.cgstamo
                            .Item("igstamo") = row.igstamo
                            .Item("excise") = row.excise
                        End If

                        ' Rates are copied unsigned; only amounts change sign, so negated rows
                        ' still group with unsigned sales rows at the same rates.
                        .Item("sgst") = row.sgstp
                        .Item("cgst") = row.cgstp
                        .Item("igst") = row.igstp

                        If dis_row.Item("ltype") = "P" Then
                            .Item("tax") = IIf(setupmodule.Setting.SalInExAccount = "Y", row.tax, Mid(row.tax, 1, 1) & "E" & Mid(row.tax, 3, 1))
                        ElseIf dis_row.Item("ltype") = "I" Then
                            .Item("tax") = Left(row.tax, 1) & "IS"
                        ElseIf dis_row.Item("ltype") = "E" Then
                            .Item("tax") = Left(row.tax, 1) & "ES"
                        End If
                        ' The same header-derived lSS and ex1 go into every row, so within one
                        ' bill all slabs follow either the lookup path or the custom-code path
                        ' together.
                        .Item("flag") = row.flag
                        .Item("mfrmisc1") = lSS
                        .Item("mfrmisc2") = ex1
                        ' Keeps the item's store code only when item-wise store posting is on with
                        ' a store code other than "0"; otherwise every row gets an empty string so
                        ' rows from different stores merge into one slab.
                        If setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then
                            .Item("godwon") = row.godwon
                        Else
                            .Item("godwon") = String.Empty
                        End If
                    End With
                Next

                ' Second grouping: the flag is no longer part of the key, so sales and flag-5 rows
                ' of the same rewritten slab merge into one net row. The copy is taken first
                ' because dis is cleared before being refilled from it.
                If dis.Rows.Count > 0 Then
                    Dim disCopy As DataTable = New DataTable
                    disCopy = dis.Copy()
                    dis.Rows.Clear()

                    ' Groups on the rewritten tax code, rates, mfrmisc1, mfrmisc2 and godwon; the
                    ' regenerated rows leave flag and ssex unset.
                    Dim grpDis = From p In disCopy
                                 Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igst"), sgst = p.Field(Of Double)("sgst"), cgst = p.Field(Of Double)("cgst"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon") Into g = Group
                                 Select sgst, cgst, igst, tax, mfrmisc1, mfrmisc2, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")), non_taxable = g.Sum(Function(p) p.Field(Of Double)("non_taxable")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstamo")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstamo")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstamo")), excise = g.Sum(Function(p) p.Field(Of Double)("excise"))

                    For Each row In grpDis
                        dis.Rows.Add()
                        Dim r = dis.Rows(dis.Rows.Count - 1)
                        r.Item("non_taxable") = row.non_taxable
                        r.Item("rate_qty_dis") = row.rate_qty_dis
                        r.Item("excise") = row.excise
                        r.Item("sgst") = row.sgst
                        r.Item("sgstamo") = row.sgstamo
                        r.Item("cgst") = row.cgst
                        r.Item("cgstamo") = row.cgstamo
                        r.Item("igst") = row.igst
                        r.Item("igstamo") = row.igstamo
                        r.Item("tax") = row.tax
                        r.Item("mfrmisc1") = row.mfrmisc1
                        r.Item("mfrmisc2") = row.mfrmisc2
                        r.Item("godwon") = row.godwon

                        ' Lookup and ledger creation apply only to header-driven slabs (empty,
                        ' LOCAL or CENTRAL); custom-code slabs already carry their own codes and
                        ' skip this part.
                        If row.mfrmisc1 = "" Or row.mfrmisc1 = "LOCAL" Or row.mfrmisc1 = "CENTRAL" Then
                            ' Builds a DataTable.Select filter for the supportall definition of
                            ' this slab. With VatWithGST on, both gst and gstvat rows qualify.
                            ' Only LOCAL matches on sgcode J62 with tax equal to sgst and iper
                            ' equal to cgst; every other value, including empty, matches J61 with
                            ' tax equal to igst. With SalInExAccount Y the full type must match,
                            ' otherwise only its first and third characters. Example: LOCAL, 9 and
                            ' 9, type TSS gives roughly misc4='gst' and sgcode='J62' and tax=9 and
                            ' iper=9 and type='TSS'.
                            If setupmodule.Setting.VatWithGST = "Y" Then
                                Fld = "(misc4='gst' or misc4='gstvat') "
                            Else
                                Fld = "misc4='gst' "
                            End If
                            Fld = Fld + (IIf(row.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & row.sgst & " and iper=" & row.cgst, " and sgcode='J61' and tax=" & row.igst) & " " & IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & row.tax & "'", " and substring(type,1,1)='" & Mid(row.tax, 1, 1) & "'  and substring(type,3,1)='" & Mid(row.tax, 3, 1) & "'") & "")
                            ' stsearch becomes True as soon as one definition matches; the loop
                            ' exits at the first row, so only existence is tested here and dr
                            ' holds the lowest-code match.
                            stsearch = False
                            Dim dss1 As DataRow() = dtSupportAll.Select(Fld, "code")
                            For ic As Integer = 0 To dss1.Length - 1
                                dr = dss1(ic)
                                stsearch = True
                                Exit For
                            Next

                            ' No definition found: the next free codes are read from the database
                            ' and a new sale type plus its sales and tax ledgers are created for
                            ' this slab.
                            If stsearch = False Then
                                con = New OleDbConnection
                                con.ConnectionString = connectionString

                                ' Both queries read every supportall row in sgcode groups J6 and
                                ' J5 sorted by numeric code, so the last row has the highest code;
                                ' cast(code as int) is used for a server source and Clng for the
                                ' other.
                                If DataFrom = "server" Then
                                    Fld = "select * from supportall where (sgcode LIKE 'J6%' OR sgcode LIKE 'J5%') order by cast(code as int)"
                                Else
                                    Fld = "select * from supportall where (sgcode LIKE 'J6%' OR sgcode LIKE 'J5%') order by Clng(code)"
                                End If
                                ' The connection is opened only around the Fill and closed
                                ' straight after; the same con object is then passed to the insert
                                ' helpers below.
                                Dim da11 As New OleDb.OleDbDataAdapter(Fld, con)
                                ds1 = New DataSet
                                con.Open()
                                da11.Fill(ds1, "supportall")
                                con.Close()

                                ' Next free codes are the last row's code, scode and tcode plus
                                ' one, and ttamo is misc2 plus one or, when misc2 is not positive,
                                ' ttax plus 50. Example: last row code 215, scode 315, tcode 415,
                                ' misc2 0 gives stax 216, salescode 316, ttax 416 and ttamo 466.
                                ' With no rows, the values already held are kept.
                                If ds1.Tables("supportall").Rows.Count > 0 Then
                                    dis_rowS = ds1.Tables("supportall").Rows(ds1.Tables("supportall").Rows.Count - 1)
                                    stax = Val(dis_rowS.Item("code")) + 1
                                    salescode = dis_rowS.Item("scode") + 1
                                    ttax = dis_rowS.Item("tcode") + 1

                                    If Val(dis_rowS.Item("misc2") & String.Empty) > 0 Then
                                        ttamo = Val(dis_rowS.Item("misc2") & String.Empty) + 1
                                    Else
                                        ttamo = ttax + 50
                                    End If
                                End If

                                ' Builds the short name, sales ledger name and tax ledger names
                                ' for the new slab and inserts the sale type. The choice runs on
                                ' the tax code's first character (T taxable, E exempt), its last
                                ' character (S or M, M adding MRP to the names), LOCAL or CENTRAL,
                                ' and whether a VAT row is needed. Tax codes starting with any
                                ' other character insert no sale type here.
                                Try
                                    'ledgers entry load in class
                                    If Left(row.tax, 1) = "T" Then
                                        If Right(row.tax, 1) = "S" Then
                                            If row.mfrmisc1 = "LOCAL" Then
                                                ' A gstvat row with VAT names is created only when
                                                ' VatWithGST is on and the two halves differ; equal
                                                ' halves always give a gst row. Percentages are
                                                ' printed with DecimalGSTper decimals, so sgst 9 and
                                                ' cgst 9 with two decimals gives the short name LS
                                                ' GST 18.00 %.
                                                If setupmodule.Setting.VatWithGST = "Y" AndAlso row.sgst <> row.cgst Then
                                                    sales2 = "J62"
                                                    tax2 = "D12"

                                                    stamo = "LS VAT " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "LOCAL VAT SALES " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "LOCAL VAT SALES TAX " & Format(row.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "LOCAL VAT SALES TAX " & Format(row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ' The new row is written with the gstvat marker, so
                                                    ' later lookups built with VatWithGST on can match
                                                    ' it.
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.sgst), row.tax, "N", "stype", tax2, ttamo, row.cgst, ttamoname, "gstvat")
                                                Else
                                                    sales2 = "J62"
                                                    tax2 = "D12"

                                                    stamo = "LS GST " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "LOCAL GST SALES " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "LOCAL S-GST SALES TAX " & Format(row.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "LOCAL C-GST SALES TAX " & Format(row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.sgst), row.tax, "N", "stype", tax2, ttamo, row.cgst, ttamoname, "gst")
                                                End If
                                            ElseIf row.mfrmisc1 = "CENTRAL" Then
                                                ' Even for CENTRAL slabs the VAT test compares sgst
                                                ' with cgst, while the names and the rate passed use
                                                ' igst.
                                                If setupmodule.Setting.VatWithGST = "Y" AndAlso row.sgst <> row.cgst Then
                                                    sales2 = "J61"
                                                    tax2 = "D11"

                                                    ' CENTRAL names carry the single igst rate, and both
                                                    ' tax ledger names are the same because only one tax
                                                    ' ledger is created for CENTRAL slabs.
                                                    stamo = "CS VAT " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "CENTRAL VAT SALES " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "CENTRAL VAT SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "CENTRAL VAT SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.igst), row.tax, "N", "stype", tax2, ttamo, row.igst, ttamoname, "gstvat")

                                                Else
                                                    sales2 = "J61"
                                                    tax2 = "D11"

                                                    stamo = "CS GST " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "CENTRAL GST SALES " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "CENTRAL I-GST SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "CENTRAL I-GST SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.igst), row.tax, "N", "stype", tax2, ttamo, row.igst, ttamoname, "gst")

                                                End If
                                            End If
                                        ElseIf Right(row.tax, 1) = "M" Then
                                            If row.mfrmisc1 = "LOCAL" Then
                                                If setupmodule.Setting.VatWithGST = "Y" AndAlso row.sgst <> row.cgst Then
                                                    sales2 = "J62"
                                                    tax2 = "D12"

                                                    stamo = "LS VAT " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "LOCAL VAT SALES " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "LOCAL VAT SALES TAX " & Format(row.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "LOCAL VAT SALES TAX " & Format(row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.sgst), row.tax, "N", "stype", tax2, ttamo, row.cgst, ttamoname, "gstvat")
                                                Else
                                                    sales2 = "J62"
                                                    tax2 = "D12"

                                                    stamo = "LS GST " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ' M codes differ from S codes only in the ledger
                                                    ' names (MRP, ON MRP); the group codes and rates
                                                    ' passed are the same.
                                                    ex2 = "LOCAL GST SALES MRP " & Format(row.sgst + row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "LOCAL S-GST SALES TAX ON MRP " & Format(row.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "LOCAL C-GST SALES TAX ON MRP " & Format(row.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.sgst), row.tax, "N", "stype", tax2, ttamo, row.cgst, ttamoname, "gst")

                                                End If
                                            ElseIf row.mfrmisc1 = "CENTRAL" Then
                                                If setupmodule.Setting.VatWithGST = "Y" AndAlso row.sgst <> row.cgst Then
                                                    sales2 = "J61"
                                                    tax2 = "D11"

                                                    stamo = "CS VAT " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "CENTRAL VAT SALES " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "CENTRAL VAT SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "CENTRAL VAT SALES TAX " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.igst), row.tax, "N", "stype", tax2, ttamo, row.igst, ttamoname, "gstvat")
                                                Else
                                                    sales2 = "J61"
                                                    tax2 = "D11"

                                                    stamo = "CS GST " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ex2 = "CENTRAL GST SALES MRP " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttaxname = "CENTRAL I-GST SALES TAX ON MRP " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    ttamoname = "CENTRAL I-GST SALES TAX ON MRP " & Format(row.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                    InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, Val(row.igst), row.tax, "N", "stype", tax2, ttamo, row.igst, ttamoname, "gst")

                                                End If
                                            End If
                                        End If
                                    ElseIf Left(row.tax, 1) = "E" Then
                                        If row.mfrmisc1 = "LOCAL" Then
                                            sales2 = "J62"
                                            tax2 = "D12"

                                            stamo = "LS GST EXMT"
                                            ex2 = "LOCAL GST SALES EXEMPTED"
                                            ttaxname = "LOCAL GST SALES EXEMPTED TAX"
                                            ttamoname = "LOCAL GST SAELS EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, 0, row.tax, "N", "stype", tax2, ttamo, 0, ttamoname, "gst")

                                        ElseIf row.mfrmisc1 = "CENTRAL" Then
                                            sales2 = "J61"
                                            tax2 = "D11"

                                            stamo = "CS GST EXMT"
                                            ex2 = "CENTRAL GST SALES EXEMPTED"
                                            ttaxname = "CENTRAL GST SALES EXEMPTED TAX"
                                            ttamoname = "CENTRAL GST SALES EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(con, stax, stamo, sales2, salescode, ex2, tax2, ttax, ttaxname, 0, row.tax, "N", "stype", tax2, ttamo, 0, ttamoname, "gst")

                                        End If

                                    End If
                                    ' Called after the insert and before the next slab is
                                    ' processed, so a later slab with the same rates can find the
                                    ' new row instead of creating another.
                                    dataTable_SupportAll()
                                Catch ex As Exception
                                    ' ErrorInfoForm is shown modally with a section number and
                                    ' text; once it is closed, processing goes on with the next
                                    ' step, so a failed insert does not stop the voucher from
                                    ' being built.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try


                                Try

                                    ' Creates the sales ledger under sales2 with the new sales
                                    ' code and the ex2 name; it runs even when the sale type
                                    ' insert above failed.
                                    InsertInto_SupportAll_SalesPurchLedgers(con, sales2, salescode, ex2)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                ' Exempt slabs get no tax ledger. LOCAL slabs get two tax ledgers
                                ' (ttax for the sgst half, ttamo for the cgst half) and CENTRAL
                                ' slabs get one.
                                If Left(row.tax, 1) <> "E" Then
                                    Try
                                        InsertInto_SupportAll_SalesPurchLedgers(con, tax2, ttax, ttaxname)
                                        If row.mfrmisc1 = "LOCAL" Then
                                            InsertInto_SupportAll_SalesPurchLedgers(con, tax2, ttamo, ttamoname)
                                        End If
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If
                                ' Called after the ledger inserts so the sales and tax entries
                                ' built later in this call can use the new codes.
                                dataTable_Ledgers()

                            Else

                                Dim ds2t As New DataSet
                                ' A definition exists: every matching row is walked, and each
                                ' ledger it names (scode, tcode, misc2) is added to the ledgers if
                                ' dtLedger has no row with that id.
                                Dim dss2 As DataRow() = dtSupportAll.Select(Fld, "code")
                                For n As Integer = 0 To dss2.Length - 1
                                    dr = dss2(n)
                                    ' Re-tests the match in memory. For LOCAL, tax and iper must
                                    ' equal sgst and cgst, and the type must match in full or on
                                    ' its first and third characters depending on SalInExAccount.
                                    ' Because IIf evaluates both arguments, both comparisons are
                                    ' computed every time.
                                    If (row.mfrmisc1 = "LOCAL" And dr("tax") = row.sgst And dr("iper") = row.cgst And (IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(dr("Type").ToString) = Trim(row.tax), Mid(Trim(dr("Type").ToString), 1, 1) = Mid(Trim(row.tax), 1, 1) And Mid(Trim(dr("Type").ToString), 3, 1) = Mid(Trim(row.tax), 3, 1)))) Then
                                        Dim acbal As Boolean = False
                                        ' The loop only sets acbal when at least one dtLedger row
                                        ' has this id; no field of the row is read.
                                        Dim dtr1 As DataRow() = dtLedger.Select("id='" & dr("scode") & "'")
                                        For it As Integer = 0 To dtr1.Length - 1
                                            Dim drr As DataRow = dtr1(it)
                                            acbal = True
                                        Next
                                        If acbal = False Then
                                            Try
                                                ' Each missing ledger is inserted with its own new
                                                ' connection built from the shared connection
                                                ' string, named from the supportall row.
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, sales2, dr("scode"), dr("sname"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                        ' Types starting with E have no tax ledger, so only the
                                        ' sales ledger is checked for them.
                                        If Left(dr("type").ToString, 1) <> "E" Then
                                            acbal = False
                                            Dim dtr2 As DataRow() = dtLedger.Select("id='" & dr("tcode") & "'")
                                            For it As Integer = 0 To dtr2.Length - 1
                                                Dim drr As DataRow = dtr2(it)
                                                acbal = True
                                            Next
                                            If acbal = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, tax2, dr("tcode"), dr("tname"))
                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If

                                            'AMOUNT STAX
                                            acbal = False
                                            ' misc2 holds the second tax ledger code of a LOCAL
                                            ' definition (the same column later read into ttamo),
                                            ' and misc3 holds its name.
                                            Dim dtr3 As DataRow() = dtLedger.Select("id='" & dr("misc2") & "'")
                                            For it As Integer = 0 To dtr3.Length - 1
                                                Dim drr As DataRow = dtr3(it)
                                                acbal = True
                                            Next
                                            If acbal = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, tax2, dr("misc2"), dr("misc3"))
                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If

                                    ElseIf (row.mfrmisc1 = "CENTRAL" And dr("tax") = row.igst And (IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(dr("Type").ToString) = Trim(row.tax), Mid(Trim(dr("Type").ToString), 1, 1) = Mid(Trim(row.tax), 1, 1) And Mid(Trim(dr("Type").ToString), 3, 1) = Mid(Trim(row.tax), 3, 1)))) Then

                                        Dim acbal As Boolean = False
                                        Dim dtr1 As DataRow() = dtLedger.Select("id='" & dr("scode") & "'")
                                        For it As Integer = 0 To dtr1.Length - 1
                                            Dim drr As DataRow = dtr1(it)
                                            acbal = True
                                        Next
                                        If acbal = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, sales2, dr("scode"), dr("sname"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                        If Left(dr("type").ToString, 1) <> "E" Then
                                            acbal = False
                                            Dim dtr2 As DataRow() = dtLedger.Select("id='" & dr("tcode") & "'")
                                            For it As Integer = 0 To dtr2.Length - 1
                                                Dim drr As DataRow = dtr2(it)
                                                acbal = True
                                            Next
                                            If acbal = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, tax2, dr("tcode"), dr("tname"))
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

                ' Fresh connection for the quantity query and the closing vouchers update.
                con = New OleDbConnection
                con.ConnectionString = connectionString

                Dim ProductCode As Double = 0
                Dim ProductQty As Double = 0
                Dim ProductRate As Double = 0

                Dim cmd2 As OleDbCommand

                ' With QtyInLedger on, reads code, qty and rate of the saved item rows of this
                ' voucher and entry number. Flag 5 rows keep their quantity and all others are
                ' negated. Each row overwrites the three values, so the entries below carry those
                ' of the last row returned.
                If setupmodule.Setting.QtyInLedger = "Y" Then
                    cmd2 = New OleDbCommand
                    cmd2.Connection = con
                    cmd2.CommandText = "select qty,rate,code,flag from dis where voucher=? and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    ' OleDb binds ? placeholders by position, not by name, so the parameters must
                    ' stay in the order voucher then vcn.
                    cmd2.Parameters.AddWithValue("@voucher", voucherno)
                    ' A Nothing entry number is sent as an empty string instead of a null
                    ' parameter.
                    cmd2.Parameters.AddWithValue("@vcn", If(entryno, String.Empty))
                    Dim da2 As New OleDb.OleDbDataAdapter(cmd2)

                    ds2 = New DataSet
                    con.Open()
                    da2.Fill(ds2, "dis")
                    con.Close()

                    For Each dis_row2 As DataRow In ds2.Tables(0).Rows

                        If dis_row2.Item("flag") = "5" Then
                            ProductCode = dis_row2.Item("code")
                            ProductQty = dis_row2.Item("qty")
                            ProductRate = dis_row2.Item("rate")
                        Else
                            ProductCode = dis_row2.Item("code")
                            ProductQty = dis_row2.Item("qty") * -1
                            ProductRate = dis_row2.Item("rate")
                        End If
                    Next
                End If

                ' Payment section. With no dtPayMod table (Nothing) no party or payment entry is
                ' created at all. With rows, the advance path runs. With an empty table, the
                ' entries depend on the header status: cash or card, SPLIT, or anything else as
                ' credit.
                If Not dtPayMod Is Nothing Then
                    If dtPayMod.Rows.Count > 0 Then

                        ' Starts from final plus cash and subtracts every payment row whose party
                        ' differs from the bill party, leaving what the bill party itself still
                        ' owes. Example: final 1000, cash 0, two advances of 300 and 200 give 500.
                        Dim dblFinalCash As Double = dis_row.Item("final") + dis_row.Item("cash")
                        Dim dsRow As DataRow()
                        ' The filter is built by concatenation: voucher is compared as a number,
                        ' codep as a quoted string.
                        dsRow = dtPayMod.Select("voucher=" & dis_row.Item("voucher") & " and codep<>'" & dis_row.Item("codep") & "' ")
                        For Each row In dsRow
                            dblFinalCash -= Val(row.Item("netamo"))
                        Next

                        ' The party entry is skipped only when the bill party is 2001 and nothing
                        ' is left to post; any other party gets an entry even when the remainder
                        ' is zero or negative.
                        If dis_row.Item("codep").ToString <> "2001" Or dblFinalCash > 0 Then
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")

                                .Pcode = dis_row.Item("codep").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    .Cd = "Dr"
                                    .Debit = dblFinalCash
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = dblFinalCash
                                End If

                                ' The counter account follows the status: CARD-1 maps to 181,
                                ' CARD-2 to 182 and PUMPCARD to 183. Any other status uses the
                                ' user's own cash code when user-wise cash accounts are on,
                                ' otherwise 2001.
                                If dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                                    .Pcode1 = IIf(dis_row.Item("status") = "CARD-1", "181", IIf(dis_row.Item("status") = "CARD-2", "182", IIf(dis_row.Item("status") = "PUMPCARD", "183", "2001")))
                                Else
                                    .Pcode1 = IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                                End If
                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                ' Incremented before use, so each entry's E_no and Eno are one
                                ' more than the previous entry's.
                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Mr = dis_row.Item("mr")
                                .Syncs = "N"
                                .Gene1 = dis_row.Item("gene1") & String.Empty
                                .Ccode = dis_row.Item("ccode") & String.Empty
                                ' The item code, quantity and rate come from the QtyInLedger query
                                ' and stay zero when that setting is off.
                                .Icode = ProductCode
                                .Iqty = ProductQty
                                .Irate = ProductRate
                                .No5 = 0
                                .Ordno = dis_row.Item("orn")
                            End With
                            lstAccountsVoucher.Add(cls)
                        End If

                        ' Same filter again: each payment row from another party becomes its own
                        ' entry on that party's code, with the rounded absolute netamo on the bill
                        ' party's side. The in-memory ledger balance is updated in step.
                        dsRow = dtPayMod.Select("voucher=" & dis_row.Item("voucher") & " And codep<>'" & dis_row.Item("codep") & "' ")
                        For Each row In dsRow
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")

                                .Pcode = row.Item("codep").ToString
                                ' With AdvanceFromJobDateorBillDate set to J, the payment row's
                                ' own date is used when it parses as a date; otherwise the bill
                                ' date.
                                If setupmodule.Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(row.Item("date")) Then
                                    .E_date = Convert.ToDateTime(row.Item("Date"))
                                Else
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))
                                End If


                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(row.Item("netamo")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                    LedgerBalanceUpdate_dtLedger(row.Item("codep"), Math.Abs(Math.Round(Val(row.Item("netamo")), setupmodule.Setting.Deci)), "Dr")
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(row.Item("netamo")), setupmodule.Setting.Deci))
                                    LedgerBalanceUpdate_dtLedger(row.Item("codep"), Math.Abs(Math.Round(Val(row.Item("netamo")), setupmodule.Setting.Deci)), "Cr")
                                End If

                                ' Pcode1 becomes the bill party, or empty when the row's party
                                ' equals it.
                                .Pcode1 = IIf(row.Item("codep").ToString = dis_row.Item("codep").ToString, "", dis_row.Item("codep").ToString)

                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Mr = dis_row.Item("mr")
                                .Syncs = "N"
                                .Gene1 = dis_row.Item("gene1") & String.Empty
                                .Ccode = dis_row.Item("ccode") & String.Empty
                                .Icode = ProductCode
                                .Iqty = ProductQty
                                .Irate = ProductRate
                                .No5 = 0
                                .Ordno = dis_row.Item("orn")
                            End With

                            lstAccountsVoucher.Add(cls)
                        Next
                    Else    'here no any advance amount 
                        ' No advance rows: cash and card bills. A zero-amount party entry may come
                        ' first, then the cash or card account entry carrying the amount.
                        If dis_row.Item("status").ToString = "CASH" Or dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                            Try
                                ' And binds tighter than Or in VB, so this reads: party not 2001,
                                ' or (user-wise cash on and party not the user's cash code), or
                                ' status CARD-1, CARD-2 or CHEQUE. Example: party 2001, user-wise
                                ' cash off and status CASH give no zero entry.
                                If dis_row.Item("codep").ToString <> "2001" Or UserPower.UserWiseCashAccount = "Y" And dis_row.Item("codep").ToString <> UserPower.UserWiseCashAccountCode Or dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "CHEQUE" Then
                                    cls = New AccountVoucherClass
                                    With cls
                                        .Unid = dis_row.Item("unid") & String.Empty
                                        .Voucher = dis_row.Item("voucher")

                                        .Pcode = dis_row.Item("codep").ToString
                                        .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                        'Pos amount update And Save In Account
                                        If ExcSCode = "Dr" Then
                                            ' Both amounts are zero whichever side is picked; the
                                            ' entry only links the party to the counter account.
                                            .Cd = "Dr"
                                            .Debit = 0
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = 0
                                        End If

                                        If dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                                            .Pcode1 = IIf(dis_row.Item("status") = "CARD-1", "181", IIf(dis_row.Item("status") = "CARD-2", "182", IIf(dis_row.Item("status") = "PUMPCARD", "183", "2001")))
                                        Else
                                            .Pcode1 = IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                                        End If
                                        .Ceby = dis_row.Item("ceby")
                                        .Cdt = dis_row.Item("cedt")
                                        .Cmby = dis_row.Item("cmby")
                                        .Mdt = dis_row.Item("cmdt")

                                        i = i + 1
                                        .E_no = i
                                        .Eno = i
                                        .Book = Book
                                        .Type = Type
                                        .Remark = dis_row.Item("vcn")
                                        .Remark1 = ""
                                        .Mr = dis_row.Item("mr")
                                        .Syncs = "N"
                                        .Gene1 = dis_row.Item("gene1") & String.Empty
                                        .Ccode = dis_row.Item("ccode") & String.Empty
                                        .Icode = ProductCode
                                        .Iqty = ProductQty
                                        .Irate = ProductRate
                                        .No5 = 0
                                        .Ordno = dis_row.Item("orn")
                                    End With
                                    lstAccountsVoucher.Add(cls)
                                End If

                                ' The amount goes to the account picked from the status, with the
                                ' party (unless it is 2001) as counter account.
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")
                                    If dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                                        .Pcode = IIf(dis_row.Item("status") = "CARD-1", "181", IIf(dis_row.Item("status") = "CARD-2", "182", IIf(dis_row.Item("status") = "PUMPCARD", "183", "2001")))
                                    Else
                                        .Pcode = IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                                    End If
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If ExcSCode = "Dr" Then
                                        .Cd = "Dr"
                                        ' Card statuses post final; CASH posts cash. The in-memory
                                        ' balance of the cash account is updated with the cash
                                        ' column in both cases.
                                        If dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                                            .Debit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        Else
                                            .Debit = Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci))
                                        End If
                                        .Credit = 0
                                        LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        If dis_row.Item("status").ToString = "CARD-1" Or dis_row.Item("status").ToString = "CARD-2" Or dis_row.Item("status").ToString = "PUMPCARD" Then
                                            .Credit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        Else
                                            .Credit = Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci))
                                        End If
                                        LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci)), "Cr")
                                    End If

                                    ' Pcode1 is the party code, or empty when the party is 2001.
                                    If dis_row.Item("codep").ToString <> "2001" Then
                                        .Pcode1 = dis_row.Item("codep")
                                    Else
                                        .Pcode1 = ""
                                    End If
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Mr = dis_row.Item("mr")
                                    .Syncs = "N"
                                    .Gene1 = dis_row.Item("gene1") & String.Empty
                                    .Ccode = dis_row.Item("ccode") & String.Empty
                                    .Icode = ProductCode
                                    .Iqty = ProductQty
                                    .Irate = ProductRate
                                    .No5 = 0
                                    .Ordno = dis_row.Item("orn")
                                End With
                                lstAccountsVoucher.Add(cls)
                            Catch ex As Exception
                                ErrorInfoForm.lblLineNo.Text = "6"
                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                                ErrorInfoForm.ShowDialog()
                            End Try
                        ElseIf dis_row.Item("status").ToString = "SPLIT" Then
                            Try
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")

                                    .Pcode = dis_row.Item("codep").ToString
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If ExcSCode = "Dr" Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                        LedgerBalanceUpdate_dtLedger(dis_row.Item("codep"), Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        LedgerBalanceUpdate_dtLedger(dis_row.Item("codep"), Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci)), "Cr")
                                    End If

                                    ' The party entry's counter account is the cash account, and
                                    ' the cash entry's counter account is the party.
                                    .Pcode1 = IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Mr = dis_row.Item("mr")
                                    .Syncs = "N"
                                    .Gene1 = dis_row.Item("gene1") & String.Empty
                                    .Ccode = dis_row.Item("ccode") & String.Empty
                                    .Icode = ProductCode
                                    .Iqty = ProductQty
                                    .Irate = ProductRate
                                    .No5 = 0
                                    .Ordno = dis_row.Item("orn")
                                End With
                                lstAccountsVoucher.Add(cls)

                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")
                                    .Pcode = IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If ExcSCode = "Dr" Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                        LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci))
                                        LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dis_row.Item("cash")), setupmodule.Setting.Deci)), "Cr")
                                    End If

                                    .Pcode1 = dis_row.Item("codep")
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Mr = dis_row.Item("mr")
                                    .Syncs = "N"
                                    .Gene1 = dis_row.Item("gene1") & String.Empty
                                    .Ccode = dis_row.Item("ccode") & String.Empty
                                    .Icode = ProductCode
                                    .Iqty = ProductQty
                                    .Irate = ProductRate
                                    .No5 = 0
                                    .Ordno = dis_row.Item("orn")
                                End With
                                lstAccountsVoucher.Add(cls)

                                'Split Account Voucher Entry
                                If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                                    ' Each extra split entry is made only for a positive amount;
                                    ' zero or negative card and cheque amounts are left out.
                                    If Val(dis_row.Item("amtCard1")) > 0 Then
                                        cls = New AccountVoucherClass
                                        With cls
                                            .Unid = dis_row.Item("unid") & String.Empty
                                            .Voucher = dis_row.Item("voucher")
                                            .Pcode = "181"
                                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                            'Pos amount update And Save In Account
                                            If ExcSCode = "Dr" Then
                                                .Cd = "Dr"
                                                .Debit = Math.Abs(Math.Round(Val(dis_row.Item("amtCard1")), setupmodule.Setting.Deci))
                                                .Credit = 0
                                                LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(dis_row.Item("amtCard1")), setupmodule.Setting.Deci)), "Dr")
                                            Else
                                                .Cd = "Cr"
                                                .Debit = 0
                                                .Credit = Math.Abs(Math.Round(Val(dis_row.Item("amtCard1")), setupmodule.Setting.Deci))
                                                LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(dis_row.Item("amtCard1")), setupmodule.Setting.Deci)), "Cr")
                                            End If

                                            .Pcode1 = dis_row.Item("codep")
                                            .Ceby = dis_row.Item("ceby")
                                            .Cdt = dis_row.Item("cedt")
                                            .Cmby = dis_row.Item("cmby")
                                            .Mdt = dis_row.Item("cmdt")

                                            i = i + 1
                                            .E_no = i
                                            .Eno = i
                                            .Book = Book
                                            .Type = Type
                                            .Remark = dis_row.Item("vcn")
                                            .Remark1 = ""
                                            .Mr = dis_row.Item("mr")
                                            .Syncs = "N"
                                            .Gene1 = dis_row.Item("gene1") & String.Empty
                                            .Ccode = dis_row.Item("ccode") & String.Empty
                                            .Icode = ProductCode
                                            .Iqty = ProductQty
                                            .Irate = ProductRate
                                            .No5 = 0
                                            .Ordno = dis_row.Item("orn")
                                        End With
                                        lstAccountsVoucher.Add(cls)
                                    End If

                                    ' The second card amount goes to 182 with the in-memory
                                    ' balance of 182 updated, mirroring the first card entry on
                                    ' 181.
                                    If Val(dis_row.Item("amtCard2")) > 0 Then
                                        cls = New AccountVoucherClass
                                        With cls
                                            .Unid = dis_row.Item("unid") & String.Empty
                                            .Voucher = dis_row.Item("voucher")
                                            .Pcode = "182"
                                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                            'Pos amount update And Save In Account
                                            If ExcSCode = "Dr" Then
                                                .Cd = "Dr"
                                                .Debit = Math.Abs(Math.Round(Val(dis_row.Item("amtCard2")), setupmodule.Setting.Deci))
                                                .Credit = 0
                                                LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(dis_row.Item("amtCard2")), setupmodule.Setting.Deci)), "Dr")
                                            Else
                                                .Cd = "Cr"
                                                .Debit = 0
                                                .Credit = Math.Abs(Math.Round(Val(dis_row.Item("amtCard2")), setupmodule.Setting.Deci))
                                                LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(dis_row.Item("amtCard2")), setupmodule.Setting.Deci)), "Cr")
                                            End If

                                            .Pcode1 = dis_row.Item("codep")
                                            .Ceby = dis_row.Item("ceby")
                                            .Cdt = dis_row.Item("cedt")
                                            .Cmby = dis_row.Item("cmby")
                                            .Mdt = dis_row.Item("cmdt")

                                            i = i + 1
                                            .E_no = i
                                            .Eno = i
                                            .Book = Book
                                            .Type = Type
                                            .Remark = dis_row.Item("vcn")
                                            .Remark1 = ""
                                            .Mr = dis_row.Item("mr")
                                            .Syncs = "N"
                                            .Gene1 = dis_row.Item("gene1") & String.Empty
                                            .Ccode = dis_row.Item("ccode") & String.Empty
                                            .Icode = ProductCode
                                            .Iqty = ProductQty
                                            .Irate = ProductRate
                                            .No5 = 0
                                            .Ordno = dis_row.Item("orn")
                                        End With
                                        lstAccountsVoucher.Add(cls)
                                    End If

                                    ' The cheque amount is posted under code 181, and no in-memory
                                    ' ledger balance is updated for it.
                                    If Val(dis_row.Item("amtCheque")) > 0 Then
                                        cls = New AccountVoucherClass
                                        With cls
                                            .Unid = dis_row.Item("unid") & String.Empty
                                            .Voucher = dis_row.Item("voucher")
                                            .Pcode = "181"
                                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                            'Pos amount update And Save In Account
                                            If ExcSCode = "Dr" Then
                                                .Cd = "Dr"
                                                .Debit = Math.Abs(Math.Round(Val(dis_row.Item("amtCheque")), setupmodule.Setting.Deci))
                                                .Credit = 0
                                            Else
                                                .Cd = "Cr"
                                                .Debit = 0
                                                .Credit = Math.Abs(Math.Round(Val(dis_row.Item("amtCheque")), setupmodule.Setting.Deci))
                                            End If

                                            .Pcode1 = dis_row.Item("codep")
                                            .Ceby = dis_row.Item("ceby")
                                            .Cdt = dis_row.Item("cedt")
                                            .Cmby = dis_row.Item("cmby")
                                            .Mdt = dis_row.Item("cmdt")

                                            i = i + 1
                                            .E_no = i
                                            .Eno = i
                                            .Book = Book
                                            .Type = Type
                                            .Remark = dis_row.Item("vcn")
                                            .Remark1 = ""
                                            .Mr = dis_row.Item("mr")
                                            .Syncs = "N"
                                            .Gene1 = dis_row.Item("gene1") & String.Empty
                                            .Ccode = dis_row.Item("ccode") & String.Empty
                                            .Icode = ProductCode
                                            .Iqty = ProductQty
                                            .Irate = ProductRate
                                            .No5 = 0
                                            .Ordno = dis_row.Item("orn")
                                        End With
                                        lstAccountsVoucher.Add(cls)
                                    End If

                                End If

                            Catch ex As Exception
                                ErrorInfoForm.lblLineNo.Text = "7"
                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                                ErrorInfoForm.ShowDialog()
                            End Try
                        Else
                            Try
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")

                                    .Pcode = dis_row.Item("codep").ToString
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If ExcSCode = "Dr" Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                        LedgerBalanceUpdate_dtLedger(dis_row.Item("codep"), Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci))
                                        LedgerBalanceUpdate_dtLedger(dis_row.Item("codep"), Math.Abs(Math.Round(Val(dis_row.Item("final")), setupmodule.Setting.Deci)), "Cr")
                                    End If

                                    .Pcode1 = ""
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Mr = dis_row.Item("mr")
                                    .Syncs = "N"
                                    .Gene1 = dis_row.Item("gene1") & String.Empty
                                    .Ccode = dis_row.Item("ccode") & String.Empty
                                    .Icode = ProductCode
                                    .Iqty = ProductQty
                                    .Irate = ProductRate
                                    .No5 = 0
                                    .Ordno = dis_row.Item("orn")
                                End With
                                lstAccountsVoucher.Add(cls)

                            Catch ex As Exception
                                ErrorInfoForm.lblLineNo.Text = "8"
                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                                ErrorInfoForm.ShowDialog()
                            End Try
                        End If
                    End If
                End If
                'changes for excise item wise and mrp (24sep08)

                Dim itmcode As String = String.Empty
                ' Item-wise store posting: when every one of these settings holds and the header
                ' type is S, the slabs of the configured store are summed into one entry on code
                ' 177. Those slabs are then left out of the per-slab loop below.
                If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y" And dis_row.Item("type") = "S" And setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then
                    ' The filter picks the store's slabs; afterwards it is turned around to
                    ' exclude them. When the condition is false it stays empty, and
                    ' DataTable.Select with an empty filter returns every row.
                    itmcode = "godwon='" & setupmodule.Setting.StoreItemWise_StoreCode & "'"

                    j = 0
                    k = 0
                    stx = 0

                    ' Sums excise, taxable amount and all three tax amounts over the store's
                    ' slabs; the entry amount is the rounded absolute of k plus stx plus j.
                    For Each itemRow In dis.Select(itmcode, "tax")
                        j = j + itemRow.Item("excise")
                        k = k + itemRow.Item("rate_qty_dis")
                        stx = stx + (itemRow.Item("sgstamo") + itemRow.Item("Cgstamo") + itemRow.Item("Igstamo"))
                    Next
                    If stx <> 0 Or k <> 0 Then
                        'tax-177
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            .Pcode = "177"
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))
                            ' When ExcTCode is Cr, a positive k posts Cr and anything else Dr.
                            ' When it is Dr, a negative k posts Dr and anything else, zero
                            ' included, posts Cr.
                            If ExcTCode = "Cr" Then
                                If k > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If k < 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                End If
                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        lstAccountsVoucher.Add(cls)
                    End If

                    itmcode = "godwon<>'" & setupmodule.Setting.StoreItemWise_StoreCode & "'"
                End If

                ' crdr and taxaccountflag live outside the loop, so their values carry from one
                ' slab to the next and are changed only when tax on margin is on and a definition
                ' matches.
                Dim crdr As Double = 0
                Dim taxaccountflag As String = "LOCAL"

                ' One pass per remaining slab, sorted by tax code; each slab may add a margin
                ' entry, a sales entry and up to two tax entries.
                For Each itemRow In dis.Select(itmcode, "tax")
                    Try

                        ' Reset per slab so a CENTRAL slab never posts a cgst entry left from an
                        ' earlier LOCAL slab.
                        cgstAmount = 0

                        ' Custom-code slabs post straight to the codes taken from the header
                        ' (mfrmisc1 as the sales code, mfrmisc2 as the tax code) without any
                        ' lookup.
                        If itemRow.Item("mfrmisc1") <> "" And itemRow.Item("mfrmisc1") <> "LOCAL" And itemRow.Item("mfrmisc1") <> "CENTRAL" Then
                            j = itemRow.Item("excise")
                            k = itemRow.Item("rate_qty_dis")
                            stx = itemRow.Item("sstaamo")
                            salescode = itemRow.Item("mfrmisc1")
                            ttax = itemRow.Item("mfrmisc2")
                        Else
                            ' Same filter as the creation step, so once that step has run a
                            ' definition is expected for every header-driven slab.
                            If setupmodule.Setting.VatWithGST = "Y" Then
                                Fld = "(misc4='gst' OR misc4='gstvat') "
                            Else
                                Fld = "misc4='gst' "
                            End If

                            Fld = Fld + (IIf(itemRow.Item("mfrmisc1") = "LOCAL", " and sgcode='J62' and tax=" & itemRow.Item("sgst") & " and iper=" & itemRow.Item("cgst"), " and sgcode='J61' and tax=" & itemRow.Item("igst")) & " " & IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & itemRow.Item("tax") & "'", " and substring(type,1,1)='" & Mid(itemRow.Item("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(itemRow.Item("tax"), 3, 1) & "'") & "")

                            ' No sort order is given here, so the first matching row in table
                            ' order is used and the loop exits after it.
                            For Each row In dtSupportAll.Select(Fld)
                                Try
                                    j = itemRow.Item("excise")
                                    k = itemRow.Item("rate_qty_dis")
                                    ' Tax on margin: crdr is non_taxable minus k. Given the
                                    ' crossed names of the first grouping, this is the summed
                                    ' rate_qty_dis column minus the summed ammmount column.
                                    ' Example: 1200 minus 1000 gives a margin of 200.
                                    If setupmodule.Setting.TaxOnMargin = "Y" Then
                                        crdr = itemRow.Item("non_taxable") - k
                                        taxaccountflag = itemRow.Item("mfrmisc1")
                                    End If

                                    ' LOCAL slabs take stx from the sgst amount and cgstAmount
                                    ' from the cgst amount, and read the sales, first tax and
                                    ' second tax codes (scode, tcode, misc2) from the definition.
                                    If itemRow.Item("mfrmisc1") = "LOCAL" Then
                                        stx = itemRow.Item("sgstamo")
                                        cgstAmount = itemRow.Item("cgstamo")
                                        salesname = row("sname").ToString
                                        ttaxname = row("TNAME").ToString
                                        salescode = row("scode")
                                        ttax = row("tcode")
                                        ttamo = row("misc2")

                                    ElseIf itemRow.Item("mfrmisc1") = "CENTRAL" Then
                                        stx = itemRow.Item("igstamo")
                                        salesname = row("sname").ToString
                                        ttaxname = row("TNAME").ToString
                                        salescode = row("scode")
                                        ttax = row("tcode")
                                    End If

                                    Dim supportTax As Double = row.Item("tax")
                                    Dim supportType As String = row.Item("Type")
                                    Exit For
                                Catch ex As Exception

                                End Try
                            Next
                        End If
                        ' With excise and excise rounding both on, the slab's excise is rounded to
                        ' a whole number before it is added into the sales amount.
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseRound = "Y" Then
                            j = Math.Round(j, 0)
                        End If

                        ' A non-zero margin is posted to 188 when the last recorded flag is LOCAL
                        ' and to 189 otherwise. On S, DS and O bills a positive margin is Cr and
                        ' anything else Dr; other types are reversed. The code chosen is also kept
                        ' for the closing vouchers update.
                        If setupmodule.Setting.TaxOnMargin = "Y" Then
                            If crdr <> 0 Then
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")

                                    'set Tax on Margin
                                    If taxaccountflag = "LOCAL" Then
                                        .Pcode = "188"
                                        TempTOMVar = "188"
                                    Else
                                        .Pcode = "189"
                                        TempTOMVar = "189"
                                    End If
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                        If crdr > 0 Then
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(crdr), setupmodule.Setting.Deci))
                                        Else
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(crdr), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If crdr > 0 Then
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(crdr), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(crdr), setupmodule.Setting.Deci))
                                        End If
                                    End If

                                    .Pcode1 = dis_row.Item("codep").ToString
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0

                                End With
                                lstAccountsVoucher.Add(cls)
                            End If
                        End If

                        ' A sales entry is made whenever the slab has a taxable amount or a tax
                        ' amount, on the sales code chosen above; its counter account is the bill
                        ' party.
                        If (stx <> 0 Or k <> 0) Then
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = salescode.ToString
                                .TempLedgerPCode1 = salescode.ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                    If k > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0

                                        ' Tax codes starting with P carry their tax inside the
                                        ' sales entry (k plus stx), others post k alone. With
                                        ' ExciseAccount off the excise is added too, because no
                                        ' separate excise entry is made. Example: k 1000, stx 90,
                                        ' j 0 gives 1090 for P and 1000 otherwise.
                                        If Left(itemRow.Item("tax").ToString, 1) = "P" Then
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(k + stx), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(k), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(k + j), setupmodule.Setting.Deci))
                                            End If
                                        End If

                                    Else
                                        .Cd = "Dr"
                                        If Left(itemRow.Item("tax").ToString, 1) = "P" Then
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(k + stx), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(k), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(k + j), setupmodule.Setting.Deci))
                                            End If
                                        End If
                                        .Credit = 0
                                    End If
                                ElseIf k > 0 Then
                                    .Cd = "Dr"
                                    If Left(itemRow.Item("tax").ToString, 1) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            .Debit = Math.Abs(Math.Round(Val(k + stx), setupmodule.Setting.Deci))
                                        Else
                                            .Debit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            .Debit = Math.Abs(Math.Round(Val(k), setupmodule.Setting.Deci))
                                        Else
                                            .Debit = Math.Abs(Math.Round(Val(k + j), setupmodule.Setting.Deci))
                                        End If
                                    End If
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    If Left(itemRow.Item("tax").ToString, 1) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            .Credit = Math.Abs(Math.Round(Val(k + stx), setupmodule.Setting.Deci))
                                        Else
                                            .Credit = Math.Abs(Math.Round(Val(k + stx + j), setupmodule.Setting.Deci))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            .Credit = Math.Abs(Math.Round(Val(k), setupmodule.Setting.Deci))
                                        Else
                                            .Credit = Math.Abs(Math.Round(Val(k + j), setupmodule.Setting.Deci))
                                        End If
                                    End If

                                End If


                                .Pcode1 = dis_row.Item("codep").ToString
                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            lstAccountsVoucher.Add(cls)

                            ' Only tax codes starting with T get separate tax entries. The first
                            ' one, on ttax, takes the sgst amount for LOCAL slabs or the igst
                            ' amount for CENTRAL ones.
                            If Left(itemRow.Item("tax").ToString, 1) = "T" And stx <> 0 Then

                                'Cgst Sgst And Igst Here
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")
                                    .Pcode = ttax.ToString
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                        If stx > 0 Then
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(stx), setupmodule.Setting.Deci))
                                        Else
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(stx), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If stx > 0 Then
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(stx), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(stx), setupmodule.Setting.Deci))
                                        End If

                                    End If
                                    .Pcode1 = dis_row.Item("codep").ToString
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                lstAccountsVoucher.Add(cls)

                            End If

                            ' The second tax entry, on ttamo, carries the cgst half of a LOCAL
                            ' slab; it needs a T code and a non-zero cgst amount.
                            If Left(itemRow.Item("tax").ToString, 1) = "T" And cgstAmount <> 0 Then

                                'Cgst Sgst And Igst Here
                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")
                                    .Pcode = ttamo.ToString
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                        If cgstAmount > 0 Then
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(cgstAmount), setupmodule.Setting.Deci))
                                        Else
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(cgstAmount), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If cgstAmount > 0 Then
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(cgstAmount), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(cgstAmount), setupmodule.Setting.Deci))
                                        End If
                                    End If

                                    .Pcode1 = dis_row.Item("codep").ToString
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                lstAccountsVoucher.Add(cls)

                            End If

                        End If

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try

                Next

                Try

                    ' Excise is summed again from the raw item rows (not the slabs), with the same
                    ' DELETE/CANCEL exclusion and the same flag-5 negation on S bills. With
                    ' item-wise excise on MRP-or-rate mode I, rows whose bedyn is MRP go into m
                    ' and the rest into j; otherwise everything goes into j.
                    j = 0
                    m = 0
                    For Each exRow As DataRow In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                        If setupmodule.Setting.ExciseItemWise = "Y" AndAlso setupmodule.Setting.ExciseOnMrpOrRate = "I" Then
                            If exRow.Item("bedyn") = "MRP" Then

                                If dis_row.Item("Type").ToString = "S" And exRow.Item("flag") = "5" Then
                                    m = m + (exRow.Item("exiamo") * -1)
                                Else
                                    m = m + exRow.Item("exiamo")
                                End If
                            Else

                                If dis_row.Item("Type").ToString = "S" And exRow.Item("flag") = "5" Then
                                    j = j + (exRow.Item("exiamo") * -1)
                                Else
                                    j = j + exRow.Item("exiamo")
                                End If
                            End If
                        Else
                            If dis_row.Item("Type").ToString = "S" And exRow.Item("flag") = "5" Then
                                j = j + (exRow.Item("exiamo") * -1)
                            Else
                                j = j + exRow.Item("exiamo")
                            End If
                        End If
                    Next
                    ' Separate excise entries are made only when ExciseAccount is on, matching the
                    ' sales entry, which leaves excise out in that case: j goes to 161 and m to
                    ' 160. The side rule is the same as for sales amounts.
                    If j <> 0 And setupmodule.Setting.ExciseAccount = "Y" Then

                        'excise-161
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            .Pcode = "161"
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))
                            If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                If j > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(j), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(j), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If j > 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(j), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(j), setupmodule.Setting.Deci))
                                End If

                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        lstAccountsVoucher.Add(cls)
                    End If

                    If m <> 0 And setupmodule.Setting.ExciseAccount = "Y" Then

                        'excise-160
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            .Pcode = "160"
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))
                            If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                If m > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(m), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(m), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If m > 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(m), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(m), setupmodule.Setting.Deci))
                                End If
                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        lstAccountsVoucher.Add(cls)
                    End If

                Catch ex As Exception
                End Try

                Try

                    ' A non-zero sexiamo goes to 184. When the party is on Dr, a negative amount
                    ' posts Dr and a positive one Cr; when the party is on Cr, a positive amount
                    ' posts Dr and a negative one Cr.
                    If Val(dis_row.Item("sexiamo") & String.Empty) <> 0 Then
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            .Pcode = "184"
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                            'Pos amount update And Save In Account
                            If ExcSCode = "Dr" Then
                                If CDbl(dis_row.Item("sexiamo")) < 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dis_row.Item("sexiamo")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dis_row.Item("sexiamo")), setupmodule.Setting.Deci))
                                End If
                            Else
                                If CDbl(dis_row.Item("sexiamo")) > 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dis_row.Item("sexiamo")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dis_row.Item("sexiamo")), setupmodule.Setting.Deci))
                                End If
                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0

                        End With
                        lstAccountsVoucher.Add(cls)

                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                'Round -121
                If dis_row.Item("Round") <> 0 Then
                    ' Round-off goes to 121. On S, DS and O bills both total-sign branches do the
                    ' same thing: negative round-off posts Dr and positive Cr. On other types a
                    ' negative round-off with a positive total posts Cr, and every other case
                    ' posts Dr. Example: an R bill with Round -0.40 and total 500 gives Cr 0.40.
                    Try
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            .Pcode = "121"
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                            If dis_row.Item("type") = "S" Or dis_row.Item("type") = "DS" Or dis_row.Item("type") = "O" Then
                                If dis_row.Item("final") + dis_row.Item("cash") > 0 Then
                                    If CDbl(dis_row.Item("Round")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("Round")) < 0 Then
                                        .Cd = "Dr"

                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                                    End If
                                End If
                            ElseIf CDbl(dis_row.Item("Round")) < 0 And dis_row.Item("final") + dis_row.Item("cash") > 0 Then
                                .Cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                            Else
                                .Cd = "Dr"


                                .Debit = Math.Abs(Math.Round(Val(dis_row.Item("Round")), setupmodule.Setting.Deci))
                                .Credit = 0
                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        lstAccountsVoucher.Add(cls)

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()

                    End Try
                End If
                ' Collects the other-charge amounts whose effect is neither Y nor S; their sum is
                ' offset by one entry on 131 after the third charge.
                Dim dt As Double = 0
                Try

                    ' Each other charge is posted only when its amount is non-zero and its account
                    ' code is present. The side follows the party's side: with the party on Dr, a
                    ' positive amount posts Cr and a negative one Dr, and with the party on Cr the
                    ' reverse. Example: party Dr and othamt1 50 give Cr 50.
                    If dis_row.Item("othamt1") <> 0 And dis_row.Item("othcode1").ToString <> "" Then

                        'First Stage 
                        'othamt is configure with Sr No Setup
                        If dis_row.Item("otheffect1") = "Y" Or dis_row.Item("otheffect1") = "S" Then
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = dis_row.Item("othcode1").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))
                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt1")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt1")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"

                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                    End If
                                End If
                                .Pcode1 = dis_row.Item("codep").ToString

                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)

                        Else

                            'when not involved calculation 
                            'not involved in difference of amount
                            'Effect = (E)


                            dt = Val(dis_row.Item("othamt1"))
                            ' For the first charge dt is assigned, not added to, so the offset
                            ' total starts from othamt1 when its effect is neither Y nor S.
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = dis_row.Item("othcode1").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt1")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt1")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt1")), setupmodule.Setting.Deci))
                                    End If
                                End If
                                .Pcode1 = dis_row.Item("codep").ToString

                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)
                        End If

                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    If dis_row.Item("othamt2") <> 0 And dis_row.Item("othcode2").ToString <> "" Then

                        ' Same rules as the first charge; with effect other than Y or S the amount
                        ' is added to the running offset total.
                        If dis_row.Item("otheffect2") = "Y" Or dis_row.Item("otheffect2") = "S" Then

                            'first stage involvement in difference is store
                            'For First stage Involment
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = dis_row.Item("othcode2").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt2")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt2")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                    End If

                                End If
                                .Pcode1 = dis_row.Item("codep").ToString

                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)

                        Else

                            ' Adds to the offset total; if the first charge was posted as Y or S,
                            ' dt still holds its starting zero.
                            dt = dt + Val(dis_row.Item("othamt2"))
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = dis_row.Item("othcode2").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt2")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt2")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt2")), setupmodule.Setting.Deci))
                                    End If

                                End If
                                .Pcode1 = dis_row.Item("codep").ToString
                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)
                        End If
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    'Save Impact Bill 3rd Account for Discount
                    If dis_row.Item("othamt3") <> 0 And dis_row.Item("othcode3").ToString <> "" Then

                        'first stage involvement in difference is store

                        If dis_row.Item("otheffect3") = "Y" Or dis_row.Item("otheffect3") = "S" Then
                            'For First stage Involment
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")

                                ' With LessBillSystemRequired on, the account and counter account
                                ' swap: the party takes the entry, othcode3 becomes Pcode1, and
                                ' Remark1 carries LESS BILL followed by remark4.
                                If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                    .Pcode = dis_row.Item("codep")
                                Else
                                    .Pcode = dis_row.Item("othcode3").ToString
                                End If
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt3")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt3")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                    End If
                                End If

                                If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                    .Pcode1 = dis_row.Item("othcode3")
                                Else
                                    .Pcode1 = dis_row.Item("codep").ToString
                                End If
                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")

                                'for p1 - remarks4 in p2 - remarks1
                                If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                    .Remark1 = "LESS BILL " & dis_row.Item("remark4")
                                Else
                                    .Remark1 = ""
                                End If

                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)
                        Else
                            ' The third charge's amount joins the offset total, and its entry
                            ' always posts to othcode3 whatever the less-bill setting.
                            dt = dt + Val(dis_row.Item("othamt3"))
                            cls = New AccountVoucherClass
                            With cls
                                .Unid = dis_row.Item("unid") & String.Empty
                                .Voucher = dis_row.Item("voucher")
                                .Pcode = dis_row.Item("othcode3").ToString
                                .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                'Pos amount update And Save In Account
                                If ExcSCode = "Dr" Then
                                    If CDbl(dis_row.Item("othamt3")) < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                    End If
                                Else
                                    If CDbl(dis_row.Item("othamt3")) > 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))

                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dis_row.Item("othamt3")), setupmodule.Setting.Deci))
                                    End If
                                End If
                                .Pcode1 = dis_row.Item("codep").ToString
                                .Ceby = dis_row.Item("ceby")
                                .Cdt = dis_row.Item("cedt")
                                .Cmby = dis_row.Item("cmby")
                                .Mdt = dis_row.Item("cmdt")

                                i = i + 1
                                .E_no = i
                                .Eno = i
                                .Book = Book
                                .Type = Type
                                .Remark = dis_row.Item("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            lstAccountsVoucher.Add(cls)
                        End If
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try

                'impact bill 6th Voucher 
                Try
                    ' Posts the summed offset on 131: a positive total is Dr and a negative one
                    ' Cr, whatever the party's side. Example: charges of 50 and 30 posted Cr when
                    ' the party is on Dr give dt 80 and a Dr 80 entry here.
                    If dt <> 0 Then
                        cls = New AccountVoucherClass
                        With cls
                            .Unid = dis_row.Item("unid") & String.Empty
                            .Voucher = dis_row.Item("voucher")
                            ' The account code is given as the number 131 and converted on
                            ' assignment, unlike the string codes used elsewhere.
                            .Pcode = 131
                            .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                            'Pos amount update And Save In Account
                            If dt > 0 Then
                                .Cd = "Dr"
                                .Debit = Math.Abs(Math.Round(dt, setupmodule.Setting.Deci))
                                .Credit = 0
                            Else
                                .Cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(dt, setupmodule.Setting.Deci))
                            End If
                            .Pcode1 = dis_row.Item("codep").ToString
                            .Ceby = dis_row.Item("ceby")
                            .Cdt = dis_row.Item("cedt")
                            .Cmby = dis_row.Item("cmby")
                            .Mdt = dis_row.Item("cmdt")

                            i = i + 1
                            .E_no = i
                            .Eno = i
                            .Book = Book
                            .Type = Type
                            .Remark = dis_row.Item("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0

                        End With
                        lstAccountsVoucher.Add(cls)

                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try

                    ' misc4 holds a freight list as total;;code:amount::code:amount. Example:
                    ' 150;;A:100::B:50 posts A for 100 and B for 50, both Cr. The list is read
                    ' only when the leading total is non-zero.
                    Dim ChargeFreightOther As String = Trim(dis_row.Item("misc4") & String.Empty)
                    Dim AccFreightOther As Double = 0
                    If ChargeFreightOther.Length > 0 Then
                        AccFreightOther = Val(Split(ChargeFreightOther, ";;")(0))
                    Else
                        ChargeFreightOther = String.Empty
                        AccFreightOther = 0
                    End If


                    If AccFreightOther <> 0 Then

                        ' Split(...)(1) needs the ;; separator; without it the index throws and
                        ' the whole list is reported through the section's catch.
                        Dim ChargeFreightOtherList() As String = Split(Split(ChargeFreightOther, ";;")(1), "::")

                        For r As Integer = 0 To ChargeFreightOtherList.Count - 1
                            Try
                                Dim AccCode As String = String.Empty
                                Dim AccAmnt As Double = 0
                                ' Each pair is read on its own; a malformed pair is dropped
                                ' silently by the inner catch and the following pairs are still
                                ' posted.
                                AccCode = Split(ChargeFreightOtherList(r), ":")(0)
                                AccAmnt = Split(ChargeFreightOtherList(r), ":")(1)

                                cls = New AccountVoucherClass
                                With cls
                                    .Unid = dis_row.Item("unid") & String.Empty
                                    .Voucher = dis_row.Item("voucher")
                                    .Pcode = AccCode
                                    .E_date = Convert.ToDateTime(dis_row.Item("Date"))

                                    'Pos amount update And Save In Account
                                    If AccAmnt < 0 Then
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(AccAmnt, setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(AccAmnt, setupmodule.Setting.Deci))
                                    End If

                                    .Pcode1 = dis_row.Item("codep").ToString
                                    .Ceby = dis_row.Item("ceby")
                                    .Cdt = dis_row.Item("cedt")
                                    .Cmby = dis_row.Item("cmby")
                                    .Mdt = dis_row.Item("cmdt")

                                    i = i + 1
                                    .E_no = i
                                    .Eno = i
                                    .Book = Book
                                    .Type = Type
                                    .Remark = dis_row.Item("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0

                                End With
                                lstAccountsVoucher.Add(cls)

                            Catch ex As Exception
                            End Try
                        Next

                    End If
                Catch ex As Exception

                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' Runs on the database, not on the list: every vouchers row of this voucher number
                ' whose pcode1 is empty gets TempTOMVar. That is the margin account when a margin
                ' entry was built here, otherwise an empty string.
                Dim PayCode As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                ' Uses the connection created for the quantity query; parameters are bound by
                ' position, so pcode1 must come before voucher.
                Dim Paycmd As OleDbCommand = New OleDbCommand(PayCode, con)
                Paycmd.Parameters.AddWithValue("@pcode1", TempTOMVar)
                Paycmd.Parameters.AddWithValue("@voucher", CDbl(dis_row.Item("voucher")))
                con.Open()
                Paycmd.ExecuteNonQuery()
                con.Close()

            End If

        Catch ex As Exception
            ' Shows the full exception text and falls through to return the entries built before
            ' the failure; later sections and the vouchers update are skipped.
            MsgBox(ex.ToString)
        End Try

        ' Returns the entries in the order they were added, which matches their E_no numbering.
        Return lstAccountsVoucher

    End Function


#End Region

End Module
