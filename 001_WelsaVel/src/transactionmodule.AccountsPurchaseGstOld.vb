' Posts one purchase-side bill into the vouchers table as a numbered set of debit and credit
' lines, and creates GST sale types and their ledgers in supportall when a rate has none. The
' header row sets the voucher book and type and the party's side. The item lines are grouped into
' gstDt by tax code, rate and store, then merged again once the codes are rewritten. Each merged
' group with a LOCAL, CENTRAL or blank salun is checked against the shared dtSupportAll and
' dtLedger tables, which dataTable_SupportAll and dataTable_Ledgers reload after inserts. Lines
' are then written in a fixed order: party and cash lines by payment status, an optional store
' total, purchase, tax and excise lines per group, the sexiamo line, round-off, up to three other
' charges and the commission pairs. The chk counter numbers them in that order, and the closing
' update fills blank contra codes with the supp value left by the group loop.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Module transactionmodule


#Region "============================ NEW GSTBILL UPDATE PURCHASE GST Account FUNCTION ==========================="
    ''' <summary>
    ''' Posts one purchase-side bill into vouchers. Row 0 of mdisDt is the bill header and disDt
    ''' holds its item lines. Only Types P, B, Q, C, CP and DP write anything; any other Type skips
    ''' straight to the temp-connection delete. Every voucher line opens and closes myConnectionMDIS
    ''' for its own insert, with no transaction around them, so lines written before a failure stay
    ''' in vouchers.
    ''' </summary>
    Public Sub BillUpdate_Accounts_Purchase_GST_OLD(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String)
        ' Everything below runs under one outer handler. Each posting step also has its own inner
        ' Try that shows ErrorInfoForm with a step number and lets control carry on, so a failed
        ' step leaves a partial voucher instead of stopping the method.
        Try
            Dim PV As String = ""
            Dim PVccc As String = ""

            Dim j As Integer = 0
            ' Totexc holds a group's taxable amount, Totamt its first tax amount (SGST, or IGST
            ' for CENTRAL), Totamt2 the CGST amount and totic its excise. The store-wise total
            ' reuses the same variables before the per-group loop.
            Dim Totexc As Double = 0
            Dim Totamt As Double = 0
            Dim Totamt2 As Double = 0
            Dim totic As Double = 0
            Dim supp As String = String.Empty
            Dim cmd As OleDbCommand
            Dim i As Int32 = 0
            Dim drRows() As DataRow

            ' chk starts at zero on every call, so line numbers restart at 1 for each bill. Every
            ' posting step below shares it, which gives the voucher one running sequence across
            ' the cash, purchase, tax, charge and commission lines.
            Dim chk As Double = 0
            ' stsearch is module-level state, reset here. It marks whether an existing sale type
            ' matched.
            stsearch = False

            ' taxcode is reused: first as a DataTable.Select filter for the sale-type match, then
            ' as SQL text for the highest-code query, and again as a filter in the posting loop.
            Dim taxcode As String = String.Empty
            Dim accounttax As String = String.Empty, accountamt As Double = 0

            ' mtaxun and taxun are copied into every gstDt row as mfrmisc1 and mfrmisc2. The
            ' merge, the sale-type check and the posting loop read them from the row to tell a
            ' direct ledger code from LOCAL, CENTRAL or blank.
            Dim mtaxun As String = String.Empty, taxun As String = String.Empty

            ' These four hold the code, scode, tcode and misc2 values passed when a sale type and
            ' its ledgers are created. They are declared as strings but assigned numbers, and the
            ' posting loop later reuses BTGODE and DCGODE as the ledger ids for the tax lines.
            Dim ACGODE As String = String.Empty, BSGODE As String = String.Empty, BTGODE As String = String.Empty, DCGODE As String = String.Empty
            ' These are the names passed when a sale type and its ledgers are created. They keep
            ' the values of the last group that created one, because they are not reset per group.
            Dim SHORTNAME As String = String.Empty, SALESLEDGER As String = String.Empty, taxname1 As String = String.Empty, TAXLEDGER1 As String = String.Empty
            ' cetcode is the group passed for the sale type and its purchase ledger, and cetname
            ' the group for the tax ledgers. Both stay empty when salun is neither LOCAL nor
            ' CENTRAL.
            Dim cetcode As String = String.Empty, cetname As String = String.Empty

            ' These starting codes apply only when supportall holds no J5 or J6 row. A salun
            ' holding a ledger code overwrites BSGODE and BTGODE below.
            ACGODE = 200
            BSGODE = 300
            BTGODE = 400
            DCGODE = 450

            ' dr3 is shared by three steps: it holds the matched sale type row during the ledger
            ' check, the highest supportall row while new codes are computed, and the sale type
            ' row that supplies ledgers in the posting loop. dr5 is the gstDt row being posted.
            Dim dr1() As DataRow
            Dim dr3 As DataRow
            Dim dr5 As DataRow

            Dim dt As New DataSet
            Dim dt1 As New DataSet
            Dim dt3 As New DataSet
            Dim dt4 As New DataSet

            ' curDbcr also decides the sides of the cash, split, credit, sexiamo and other charge
            ' lines. revDbcr is read only by the store-wise line on ledger 177. Both stay empty
            ' for a Type outside the six handled, but no line is written then.
            Dim curDbcr As String = String.Empty
            Dim revDbcr As String = String.Empty

            ' gstDt ends up with one row per tax code, rate set and store, and every purchase and
            ' tax posting reads from it.
            Dim gstDt As New DataTable
            ' rate_qty_dis holds the summed taxable amount, igst, cgst and sgst the rates, and the
            ' columns ending in amo the summed tax amounts. excise holds the summed exiamo of the
            ' lines.
            gstDt.Columns.Add("rate_qty_dis", GetType(Double))
            gstDt.Columns.Add("excise", GetType(Double))
            gstDt.Columns.Add("igst", GetType(Double))
            gstDt.Columns.Add("igstamo", GetType(Double))
            gstDt.Columns.Add("cgst", GetType(Double))
            gstDt.Columns.Add("cgstamo", GetType(Double))
            gstDt.Columns.Add("sgst", GetType(Double))
            gstDt.Columns.Add("sgstamo", GetType(Double))
            gstDt.Columns.Add("tax", GetType(String))
            gstDt.Columns.Add("flag", GetType(String))
            gstDt.Columns.Add("mfrmisc1", GetType(String))
            gstDt.Columns.Add("mfrmisc2", GetType(String))
            ' godwon holds the store code. It is blanked unless the store-wise account settings
            ' are on.
            gstDt.Columns.Add("godwon", GetType(String))

            ' Only the first header row is read. An empty mdisDt raises here and ends in the
            ' message box at the bottom.
            Dim drrowTranPostID As DataRow = mdisDt.Rows(0)

            Dim myConnectionMDIS As New OleDbConnection
            myConnectionMDIS.ConnectionString = connectionString

            If drrowTranPostID("Type").ToString = "P" Or drrowTranPostID("Type").ToString = "B" Or drrowTranPostID("Type").ToString = "Q" Or drrowTranPostID("Type").ToString = "C" Or drrowTranPostID("Type").ToString = "CP" Or drrowTranPostID("Type").ToString = "DP" Then
                If drrowTranPostID("Type").ToString = "P" Then
                    ' PV and PVccc are written as book and type on every line of this voucher. CP
                    ' uses P's pair, and DP uses B and Q's pair.
                    PV = "A"
                    PVccc = "YE"
                    ' The party side comes from final plus cash, not final alone. For P, C and CP
                    ' a sum of zero or more credits the party and debits purchases, and a negative
                    ' sum flips both. Example: final 1000 and cash 0 give curDbcr Cr and revDbcr
                    ' Dr, while final -500 gives Dr and Cr.
                    If drrowTranPostID("final") + drrowTranPostID("cash") < 0 Then
                        curDbcr = "Dr"
                        revDbcr = "Cr"
                    Else
                        curDbcr = "Cr"
                        revDbcr = "Dr"
                    End If
                ElseIf drrowTranPostID("Type").ToString = "C" Then
                    ' C has its own book and type pair, E and YF, but takes the same sides as P
                    ' and CP.
                    PV = "E"
                    PVccc = "YF"
                    If drrowTranPostID("final") + drrowTranPostID("cash") < 0 Then
                        curDbcr = "Dr"
                        revDbcr = "Cr"
                    Else
                        curDbcr = "Cr"
                        revDbcr = "Dr"
                    End If
                ElseIf drrowTranPostID("Type").ToString = "CP" Then
                    PV = "A"
                    PVccc = "YE"
                    If drrowTranPostID("final") + drrowTranPostID("cash") < 0 Then
                        curDbcr = "Dr"
                        revDbcr = "Cr"
                    Else
                        curDbcr = "Cr"
                        revDbcr = "Dr"
                    End If
                ElseIf drrowTranPostID("Type").ToString = "DP" Then
                    ' DP, B and Q take the opposite sides, so a final plus cash of zero or more
                    ' debits the party.
                    PV = "D"
                    PVccc = "YB"
                    If drrowTranPostID("final") + drrowTranPostID("cash") < 0 Then
                        curDbcr = "Cr"
                        revDbcr = "Dr"
                    Else
                        curDbcr = "Dr"
                        revDbcr = "Cr"
                    End If
                ElseIf drrowTranPostID("Type").ToString = "B" Or drrowTranPostID("Type").ToString = "Q" Then
                    PV = "D"
                    PVccc = "YB"
                    If drrowTranPostID("final") + drrowTranPostID("cash") < 0 Then
                        curDbcr = "Cr"
                        revDbcr = "Dr"
                    Else
                        curDbcr = "Dr"
                        revDbcr = "Cr"
                    End If

                End If

                ' Any salun other than blank, LOCAL or CENTRAL is used as the purchase ledger
                ' code, with taxun as the tax ledger code.
                If drrowTranPostID("salun") <> "" And drrowTranPostID("salun") <> "LOCAL" And drrowTranPostID("salun") <> "CENTRAL" Then
                    mtaxun = drrowTranPostID("salun")
                    taxun = drrowTranPostID("taxun")
                    BSGODE = drrowTranPostID("salun")
                    BTGODE = drrowTranPostID("taxun")
                ElseIf drrowTranPostID("salun") = "LOCAL" Or drrowTranPostID("salun") = "CENTRAL" Then
                    ' LOCAL and CENTRAL are kept in mtaxun, so the merge, the lookups and the
                    ' ledger creation can branch on them. taxun is dropped because the tax ledgers
                    ' then come from the sale type row.
                    mtaxun = drrowTranPostID("salun")
                    taxun = ""
                Else
                    ' With a blank salun both stay empty. The sale-type filter below then takes
                    ' its non-LOCAL branch and matches IGST under J51.
                    mtaxun = ""
                    taxun = ""
                End If
                ' J52 and D12 go with LOCAL, and J51 and D11 with CENTRAL, as the group codes for
                ' the sale types and ledgers created.
                If drrowTranPostID("salun") = "LOCAL" Then
                    cetcode = "J52"
                    cetname = "D12"
                ElseIf drrowTranPostID("salun") = "CENTRAL" Then
                    cetcode = "J51"
                    cetname = "D11"
                End If
                Dim disDtq2 As New OleDbCommand
                ' Lines are grouped by tax code, the three rates, flag, store and mfritem. Groups
                ' whose mfritem is DELETE or CANCEL are dropped before any sum reaches gstDt.
                ' Example: two 9% + 9% lines of 100 and 200 in one store give one row with
                ' rate_qty_dis 300.
                Dim q2 = From p In disDt
                         Group p By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igstp"), sgst = p.Field(Of Double)("sgstp"), cgst = p.Field(Of Double)("cgstp"), flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), mfritem = p.Field(Of String)("mfritem") Into g = Group
                         Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                         Select sgstp = sgst, cgstp = cgst, igstp = igst, tax, flag, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstt")),
                             sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstt")), excise = g.Sum(Function(p) p.Field(Of Double)("exiamo"))
                Dim disDtdr As DataRow
                ' The grouping query runs when this loop starts. Field(Of Double) throws on a null
                ' in any rate or amount column. That is outside every inner handler, so it ends
                ' the whole method in the outer message box before any voucher line is written.
                For Each dr In q2
                    gstDt.Rows.Add()
                    ' Rows.Add with no values appends an empty row. The row is fetched back as the
                    ' last one and its columns are set by name.
                    disDtdr = gstDt.Rows(gstDt.Rows.Count - 1)
                    ' On a P bill, rows flagged 9 are negated here, so the merge below nets them
                    ' against normal rows at the same rate and store. Example: 1000 normal and 200
                    ' flagged 9 at one rate leave 800.
                    If drrowTranPostID("Type").ToString = "P" And dr.flag = "9" Then
                        disDtdr("rate_qty_dis") = dr.rate_qty_dis * -1
                        disDtdr("excise") = dr.excise * -1
                        disDtdr("sgstamo") = dr.sgstamo * -1
                        disDtdr("cgstamo") = dr.cgstamo * -1
                        disDtdr("igstamo") = dr.igstamo * -1
                    Else
                        disDtdr("rate_qty_dis") = dr.rate_qty_dis
                        disDtdr("excise") = dr.excise
                        disDtdr("sgstamo") = dr.sgstamo
                        disDtdr("cgstamo") = dr.cgstamo
                        disDtdr("igstamo") = dr.igstamo

                    End If


                    ' The rates are copied unchanged because they form part of the second grouping
                    ' key, together with the rewritten tax code, salun, taxun and store.
                    disDtdr("sgst") = dr.sgstp
                    disDtdr("cgst") = dr.cgstp
                    disDtdr("igst") = dr.igstp
                    If drrowTranPostID("ltype") = "P" Then
                        disDtdr("tax") = IIf(Setting.PurInExAccount = "Y", dr.tax, Mid(dr.tax, 1, 1) + "E" + Mid(dr.tax, 3, 1))
                    ElseIf drrowTranPostID("ltype") = "I" Then
                        disDtdr("tax") = Left(dr.tax, 1) + "IS"
                    ElseIf drrowTranPostID("ltype") = "E" Then
                        disDtdr("tax") = Left(dr.tax, 1) + "ES"
                    End If
                    disDtdr("flag") = dr.flag


                    disDtdr("mfrmisc1") = mtaxun
                    disDtdr("mfrmisc2") = taxun

                    ' The store is kept only when store-wise accounts are on. Otherwise it is
                    ' blanked, so every store falls into one group per rate.
                    If Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                        disDtdr("godwon") = dr.godwon
                    Else
                        disDtdr("godwon") = String.Empty
                    End If
                    ' Setting the variable to Nothing only drops the local reference; the row
                    ' stays in gstDt.
                    disDtdr = Nothing

                Next

                ' ''''''''''''''''''''''CODE COMBINE AND ADD ROWS OF SAME TAX CODE--------

                If gstDt.Rows.Count > 0 Then
                    ' This second grouping merges rows that became equal after the tax rewrite,
                    ' the sign change and the store blanking. Flag is not a key here and stays
                    ' null in the rebuilt rows.
                    Dim disdt1 As New DataTable
                    ' Copy takes both the structure and the rows. The merge query therefore reads
                    ' the pre-merge rows from disdt1 while gstDt itself is emptied and refilled.
                    disdt1 = gstDt.Copy
                    ' gstDt is cleared and refilled from the copy, so every later Select reads the
                    ' merged rows through the same column set.
                    gstDt.Rows.Clear()
                    Dim result = From p In disdt1
                                 Group p By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igst"), sgst = p.Field(Of Double)("sgst"), cgst = p.Field(Of Double)("cgst"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon") Into g = Group
                                 Select sgst, cgst, igst, tax, mfrmisc1, mfrmisc2, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstamo")),
                                     sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstamo")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstamo")), excise = g.Sum(Function(p) p.Field(Of Double)("excise"))

                    ' result is enumerated lazily from disdt1, which is not touched while gstDt is
                    ' refilled, so adding rows inside this loop does not disturb the enumeration.
                    For Each dr In result
                        gstDt.Rows.Add()
                        Dim newRow As DataRow = gstDt.Rows(gstDt.Rows.Count - 1)
                        newRow("rate_qty_dis") = dr.rate_qty_dis
                        newRow("sgstamo") = dr.sgstamo
                        newRow("cgstamo") = dr.cgstamo
                        newRow("igstamo") = dr.igstamo
                        newRow("excise") = dr.excise
                        newRow("sgst") = dr.sgst
                        newRow("cgst") = dr.cgst
                        newRow("igst") = dr.igst
                        newRow("tax") = dr.tax
                        newRow("mfrmisc1") = dr.mfrmisc1
                        newRow("mfrmisc2") = dr.mfrmisc2
                        ' Each merged row is stored and then checked for a sale type before the
                        ' next merged row is read. Sale types and ledgers are therefore created
                        ' one group at a time, and a later group sees what an earlier one created.
                        newRow("godwon") = dr.godwon
                        ' The sale-type check runs only for LOCAL, CENTRAL or an empty salun. A
                        ' salun holding a ledger code posts straight to that code.
                        If dr.mfrmisc1 = "" Or dr.mfrmisc1 = "LOCAL" Or dr.mfrmisc1 = "CENTRAL" Then
                            ' This filter looks for an existing GST sale type. LOCAL matches SGST
                            ' in tax and CGST in iper under J52. Anything else, including an empty
                            ' salun, matches IGST under J51. With SalInExAccount Y the whole type
                            ' must match; otherwise only its first and third letters must.
                            taxcode = "misc4='gst' " & IIf(dr.mfrmisc1 = "LOCAL", " and sgcode='J52' and tax=" & dr.sgst & " and iper=" & dr.cgst, " and sgcode='J51' and tax=" & dr.igst) & " " & IIf(Setting.SalInExAccount = "Y", " and type='" + dr.tax + "'", " and substring(type,1,1)='" + Mid(dr.tax, 1, 1) + "'  and substring(type,3,1)='" + Mid(dr.tax, 3, 1) + "'") & ""
                            stsearch = False
                            ' The rows are sorted by code, but this step uses only whether any row
                            ' came back. The ledger check below runs the same filter again.
                            dr1 = dtSupportAll.Select(taxcode, "code")
                            ' The loop only records whether any row matched. dr3 is overwritten
                            ' before it is read again.
                            For I = 0 To dr1.Length - 1
                                dr3 = dr1(I)
                                stsearch = True
                                Exit For
                            Next
                            ' No sale type matched, so the current highest codes are read from the
                            ' database and a new sale type and its ledgers are created.
                            If stsearch = False Then
                                ' A separate connection runs the highest-code query and is also
                                ' passed to the insert helpers. The voucher connection is not used
                                ' until the posting steps.
                                Dim myConnection As New OleDbConnection
                                myConnection.ConnectionString = connectionString
                                ' Codes are sorted as numbers, with cast on the server database
                                ' and Val on the local one, so the last row holds the highest code
                                ' among J5 and J6.
                                If DataFrom = "server" Then
                                    taxcode = "select * from supportall where (left(sgcode,2) = 'J5' OR left(sgcode,2) = 'J6') order by cast(code as int)"
                                Else
                                    taxcode = "select * from supportall where (left(sgcode,2) = 'J5' or left(sgcode,2) = 'J6') order by val(code)"
                                End If
                                ' The adapter is built on the closed connection, which is opened
                                ' only around the Fill.
                                Dim da As New OleDbDataAdapter(taxcode, myConnection)
                                ' A fresh DataSet per missing group keeps rows from an earlier
                                ' fill out of this one.
                                dt = New DataSet
                                myConnection.Open()
                                ' Fill creates the supportall table in the fresh DataSet, so the
                                ' table exists even when no rows come back. The row-count test
                                ' then keeps the codes already held.
                                da.Fill(dt, "supportall")
                                myConnection.Close()
                                If dt.Tables("supportall").Rows.Count > 0 Then
                                    ' New codes continue from the highest existing row. Example:
                                    ' code 215, scode 340 and tcode 420 give 216, 341 and 421. The
                                    ' second tax code is misc2 plus 1, or the new tcode plus 50
                                    ' (471) when misc2 is zero or blank. With no rows the current
                                    ' values stay.
                                    dr3 = dt.Tables("supportall").Rows(dt.Tables("supportall").Rows.Count - 1)
                                    ' Only code goes through Val. scode and tcode are added to 1
                                    ' as they stand, and misc2 is read through Val of its text, so
                                    ' a blank misc2 counts as zero.
                                    ACGODE = Val(dr3("code")) + 1
                                    BSGODE = dr3("scode") + 1
                                    BTGODE = dr3("tcode") + 1
                                    If Val(dr3("misc2") & String.Empty) > 0 Then
                                        DCGODE = Val(dr3("misc2") & String.Empty) + 1
                                    Else
                                        DCGODE = BTGODE + 50
                                    End If

                                End If
                                Try
                                    ' Only tax codes starting with T or E create a sale type. T
                                    ' gets ledgers named by rate, and E gets exempted ledgers with
                                    ' rate 0.
                                    If Left(dr.tax, 1) = "T" Then
                                        ' The group codes are set again per group from mfrmisc1.
                                        ' The values chosen from the header salun are therefore
                                        ' not the only source.
                                        If dr.mfrmisc1 = "LOCAL" Then
                                            cetcode = "J52"
                                            cetname = "D12"
                                            ' Labels carry the rate with Setting.DecimalGSTper
                                            ' decimals. Example: SGST 9 and CGST 9 with 2 decimals
                                            ' give "LP GST 18.00 %".
                                            SHORTNAME = "LP GST " + Format(dr.sgst + dr.cgst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            ' The purchase ledger label uses the sum of both
                                            ' rates, and the two tax ledger labels each use a
                                            ' single rate. Example: SGST 6 and CGST 6 with 2
                                            ' decimals give LOCAL GST PURCHASE 12.00 %, LOCAL
                                            ' S-GST PURCHASE TAX 6.00 % and LOCAL C-GST PURCHASE
                                            ' TAX 6.00 %.
                                            SALESLEDGER = "LOCAL GST PURCHASE " + Format(dr.sgst + dr.cgst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            taxname1 = "LOCAL S-GST PURCHASE TAX " + Format(dr.sgst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            TAXLEDGER1 = "LOCAL C-GST PURCHASE TAX " + Format(dr.cgst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            ' Val(dr.sgst) and dr.cgst are passed as the two
                                            ' rates, and BSGODE, BTGODE and DCGODE as the
                                            ' purchase, tax and second tax ledger ids. The ptype
                                            ' and gst arguments are literals.
                                            InsertInto_SupportAll_SaleTypes(myConnection, ACGODE, SHORTNAME, cetcode, BSGODE, SALESLEDGER, cetname, BTGODE, taxname1, Val(dr.sgst), dr.tax, "N", "ptype", cetname, DCGODE, dr.cgst, TAXLEDGER1, "gst")
                                        ElseIf dr.mfrmisc1 = "CENTRAL" Then
                                            cetcode = "J51"
                                            cetname = "D11"
                                            SHORTNAME = "CP GST " + Format(dr.sgst + dr.cgst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            SALESLEDGER = "CENTRAL GST PURCHASE " + Format(dr.igst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            taxname1 = "CENTRAL I-GST PURCHASE TAX " + Format(dr.igst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            TAXLEDGER1 = "CENTRAL I-GST PURCHASE TAX " + Format(dr.igst, "0." + New String("0"c, Setting.DecimalGSTper)) + " %"
                                            ' Val(dr.igst) is passed as the rate. DCGODE is still
                                            ' passed as the second ledger id, although the steps
                                            ' below create a ledger on it only for LOCAL.
                                            InsertInto_SupportAll_SaleTypes(myConnection, ACGODE, SHORTNAME, cetcode, BSGODE, SALESLEDGER, cetname, BTGODE, taxname1, Val(dr.igst), dr.tax, "N", "ptype", cetname, DCGODE, dr.cgst, TAXLEDGER1, "gst")
                                        End If

                                    ElseIf Left(dr.tax, 1) = "E" Then
                                        ' Exempted codes get fixed names and a rate of 0. Every
                                        ' exempted LOCAL group therefore shares one set of names,
                                        ' and so does every exempted CENTRAL group.
                                        If dr.mfrmisc1 = "LOCAL" Then
                                            cetcode = "J52"
                                            cetname = "D12"
                                            SHORTNAME = "LP GST EXEMPTED"
                                            SALESLEDGER = "LOCAL GST PURCHASE EXEMPTED"
                                            taxname1 = "LOCAL GST PURCHASE EXEMPTED TAX"
                                            TAXLEDGER1 = "LOCAL GST PURCHASE EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(myConnection, ACGODE, SHORTNAME, cetcode, BSGODE, SALESLEDGER, cetname, BTGODE, taxname1, 0, dr.tax, "N", "ptype", cetname, DCGODE, "0", TAXLEDGER1, "gst")
                                        ElseIf dr.mfrmisc1 = "CENTRAL" Then
                                            cetcode = "J51"
                                            cetname = "D11"
                                            SHORTNAME = "CP GST EXEMPTED"
                                            SALESLEDGER = "CENTRAL GST PURCHASE EXEMPTED"
                                            taxname1 = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                            TAXLEDGER1 = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(myConnection, ACGODE, SHORTNAME, cetcode, BSGODE, SALESLEDGER, cetname, BTGODE, taxname1, 0, dr.tax, "N", "ptype", cetname, DCGODE, "0", TAXLEDGER1, "gst")
                                        End If
                                    End If
                                    ' The support table is reloaded after each insert, so the next
                                    ' group and the posting lookup both see the new sale type.
                                    Call dataTable_SupportAll()
                                Catch ex As Exception
                                    ' ShowDialog blocks until the user closes the error form, and
                                    ' the creation steps then carry on.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try


                                ' The purchase ledger is still created if creating the sale type
                                ' failed. Each step shows its own message number.
                                Try
                                    ' The purchase ledger is filed under cetcode, the same group
                                    ' as the sale type, with id BSGODE.
                                    Call InsertInto_SupportAll_SalesPurchLedgers(myConnection, cetcode, BSGODE, SALESLEDGER)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                ' Exempted codes get no tax ledger. The second tax ledger on
                                ' DCGODE is created only for LOCAL, which carries SGST and CGST;
                                ' CENTRAL carries IGST only.
                                If Left(dr.tax, 1) <> "E" Then
                                    Try
                                        Call InsertInto_SupportAll_SalesPurchLedgers(myConnection, cetname, BTGODE, taxname1)
                                        If dr.mfrmisc1 = "LOCAL" Then
                                            Call InsertInto_SupportAll_SalesPurchLedgers(myConnection, cetname, DCGODE, TAXLEDGER1)
                                        End If
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If
                                ' Ledgers reload so later existence checks in this loop see the
                                ' ones just created.
                                Call dataTable_Ledgers()
                            Else
                                ' The sale type exists, so its purchase, tax and second tax
                                ' ledgers are checked in the ledger table. Any that are missing
                                ' are created from the ids and names on the sale type row.
                                Dim dt8 As New DataSet
                                ' The filter string built for this group is run again, so these
                                ' are the same rows that set stsearch.
                                dr1 = dtSupportAll.Select(taxcode, "code")
                                For I = 0 To dr1.Length - 1
                                    dr3 = dr1(I)
                                    ' The filter's match is repeated per row with trimmed types,
                                    ' so only the row for this exact rate and location is checked.
                                    If dr.mfrmisc1 = "LOCAL" And dr3("tax") = dr.sgst And dr3("iper") = dr.cgst And IIf(Setting.PurInExAccount = "Y", Trim(dr3("Type").ToString) = Trim(dr.tax), Mid(Trim(dr3("Type").ToString), 1, 1) = Mid(Trim(dr.tax), 1, 1) And Mid(Trim(dr3("Type").ToString), 3, 1) = Mid(Trim(dr.tax), 3, 1)) Then

                                        Dim Flag As Boolean = False
                                        ' Flag and dr4 are declared per matching row, and Flag is
                                        ' reset before each of the three ledger checks.
                                        Dim dr4() As DataRow
                                        ' Flag only records whether any ledger row has this id.
                                        dr4 = dtLedger.Select("id='" & dr3("scode") & "'")
                                        For k As Integer = 0 To dr4.Length - 1
                                            Flag = True
                                        Next
                                        If Flag = False Then
                                            Try
                                                ' Each missing ledger is created on its own new
                                                ' connection, and the ledger table reloads at once
                                                ' so the following checks see it.
                                                Call InsertInto_SupportAll_SalesPurchLedgers(New System.Data.OleDb.OleDbConnection With {.ConnectionString = connectionString}, cetcode, dr3("scode"), dr3("sname"))
                                                Call dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' A sale type whose type starts with E has no tax ledgers
                                        ' to check, so only its purchase ledger is looked up.
                                        If Left(dr3("type").ToString, 1) <> "E" Then

                                            Flag = False
                                            ' The ledger id is quoted in the filter, so it is
                                            ' compared as text with the id column. The tax ledger
                                            ' goes under cetname.
                                            dr4 = dtLedger.Select("id='" & dr3("tcode") & "'")
                                            For k As Integer = 0 To dr4.Length - 1
                                                Flag = True
                                            Next
                                            If Flag = False Then
                                                Try
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(New System.Data.OleDb.OleDbConnection With {.ConnectionString = connectionString}, cetname, dr3("tcode"), dr3("tname"))
                                                    Call dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                            Flag = False
                                            Dim dr6() As DataRow
                                            ' For LOCAL, misc2 holds the second tax ledger id and
                                            ' misc3 its name.
                                            dr6 = dtLedger.Select("id='" & dr3("misc2") & "'")
                                            For k As Integer = 0 To dr6.Length - 1
                                                Flag = True
                                            Next
                                            If Flag = False Then
                                                Try
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(New System.Data.OleDb.OleDbConnection With {.ConnectionString = connectionString}, cetname, dr3("misc2"), dr3("misc3"))
                                                    Call dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ' Message 5 is shown both for the first and for the
                                                    ' second tax ledger, so the number alone does not
                                                    ' say which one failed.
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If

                                        End If
                                    ElseIf dr.mfrmisc1 = "CENTRAL" And dr3("tax") = dr.igst And IIf(Setting.PurInExAccount = "Y", Trim(dr3("Type").ToString) = Trim(dr.tax), Mid(Trim(dr3("Type").ToString), 1, 1) = Mid(Trim(dr.tax), 1, 1) And Mid(Trim(dr3("Type").ToString), 3, 1) = Mid(Trim(dr.tax), 3, 1)) Then
                                        ' CENTRAL matches tax against igst only, with the same
                                        ' type rule as LOCAL, and checks no ledger on misc2.
                                        Dim Flag As Boolean = False
                                        Dim dr4() As DataRow
                                        dr4 = dtLedger.Select("id='" & dr3("scode") & "'")
                                        For k As Integer = 0 To dr4.Length - 1
                                            Flag = True
                                        Next
                                        If Flag = False Then
                                            Try
                                                Call InsertInto_SupportAll_SalesPurchLedgers(New System.Data.OleDb.OleDbConnection With {.ConnectionString = connectionString}, cetcode, dr3("scode"), dr3("sname"))
                                                Call dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' CENTRAL checks only the purchase and IGST ledgers.
                                        If Left(dr3("type").ToString, 1) <> "E" Then

                                            Flag = False
                                            dr4 = dtLedger.Select("id='" & dr3("tcode") & "'")
                                            For k As Integer = 0 To dr4.Length - 1
                                                Flag = True
                                            Next
                                            If Flag = False Then
                                                Try
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(New System.Data.OleDb.OleDbConnection With {.ConnectionString = connectionString}, cetname, dr3("tcode"), dr3("tname"))
                                                    Call dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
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

                ' Cash Entry for Possible Cash Payment Against Bill
                If drrowTranPostID("status").ToString = "CASH" Then
                    ' On a CASH bill whose party is not the cash ledger 2001, a zero-amount party
                    ' line is written first so the party shows on the voucher. The cash line then
                    ' carries the cash amount on the party's side.
                    Try ' For Possible Cash Payment Against Bill
                        ' codep is compared as text, so a numeric 2001 also matches. The party
                        ' line is skipped then, and a cash bill from 2001 gets only the cash line.
                        If drrowTranPostID("codep").ToString <> "2001" Then
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            ' Only this insert also fills parnam, with an empty string. OleDb
                            ' binds the placeholders by position, so the AddWithValue calls must
                            ' follow the column list order.
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,parnam,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("codep"))
                            ' Convert.ToDateTime raises on a null or unparseable Date. Inside this
                            ' step's handler, that means no cash lines are written.
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            ' The party line carries zero on both sides; only cd follows curDbcr.
                            If curDbcr = "Cr" Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)

                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", 0)

                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            ' Creator and modifier fields are copied from the header into every
                            ' line of the voucher.
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            ' e_no and eno number this voucher's lines in the order written, from
                            ' 1. The counter moves before the insert, so a failed insert leaves a
                            ' gap.
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            ' vcn goes into remark on every line of this voucher, and remark1 is
                            ' left empty.
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@parnam", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()
                        End If

                        ' On a CASH bill the line on ledger 2001 is written even when cash is
                        ' zero. The skip for zero amounts applies only to the group, charge and
                        ' round-off steps.
                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "2001")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                        If curDbcr = "Cr" Then
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            ' Amounts are stored positive and rounded to Setting.Deci decimals;
                            ' only cd carries the side. Example: cash -250.456 with 2 decimals is
                            ' stored as 250.46.
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("cash")), Setting.Deci)))


                        Else
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("cash")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)

                        End If
                        ' When the party is 2001 itself, the cash line gets a blank contra code,
                        ' which the closing update fills.
                        If drrowTranPostID("codep").ToString <> "2001" Then
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                        Else
                            cmd.Parameters.AddWithValue("@pcode1", "")
                        End If

                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()
                    Catch myerror As System.Exception
                        ' Both cash inserts share one handler. If the party insert fails, the cash
                        ' line is not attempted, and message 6 is shown.
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try
                ElseIf drrowTranPostID("status").ToString = "SPLIT" Then
                    ' On a SPLIT bill, ledger 2001 takes the cash amount and the party takes
                    ' final. Each names the other as contra, and both sit on curDbcr's side.
                    Try ' For Possible SPLIT Payment Against Bill
                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        ' On a SPLIT bill the 2001 line comes first, unlike the CASH path where
                        ' the party line leads.
                        cmd.Parameters.AddWithValue("@pcode", "2001")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                        If curDbcr = "Cr" Then
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("cash")), Setting.Deci)))

                        Else
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("cash")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()

                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))


                        If curDbcr = "Cr" Then
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            ' Example: with final 800, cash 200 and curDbcr Cr, the voucher gets
                            ' Cr 200 on 2001, then Cr 800 on the party. Each line names the other
                            ' as contra, so the closing update leaves both alone.
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("final")), Setting.Deci)))

                        Else
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)

                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "2001")
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()


                    Catch myerror As System.Exception
                        ' If the 2001 insert fails, the party line is skipped as well, and message
                        ' 7 is shown.
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher SPLIT"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Else
                    ' On a credit bill, one party line carries final with a blank contra code. The
                    ' closing update fills that code with the last purchase ledger.
                    Try
                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                        If curDbcr = "Cr" Then
                            cmd.Parameters.AddWithValue("@cd", "Cr")
                            cmd.Parameters.AddWithValue("@debit", 0)
                            ' Example: on a P bill with final -1180 and cash 0, curDbcr is Dr, so
                            ' the party line is Dr 1180 with a blank contra.
                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("final")), Setting.Deci)))


                        Else
                            cmd.Parameters.AddWithValue("@cd", "Dr")
                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("final")), Setting.Deci)))
                            cmd.Parameters.AddWithValue("@credit", 0)
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", "")
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()
                    Catch myerror As System.Exception
                        ' Message 8 covers only this single credit-party insert.
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If
                Dim stamo As String = String.Empty
                ' When every store-wise setting is on for a P bill, all groups of the configured
                ' store are summed into one line on ledger 177, and the rest are then limited to
                ' other stores. Otherwise stamo stays empty and Select returns every group.
                If Setting.Store <> "01" And Setting.StoreAsk = "E" And Setting.StoreItemWise_AutoSelection = "Y" And
                                drrowTranPostID("type") = "P" And Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                    ' The store code is quoted in the filter, so godwon must equal it as text.
                    stamo = "godwon='" & Setting.StoreItemWise_StoreCode & "'"

                    ' These totals start at zero for the store sum. The per-group loop later
                    ' overwrites the same variables.
                    totic = 0
                    Totexc = 0
                    Totamt = 0
                    ' The rows come back in tax order, but only their sums are used.
                    drRows = gstDt.Select(stamo, "tax")
                    For k As Integer = 0 To drRows.Length - 1
                        dr5 = drRows(k)
                        totic = totic + dr5("excise")
                        Totexc = Totexc + dr5("rate_qty_dis")
                        ' Column lookups on a DataRow ignore case, so Cgstamo and Igstamo read
                        ' cgstamo and igstamo.
                        Totamt = Totamt + (dr5("sgstamo") + dr5("Cgstamo") + dr5("Igstamo"))

                    Next

                    ' A store whose taxable and tax sums are both zero writes no line. Excise
                    ' alone does not trigger one.
                    If Totamt <> 0 Or Totexc <> 0 Then
                        '-----------purchase entry of the selected store --------------
                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "177")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                        ' The side follows revDbcr and flips when the store's taxable total is not
                        ' positive. Example: revDbcr Dr, taxable 1000, tax 180 and excise 0 give
                        ' Dr 1180.
                        If revDbcr = "Cr" Then
                            ' Only the taxable part is tested for the side. Example: with revDbcr
                            ' Dr, taxable 0 and tax 18, the store line is Cr 18.
                            If Totexc > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                ' The amount is taxable plus tax plus excise, whatever
                                ' ExciseAccount says. The store's tax and excise therefore get no
                                ' lines of their own, since its groups are left out of the
                                ' per-group loop.
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If

                        Else
                            If Totexc > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                            End If

                        End If
                        ' Every purchase, tax, excise and charge line names the party code as its
                        ' contra.
                        cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()
                    End If
                    ' From here on, only groups of other stores are posted one by one. Rows whose
                    ' godwon is an empty string also pass this filter.
                    stamo = "godwon<>'" & Setting.StoreItemWise_StoreCode & "'"
                End If

                ' Groups post in tax-code order.
                drRows = gstDt.Select(stamo, "tax")
                ' i is the Int32 declared at the top. Each group has its own handler, so a failing
                ' group shows message 9 and the remaining groups still post.
                For i = 0 To drRows.Length - 1
                    dr5 = drRows(i)
                    Try
                        ' A salun holding a ledger code posts to salun and taxun directly, with no
                        ' sale type lookup.
                        If dr5("mfrmisc1") <> "" And dr5("mfrmisc1") <> "LOCAL" And dr5("mfrmisc1") <> "CENTRAL" Then

                            totic = dr5("excise") 'localexcise
                            Totexc = dr5("rate_qty_dis")
                            Totamt = dr5("sstaamo")
                            ' salescode is not declared in this method, so it is shared state. It
                            ' ends up holding the purchase ledger of the last group that set it.
                            salescode = dr5("mfrmisc1")
                            ' A direct code posts its tax line to taxun, carried in mfrmisc2.
                            BTGODE = dr5("mfrmisc2")

                            If j = 1 Then
                                Totexc = Totexc + Totamt
                            End If
                        Else
                            ' This looks up the sale type created or checked above, with the same
                            ' matching rules. If several rows match, the last one supplies the
                            ' ledgers.
                            taxcode = "misc4='gst' " & IIf(dr5("mfrmisc1") = "LOCAL", " and sgcode='J52' AND tax=" & dr5("sgst") & " and iper=" & dr5("cgst"), " and sgcode='J51' AND tax=" & dr5("igst")) & " " & IIf(Setting.PurInExAccount = "Y", " and type='" & dr5("tax") & "'", " and substring(type,1,1)='" + Mid(dr5("tax"), 1, 1) + "' and substring(type,3,1)='" + Mid(dr5("tax"), 3, 1) + "'") & ""
                            Dim dr2 As DataRow() = dtSupportAll.Select(taxcode)
                            ' If no sale type row matches, the loop body never runs. Totexc,
                            ' Totamt, totic and the ledger codes then keep the values left by the
                            ' previous group or by the store total.
                            For I2 As Integer = 0 To dr2.Length - 1
                                dr3 = dr2(I2)
                                totic = dr5("excise") 'localexcise
                                Totexc = dr5("rate_qty_dis")
                                ' LOCAL posts SGST to tcode and CGST to misc2, while CENTRAL posts
                                ' IGST to tcode.
                                If dr5("mfrmisc1") = "LOCAL" Then
                                    Totamt = dr5("sgstamo")
                                    Totamt2 = dr5("cgstamo")
                                    salesname = dr3("sname").ToString
                                    taxname = dr3("TNAME").ToString
                                    salescode = dr3("scode")
                                    BTGODE = dr3("tcode")
                                    DCGODE = dr3("misc2")
                                ElseIf dr5("mfrmisc1") = "CENTRAL" Then
                                    Totamt = dr5("igstamo")
                                    salesname = dr3("sname").ToString
                                    taxname = dr3("TNAME").ToString
                                    salescode = dr3("scode")
                                    BTGODE = dr3("tcode")
                                End If
                                accountamt = dr3("tax")
                                accounttax = dr3("Type")
                            Next
                        End If
                        ' Math.Round here rounds half to even, so excise 12.6 becomes 13 and 12.5
                        ' becomes 12.
                        If Setting.Excise = "Y" And Setting.ExciseRound = "Y" Then totic = Math.Round(totic, 0)
                        ' A group with no taxable amount and no tax writes no purchase, tax or
                        ' excise line.
                        If Totamt <> 0 Or Totexc <> 0 Then
                            '-----------purchase entry irrespective of exe and other taxes --------------
                            cmd = New OleDbCommand

                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", salescode)
                            ' supp ends up holding the purchase ledger of the last group posted in
                            ' tax-code order. The closing pcode1 update copies it into every blank
                            ' contra code.
                            supp = salescode

                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            ' For P, CP and C, a negative taxable amount credits the purchase
                            ' ledger and any other amount debits it. Other types take the reverse
                            ' sides.
                            If drrowTranPostID("type") = "P" Or drrowTranPostID("type") = "CP" Or drrowTranPostID("type") = "C" Then
                                If Totexc < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    If Left(dr5("tax").ToString, 1) = "P" Then
                                        If j = 1 Then
                                            Totexc = Totexc - Totamt
                                        End If
                                        ' With ExciseAccount Y, excise posts to ledger 161 and is
                                        ' left out here; otherwise it is folded into the purchase
                                        ' amount. Codes starting with P also fold in the tax.
                                        ' Example: taxable 1000, tax 180 and excise 50 with
                                        ' ExciseAccount N give 1050 for a T code and 1230 for a P
                                        ' code.
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            ' Example: on a P bill with a T code, taxable -500 and
                                            ' ExciseAccount Y give Cr 500 here. The tax line
                                            ' follows with its own side.
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + totic), Setting.Deci)))
                                        End If
                                    End If
                                Else
                                    ' Here the taxable amount is zero or more. Example: taxable 0
                                    ' with tax 18 on a T code writes Dr 0 here, then Dr 18 on the
                                    ' tax ledger.
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(dr5("tax").ToString, 1) = "P" Then
                                        If j = 1 Then
                                            Totexc = Totexc - Totamt
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + totic), Setting.Deci)))
                                        End If
                                    End If
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else    ''31/01/2018
                                If Totexc < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(dr5("tax").ToString, 1) = "P" Then
                                        If j = 1 Then
                                            Totexc = Totexc - Totamt
                                        End If

                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                        End If
                                    Else

                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totexc + totic), Setting.Deci)))
                                        End If
                                    End If

                                    cmd.Parameters.AddWithValue("@credit", 0)

                                Else
                                    ' Example: a B bill with taxable 1000, SGST 90 and CGST 90 on
                                    ' a LOCAL T code writes Cr 1000 here, then Cr 90 on tcode and
                                    ' Cr 90 on misc2.
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)

                                    If Left(dr5("tax").ToString, 1) = "P" Then
                                        If j = 1 Then
                                            Totexc = Totexc - Totamt
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + Totamt + totic), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc), Setting.Deci)))
                                        Else
                                            cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totexc + totic), Setting.Deci)))
                                        End If
                                    End If
                                End If
                            End If

                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()

                            ' A tax line is written only for T codes with non-zero tax. Its side
                            ' follows the sign of Totamt, in the same way as the purchase line.
                            If Left(dr5("tax").ToString, 1) = "T" And Totamt <> 0 Then
                                '-----------Tax entry ------------------'31-1-2018
                                cmd = New OleDbCommand
                                cmd.Connection = myConnectionMDIS
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                                ' BTGODE holds the group's tcode, or taxun for a direct code.
                                cmd.Parameters.AddWithValue("@pcode", BTGODE)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                                If drrowTranPostID("type") = "P" Or drrowTranPostID("type") = "CP" Or drrowTranPostID("type") = "C" Then
                                    If Totamt < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        ' Example: SGST -45 on a P bill gives Cr 45 on the tax
                                        ' ledger. Positive tax on the same bill is debited.
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totamt), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totamt), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If Totamt < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totamt), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totamt), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                                cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                                chk = chk + 1
                                cmd.Parameters.AddWithValue("@e_no", chk)
                                cmd.Parameters.AddWithValue("@eno", chk)
                                cmd.Parameters.AddWithValue("@book", PV)
                                cmd.Parameters.AddWithValue("@type", PVccc)
                                cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                myConnectionMDIS.Open()
                                cmd.ExecuteNonQuery()
                                myConnectionMDIS.Close()
                            End If

                            ' The second tax line is posted to DCGODE, the CGST ledger of a LOCAL
                            ' group.
                            If Left(dr5("tax").ToString, 1) = "T" And Totamt2 <> 0 Then
                                '-----------Second tax entry ------------------'31-1-2018
                                cmd = New OleDbCommand
                                cmd.Connection = myConnectionMDIS
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", DCGODE)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                                If drrowTranPostID("type") = "P" Or drrowTranPostID("type") = "CP" Or drrowTranPostID("type") = "C" Then
                                    If Totamt < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totamt2), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totamt2), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If Totamt < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(Totamt2), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(Totamt2), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                                cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                                chk = chk + 1
                                cmd.Parameters.AddWithValue("@e_no", chk)
                                cmd.Parameters.AddWithValue("@eno", chk)
                                cmd.Parameters.AddWithValue("@book", PV)
                                cmd.Parameters.AddWithValue("@type", PVccc)
                                cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                myConnectionMDIS.Open()
                                cmd.ExecuteNonQuery()
                                myConnectionMDIS.Close()
                            End If
                            ' Excise posts to ledger 161 only with ExciseAccount Y, to match its
                            ' omission from the purchase amount.
                            If totic <> 0 And Setting.ExciseAccount = "Y" Then
                                cmd = New OleDbCommand
                                cmd.Connection = myConnectionMDIS
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", "161")
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                                If drrowTranPostID("type") = "P" Or drrowTranPostID("type") = "CP" Or drrowTranPostID("type") = "C" Then
                                    ' Example: excise 50 on a P bill with ExciseAccount Y gives Dr
                                    ' 50 on 161, and the purchase line carries only the taxable
                                    ' amount and any folded tax.
                                    If totic < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(totic), Setting.Deci)))
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(totic), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If totic < 0 Then
                                        cmd.Parameters.AddWithValue("@cd", "Dr")
                                        cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(totic), Setting.Deci)))
                                        cmd.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        cmd.Parameters.AddWithValue("@cd", "Cr")
                                        cmd.Parameters.AddWithValue("@debit", 0)
                                        cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(totic), Setting.Deci)))
                                    End If
                                End If
                                cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                                chk = chk + 1
                                cmd.Parameters.AddWithValue("@e_no", chk)
                                cmd.Parameters.AddWithValue("@eno", chk)
                                cmd.Parameters.AddWithValue("@book", PV)
                                cmd.Parameters.AddWithValue("@type", PVccc)
                                cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                myConnectionMDIS.Open()
                                cmd.ExecuteNonQuery()
                                myConnectionMDIS.Close()
                            End If
                        End If
                    Catch ex As Exception
                        ' Lines of this group written before the failure stay in vouchers, and chk
                        ' keeps counting for the next group.
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase and Tax Voucher"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next


                Try
                    ' Val of the text turns a null sexiamo into 0, so no line is written.
                    ' Otherwise the line goes to ledger 184.
                    If Val(drrowTranPostID("sexiamo") & String.Empty) <> 0 Then
                        cmd = New OleDbCommand

                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "184")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))


                        ' When the party is debited, or for CP and C, a positive amount credits
                        ' ledger 184. Otherwise a negative amount credits it. Example: a P bill
                        ' with curDbcr Cr and sexiamo 40 gives Dr 40.
                        If curDbcr = "Dr" Or (drrowTranPostID("type") = "CP") Or (drrowTranPostID("type") = "C") Then
                            ' The amount test reads the raw column through CDbl. The Val test
                            ' above only turns a null into zero so that no line is written.
                            If CDbl(drrowTranPostID("sexiamo")) > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("sexiamo")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("sexiamo")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            ' Example: on a P bill with curDbcr Cr, sexiamo -40 gives Cr 40 and
                            ' sexiamo 40 gives Dr 40.
                            If CDbl(drrowTranPostID("sexiamo")) < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("sexiamo")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("sexiamo")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()
                    End If
                Catch ex As Exception
                    ' This step shows message 11, the same number used for other charge 1.
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 1"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' Round Off Entry
                If drrowTranPostID("Round") <> 0 Then
                    ' The Round test above runs outside this handler. A null Round cannot be
                    ' compared with zero, so it raises into the outer message box, which also
                    ' skips the charges, commission, closing update and temp-connection delete.
                    Try
                        cmd = New OleDbCommand
                        cmd.Connection = myConnectionMDIS
                        cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                        cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                        cmd.Parameters.AddWithValue("@pcode", "121")
                        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                        ' Round-off goes to ledger 121. For P, CP and C a negative round credits
                        ' and any other debits; other types take the reverse. Example: round 0.40
                        ' on a P bill gives Dr 0.40.
                        If drrowTranPostID("type") = "P" Or drrowTranPostID("type") = "CP" Or drrowTranPostID("type") = "C" Then
                            ' VB.Val reads the text form of round for both the sign test and the
                            ' amount, so a null round counts as zero here.
                            If VB.Val(drrowTranPostID("round")) < 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(drrowTranPostID("round")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(drrowTranPostID("round")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            ' Example: round 0.40 on a B bill gives Cr 0.40, and round -0.25 gives
                            ' Dr 0.25.
                            If VB.Val(drrowTranPostID("round")) > 0 Then
                                cmd.Parameters.AddWithValue("@cd", "Cr")
                                cmd.Parameters.AddWithValue("@debit", 0)
                                cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(VB.Val(drrowTranPostID("round")), Setting.Deci)))
                            Else
                                cmd.Parameters.AddWithValue("@cd", "Dr")
                                cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(VB.Val(drrowTranPostID("round")), Setting.Deci)))
                                cmd.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If

                        cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                        cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                        cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                        cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                        cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                        chk = chk + 1
                        cmd.Parameters.AddWithValue("@e_no", chk)
                        cmd.Parameters.AddWithValue("@eno", chk)
                        cmd.Parameters.AddWithValue("@book", PV)
                        cmd.Parameters.AddWithValue("@type", PVccc)
                        cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@syncs", "N")
                        cmd.Parameters.AddWithValue("@no5", 0)
                        myConnectionMDIS.Open()
                        cmd.ExecuteNonQuery()
                        myConnectionMDIS.Close()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Round Off"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If
                ' A charge posts only with a non-zero amount and a code. With curDbcr Dr a
                ' positive amount is credited; with curDbcr Cr a negative one is. Example: othamt1
                ' 50 on a purchase with curDbcr Cr gives Dr 50 on othcode1. Each charge has its
                ' own handler, so one failure does not stop the next.
                Try
                    '----------------------Other charges 1 ---------------
                    If drrowTranPostID("othamt1") <> 0 And drrowTranPostID("othcode1").ToString <> "" Then

                        ' The othamt1 test compares the raw column with zero. A null there raises
                        ' inside this charge's handler and shows message 11, and charges 2 and 3
                        ' still run.
                        If drrowTranPostID("otheffect1") = "Y" Or drrowTranPostID("otheffect1") = "P" Then
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode1"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            ' Example: on a B bill with positive final plus cash, curDbcr is Dr,
                            ' so othamt1 30 gives Cr 30 and othamt1 -30 gives Dr 30.
                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt1")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt1")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()
                        Else
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode1"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt1")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt1")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt1")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()

                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 1"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' This follows the same rules as charge 1, for othamt2 and othcode2.
                Try
                    '----------------------Other charges 2 ---------------
                    If drrowTranPostID("othamt2") <> 0 And drrowTranPostID("othcode2").ToString <> "" Then

                        If drrowTranPostID("otheffect2") = "Y" Or drrowTranPostID("otheffect2") = "P" Then
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode2"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt2")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt2")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()
                        Else
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode2"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt2")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt2")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt2")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()

                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 2"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' This follows the same rules as charge 1, for othamt3 and othcode3.
                Try
                    '----------------------Other charges 3 ---------------
                    If drrowTranPostID("othamt3") <> 0 And drrowTranPostID("othcode3").ToString <> "" Then

                        If drrowTranPostID("otheffect3") = "Y" Or drrowTranPostID("otheffect3") = "P" Then
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode3"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt3")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt3")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()
                        Else
                            cmd = New OleDbCommand
                            cmd.Connection = myConnectionMDIS
                            cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                            cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                            cmd.Parameters.AddWithValue("@pcode", drrowTranPostID("othcode3"))
                            cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                            If curDbcr = "Dr" Then
                                If CDbl(drrowTranPostID("othamt3")) > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(drrowTranPostID("othamt3")) < 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drrowTranPostID("othamt3")), Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep"))
                            cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                            cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                            cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                            cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                            chk = chk + 1
                            cmd.Parameters.AddWithValue("@e_no", chk)
                            cmd.Parameters.AddWithValue("@eno", chk)
                            cmd.Parameters.AddWithValue("@book", PV)
                            cmd.Parameters.AddWithValue("@type", PVccc)
                            cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                            cmd.Parameters.AddWithValue("@remark1", "")
                            cmd.Parameters.AddWithValue("@syncs", "N")
                            cmd.Parameters.AddWithValue("@no5", 0)
                            myConnectionMDIS.Open()
                            cmd.ExecuteNonQuery()
                            myConnectionMDIS.Close()

                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 3"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' Commission reads misc4 of the header. An error before or between the pairs,
                ' outside the per-pair handler, shows message 14.
                Try
                    ' Commission
                    Dim cname As String = Trim(drrowTranPostID("misc4") & String.Empty)

                    ' misc4 holds "total;;code:amount::code:amount". The total only decides
                    ' whether to post, and each pair posts on its own. Example:
                    ' "150;;301:100::302:50" posts Dr 100 on 301 and Dr 50 on 302.
                    Dim camount As Double = 0
                    If cname.Length > 0 Then
                        ' Val reads only the leading number, so 150;;301:100 gives 150. A misc4
                        ' with no leading number gives 0 and posts no commission.
                        camount = Val(Split(cname, ";;")(0))
                    Else
                        ' A blank misc4 gives a zero total, so the pair parsing below is never
                        ' reached.
                        cname = String.Empty
                        camount = 0
                    End If

                    If camount <> 0 Then
                        ' A misc4 with a non-zero total but no ";;" part fails here and shows
                        ' message 14.
                        Dim commArray As String() = Split(Split(cname, ";;")(1), "::")
                        ' Split always returns at least one element. A trailing :: adds an empty
                        ' pair, which fails at the amount index and is skipped by the per-pair
                        ' handler.
                        For isam As Integer = 0 To commArray.Count - 1
                            ' A pair that fails to parse or insert is skipped without a message;
                            ' the remaining pairs still post.
                            Try
                                Dim commcode As String = String.Empty
                                Dim commamt As Double = 0
                                commcode = Split(commArray(isam), ":")(0)
                                ' The amount text is converted to Double on assignment, so a
                                ' non-numeric amount raises and that pair is skipped without a
                                ' line.
                                commamt = Split(commArray(isam), ":")(1)
                                cmd = New OleDbCommand
                                cmd.Connection = myConnectionMDIS
                                cmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cmd.Parameters.AddWithValue("@unid", drrowTranPostID("unid") & String.Empty)
                                cmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                                cmd.Parameters.AddWithValue("@pcode", commcode)
                                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drrowTranPostID("Date")))

                                ' A positive commission debits the ledger and any other amount
                                ' credits it, whatever the bill side.
                                If commamt > 0 Then
                                    cmd.Parameters.AddWithValue("@cd", "Dr")
                                    cmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(commamt, Setting.Deci)))
                                    cmd.Parameters.AddWithValue("@credit", 0)
                                Else
                                    cmd.Parameters.AddWithValue("@cd", "Cr")
                                    cmd.Parameters.AddWithValue("@debit", 0)
                                    cmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(commamt, Setting.Deci)))
                                End If

                                ' Commission lines name the party as contra, like the charge
                                ' lines.
                                cmd.Parameters.AddWithValue("@pcode1", drrowTranPostID("codep").ToString)
                                cmd.Parameters.AddWithValue("@ceby", drrowTranPostID("ceby"))
                                cmd.Parameters.AddWithValue("@cdt", drrowTranPostID("cedt"))
                                cmd.Parameters.AddWithValue("@cmby", drrowTranPostID("cmby"))
                                cmd.Parameters.AddWithValue("@mdt", drrowTranPostID("cmdt"))
                                chk = chk + 1
                                cmd.Parameters.AddWithValue("@e_no", chk)
                                cmd.Parameters.AddWithValue("@eno", chk)
                                cmd.Parameters.AddWithValue("@book", PV)
                                cmd.Parameters.AddWithValue("@type", PVccc)
                                cmd.Parameters.AddWithValue("@remark", drrowTranPostID("vcn"))
                                cmd.Parameters.AddWithValue("@remark1", "")
                                cmd.Parameters.AddWithValue("@syncs", "N")
                                cmd.Parameters.AddWithValue("@no5", 0)
                                myConnectionMDIS.Open()
                                cmd.ExecuteNonQuery()
                                myConnectionMDIS.Close()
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

                ' Every line of this voucher that still has a blank pcode1 gets supp, the purchase
                ' ledger of the last group posted. The credit party line is written blank for
                ' this, and so is the cash line of a bill whose party is 2001. If no group posted,
                ' supp is empty and the blank stays blank.
                Dim updatePcode1 As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                ' The update matches on the voucher number and a blank pcode1 only. Any line
                ' carrying the same voucher number and a blank contra is filled with supp,
                ' whichever call wrote it.
                Dim updCmd As OleDbCommand = New OleDbCommand(updatePcode1, myConnectionMDIS)
                ' OleDb binds by position, so pcode1 must be added before voucher to match the
                ' order of the two placeholders.
                updCmd.Parameters.AddWithValue("@pcode1", supp)
                updCmd.Parameters.AddWithValue("@voucher", drrowTranPostID("voucher"))
                ' This update has no inner handler. A failure here goes to the outer message box
                ' and skips the temp-connection delete.
                myConnectionMDIS.Open()
                updCmd.ExecuteNonQuery()
                myConnectionMDIS.Close()
            End If
            ' This runs for every Type, including ones that post nothing.
            Call __TempConnection_Delete()
        Catch ex As Exception
            ' An error outside the inner handlers shows the full exception text; lines already
            ' inserted remain.
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
End Module
