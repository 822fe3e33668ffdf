' Turns one bill into double-entry rows of the vouchers table, working in a fixed order inside one
' long method. Item lines are grouped by tax type, rates, flag and store. They are then regrouped
' without the flag, so that returned lines net against sold ones, which leaves one dtMargin row
' per posting group. For each LOCAL or CENTRAL group, a matching GST sale type and its ledgers are
' looked up in the shared dtSupportAll and dtLedger tables and inserted when absent.
' DataTable_SupportAll and DataTable_Ledgers are called after those inserts, before any later
' lookup. Posting then writes the party or payment rows, an optional store row, the margin, sales,
' tax and excise rows per group, and the round-off, charge and commission rows, all numbered by
' one running counter. A closing update then fills every empty pcode1 of the voucher from ncode,
' so it has to stay after all the inserts.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports CaldaTro
Imports Newtonsoft.Json
Imports CaldaTro.LibraryClass
Imports System.Net.Http
Imports System.Web.UI.WebControls


Partial Module TransactionsModule
    ''' <summary>
    ''' Posts one finished bill to vouchers. Row 0 of mdisDt is the header (type, party, totals,
    ''' charges), disDt holds the item lines, and dtPayMod optionally splits the party side by
    ''' payment mode. voucherno is only read, together with entryno, to find this bill's saved
    ''' lines; every inserted row takes the header's voucher. Missing GST sale types and ledgers are
    ''' created before anything is posted. A failure inside a section is shown in ErrorInfoForm and
    ''' posting continues with the next section.
    ''' </summary>
    Public Sub BillUpdate_Accounts_Sales_GST(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String, ByVal dtPayMod As DataTable)
        ' Only the sections with their own Try carry on after a failure. Anything thrown outside
        ' them ends the method here and skips every later row: a missing header column, a DBNull
        ' grouping value, the dis quantity lookup, a payment-mode row, the store row on ledger
        ' 177, or the closing pcode1 update.
        Try
            ' Every inserted row writes voucherTypeCode to book and voucherType to [type]. Both
            ' are set once from the header type and do not change afterwards.
            Dim voucherTypeCode As String = ""
            Dim voucherType As String = ""
            ' costValue, purchaseValue and ssexiamo are filled only by the dis lookup when
            ' stp_QtyInLedger is "Y", from a line's code, quantity and rate. They are written only
            ' to icode, iqty and irate of the party, cash, card and payment-mode rows.
            Dim costValue As Double
            Dim purchaseValue As Double
            ' tcodeamo carries a LOCAL group's C-GST total to the second tax row. The posting loop
            ' zeroes it for each group, so only a LOCAL match makes it nonzero.
            Dim tcodeamo As Double
            Dim ncode As String = String.Empty
            Dim idd As Double = 0

            ' lg_ulb and u_namein are copied into every first-stage group as mfrmisc1 and
            ' mfrmisc2, so all groups of one bill follow the same posting route.
            Dim lg_ulb As String = String.Empty
            Dim u_namein As String = String.Empty
            Dim gflag As String = String.Empty
            Dim gscode As String = String.Empty
            Dim g2 As String = String.Empty
            Dim gtcode As String = String.Empty
            Dim flagstr As String = String.Empty
            Dim g3 As String = String.Empty
            Dim g4 As String = String.Empty
            Dim g1 As String = String.Empty
            Dim taxcode As String
            ' sgcode is passed as the parent group of a new sale type and of its sales ledger, and
            ' sgname as the parent of its tax ledgers. The header sets them once. A sale-type
            ' creation sets them again to the same pair for its LOCAL or CENTRAL kind.
            Dim sgcode As String = String.Empty
            Dim sgname As String = String.Empty
            Dim snamee As String
            ' issup records whether dtSupportAll already has a sale type for the current group. It
            ' decides between creating one and only checking that its ledgers exist.
            Dim issup As Boolean = False
            ' These String variables take numeric literals, converted to "200", "300", "400" and
            ' "450". They are only the start codes used when supportall has no J5 or J6 row to
            ' continue from. gscode and gtcode are overwritten below when the bill names its own
            ' ledgers.
            taxcode = 200
            gscode = 300
            gtcode = 400
            flagstr = 450

            Dim mRow As DataRow
            ' add is reused for different jobs. It holds a DataTable filter for dtSupportAll, then
            ' the SQL text of the supportall query, then the filter again in the posting loop.
            ' Each use assigns it before reading it.
            Dim add As String

            '-----------------------------------------
            Dim ds5 As New DataSet
            Dim dsPurchase As New DataSet
            Dim dtbSale As New DataSet
            Dim dtbPurchase As New DataSet


            ' maincr is the side of the party, cash, card and payment-mode rows, and it also
            ' steers the sexiamo and charge rows. drcr, its opposite, is read only by the store
            ' row on ledger 177.
            Dim maincr As String = String.Empty
            Dim drcr As String = String.Empty

            ' dtMargin is filled twice: first with one row per item-line group, then, from a copy,
            ' with the netted groups that the posting code reads.
            Dim dtMargin As New DataTable
            dtMargin.Columns.Add("non_taxable", GetType(Double))
            dtMargin.Columns.Add("rate_qty_dis", GetType(Double))
            dtMargin.Columns.Add("excise", GetType(Double))
            dtMargin.Columns.Add("igst", GetType(Double))
            dtMargin.Columns.Add("igstamo", GetType(Double))
            dtMargin.Columns.Add("cgst", GetType(Double))
            dtMargin.Columns.Add("cgstamo", GetType(Double))
            dtMargin.Columns.Add("sgst", GetType(Double))
            dtMargin.Columns.Add("sgstamo", GetType(Double))
            dtMargin.Columns.Add("tax", GetType(String))
            dtMargin.Columns.Add("flag", GetType(String))
            dtMargin.Columns.Add("mfrmisc1", GetType(String))
            dtMargin.Columns.Add("mfrmisc2", GetType(String))
            dtMargin.Columns.Add("godwon", GetType(String))
            dtMargin.Columns.Add("ssex", GetType(Double))


            ' Only the first header row is read. An empty mdisDt throws, which ends in the outer
            ' Catch with nothing posted. Types other than S, R, W and C post nothing.
            mRow = mdisDt.Rows(0)
            ' Each check reads Type again through ToString, so a DBNull type becomes an empty
            ' string and posts nothing.
            If mRow("Type").ToString = "S" Or mRow("Type").ToString = "R" Or mRow("Type").ToString = "W" Or mRow("Type").ToString = "C" Then
                If mRow("Type").ToString = "S" Then
                    voucherTypeCode = "S"
                    voucherType = "YA"
                    ' On a sale the party side is Dr and the other side Cr; when final plus cash
                    ' is negative, the sides swap. R, W and C bills start the other way round.
                    ' Example: a sale with final 500 and cash 0 gives maincr "Dr" and drcr "Cr".
                    If mRow("final") + mRow("cash") < 0 Then
                        maincr = "Cr"
                        drcr = "Dr"
                    Else
                        maincr = "Dr"
                        drcr = "Cr"
                    End If
                ElseIf mRow("Type").ToString = "R" Or mRow("Type").ToString = "W" Or mRow("Type").ToString = "C" Then
                    voucherTypeCode = "E"
                    voucherType = "YF"
                    ' Example for a return: final 300 and cash 0 give maincr "Cr" and drcr "Dr".
                    ' Final -300 with cash 0 gives maincr "Dr" and drcr "Cr".
                    If mRow("final") + mRow("cash") < 0 Then
                        maincr = "Dr"
                        drcr = "Cr"
                    Else
                        maincr = "Cr"
                        drcr = "Dr"
                    End If
                End If

                ' salun decides how sales are posted. An explicit ledger code posts straight to
                ' salun and taxun with no sale-type lookup. "LOCAL" or "CENTRAL" goes through the
                ' GST sale types. An empty value is treated as "LOCAL".
                If mRow("salun") <> "" And mRow("salun") <> "LOCAL" And mRow("salun") <> "CENTRAL" Then
                    ' Explicit codes reach the groups through lg_ulb and u_namein. The
                    ' ledger-creation step later skips such groups, because their mfrmisc1 is
                    ' neither empty, LOCAL nor CENTRAL.
                    lg_ulb = mRow("salun")
                    u_namein = mRow("taxun")
                    gscode = mRow("salun")
                    gtcode = mRow("taxun")
                ElseIf mRow("salun") = "LOCAL" Or mRow("salun") = "CENTRAL" Then
                    ' u_namein is emptied because LOCAL and CENTRAL groups take their tax ledgers
                    ' from the matched sale type, not from taxun.
                    lg_ulb = mRow("salun")
                    u_namein = ""
                Else
                    lg_ulb = "LOCAL"
                    u_namein = ""
                End If

                ' This second test of salun runs before the rewrite in its last branch, so an
                ' explicit ledger code still reaches that branch and gets the J62 and D12 pair.
                If mRow("salun") = "LOCAL" Then
                    sgcode = "J62"
                    sgname = "D12"
                ElseIf mRow("salun") = "CENTRAL" Then
                    sgcode = "J61"
                    sgname = "D11"
                Else
                    ' Any salun other than "LOCAL" or "CENTRAL", an explicit ledger code included,
                    ' is rewritten to "LOCAL" in the caller's header row. The explicit code
                    ' survives only in lg_ulb and gscode.
                    mRow("salun") = ("LOCAL")
                    sgcode = "J62"
                    sgname = "D12"
                End If
                '--------------------------------------------------------------------------
                Dim cmdd As New OleDbCommand

                dtMargin.Rows.Clear()
                ' The grouping key includes flag and mfritem, so groups whose mfritem is DELETE or
                ' CANCEL are dropped whole and never mix into live groups. The names cross over
                ' here: the anonymous field rate_qty_dis holds the sum of column "ammmount", and
                ' non_taxable holds the sum of column "rate_qty_dis". Every later read of
                ' dtMargin("rate_qty_dis") is therefore the "ammmount" total. Field(Of Double)
                ' throws on a DBNull rate or amount, and that ends the whole method in the outer
                ' Catch.
                Dim dtMargin1 = From e In disDt
                                Group e By tax = e.Field(Of String)("tax"), igst = e.Field(Of Double)("igstp"), sgst = e.Field(Of Double)("sgstp"), cgst = e.Field(Of Double)("cgstp"), flag = e.Field(Of String)("flag"), godwon = e.Field(Of String)("godwon"), mfritem = e.Field(Of String)("mfritem") Into g = Group
                                Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                                Select New With {.igstp = igst, .sgstp = sgst, .cgstp = cgst, tax, flag, godwon, .rate_qty_dis = g.Sum(Function(s) s.Field(Of Double)("ammmount")), .non_taxable = g.Sum(Function(s) s.Field(Of Double)("rate_qty_dis")), .igstamo = g.Sum(Function(s) s.Field(Of Double)("igstt")), .sgstamo = g.Sum(Function(s) s.Field(Of Double)("sgstt")), .cgstamo = g.Sum(Function(s) s.Field(Of Double)("cgstt")), .excise = g.Sum(Function(s) s.Field(Of Double)("exiamo"))}


                ' LINQ queries run lazily. The grouping and its Field conversions therefore
                ' execute here, when the loop first enumerates dtMargin1, and a conversion error
                ' surfaces at this point.
                For Each e In dtMargin1
                    ' Rows.Add() with no values appends a row whose columns start as DBNull. The
                    ' row is then reached as the last index and filled column by column.
                    dtMargin.Rows.Add()
                    Dim drmargin As DataRow = dtMargin.Rows(dtMargin.Rows.Count - 1)

                    ' On a sale ("S"), every amount of a group whose flag is "5" is negated, so
                    ' the second grouping below nets it against the matching groups. Example: a
                    ' flag "0" group of 1000 and a flag "5" group of 200 at the same tax type and
                    ' rates end as one row of 800. On R, W and C bills, flag "5" amounts keep
                    ' their sign.
                    If mRow("Type").ToString = "S" And e.flag = "5" Then
                        drmargin("non_taxable") = e.non_taxable * (-1)
                        drmargin("rate_qty_dis") = e.rate_qty_dis * (-1)
                        drmargin("sgstamo") = e.sgstamo * (-1)
                        drmargin("cgstamo") = e.cgstamo * (-1)
                        drmargin("igstamo") = e.igstamo * (-1)
                        drmargin("excise") = e.excise * (-1)
                    Else
                        drmargin("non_taxable") = e.non_taxable
                        drmargin("rate_qty_dis") = e.rate_qty_dis
                        drmargin("sgstamo") = e.sgstamo
                        drmargin("cgstamo") = e.cgstamo
                        drmargin("igstamo") = e.igstamo
                        drmargin("excise") = e.excise
                    End If

                    ' Rates are copied without negation even for flag "5". A flag 5 group
                    ' therefore keeps the same rate key as its partner, and the second grouping
                    ' can merge them.
                    drmargin("sgst") = e.sgstp
                    drmargin("cgst") = e.cgstp
                    drmargin("igst") = e.igstp


                    ' The stored tax type depends on the bill's ltype. "P" keeps it when
                    ' stp_SalInExAccount is "Y"; otherwise the middle character is forced to "E"
                    ' (example: "TAS" becomes "TES"). "I" and "E" keep only the first character
                    ' and append "IS" or "ES". For any other ltype the column stays DBNull and the
                    ' group has no tax type.
                    If mRow("ltype") = "P" Then
                        drmargin("tax") = IIf(stp_SalInExAccount = "Y", e.tax, Mid(e.tax, 1, 1) & "E" & Mid(e.tax, 3, 1))
                    ElseIf mRow("ltype") = "I" Then
                        ' Example: ltype "I" turns "TAS" into "TIS", and ltype "E" turns it into
                        ' "TES".
                        drmargin("tax") = Left(e.tax, 1) & "IS"
                    ElseIf mRow("ltype") = "E" Then
                        drmargin("tax") = Left(e.tax, 1) & "ES"
                    End If

                    ' flag is kept in the first fill only. The second grouping does not carry it
                    ' forward, so nothing after that reads it.
                    drmargin("flag") = e.flag
                    ' Every group of the bill gets the same mfrmisc1 and mfrmisc2, taken from the
                    ' header decision above.
                    drmargin("mfrmisc1") = lg_ulb
                    drmargin("mfrmisc2") = u_namein

                    ' Store codes are kept only when item-wise store posting is on and a store
                    ' code is set. Otherwise every store gets an empty value, and they merge in
                    ' the second grouping.
                    If stp_StoreItemWise_OtherAccount = "Y" And stp_StoreItemWise_StoreCode <> "0" Then
                        drmargin("godwon") = e.godwon
                    Else
                        drmargin("godwon") = String.Empty
                    End If

                    drmargin = Nothing
                Next


                ' No group exists when disDt is empty or every line is DELETE or CANCEL. Then no
                ' sale type or ledger is checked and the posting loop below has nothing to post.
                ' The party, round-off and charge rows are still written.
                If dtMargin.Rows.Count > 0 Then
                    Dim dtM As New DataTable
                    ' The copy is the source for the second grouping, because dtMargin is cleared
                    ' and refilled from its own former rows.
                    dtM = dtMargin.Copy
                    dtMargin.Rows.Clear()
                    ' Flag is no longer a key, so the negated flag "5" groups net into their
                    ' matching groups. The result is one row per tax type, rate set, sales/tax
                    ' code pair and store.
                    Dim dtMargin2 = From p In dtM
                                    Group p By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igst"), sgst = p.Field(Of Double)("sgst"), cgst = p.Field(Of Double)("cgst"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon") Into g = Group
                                    Select New With {sgst, cgst, igst, tax, mfrmisc1, mfrmisc2, godwon, .rate_qty_dis = g.Sum(Function(s) s.Field(Of Double)("rate_qty_dis")), .non_taxable = g.Sum(Function(s) s.Field(Of Double)("non_taxable")), .sgstamo = g.Sum(Function(s) s.Field(Of Double)("sgstamo")), .cgstamo = g.Sum(Function(s) s.Field(Of Double)("cgstamo")), .igstamo = g.Sum(Function(s) s.Field(Of Double)("igstamo")), .excise = g.Sum(Function(s) s.Field(Of Double)("excise"))}

                    ' Each netted group becomes one dtMargin row. In the same pass it has its sale
                    ' type and ledgers checked, before the next group is read.
                    For Each e In dtMargin2
                        dtMargin.Rows.Add()
                        Dim drmargin As DataRow = dtMargin.Rows(dtMargin.Rows.Count - 1)
                        drmargin("non_taxable") = e.non_taxable
                        drmargin("rate_qty_dis") = e.rate_qty_dis
                        drmargin("excise") = e.excise
                        drmargin("sgst") = e.sgst
                        drmargin("sgstamo") = e.sgstamo
                        drmargin("cgst") = e.cgst
                        drmargin("cgstamo") = e.cgstamo
                        drmargin("igst") = e.igst
                        drmargin("igstamo") = e.igstamo
                        drmargin("tax") = e.tax
                        drmargin("mfrmisc1") = e.mfrmisc1
                        drmargin("mfrmisc2") = e.mfrmisc2
                        drmargin("godwon") = e.godwon

                        Dim dr1 As DataRow

                        ' A group posted through LOCAL or CENTRAL must map to a GST sale type in
                        ' supportall. LOCAL matches sgcode J62 with tax = the SGST rate and iper =
                        ' the CGST rate; anything else matches J61 with tax = the IGST rate. With
                        ' stp_SalInExAccount "Y" the type must be equal; otherwise only its first
                        ' and third characters must match. Example, LOCAL 9 + 9, tax "TES",
                        ' setting off: misc4='gst' and sgcode='J62' and tax=9 and iper=9 and
                        ' substring(type,1,1)='T' and substring(type,3,1)='S'.
                        If e.mfrmisc1 = "" Or e.mfrmisc1 = "LOCAL" Or e.mfrmisc1 = "CENTRAL" Then
                            ' Example: CENTRAL 18, tax "TES", setting "Y" gives misc4='gst' and
                            ' sgcode='J61' and tax=18 and type='TES'.
                            add = "misc4='gst' " & IIf(e.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & e.sgst & " and iper=" & e.cgst, " and sgcode='J61' and tax=" & e.igst) & " " & IIf(stp_SalInExAccount = "Y", " and type='" & e.tax & "'", " and substring(type,1,1)='" & Mid(e.tax, 1, 1) & "'  and substring(type,3,1)='" & Mid(e.tax, 3, 1) & "'") & ""

                            ' issup is reset for each group, so one group's match cannot carry
                            ' over to the next.
                            issup = False

                            ' Only existence matters here; the first match ends the loop.
                            For Each dr1 In dtSupportAll.Select(add, "code")
                                issup = True
                                Exit For
                            Next

                            ' No matching sale type exists, so one is created with the next free
                            ' codes after all J5 and J6 rows. The two statements differ only in
                            ' how code is cast to a number for the two kinds of database.
                            If issup = False Then
                                Dim cn0 As OleDbConnection
                                cn0 = New OleDbConnection
                                ' cn0 is created here and passed to every insert helper of this
                                ' group, the ledger inserts below included.
                                cn0.ConnectionString = connectionString
                                If DataFrom = "server" Then
                                    ' The J5 and J6 rows are read from the database each time a
                                    ' group needs a new sale type, not from dtSupportAll.
                                    add = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
                                Else
                                    add = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
                                End If
                                Dim da5 As OleDbDataAdapter
                                da5 = New OleDbDataAdapter(add, cn0)
                                ds5 = New DataSet
                                cn0.Open()
                                da5.Fill(ds5, "supportall")
                                cn0.Close()

                                If ds5.Tables("supportall").Rows.Count > 0 Then
                                    ' The rows are ordered by numeric code, so the last row holds
                                    ' the highest code and the new sale type takes the next
                                    ' numbers. With no misc2 value, the second tax ledger code is
                                    ' set 50 above gtcode. Example: last row code 12, scode 310,
                                    ' tcode 410, misc2 0 gives taxcode 13, gscode 311, gtcode 411
                                    ' and flagstr 461. With no J5 or J6 row at all, the start
                                    ' values 200, 300, 400 and 450 are used.
                                    Dim dr2 As DataRow = ds5.Tables("supportall").Rows(ds5.Tables("supportall").Rows.Count - 1)
                                    ' Val reads the leading number of code, ignores the rest, and
                                    ' returns 0 for text that has no leading number.
                                    taxcode = Val(dr2("code")) + 1
                                    gscode = dr2("scode") + 1
                                    gtcode = dr2("tcode") + 1
                                    ' Appending String.Empty turns a DBNull misc2 into an empty
                                    ' string. Val then gives 0, and the else branch sets flagstr
                                    ' from gtcode.
                                    If Val(dr2("misc2") & String.Empty) > 0 Then
                                        flagstr = Val(dr2("misc2") & String.Empty) + 1
                                    Else
                                        flagstr = gtcode + 50
                                    End If
                                End If


                                Try
                                    ' Only types starting with "T" and ending with "S", or
                                    ' starting with "E", get a new sale type. For any other prefix
                                    ' no sale type is inserted here.
                                    If Left(e.tax, 1) = "T" Then
                                        If Right(e.tax, 1) = "S" Then
                                            If e.mfrmisc1 = "LOCAL" Then
                                                sgcode = "J62"
                                                sgname = "D12"
                                                ' LOCAL names carry the combined rate and the two
                                                ' halves. Example: SGST 9 and CGST 9 give "LS GST
                                                ' 18.00 %", "LOCAL S-GST SALES TAX 9.00 %" and
                                                ' "LOCAL C-GST SALES TAX 9.00 %".
                                                g1 = "LS GST " & Format(e.sgst + e.cgst, "0.00") & " %"
                                                g2 = "LOCAL GST SALES " & Format(e.sgst + e.cgst, "0.00") & " %"
                                                g3 = "LOCAL S-GST SALES TAX " & Format(e.sgst, "0.00") & " %"
                                                g4 = "LOCAL C-GST SALES TAX " & Format(e.cgst, "0.00") & " %"

                                                ' The SGST rate is passed in the first rate position
                                                ' and the CGST rate after flagstr. The CENTRAL call
                                                ' passes the IGST rate in both positions.
                                                InsertInto_SupportAll_SaleTypes(cn0, taxcode, g1, sgcode, gscode, g2, sgname, gtcode, g3, Val(e.sgst), e.tax, "N", "stype", sgname, flagstr, e.cgst, g4, "gst")

                                            ElseIf e.mfrmisc1 = "CENTRAL" Then
                                                sgcode = "J61"
                                                sgname = "D11"
                                                ' Example: IGST 18 gives "CS GST 18.00 %" and
                                                ' "CENTRAL GST SALES 18.00 %", and both tax names
                                                ' read "CENTRAL I-GST SALES TAX 18.00 %".
                                                g1 = "CS GST " & Format(e.igst, "0.00") & " %"
                                                g2 = "CENTRAL GST SALES " & Format(e.igst, "0.00") & " %"
                                                g3 = "CENTRAL I-GST SALES TAX " & Format(e.igst, "0.00") & " %"
                                                g4 = "CENTRAL I-GST SALES TAX " & Format(e.igst, "0.00") & " %"

                                                InsertInto_SupportAll_SaleTypes(cn0, taxcode, g1, sgcode, gscode, g2, sgname, gtcode, g3, Val(e.igst), e.tax, "N", "stype", sgname, flagstr, e.igst, g4, "gst")

                                            End If
                                        End If
                                    ElseIf Left(e.tax, 1) = "E" Then
                                        If e.mfrmisc1 = "LOCAL" Then
                                            sgcode = "J62"
                                            sgname = "D12"
                                            ' Exempt names carry no rate, so every exempt sale
                                            ' type of one kind is created under the same names.
                                            ' Only taxcode and the ledger codes differ between
                                            ' them.
                                            g1 = "LS GST EXMT"
                                            g2 = "LOCAL GST SALES EXEMPTED"
                                            g3 = "LOCAL GST SALES EXEMPTED TAX"
                                            g4 = "LOCAL GST SAELS EXEMPTED TAX"
                                            ' Both rate positions get 0.0 for exempt types, for
                                            ' LOCAL and CENTRAL alike.
                                            InsertInto_SupportAll_SaleTypes(cn0, taxcode, g1, sgcode, gscode, g2, sgname, gtcode, g3, 0.0, e.tax, "N", "stype", sgname, flagstr, 0.0, g4, "gst")

                                        ElseIf e.mfrmisc1 = "CENTRAL" Then
                                            sgcode = "J61"
                                            sgname = "D11"
                                            g1 = "CS GST EXMT"
                                            g2 = "CENTRAL GST SALES EXEMPTED"
                                            g3 = "CENTRAL GST SALES EXEMPTED TAX"
                                            g4 = "CENTRAL GST SALES EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(cn0, taxcode, g1, sgcode, gscode, g2, sgname, gtcode, g3, 0.0, e.tax, "N", "stype", sgname, flagstr, 0.0, g4, "gst")
                                        End If
                                    End If
                                    ' This must stay after the inserts, because the posting loop
                                    ' below looks the sale type up in dtSupportAll.
                                    DataTable_SupportAll()
                                Catch ex As Exception
                                    ' Each section's handler fills ErrorInfoForm with a number, a
                                    ' page name and a description, and ShowDialog then halts
                                    ' posting until the user closes it. The exception text itself
                                    ' is not shown.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                Try
                                    ' Each ledger insert sits in its own Try, so a failed sales
                                    ' ledger still lets the tax ledgers be attempted. Sales
                                    ' ledgers go under sgcode with code gscode.
                                    InsertInto_SupportAll_SalesPurchLedgers(cn0, sgcode, gscode, g2)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                If Left(e.tax, 1) <> "E" Then
                                    Try
                                        ' Tax ledgers go under sgname instead. Exempt types get
                                        ' none. LOCAL needs a second ledger (flagstr, g4) for
                                        ' C-GST; CENTRAL has only the I-GST ledger.
                                        InsertInto_SupportAll_SalesPurchLedgers(cn0, sgname, gtcode, g3)
                                        If e.mfrmisc1 = "LOCAL" Then
                                            ' For LOCAL, the C-GST ledger takes the same flagstr
                                            ' value that was passed to the sale-type insert above.
                                            InsertInto_SupportAll_SalesPurchLedgers(cn0, sgname, flagstr, g4)
                                        End If
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If
                                ' This must follow the ledger inserts, because the dtLedger checks
                                ' for later groups read it.
                                DataTable_Ledgers()
                            Else
                                ' The sale type already exists. This branch only makes sure its
                                ' ledgers exist, creating any missing one with the name stored on
                                ' the sale type.
                                Dim dss As New DataSet
                                For Each dr1 In dtSupportAll.Select(add, "code")
                                    ' This repeats the filter's conditions row by row. A LOCAL row
                                    ' checks scode, tcode and misc2; a CENTRAL row checks only
                                    ' scode and tcode.
                                    If (e.mfrmisc1 = "LOCAL" And dr1("tax") = e.sgst And dr1("iper") = e.cgst) And IIf(stp_SalInExAccount = "Y", Trim(dr1("Type").ToString) = Trim(e.tax), Mid(Trim(dr1("Type").ToString), 1, 1) = Mid(Trim(e.tax), 1, 1) And Mid(Trim(dr1("Type").ToString), 3, 1) = Mid(Trim(e.tax), 3, 1)) Then


                                        Dim issupledger As Boolean = False
                                        ' Only existence matters; the loop just sets the flag.
                                        For Each dr As DataRow In dtLedger.Select("id='" & dr1("scode") & "'")
                                            issupledger = True
                                        Next
                                        If issupledger = False Then
                                            Try
                                                Dim cn0 As OleDbConnection
                                                cn0 = New OleDbConnection
                                                cn0.ConnectionString = connectionString
                                                ' The sales ledger is created under sgcode, with the
                                                ' code and name stored on the sale type.
                                                InsertInto_SupportAll_SalesPurchLedgers(cn0, sgcode, dr1("scode"), dr1("sname"))
                                                ' DataTable_Ledgers is called after this single
                                                ' insert, so the tcode and misc2 checks below run
                                                ' after it.
                                                DataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                        ' Exempt types carry no tax ledgers.
                                        If Left(dr1("type").ToString, 1) <> "E" Then
                                            issupledger = False
                                            ' tcode is the ledger the posting loop uses for the
                                            ' first tax amount: S-GST for a LOCAL group, I-GST for
                                            ' a CENTRAL one.
                                            For Each dr As DataRow In dtLedger.Select("id='" & dr1("tcode") & "'")
                                                issupledger = True
                                            Next
                                            If issupledger = False Then
                                                Try
                                                    Dim cn0 As OleDbConnection
                                                    cn0 = New OleDbConnection
                                                    cn0.ConnectionString = connectionString
                                                    InsertInto_SupportAll_SalesPurchLedgers(cn0, sgname, dr1("tcode"), dr1("tname"))
                                                    DataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If

                                            issupledger = False
                                            ' misc2 is the ledger the posting loop uses for the
                                            ' C-GST amount of a LOCAL group. misc3 supplies its
                                            ' name when it has to be created.
                                            For Each dr As DataRow In dtLedger.Select("id='" & dr1("misc2") & "'")
                                                issupledger = True
                                            Next
                                            If issupledger = False Then
                                                Try
                                                    Dim cn0 As OleDbConnection
                                                    cn0 = New OleDbConnection
                                                    cn0.ConnectionString = connectionString
                                                    InsertInto_SupportAll_SalesPurchLedgers(cn0, sgname, dr1("misc2"), dr1("misc3"))
                                                    DataTable_Ledgers()
                                                Catch ex As Exception
                                                    ' This handler shows the same number and text as the
                                                    ' tcode handler above, so the dialog does not tell
                                                    ' the two sections apart.
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If
                                    ElseIf e.mfrmisc1 = "CENTRAL" And dr1("tax") = e.igst And IIf(stp_SalInExAccount = "Y", Trim(dr1("Type").ToString) = Trim(e.tax), Mid(Trim(dr1("Type").ToString), 1, 1) = Mid(Trim(e.tax), 1, 1) And Mid(Trim(dr1("Type").ToString), 3, 1) = Mid(Trim(e.tax), 3, 1)) Then


                                        Dim issupledger As Boolean = False
                                        For Each dr As DataRow In dtLedger.Select("id='" & dr1("scode") & "'")
                                            issupledger = True
                                        Next
                                        If issupledger = False Then
                                            Try
                                                Dim cn0 As OleDbConnection
                                                cn0 = New OleDbConnection
                                                cn0.ConnectionString = connectionString
                                                InsertInto_SupportAll_SalesPurchLedgers(cn0, sgcode, dr1("scode"), dr1("sname"))
                                                DataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                        ' Exempt CENTRAL types get no tax ledger. Other CENTRAL
                                        ' types get only the tcode ledger, with no misc2 check.
                                        If Left(dr1("type").ToString, 1) <> "E" Then
                                            issupledger = False
                                            For Each dr As DataRow In dtLedger.Select("id='" & dr1("tcode") & "'")
                                                issupledger = True
                                            Next
                                            If issupledger = False Then
                                                Try
                                                    Dim cn0 As OleDbConnection
                                                    cn0 = New OleDbConnection
                                                    cn0.ConnectionString = connectionString
                                                    InsertInto_SupportAll_SalesPurchLedgers(cn0, sgname, dr1("tcode"), dr1("tname"))
                                                    DataTable_Ledgers()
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


                '--------------------------------------------------------------------------

                Dim cmd As OleDbCommand
                ' The connection is opened and closed around each statement, with no transaction.
                ' Each insert stands on its own, so rows written before a failure stay in
                ' vouchers.
                Dim cn2 As OleDbConnection
                ' cn2 serves every insert and the closing update. Each row uses a new command on
                ' it.
                cn2 = New OleDbConnection
                cn2.ConnectionString = connectionString

                costValue = 0
                purchaseValue = 0
                Dim ssexiamo As Double = 0

                ' The item fields icode, iqty and irate on the party and payment rows come from
                ' this bill's saved dis lines, so those lines must already be in the database.
                ' Each row read overwrites the previous one, so the last row returned supplies the
                ' values. Flag "5" keeps its qty; other flags negate it. With the setting off, all
                ' three stay 0.
                If stp_QtyInLedger = "Y" Then
                    cmd = New OleDbCommand
                    cmd.Connection = cn2
                    ' The lines are found by voucher and vcn, and DELETE and CANCEL lines are
                    ' dropped as the grouping did. No ORDER BY is given, so which line comes last
                    ' depends on the database.
                    cmd.CommandText = "select qty,rate,code,flag from dis where voucher=? and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    cmd.Parameters.AddWithValue("@voucher", voucherno)
                    ' A Nothing entryno is sent as an empty string.
                    cmd.Parameters.AddWithValue("@vcn", If(entryno, String.Empty))
                    Dim da4 As OleDbDataAdapter
                    da4 = New OleDbDataAdapter(cmd)
                    Dim ds4 As New DataSet
                    cn2.Open()
                    da4.Fill(ds4, "dis")
                    cn2.Close()

                    For Each dr As DataRow In ds4.Tables(0).Rows
                        ' Example: a last line with code 1005, qty 3, rate 40 and flag "0" gives
                        ' icode 1005, iqty -3 and irate 40.
                        If dr("flag") = "5" Then
                            costValue = dr("code")
                            purchaseValue = dr("qty")
                            ssexiamo = dr("rate")
                        Else
                            costValue = dr("code")
                            purchaseValue = dr("qty") * (-1)
                            ssexiamo = dr("rate")
                        End If
                    Next
                End If

                ' When payment-mode rows are given, they replace all status handling. One
                ' party-side row is written per mode row of this voucher, each for its netamo.
                ' pcode1 is empty when the mode's account is the bill party itself, and holds the
                ' party code otherwise.
                If dtPayMod IsNot Nothing AndAlso dtPayMod.Rows.Count > 0 Then
                    ' AndAlso stops at a Nothing dtPayMod before Rows is read. If dtPayMod has
                    ' rows but none for this voucher, the loop writes nothing and the bill gets no
                    ' party-side row.
                    Dim dr() As DataRow
                    ' voucher is concatenated unquoted into the filter, so it must be numeric.
                    dr = dtPayMod.Select("voucher=" & mRow("voucher"))
                    For Each dr1 As DataRow In dr
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        ' OleDb binds the ? markers by position, not by name, so the AddWithValue
                        ' calls must follow the column order of the insert list.
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        ' Appending String.Empty turns a DBNull unid into an empty string. gene1
                        ' and ccode are handled the same way, while ceby, cmby, mr and orn are
                        ' passed as read.
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", dr1("codep").ToString)
                        ' Convert.ToDateTime throws on a DBNull date. This branch has no Try of
                        ' its own, so that ends the method in the outer Catch.
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        ' Amounts are always written positive and rounded to stp_deci places; the
                        ' direction lives in cd and in which of debit or credit is filled. Example
                        ' with stp_deci 2: a netamo of -125.456 is written as 125.46.
                        If maincr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            ' Math.Round accepts 0 to 15 decimals, so a stp_deci outside that
                            ' range throws for every amount.
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr1("netamo")), stp_deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr1("netamo")), stp_deci)))
                        End If

                        ' Example: party 3050 paying partly on card ledger 181 gives pcode 181 and
                        ' pcode1 3050. The mode row for 3050 itself gets an empty pcode1.
                        cmd.Parameters.AddWithValue("@pcode1", IIf(dr1("codep").ToString = mRow("codep").ToString, "", mRow("codep").ToString))
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        ' The audit columns come from the header under other names: cdt from cedt
                        ' and mdt from cmdt.
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        ' idd numbers the rows of this bill 1, 2, 3 ... in the order they are
                        ' written, and both e_no and eno take that number. Any added row must
                        ' increment it the same way before use, or two rows share a number.
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        ' remark takes the header's vcn on every row, and remark1 is always empty.
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", costValue)
                        cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                        cmd.Parameters.AddWithValue("@irate", ssexiamo)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()
                    Next
                ElseIf mRow("status").ToString = "CASH" Or mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "PUMPCARD" Then
                    Try
                        ' For CARD-1 and CARD-2 the zero row is always written. Otherwise it is
                        ' written only when the party differs from 2001, or, with user-wise cash
                        ' on, differs from the user's cash ledger.
                        If mRow("codep").ToString <> "2001" Or (pwd_UserWiseCashAccount = "Y" And mRow("codep").ToString <> pwd_UserWiseCashAccountCode) Or mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "CHEQUE" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            ' Example: a CASH bill for party 2001 with user-wise cash off writes
                            ' no zero row. The same bill for party 3050 writes one.
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))

                            ' Both branches post 0 on each side and only cd follows maincr, so
                            ' this row puts the party on the voucher without changing any balance.
                            If maincr = "Dr" Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                            If mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "PUMPCARD" Then
                                ' CARD-1 maps to 181, CARD-2 to 182 and PUMPCARD to 183.
                                cmd.Parameters.AddWithValue("@pcode1", IIf(mRow("status") = "CARD-1", "181", IIf(mRow("status") = "CARD-2", "182", IIf(mRow("status") = "PUMPCARD", "183", "2001"))))
                            Else
                                cmd.Parameters.AddWithValue("@pcode1", IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001"))
                            End If
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                            cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                            cmd.Parameters.AddWithValue("@icode", costValue)
                            cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                            cmd.Parameters.AddWithValue("@irate", ssexiamo)
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        End If

                        ' This is the money row. Card statuses post final; cash posts the cash
                        ' column. It goes on the card ledger, or on the cash ledger (the user's
                        ' when user-wise cash is on, else 2001).
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))

                        If mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "PUMPCARD" Then
                            ' The money row's account follows the same status mapping as the zero
                            ' row's pcode1. The two rows therefore point at each other, apart from
                            ' the empty pcode1 for party 2001.
                            cmd.Parameters.AddWithValue("@pcode", IIf(mRow("status") = "CARD-1", "181", IIf(mRow("status") = "CARD-2", "182", IIf(mRow("status") = "PUMPCARD", "183", "2001"))))
                        Else
                            cmd.Parameters.AddWithValue("@pcode", IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001"))
                        End If
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If maincr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            If mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "PUMPCARD" Then
                                ' Example with the party debited: a CARD-2 bill with final 1180
                                ' debits 182 with 1180. A CASH bill with cash 1180 and user-wise
                                ' cash off debits 2001 with 1180.
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                            Else
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("cash")), stp_deci)))
                            End If
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            If mRow("status").ToString = "CARD-1" Or mRow("status").ToString = "CARD-2" Or mRow("status").ToString = "PUMPCARD" Then
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                            Else
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("cash")), stp_deci)))
                            End If
                        End If

                        ' pcode1 is left empty for party 2001 and is filled from ncode by the
                        ' closing update.
                        If mRow("codep").ToString <> "2001" Then
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep"))
                        Else
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        End If
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", costValue)
                        cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                        cmd.Parameters.AddWithValue("@irate", ssexiamo)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()
                    Catch ex As Exception
                        ' The zero row and the money row share this handler. If the zero row was
                        ' written before the failure, it stays.
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try
                ElseIf mRow("status").ToString = "SPLIT" Then
                    ' A split bill posts final on the party with the cash ledger in pcode1, then
                    ' posts the cash column on the cash ledger with the party in pcode1. Example
                    ' with the party debited: final 1000 and cash 600 give party Dr 1000 and cash
                    ' ledger Dr 600.
                    Try
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If maincr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001"))
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", costValue)
                        cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                        cmd.Parameters.AddWithValue("@irate", ssexiamo)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()


                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001"))
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If maincr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("cash")), stp_deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("cash")), stp_deci)))
                        End If

                        cmd.Parameters.AddWithValue("@pcode1", mRow("codep"))
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", costValue)
                        cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                        cmd.Parameters.AddWithValue("@irate", ssexiamo)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()

                        ' With multi-adjustment on, the card 1, card 2 and cheque amounts each get
                        ' their own row on maincr's side. Card 1 and cheque both use ledger 181,
                        ' and card 2 uses 182.
                        If stp_MultiAdjustmentCashReceived = "Y" Then
                            ' Zero and negative amounts are not posted.
                            If Val(mRow("amtCard1")) > 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "181")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If maincr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("amtCard1")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("amtCard1")), stp_deci)))
                                End If

                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep"))
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", costValue)
                                cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                                cmd.Parameters.AddWithValue("@irate", ssexiamo)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If

                            If Val(mRow("amtCard2")) > 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "182")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If maincr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("amtCard2")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("amtCard2")), stp_deci)))
                                End If

                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep"))
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", costValue)
                                cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                                cmd.Parameters.AddWithValue("@irate", ssexiamo)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If

                            If Val(mRow("amtCheque")) > 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "181")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If maincr = "Dr" Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("amtCheque")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("amtCheque")), stp_deci)))
                                End If

                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep"))
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                                cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                                cmd.Parameters.AddWithValue("@icode", costValue)
                                cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                                cmd.Parameters.AddWithValue("@irate", ssexiamo)
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If
                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Else
                    ' Every other status posts the whole final on the party, with an empty pcode1
                    ' that the closing update sets to ncode.
                    Try
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If maincr = "Dr" Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("final")), stp_deci)))
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "")
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@mr", mRow("mr"))
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@gene1", mRow("gene1") & String.Empty)
                        cmd.Parameters.AddWithValue("@ccode", mRow("ccode") & String.Empty)
                        cmd.Parameters.AddWithValue("@icode", costValue)
                        cmd.Parameters.AddWithValue("@iqty", purchaseValue)
                        cmd.Parameters.AddWithValue("@irate", ssexiamo)
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cmd.Parameters.AddWithValue("@ordno", mRow("orn"))
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                Dim excise, exiamo, scodeamo As Double
                Dim query As String = String.Empty
                'Stock Adjustment
                If stp_Store <> "01" And stp_StoreAsk = "E" And stp_StoreItemWise_AutoSelection = "Y" And mRow("type") = "S" And (stp_StoreItemWise_OtherAccount = "Y") And stp_StoreItemWise_StoreCode <> "0" Then
                    ' This block runs only on a sale, and only when stp_Store is not "01",
                    ' stp_StoreAsk is "E", item-wise auto selection and other-account posting are
                    ' on, and a store code is set. The groups of that store are summed into one
                    ' row on ledger 177 covering sales, tax and excise. query then excludes that
                    ' store from the per-group loop. When the block does not run, query stays
                    ' empty and the loop takes every group.
                    query = "godwon='" & stp_StoreItemWise_StoreCode & "'"
                    excise = 0
                    exiamo = 0
                    scodeamo = 0
                    ' Example: with store code "03", groups of 600 in store 03 and 400 in store 01
                    ' put 600 plus its tax on 177 and leave only the 400 group for the loop below.
                    For Each dr0 As DataRow In dtMargin.Select(query, "tax")
                        ' The sums take the group totals as stored. The excise split to ledger 161
                        ' and the excise rounding used by the per-group rows below do not apply
                        ' here.
                        excise = excise + dr0("excise")
                        exiamo = exiamo + dr0("rate_qty_dis")
                        ' "Cgstamo" and "Igstamo" resolve to the cgstamo and igstamo columns
                        ' because DataRow column lookup ignores case when no two names differ only
                        ' by case.
                        scodeamo = scodeamo + (dr0("sgstamo") + dr0("Cgstamo") + dr0("Igstamo"))
                    Next
                    If scodeamo <> 0 Or exiamo <> 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        ' Ledger-side rows use the shorter column list. mr, gene1, ccode, the item
                        ' fields and ordno are written only on party and payment rows.
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "177")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        ' With drcr "Cr", a positive sales total is credited and a negative one
                        ' debited; the other case mirrors this. Example on a sale: exiamo 1000,
                        ' tax 180 and excise 0 give 177 Cr 1180.
                        If drcr = "Cr" Then
                            If exiamo > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            ' Both branches credit a positive exiamo and debit a negative one.
                            ' They differ only when exiamo is 0 and the tax is not: under drcr
                            ' "Cr" that row is debited, under drcr "Dr" it is credited.
                            If exiamo < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                            End If
                        End If
                        ' On ledger-side rows pcode1 always names the bill party, so the closing
                        ' update touches them only when codep is empty.
                        cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()
                    End If
                    query = "godwon<>'" & stp_StoreItemWise_StoreCode & "'"
                End If

                ' mainAcode starts as "LOCAL", so the margin goes to ledger 188 unless a matched
                ' group sets mainAcode from its own mfrmisc1.
                Dim marginamo As Double = 0
                Dim mainAcode As String = "LOCAL"
                ' One pass per group row, ordered by tax type. An empty query selects every row.
                For Each mdisRow As DataRow In dtMargin.Select(query, "tax")
                    Try
                        tcodeamo = 0
                        ' Bills that name their own ledgers post to mfrmisc1 and mfrmisc2
                        ' directly, with no sale-type lookup.
                        If mdisRow("mfrmisc1") <> "" And mdisRow("mfrmisc1") <> "LOCAL" And mdisRow("mfrmisc1") <> "CENTRAL" Then
                            excise = mdisRow("excise")
                            exiamo = mdisRow("rate_qty_dis")
                            scodeamo = mdisRow("sstaamo")
                            gscode = mdisRow("mfrmisc1")
                            gtcode = mdisRow("mfrmisc2")
                        Else
                            ' This is the same filter used when the ledgers were created. The
                            ' first matching sale type supplies the sales ledger (scode) and the
                            ' tax ledgers (tcode, misc2). An exception on one match is swallowed
                            ' and the next match is tried.
                            add = "misc4='gst' " & IIf(mdisRow("mfrmisc1") = "LOCAL", " and sgcode='J62' and tax=" & mdisRow("sgst") & " and iper=" & mdisRow("cgst"), " and sgcode='J61' and tax=" & mdisRow("igst")) & " " & IIf(stp_SalInExAccount = "Y", " and type='" & mdisRow("tax") & "'", " and substring(type,1,1)='" & Mid(mdisRow("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(mdisRow("tax"), 3, 1) & "'") & ""
                            For Each dr1 As DataRow In dtSupportAll.Select(add)
                                Try


                                    excise = mdisRow("excise")
                                    exiamo = mdisRow("rate_qty_dis")
                                    If stp_TaxOnMargin = "Y" Then
                                        ' Because of the crossed names in the first grouping,
                                        ' marginamo is the summed line "rate_qty_dis" minus the
                                        ' summed "ammmount". Example: 1200 - 1000 = 200, which is
                                        ' posted to ledger 188 when mainAcode is "LOCAL" and to
                                        ' 189 otherwise.
                                        marginamo = mdisRow("non_taxable") - exiamo
                                        mainAcode = mdisRow("mfrmisc1")
                                    End If

                                    ' LOCAL splits the tax in two. scodeamo (the "sgstamo" total)
                                    ' goes to the sale type's tcode, and tcodeamo (the "cgstamo"
                                    ' total) goes to its misc2 through flagstr. Example: 1000 at
                                    ' 9% + 9% gives 90 to tcode and 90 to misc2.
                                    If mdisRow("mfrmisc1") = "LOCAL" Then
                                        scodeamo = mdisRow("sgstamo")
                                        tcodeamo = mdisRow("cgstamo")

                                        snamee = dr1("sname").ToString
                                        g3 = dr1("TNAME").ToString

                                        ' These assignments turn the sale type's codes into text.
                                        ' gscode, gtcode and flagstr then name the sales row and
                                        ' the two tax rows below.
                                        gscode = dr1("scode")
                                        gtcode = dr1("tcode")
                                        flagstr = dr1("misc2")
                                    ElseIf mdisRow("mfrmisc1") = "CENTRAL" Then
                                        ' CENTRAL carries only IGST, in scodeamo. tcodeamo stays 0
                                        ' from the reset at the top of the loop, so the second tax
                                        ' row is skipped and flagstr is not read.
                                        scodeamo = mdisRow("igstamo")
                                        snamee = dr1("sname").ToString
                                        g3 = dr1("TNAME").ToString

                                        gscode = dr1("scode")
                                        gtcode = dr1("tcode")
                                    End If
                                    Dim igsttaxp As Double = dr1("tax")
                                    Dim mtaxtype As String = dr1("Type")
                                    Exit For
                                Catch ex As Exception

                                End Try
                            Next
                        End If

                        ' Math.Round uses banker's rounding by default: 12.5 becomes 12, 13.5
                        ' becomes 14 and 12.6 becomes 13.
                        If stp_Excise = "Y" And stp_ExciseRound = "Y" Then
                            excise = Math.Round(excise, 0)
                        End If


                        ' On a sale a positive margin is credited and a negative one debited; on
                        ' R, W and C bills the sides swap.
                        If stp_TaxOnMargin = "Y" Then
                            If marginamo <> 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                If mainAcode = "LOCAL" Then
                                    cmd.Parameters.AddWithValue("@pcode", "188")
                                    ' ncode is set here too, but the sales row later in the same
                                    ' pass overwrites it whenever scodeamo or exiamo is nonzero.
                                    ncode = "188"
                                Else
                                    cmd.Parameters.AddWithValue("@pcode", "189")
                                    ncode = "189"
                                End If
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                ' Example on a sale: a margin of 200 credits 188 with 200. On a
                                ' return the same margin is debited.
                                If mRow("type") = "S" Then
                                    If marginamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(marginamo), stp_deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(marginamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)

                                    End If
                                Else
                                    If marginamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(marginamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(marginamo), stp_deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()

                            End If
                        End If

                        ' This is the sales row, posted on the sale type's scode. Types starting
                        ' with "P" carry their GST inside this row, because only "T" types get tax
                        ' rows below. Excise is included unless stp_ExciseAccount is "Y", in which
                        ' case it goes to ledger 161 instead. Example with exiamo 1000, tax 90 and
                        ' excise 20: a "P" type with the setting off posts 1110; a "T" type with
                        ' the setting on posts 1000.
                        If scodeamo <> 0 Or exiamo <> 0 Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", gscode.ToString)
                            ' ncode ends up as the last sales ledger written, and later fills the
                            ' empty pcode1 values.
                            ncode = gscode.ToString
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            ' The side follows the sign of exiamo alone. On a sale a positive
                            ' value is credited; on R, W and C bills it is debited.
                            If mRow("type") = "S" Then

                                If exiamo > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Left(mdisRow("tax").ToString, 1) = "P" Then
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                        End If
                                    Else
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + excise), stp_deci)))
                                        End If
                                    End If
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(mdisRow("tax").ToString, 1) = "P" Then
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                        End If
                                    Else
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + excise), stp_deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else

                                ' Example on a return: exiamo 500, tax 45, excise 0 and a "T" type
                                ' debit the sales ledger with 500 and, below, debit gtcode with
                                ' 45.
                                If exiamo > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(mdisRow("tax").ToString, 1) = "P" Then
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                        End If
                                    Else
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(exiamo + excise), stp_deci)))
                                        End If

                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Left(mdisRow("tax").ToString, 1) = "P" Then
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + scodeamo + excise), stp_deci)))
                                        End If
                                    Else
                                        If stp_ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo), stp_deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(exiamo + excise), stp_deci)))
                                        End If
                                    End If
                                End If
                            End If

                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()

                            ' Tax rows are written only for types starting with "T". Their side
                            ' follows the tax amount's own sign, by the same rule as the sales
                            ' row.
                            If Left(mdisRow("tax").ToString, 1) = "T" And scodeamo <> 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                ' gtcode receives scodeamo: the S-GST total for a LOCAL group, the
                                ' IGST total for a CENTRAL one.
                                cmd.Parameters.AddWithValue("@pcode", gtcode.ToString)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If mRow("type") = "S" Then
                                    If scodeamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(scodeamo), stp_deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(scodeamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If scodeamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(scodeamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(scodeamo), stp_deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If

                            If Left(mdisRow("tax").ToString, 1) = "T" And tcodeamo <> 0 Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                ' flagstr here is the matched sale type's misc2, set in the lookup
                                ' above.
                                cmd.Parameters.AddWithValue("@pcode", flagstr.ToString)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If mRow("type") = "S" Then
                                    If tcodeamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(tcodeamo), stp_deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(tcodeamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If tcodeamo > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(tcodeamo), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(tcodeamo), stp_deci)))
                                    End If
                                End If

                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If

                            ' Excise goes on its own ledger 161 only when stp_ExciseAccount is
                            ' "Y"; in that case the sales row above left it out.
                            If excise <> 0 And stp_ExciseAccount = "Y" Then
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                ' Ledger 161 follows the same side rule as the sales row, on the
                                ' sign of excise itself.
                                cmd.Parameters.AddWithValue("@pcode", "161")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                If mRow("type") = "S" Then
                                    If excise > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(excise), stp_deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(excise), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If excise > 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(excise), stp_deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(excise), stp_deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()
                            End If
                        End If
                    Catch ex As Exception
                        ' A failure here ends only this group's rows, and the loop moves on to the
                        ' next group. Rows already written for this group stay.
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next
                Try
                    ' sexiamo goes on ledger 184. With the party debited, a positive value is
                    ' credited and a negative one debited; with the party credited, the sides
                    ' swap.
                    If Val(mRow("sexiamo") & String.Empty) <> 0 Then

                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "184")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If maincr = "Dr" Then
                            ' A DBNull sexiamo never reaches this comparison, because the test
                            ' above reads it as 0.
                            If mRow("sexiamo") < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("sexiamo")), stp_deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("sexiamo")), stp_deci)))
                            End If
                        Else
                            If mRow("sexiamo") > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("sexiamo")), stp_deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("sexiamo")), stp_deci)))
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' Round-off goes to ledger 121. On a sale both inner branches are the same: a
                ' negative Round is debited and a positive one credited. On a return it is
                ' credited only when Round is negative and final plus cash is positive; every
                ' other case is debited.
                If mRow("Round") <> 0 Then
                    Try
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "121")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If mRow("type") = "S" Then
                            If mRow("final") + mRow("cash") > 0 Then
                                If mRow("Round") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                                End If
                            Else
                                If mRow("Round") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                                End If
                            End If
                        Else
                            If mRow("Round") < 0 And mRow("final") + mRow("cash") > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("Round")), stp_deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)

                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If
                '-------------------------------------OTHERS 
                Dim ssoamount4 As Double = 0
                'othamt1
                Try
                    ' Each of the three charges posts only when its amount is nonzero and it has a
                    ' ledger code. With the party debited, a positive charge is credited.
                    If mRow("othamt1") <> 0 And mRow("othcode1").ToString <> "" Then
                        If mRow("otheffect1") = "Y" Or mRow("otheffect1") = "S" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt1") < 0 Then


                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt1") > 0 Then

                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        Else
                            ' A charge whose effect flag is neither "Y" nor "S" is posted to its
                            ' own ledger exactly as in the Y/S case. It is also summed into
                            ' ssoamount4, which is balanced by one row on ledger 131 after the
                            ' third charge. Plain assignment here equals adding only because
                            ' ssoamount4 starts at 0 and this is the first charge.
                            ssoamount4 = Val(mRow("othamt1"))
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode1").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt1") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt1") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt1")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        End If
                    End If
                Catch ex As Exception
                    ' This handler shows number 11 and the same text as the sexiamo handler, so
                    ' the dialog does not tell the two sections apart.
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                'othamt2
                Try
                    If mRow("othamt2") <> 0 And mRow("othcode2").ToString <> "" Then
                        If mRow("otheffect2") = "Y" Or mRow("otheffect2") = "S" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt2") < 0 Then


                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt2") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        Else
                            ssoamount4 += Val(mRow("othamt2"))
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode2").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt2") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt2") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt2")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    'othamt3
                    If mRow("othamt3") <> 0 And mRow("othcode3").ToString <> "" Then
                        If mRow("otheffect3") = "Y" Or mRow("otheffect3") = "S" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt3") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt3") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        Else
                            ssoamount4 += Val(mRow("othamt3"))
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", mRow("othcode3").ToString)
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                            If maincr = "Dr" Then
                                If mRow("othamt3") < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                End If
                            Else
                                If mRow("othamt3") > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(mRow("othamt3")), stp_deci)))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                            cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                            idd = idd + 1
                            cmd.Parameters.AddWithValue("@e_no", idd)
                            cmd.Parameters.AddWithValue("@eno", idd)
                            cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                            cmd.Parameters.AddWithValue("@type", voucherType)
                            cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            cn2.Open()
                            cmd.ExecuteNonQuery()
                            cn2.Close()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    ' The side of the 131 row depends only on the sign of the sum, not on maincr.
                    ' Example on a sale with the party debited: othamt1 50 and othamt2 30, both
                    ' with effect "N", give othcode1 Cr 50, othcode2 Cr 30 and 131 Dr 80.
                    If ssoamount4 <> 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = cn2
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                        ' Ledger 131 is passed as an Integer parameter, unlike the text codes of
                        ' the other rows.
                        cmd.Parameters.AddWithValue("@pcode", 131)
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                        If ssoamount4 > 0 Then
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(ssoamount4, stp_deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(ssoamount4, stp_deci)))
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                        cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                        idd = idd + 1
                        cmd.Parameters.AddWithValue("@e_no", idd)
                        cmd.Parameters.AddWithValue("@eno", idd)
                        cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                        cmd.Parameters.AddWithValue("@type", voucherType)
                        cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        cn2.Open()
                        cmd.ExecuteNonQuery()
                        cn2.Close()

                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try

                    ' misc4 is read as "<share>;;<code>:<amount>::<code>:<amount>...". The share
                    ' only decides whether anything is posted; the amounts come from the pairs. A
                    ' negative amount is debited and any other amount is credited. Example:
                    ' "10;;501:25.5::502:-4" credits 501 with 25.5 and debits 502 with 4. A value
                    ' that has a share but no ";;" fails at the second Split and shows error 14. A
                    ' pair that cannot be read is skipped silently by the inner Try.
                    Dim mmiscstr As String = Trim(mRow("misc4") & String.Empty)
                    Dim commshare As Double = 0
                    If mmiscstr.Length > 0 Then
                        ' Val reads leading digits and returns 0 for text, so a non-numeric share
                        ' posts nothing.
                        commshare = Val(Split(mmiscstr, ";;")(0))
                    Else
                        mmiscstr = String.Empty : commshare = 0
                    End If

                    If commshare <> 0 Then
                        ' A trailing "::" leaves an empty pair. It has no ":", so reading its
                        ' amount throws and the inner Try skips it.
                        Dim mCount = Split(Split(mmiscstr, ";;")(1), "::")
                        For otheri As Integer = 0 To mCount.Count - 1
                            Try
                                Dim mothcode As String = String.Empty
                                Dim mothamou As Double = 0
                                mothcode = Split(mCount(otheri), ":")(0)
                                ' The text after ":" is converted to Double. Text that does not
                                ' convert throws, and the pair is skipped by the inner Try.
                                mothamou = Split(mCount(otheri), ":")(1)
                                cmd = New OleDbCommand
                                cmd.Connection = cn2
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", mRow("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", mRow("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", mothcode)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(mRow("Date")))
                                ' Unlike the charges above, the side here depends only on the
                                ' amount's sign, not on maincr.
                                If mothamou < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(mothamou, stp_deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(mothamou, stp_deci)))
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", mRow("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", mRow("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", mRow("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", mRow("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", mRow("cmdt"))
                                idd = idd + 1
                                cmd.Parameters.AddWithValue("@e_no", idd)
                                cmd.Parameters.AddWithValue("@eno", idd)
                                cmd.Parameters.AddWithValue("@book", voucherTypeCode)
                                cmd.Parameters.AddWithValue("@type", voucherType)
                                cmd.Parameters.AddWithValue("@remark", mRow("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                cn2.Open()
                                cmd.ExecuteNonQuery()
                                cn2.Close()

                            Catch ex As Exception
                            End Try
                        Next
                    End If
                Catch ex As Exception
                    ' Error 14 here shares its number and text with the ledger-131 handler above.
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try
                '-------------------------------------
                Dim ssq As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                ' Every row inserted above with an empty pcode1 gets ncode here. That covers the
                ' credit-bill party row, the cash row when the party is 2001, and a payment-mode
                ' row whose account is the party itself. ncode holds whichever was set last in the
                ' posting loop: the last sales ledger written, or margin ledger 188 or 189. If
                ' nothing set it, it is empty and the update writes an empty value again.
                Dim cmd5 As New OleDbCommand(ssq, cn2)
                ' The parameters are bound by position: pcode1 first, then voucher, matching the
                ' order of the ? markers.
                cmd5.Parameters.AddWithValue("@pcode1", ncode)
                cmd5.Parameters.AddWithValue("@voucher", mRow("voucher"))
                ' The filter uses only voucher, so any row of that voucher number with an empty
                ' pcode1 is updated, whatever its book or type.
                cn2.Open()
                cmd5.ExecuteNonQuery()
                cn2.Close()

            End If
        Catch ex As Exception
            ' Shows the full exception text; rows already inserted are not removed.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Module
