' Turns one saved bill into a list of voucher lines and, along the way, makes sure the GST sale
' types and ledgers those lines post to exist. The item rows in disDt are grouped twice into a
' per-rate table. Each group is then matched to a supportall sale type, and a missing type is
' created for exempt codes and for taxable codes ending in S. Lines are appended in a fixed order:
' party and payment lines, an optional store line, per-group sales and tax lines, excise, service
' excise, round-off, the other amounts, commission and the misc4 pairs. Each line copies the
' header's unid, voucher, date, audit fields, Book and Type, and takes the next number from one
' running counter. The method ends by rewriting empty pcode1 values in the stored vouchers rows
' for this voucher.
Imports System.Data.OleDb

Partial Module Transactionfunctions

    ''' <summary>
    ''' Builds the voucher lines for one saved bill. mdisDt row 0 is the bill header and disDt
    ''' holds its item lines. dtPayMod, when it has rows, splits the party amount across payment
    ''' accounts. Only types S, R, W, O, DS and CS produce lines; any other type returns an
    ''' empty list. May add sale types and ledgers to supportall and the ledgers, and updates
    ''' vouchers.
    ''' </summary>
    Function BillUpdate_Accounts_Sales_GST(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByVal voucherno As Double, ByVal unid As String, ByVal entryno As String, ByVal dtPayMod As DataTable) As List(Of TransactionDataClasses.AccountVoucherClass)

        ' Collects every line in the order it is built. Lines are only ever appended. The one
        ' removal is the Clear in the outer Catch, so a caller gets either every line that
        ' survived its own step or an empty list.
        Dim objServList As List(Of TransactionDataClasses.AccountVoucherClass) = New List(Of TransactionDataClasses.AccountVoucherClass)
        ' objTransData is replaced with a fresh instance before each line is filled, so no field
        ' carries over from the previous line. Fields a line does not set keep whatever a new
        ' instance holds.
        Dim objTransData As TransactionDataClasses.AccountVoucherClass = New TransactionDataClasses.AccountVoucherClass
        ' sstamount and nontaxable are shared by two steps. The store split sums them across the
        ' configured store's groups. The per-group loop then sets them afresh for each tax group
        ' before building that group's lines.
        Dim sstamount As Double, nontaxable As Double

        ' Only this outer Catch empties the list. Steps with their own Try lose only their own
        ' lines when they fail. Code outside those steps ends here and returns nothing: the header
        ' reads, both groupings, the supportall fill, the qty query, the payment-row party line
        ' and the closing update.
        Try
            ' Set from the bill type below and copied into the Book field of every line built in
            ' this method.
            Dim mtext As String = ""
            ' Holds Dr or Cr, the side of the party line. The payment, card, cash, service excise,
            ' other-amount and commission lines read it to choose their own sides.
            Dim accountpname As String = ""
            ' Used twice. First it holds each group's excise for the sales ledger amount and the
            ' store line. Then it is rebuilt from disDt for the 161 line.
            Dim exciseamount As Double = 0
            Dim mexc As Double = 0
            ' Starts empty and is sent to the closing vouchers update through an OleDb parameter,
            ' so an empty value goes out as an empty string.
            Dim inovatcode As String = String.Empty
            ' Running line number. Each line adds 1 before the value is stored in both E_no and
            ' Eno, so the first line built is 1. The increment happens inside a With block that
            ' can still throw before Add, so a failed line can leave a gap in the numbers.
            Dim ttt As Double = 0
            Dim tcode As String = String.Empty
            Dim vatcode As String = String.Empty
            Dim cash As Double = 0
            Dim csh As Double = 0
            Dim secid As Double = 0
            Dim statevat As Double = 0
            ' st carries the header's taxun into each group's mfrmisc2 when salun is a ledger
            ' code. It is empty for LOCAL, CENTRAL and a blank salun.
            Dim st As String = String.Empty, stgodown As String = String.Empty
            Dim salun As Double = 0
            Dim coname As String = String.Empty
            Dim bcname As String = String.Empty
            Dim uscode As String = String.Empty
            Dim namount As String = String.Empty
            Dim tdesciption As String = String.Empty
            ' salevattar is the tax-ledger group that pairs with saltype: D12 goes with J62 and
            ' D11 with J61. Every tax ledger created or re-created below goes under it.
            Dim salevattar As String = String.Empty
            Dim salename As String = String.Empty
            Dim saleafter As String = String.Empty
            Dim shortname As String = String.Empty
            Dim stax As String = String.Empty
            Dim scode As String = String.Empty
            ' saltype is the account group for the sales ledger, J62 for local and J61 for
            ' central. It is first set from the header and is overwritten whenever a new sale type
            ' is created for a group.
            Dim saltype As String = String.Empty

            ' stsearch is cleared before any lookup. Each group's existence check sets it again,
            ' so at any point it reflects only the group being handled.
            stsearch = False
            ' Starting codes, used only when supportall holds no J6 or J5 row to count on
            ' from. supportkey, tcode and vatcode are Strings holding numbers. Later
            ' arithmetic on them relies on VB converting the string to Double, e.g. "401" + 50
            ' gives 451.
            Dim supportkey As String = 200
            ' These starting codes reach only the creation of a new sale type. Every posted line
            ' takes its codes either from a matched supportall row or from a group's own ledger
            ' codes.
            salescode = 300
            ' vatcode starts 50 above tcode. This is the same offset used when the highest J6/J5
            ' row has no usable misc2.
            tcode = 400 : vatcode = 450
            Dim taddset As String, madd As String, pd As String
            Dim maddSet As New DataSet, ssaddSet As New DataSet, ssaddSet1 As New DataSet, ssaddSet2 As New DataSet
            Dim aRow1 As DataRow, aRow2 As DataRow

            ' ssitemtax becomes every line's Type. ssitemtax1 is the side opposite the party and
            ' is read only by the store split.
            Dim ssitemtax As String = String.Empty, ssitemtax1 As String = String.Empty
            ' One row per tax group. The first grouping fills flag; the second drops flag and
            ' fills the state code or name (mfrmisc1) and the tax code (mfrmisc2).
            Dim masterDt As DataTable = New DataTable
            ' Per group, the summed disDt rate_qty_dis. It is read only by tax on margin, as the
            ' amount the margin is measured from.
            masterDt.Columns.Add("non_taxable", GetType(Double))
            ' Per group, the summed disDt ammmount. The store split and the per-group loop read it
            ' as nontaxable, the base the sales ledger line is posted on.
            masterDt.Columns.Add("rate_qty_dis", GetType(Double))
            ' Summed exiamo of the group. It is added to the sales ledger amount unless
            ' stp_ExciseAccount is Y, and it is always part of the store line.
            masterDt.Columns.Add("excise", GetType(Double))
            ' The rate columns igst, cgst and sgst are grouping keys and feed the supportall
            ' filter through its tax and iper columns. The matching amo columns are the summed tax
            ' amounts that the tax lines post.
            masterDt.Columns.Add("igst", GetType(Double))
            masterDt.Columns.Add("igstamo", GetType(Double))
            masterDt.Columns.Add("cgst", GetType(Double))
            masterDt.Columns.Add("cgstamo", GetType(Double))
            masterDt.Columns.Add("sgst", GetType(Double))
            masterDt.Columns.Add("sgstamo", GetType(Double))
            ' Tax code as rewritten by ltype. Its first letter decides how the group posts: T gets
            ' separate tax lines, P folds tax into the sales line, and E codes are created as
            ' exempted types. Its first and third letters, or the whole code, take part in the
            ' sale-type match.
            masterDt.Columns.Add("tax", GetType(String))
            masterDt.Columns.Add("flag", GetType(String))
            masterDt.Columns.Add("mfrmisc1", GetType(String))
            masterDt.Columns.Add("mfrmisc2", GetType(String))
            ' Store code, spelled godwon in every filter and grouping. It is empty unless
            ' store-wise other accounts are on.
            masterDt.Columns.Add("godwon", GetType(String))
            masterDt.Columns.Add("ssex", GetType(Double))
            ' Only the first header row is read; an empty mdisDt ends in the outer Catch with
            ' an empty list.
            Dim mdisDr = mdisDt.Rows(0)

            ' A type outside this list skips every step, including any supportall or ledger insert
            ' and the closing vouchers update, and the list stays empty. ToString() turns a DBNull
            ' type into an empty string, which fails every test here.
            If (mdisDr("Type").ToString() = "S" Or mdisDr("Type").ToString() = "R" Or mdisDr("Type").ToString() = "W" Or mdisDr("Type").ToString() = "O" Or mdisDr("Type").ToString() = "DS" Or mdisDr("Type").ToString() = "CS") Then

                If mdisDr("Type").ToString() = "S" Then
                    mtext = "S"
                    ssitemtax = "YA"
                    ' Each type fixes which side the party takes when final + cash is
                    ' positive. S, DS and O put the party on Dr; CS, R and W put it on Cr. A
                    ' negative total swaps both sides. accountpname is the party side and
                    ' ssitemtax1 is always the opposite. mtext becomes the Book of every line
                    ' (O books as "D", R and W as "E"), and ssitemtax becomes its Type.
                    If (mdisDr("final") + mdisDr("cash")) < 0 Then
                        ' Reached only when final + cash is below 0. A total of exactly 0 falls to
                        ' the Else, so a zero S bill puts the party on Dr. A DBNull final or cash
                        ' makes the sum throw, which ends in the outer Catch.
                        accountpname = "Cr"
                        ssitemtax1 = "Dr"
                    Else
                        accountpname = "Dr"
                        ssitemtax1 = "Cr"
                    End If
                ElseIf mdisDr("Type").ToString() = "DS" Then
                    mtext = "DS"
                    ssitemtax = "YS"
                    If (mdisDr("final") + mdisDr("cash")) < 0 Then
                        accountpname = "Cr"
                        ssitemtax1 = "Dr"
                    Else
                        accountpname = "Dr"
                        ssitemtax1 = "Cr"
                    End If
                ElseIf mdisDr("Type").ToString() = "CS" Then
                    mtext = "CS"
                    ssitemtax = "YS"
                    If (mdisDr("final") + mdisDr("cash")) < 0 Then
                        accountpname = "Dr"
                        ssitemtax1 = "Cr"
                    Else
                        accountpname = "Cr"
                        ssitemtax1 = "Dr"
                    End If
                ElseIf mdisDr("Type").ToString() = "O" Then
                    mtext = "D"
                    ssitemtax = "YB"
                    If (mdisDr("final") + mdisDr("cash")) < 0 Then
                        accountpname = "Cr"
                        ssitemtax1 = "Dr"
                    Else
                        accountpname = "Dr"
                        ssitemtax1 = "Cr"
                    End If
                ElseIf mdisDr("Type").ToString() = "R" Or mdisDr("Type").ToString() = "W" Then
                    ' R and W share Book E and Type YF, and nothing later in the method tells them
                    ' apart.
                    mtext = "E"
                    ssitemtax = "YF"
                    If (mdisDr("final") + mdisDr("cash")) < 0 Then
                        accountpname = "Dr"
                        ssitemtax1 = "Cr"
                    Else
                        accountpname = "Cr"
                        ssitemtax1 = "Dr"
                    End If
                End If

                Dim ST_CProduct As String = String.Empty
                ' ST_State becomes each group's mfrmisc1: LOCAL, CENTRAL, or the salun ledger code
                ' itself.
                Dim ST_State As String = String.Empty
                ' salun has three forms. A ledger code other than LOCAL or CENTRAL is used
                ' directly, with taxun, as the sales and tax codes. That value also becomes
                ' ST_State, which later makes the per-group step skip the supportall lookup.
                ' LOCAL and CENTRAL keep their names. Blank is treated as LOCAL.
                If mdisDr("salun") <> "" And mdisDr("salun") <> "LOCAL" And mdisDr("salun") <> "CENTRAL" Then
                    ' In this form salescode and tcode take the header's ledger codes directly.
                    ' The per-group loop sets them again from mfrmisc1 and mfrmisc2, which hold
                    ' the same two values.
                    ST_State = mdisDr("salun")
                    st = mdisDr("taxun")
                    salescode = mdisDr("salun")
                    tcode = mdisDr("taxun")
                ElseIf mdisDr("salun") = "LOCAL" Or mdisDr("salun") = "CENTRAL" Then
                    ST_State = mdisDr("salun")
                    st = ""
                Else
                    ST_State = "LOCAL"
                    st = ""
                End If
                ' The saltype and salevattar chosen here matter only when a missing ledger has to
                ' be created. The lookups that decide what lines post never read them.
                If mdisDr("salun") = "LOCAL" Then
                    saltype = "J62"
                    salevattar = "D12"
                ElseIf mdisDr("salun") = "CENTRAL" Then
                    saltype = "J61"
                    salevattar = "D11"
                Else
                    ' This writes LOCAL back into the caller's header row for every salun that
                    ' is neither LOCAL nor CENTRAL, including a ledger code. ST_State was
                    ' captured above, so this method still sees the code, but the caller's row
                    ' no longer does.
                    mdisDr("salun") = "LOCAL"
                    saltype = "J62"
                    salevattar = "D12"
                End If
                Dim aCm As New OleDb.OleDbCommand
                Dim ProductTaxLedger As String = String.Empty

                ' masterDt is filled twice. First it holds the per-flag groups; after a copy is
                ' taken, it holds the merged groups that every later step reads.
                masterDt.Rows.Clear()

                ' First grouping of the item lines; rows whose mfritem is DELETE or CANCEL are
                ' left out. The output names cross over: the output rate_qty_dis is the sum of
                ' disDt's ammmount column, and the output non_taxable is the sum of disDt's
                ' rate_qty_dis column. Every later step reads them that way, so changing one
                ' side means changing all readers. Field(Of Double) throws on a DBNull rate or
                ' amount, which ends the whole method through the outer Catch. Because flag
                ' and mfritem are grouping keys here, rows of one rate can still be split at
                ' this stage.
                For Each rowd In (From e In disDt Group By tax = e.Field(Of String)("tax"), igst = e.Field(Of Double)("igstp"), sgst = e.Field(Of Double)("sgstp"), cgst = e.Field(Of Double)("cgstp"), flag = e.Field(Of String)("flag"), godwon = e.Field(Of String)("godwon"), mfritem = e.Field(Of String)("mfritem") Into g = Group Where mfritem <> "DELETE" And mfritem <> "CANCEL" Select igstp = igst, sgstp = sgst, cgstp = cgst, tax, flag, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")), non_taxable = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstt")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstt")), excise = g.Sum(Function(p) p.Field(Of Double)("exiamo")))

                    masterDt.Rows.Add()
                    ' The row just added is the last one, because nothing else adds to masterDt
                    ' inside this loop.
                    Dim rowm As DataRow = masterDt.Rows(masterDt.Rows.Count - 1)

                    ' On an S bill, flag "5" groups are negated so that they reduce the totals
                    ' of their rate. Other types keep the signs found in disDt.
                    If mdisDr("Type").ToString() = "S" And rowd.flag = "5" Then
                        rowm("non_taxable") = rowd.non_taxable * (-1)
                        rowm("rate_qty_dis") = rowd.rate_qty_dis * (-1)
                        rowm("sgstamo") = rowd.sgstamo * (-1)
                        rowm("cgstamo") = rowd.cgstamo * (-1)
                        rowm("igstamo") = rowd.igstamo * (-1)
                        rowm("excise") = rowd.excise * (-1)
                    Else
                        rowm("non_taxable") = rowd.non_taxable
                        rowm("rate_qty_dis") = rowd.rate_qty_dis
                        rowm("sgstamo") = rowd.sgstamo
                        rowm("cgstamo") = rowd.cgstamo
                        rowm("igstamo") = rowd.igstamo
                        rowm("excise") = rowd.excise
                    End If
                    ' Rates are copied as found and never negated. Both halves of a flag-5 split
                    ' therefore keep the same rate keys and can merge in the second grouping.
                    rowm("sgst") = rowd.sgstp
                    rowm("cgst") = rowd.cgstp
                    rowm("igst") = rowd.igstp

                    ' ltype picks the form of the tax code. P keeps the code when
                    ' stp_SalInExAccount is Y. Otherwise the second character becomes E, so T1S
                    ' becomes TES, and only the first three characters are kept.
                    If mdisDr("ltype") = "P" Then
                        rowm("tax") = IIf(stp_SalInExAccount = "Y", rowd.tax, Mid(rowd.tax, 1, 1) + "E" + Mid(rowd.tax, 3, 1))
                    ElseIf mdisDr("ltype") = "I" Then
                        rowm("tax") = Left(rowd.tax, 1) + "IS"
                    ElseIf mdisDr("ltype") = "E" Then
                        rowm("tax") = Left(rowd.tax, 1) + "ES"
                    End If
                    rowm("flag") = rowd.flag
                    ' Every group gets the same state and tax-code values, because ST_State and st
                    ' come from the header and not from the item row.
                    rowm("mfrmisc1") = ST_State
                    rowm("mfrmisc2") = st
                    ' godown stays on the row only when store-wise other accounts are on;
                    ' otherwise it is emptied so all stores merge in the second grouping.
                    If SetupsModule.stp_StoreItemWise_OtherAccount = "Y" And SetupsModule.stp_StoreItemWise_StoreCode <> "0" Then
                        rowm("godwon") = rowd.godwon
                    Else
                        rowm("godwon") = String.Empty
                    End If
                Next

                ' When no usable item rows exist (none at all, or all DELETE or CANCEL), masterDt
                ' stays empty. No sale types are checked and the per-group loop posts nothing, but
                ' the party, other-amount and round lines are still built.
                If masterDt.Rows.Count > 0 Then
                    Dim taddDt As DataTable = New DataTable
                    ' addDt is a copy, so masterDt can be cleared and refilled with merged rows
                    ' while the first-stage rows are read from the copy.
                    Dim addDt As DataTable = masterDt.Copy
                    masterDt.Rows.Clear()
                    ' Second grouping keys only on tax, the three rates, state and godown, so
                    ' flag and mfritem drop out. Flag-5 groups negated above now net against
                    ' the other groups of the same rate. Example on an S bill at 9 + 9: a
                    ' group of 1000 and a flag-5 group of 200 become one row of 800.
                    For Each rowd In (From e In addDt Group By tax = e.Field(Of String)("tax"), igst = e.Field(Of Double)("igst"), sgst = e.Field(Of Double)("sgst"), cgst = e.Field(Of Double)("cgst"), mfrmisc1 = e.Field(Of String)("mfrmisc1"), mfrmisc2 = e.Field(Of String)("mfrmisc2"), godwon = e.Field(Of String)("godwon") Into g = Group Select sgst, cgst, igst, tax, mfrmisc1, mfrmisc2, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")), non_taxable = g.Sum(Function(p) p.Field(Of Double)("non_taxable")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstamo")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstamo")), igstamo = g.Sum(Function(p) p.Field(Of Double)("igstamo")), excise = g.Sum(Function(p) p.Field(Of Double)("excise")))

                        ' Each merged group becomes one masterDt row. In the same pass, its sale
                        ' type and ledgers are checked or created.
                        masterDt.Rows.Add()
                        Dim rowd2 As DataRow = masterDt.Rows(masterDt.Rows.Count - 1)

                        rowd2("non_taxable") = rowd.non_taxable
                        rowd2("rate_qty_dis") = rowd.rate_qty_dis
                        rowd2("excise") = rowd.excise
                        rowd2("sgst") = rowd.sgst
                        rowd2("sgstamo") = rowd.sgstamo
                        rowd2("cgst") = rowd.cgst
                        rowd2("cgstamo") = rowd.cgstamo
                        rowd2("igst") = rowd.igst
                        rowd2("igstamo") = rowd.igstamo
                        rowd2("tax") = rowd.tax
                        rowd2("mfrmisc1") = rowd.mfrmisc1
                        rowd2("mfrmisc2") = rowd.mfrmisc2
                        rowd2("godwon") = rowd.godwon

                        ' New Taxation Ledger
                        If rowd.mfrmisc1 = "" Or rowd.mfrmisc1 = "LOCAL" Or rowd.mfrmisc1 = "CENTRAL" Then
                            ' With stp_VatWithGST Y, a type tagged gstvat also counts as a match.
                            ' The posting lookup later uses the same rule.
                            If SetupsModule.stp_VatWithGST = "Y" Then
                                madd = "(misc4='gst' or misc4='gstvat') "
                            Else
                                madd = "misc4='gst' "
                            End If
                            ' Builds the DataTable.Select filter that finds an existing GST
                            ' sale type. LOCAL matches sgcode J62 with tax = SGST rate and
                            ' iper = CGST rate; anything else matches J61 with tax = IGST
                            ' rate. With stp_SalInExAccount Y the whole type must match;
                            ' otherwise only the 1st and 3rd characters must match (SUBSTRING
                            ' is 1-based). Example for LOCAL 9 + 9 and tax "T1S" with
                            ' stp_SalInExAccount N: misc4='gst' and sgcode='J62' and tax=9 and
                            ' iper=9 and substring(type,1,1)='T' and substring(type,3,1)='S'.
                            madd += IIf(rowd.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & rowd.sgst & " and iper=" & rowd.cgst, " and sgcode='J61' and tax=" & rowd.igst) & " " & IIf(SetupsModule.stp_SalInExAccount = "Y", " and type='" + rowd.tax + "'", " and substring(type,1,1)='" + Mid(rowd.tax, 1, 1) + "'  and substring(type,3,1)='" + Mid(rowd.tax, 3, 1) + "'") & ""
                            Dim matchf As Boolean = False
                            ' Reset for this group, so a match left over from the previous group
                            ' cannot hide a missing type.
                            stsearch = False
                            ' Only existence matters here; any matching row sets stsearch.
                            Dim aRowSC() As DataRow = dtSupportAll.Select(madd, "code")
                            For RS As Integer = 0 To aRowSC.Length - 1
                                Dim aRowS As DataRow = aRowSC(RS)
                                stsearch = True
                                Exit For
                            Next
                            ' No sale type exists for this rate and type, so new codes are
                            ' derived from the J6/J5 row with the highest numeric code. Each
                            ' new code is that row's value plus one. This relies on the same
                            ' row also holding the highest scode and tcode. Example: code 205,
                            ' scode 305, tcode 405, misc2 455 give 206, 306, 406 and 456. With
                            ' misc2 0 or blank, vatcode is tcode + 50, so 406 gives 456. With
                            ' no J6/J5 rows, the values already held are used: the starting
                            ' 200/300/400/450, or whatever an earlier step or group left in
                            ' them.
                            If stsearch = False Then
                                ' nCon is opened only around the Fill below. The insert helpers
                                ' then receive this same object after it has been closed again.
                                Dim nCon As OleDbConnection = New OleDbConnection
                                nCon.ConnectionString = connectionString
                                ' The server path uses a SQL Server cast; the file path uses
                                ' the Jet Val function. Both order code numerically, so "10"
                                ' sorts after "9".
                                If DataFrom = "server" Then
                                    madd = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
                                Else
                                    madd = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
                                End If
                                Dim nCom As New OleDbDataAdapter(madd, nCon)
                                maddSet = New DataSet
                                ' The explicit Open with a Finally Close keeps the connection from
                                ' staying open when Fill throws. The exception still reaches the
                                ' outer Catch, which empties the list.
                                nCon.Open()
                                Try
                                    nCom.Fill(maddSet, "supportall")
                                Finally
                                    nCon.Close()
                                End Try
                                If maddSet.Tables("supportall").Rows.Count > 0 Then
                                    Dim nRow As DataRow
                                    nRow = maddSet.Tables("supportall").Rows(maddSet.Tables("supportall").Rows.Count - 1)
                                    ' The sum is a Double stored into the String supportkey, so
                                    ' code 205 becomes "206".
                                    supportkey = Val(nRow("code")) + 1
                                    ' scode and tcode are added without Val, so a DBNull in either
                                    ' throws. That happens outside the inner Try below and ends
                                    ' the method in the outer Catch with an empty list.
                                    salescode = nRow("scode") + 1
                                    tcode = nRow("tcode") + 1
                                    ' Val on misc2 & String.Empty reads a DBNull as 0, which falls
                                    ' to the tcode + 50 branch.
                                    If Val(nRow("misc2") & String.Empty) > 0 Then
                                        vatcode = Val(nRow("misc2") & String.Empty) + 1
                                    Else
                                        vatcode = tcode + 50
                                    End If
                                End If
                                ' This Try covers only the sale-type insert and the supportall
                                ' refresh. The ledger inserts after it still run when it fails,
                                ' using whatever saltype, salescode and salename hold at that
                                ' point.
                                Try
                                    ' A code whose first letter is neither T nor E, such as a P
                                    ' code, gets no new sale type. The ledger step below also
                                    ' skips it, so such a group posts nothing unless a type
                                    ' already matches it.
                                    If Left(rowd.tax, 1) = "T" Then
                                        ' Only taxable codes ending in S, and exempt codes
                                        ' starting with E, get a new sale type.
                                        If Right(rowd.tax, 1) = "S" Then
                                            ' The state picks the account groups and the names. A
                                            ' group whose state is empty creates no type in this
                                            ' branch.
                                            If rowd.mfrmisc1 = "LOCAL" Then
                                                saltype = "J62"
                                                salevattar = "D12"
                                                ' CInt("0.00") is 0, so the pattern has no decimals
                                                ' and the rate shows as a whole number. Example: 9 +
                                                ' 9 gives "LS GST 18 %".
                                                shortname = "LS GST " + Format(rowd.sgst + rowd.cgst, "0." + New String("0", CInt("0.00"))) + " %"
                                                ' The names embed the rate the same way. For LOCAL 9
                                                ' + 9 they are LOCAL GST SALES 18 %, LOCAL S-GST
                                                ' SALES TAX 9 % and LOCAL C-GST SALES TAX 9 %.
                                                salename = "LOCAL GST SALES " + Format(rowd.sgst + rowd.cgst, "0." + New String("0", CInt("0.00"))) + " %"
                                                pd = "LOCAL S-GST SALES TAX " + Format(rowd.sgst, "0." + New String("0", CInt("0.00"))) + " %"
                                                saleafter = "LOCAL C-GST SALES TAX " + Format(rowd.cgst, "0." + New String("0", CInt("0.00"))) + " %"
                                                ' LOCAL passes SGST as the main rate and CGST as the
                                                ' second rate with vatcode; CENTRAL passes IGST in
                                                ' both places.
                                                InsertInto_SupportAll_SaleTypes(nCon, supportkey, shortname, saltype, salescode, salename, salevattar, tcode, pd, Val(rowd.sgst), rowd.tax, "N", "stype", salevattar, vatcode, rowd.cgst, saleafter, "gst")
                                            ElseIf rowd.mfrmisc1 = "CENTRAL" Then
                                                saltype = "J61"
                                                salevattar = "D11"
                                                ' CENTRAL names use the IGST rate alone. A rate of
                                                ' 18 gives CS GST 18 %, and CENTRAL I-GST SALES TAX
                                                ' 18 % for both tax names.
                                                shortname = "CS GST " + Format(rowd.igst, "0." + New String("0", CInt("0.00"))) + " %"
                                                salename = "CENTRAL GST SALES " + Format(rowd.igst, "0." + New String("0", CInt("0.00"))) + " %"
                                                pd = "CENTRAL I-GST SALES TAX " + Format(rowd.igst, "0." + New String("0", CInt("0.00"))) + " %"
                                                saleafter = "CENTRAL I-GST SALES TAX " + Format(rowd.igst, "0." + New String("0", CInt("0.00"))) + " %"
                                                ' vatcode is passed for CENTRAL too, but no ledger
                                                ' is created under it below.
                                                InsertInto_SupportAll_SaleTypes(nCon, supportkey, shortname, saltype, salescode, salename, salevattar, tcode, pd, Val(rowd.igst), rowd.tax, "N", "stype", salevattar, vatcode, rowd.igst, saleafter, "gst")
                                            End If
                                        End If
                                    ElseIf Left(rowd.tax, 1) = "E" Then
                                        If rowd.mfrmisc1 = "LOCAL" Then
                                            saltype = "J62"
                                            salevattar = "D12"
                                            shortname = "LS GST EXMT"
                                            salename = "LOCAL GST SALES EXEMPTED"
                                            pd = "LOCAL GST SALES EXEMPTED TAX"
                                            saleafter = "LOCAL GST SAELS EXEMPTED TAX"
                                            ' Exempt types are created with zero rates, and no
                                            ' tax ledger is created for them below.
                                            InsertInto_SupportAll_SaleTypes(nCon, supportkey, shortname, saltype, salescode, salename, salevattar, tcode, pd, 0, rowd.tax, "N", "stype", salevattar, vatcode, 0, saleafter, "gst")
                                        ElseIf rowd.mfrmisc1 = "CENTRAL" Then
                                            saltype = "J61"
                                            salevattar = "D11"
                                            shortname = "CS GST EXMT"
                                            salename = "CENTRAL GST SALES EXEMPTED"
                                            pd = "CENTRAL GST SALES EXEMPTED TAX"
                                            saleafter = "CENTRAL GST SALES EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(nCon, supportkey, shortname, saltype, salescode, salename, salevattar, tcode, pd, 0, rowd.tax, "N", "stype", salevattar, vatcode, 0, saleafter, "gst")
                                        End If
                                    End If
                                    ' Runs after the insert and before the next group's lookup
                                    ' in dtSupportAll.
                                    DataTable_SupportAll()
                                Catch ex As Exception
                                    ' Errors in each step only show the modal error form; the
                                    ' method carries on, so the list can come back without the
                                    ' failed lines.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                                ' Ledgers are created only for codes that were sent to creation:
                                ' every E code, and T codes ending in S. saltype, salescode and
                                ' salename are the values the creation step set, or their earlier
                                ' values if it set none.
                                If Left(rowd.tax, 1) = "E" Or (Left(rowd.tax, 1) = "T" And Right(rowd.tax, 1) = "S") Then
                                    Try
                                        ' The sales ledger goes under saltype (J62 or J61) with
                                        ' the new sales code and sale name.
                                        InsertInto_SupportAll_SalesPurchLedgers(nCon, saltype, salescode, salename)
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "2"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                    If Left(rowd.tax, 1) <> "E" Then
                                        Try
                                            ' LOCAL needs two tax ledgers, tcode for S-GST and
                                            ' vatcode for C-GST; CENTRAL needs only tcode.
                                            InsertInto_SupportAll_SalesPurchLedgers(nCon, salevattar, tcode, pd)
                                            If rowd.mfrmisc1 = "LOCAL" Then
                                                InsertInto_SupportAll_SalesPurchLedgers(nCon, salevattar, vatcode, saleafter)
                                            End If
                                        Catch ex As Exception
                                            ErrorInfoForm.lblLineNo.Text = "3"
                                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                            ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                            ErrorInfoForm.ShowDialog()
                                        End Try
                                    End If
                                    ' Called after this group's ledger inserts, even when one of
                                    ' them failed, and before the next merged group is checked.
                                    DataTable_Ledgers()
                                End If
                            Else
                                Dim matchf1 As New DataSet

                                ' A sale type already exists; make sure each ledger it names
                                ' exists in dtLedger before lines are posted to it.
                                For Each rowsupp In dtSupportAll.Select(madd, "code")
                                    ' Only rows whose rates and type also pass this in-code test
                                    ' are handled. A group with an empty state matched the J61
                                    ' filter but passes neither branch, so its ledgers are not
                                    ' checked at all.
                                    If rowd.mfrmisc1 = "LOCAL" And rowsupp("tax") = rowd.sgst And rowsupp("iper") = rowd.cgst And IIf(SetupsModule.stp_SalInExAccount = "Y", Trim(rowsupp("Type").ToString) = Trim(rowd.tax), Mid(Trim(rowsupp("Type").ToString), 1, 1) = Mid(Trim(rowd.tax), 1, 1) And Mid(Trim(rowsupp("Type").ToString), 3, 1) = Mid(Trim(rowd.tax), 3, 1)) Then
                                        'Input Sales
                                        Dim match11 As Boolean = False
                                        ' Ledger existence is checked by id only; the names
                                        ' come from the supportall row.
                                        For Each rowsupp1 In dtLedger.Select("id='" & rowsupp("scode") & "'")
                                            ' Any row with that id counts. The loop only records
                                            ' that at least one exists.
                                            match11 = True
                                        Next
                                        If match11 = False Then
                                            Try
                                                ' saltype here comes from the header's salun, not
                                                ' from this row.
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, saltype, rowsupp("scode"), rowsupp("sname"))
                                                DataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' Exempt types, whose type starts with E, have no tax
                                        ' ledger, so only their sales ledger is checked.
                                        If Left(rowsupp("type").ToString, 1) <> "E" Then
                                            'Output Sales CGST or SGST
                                            match11 = False
                                            ' tcode is the S-GST ledger of a LOCAL type and the
                                            ' only tax ledger of a CENTRAL one.
                                            For Each rowsupp1 In dtLedger.Select("id='" & rowsupp("tcode") & "'")
                                                match11 = True
                                            Next
                                            If match11 = False Then
                                                Try
                                                    ' Tax ledgers go under salevattar, the header-level
                                                    ' D12 or D11, and not under any value from the
                                                    ' matched row.
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, salevattar, rowsupp("tcode"), rowsupp("tname"))
                                                    DataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                            match11 = False
                                            ' misc2 and misc3 hold the C-GST ledger code and
                                            ' name of a LOCAL type.
                                            For Each rowsupp1 In dtLedger.Select("id='" & rowsupp("misc2") & "'")
                                                match11 = True
                                            Next
                                            If match11 = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, salevattar, rowsupp("misc2"), rowsupp("misc3"))
                                                    DataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If
                                    ElseIf rowd.mfrmisc1 = "CENTRAL" And rowsupp("tax") = rowd.igst And IIf(SetupsModule.stp_SalInExAccount = "Y", Trim(rowsupp("Type").ToString) = Trim(rowd.tax), Mid(Trim(rowsupp("Type").ToString), 1, 1) = Mid(Trim(rowd.tax), 1, 1) And Mid(Trim(rowsupp("Type").ToString), 3, 1) = Mid(Trim(rowd.tax), 3, 1)) Then
                                        'Input Sales
                                        Dim match11 As Boolean = False
                                        For Each rowsupp1 In dtLedger.Select("id='" & rowsupp("scode") & "'")
                                            match11 = True
                                        Next
                                        If match11 = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, saltype, rowsupp("scode"), rowsupp("sname"))
                                                DataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' As with LOCAL, an exempt CENTRAL type checks no tax
                                        ' ledger. Unlike LOCAL, misc2 is not checked either.
                                        If Left(rowsupp("type").ToString, 1) <> "E" Then
                                            'Output Sales IGST
                                            match11 = False
                                            For Each rowsupp1 In dtLedger.Select("id='" & rowsupp("tcode") & "'")
                                                match11 = True
                                            Next
                                            If match11 = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = connectionString}, salevattar, rowsupp("tcode"), rowsupp("tname"))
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

                ' ssaCon serves both the optional qty query and the closing vouchers update. Each
                ' one opens and closes it around its own command.
                Dim ssaCon As OleDbConnection = New OleDbConnection
                ssaCon.ConnectionString = connectionString
                Dim Qtyinledger As String = ""
                ' Qtyincode, Qty and Qtyinrate stay 0 when stp_QtyInLedger is not Y or the query
                ' returns no rows. The party and payment lines then carry zeros.
                Dim Qtyincode As Double = 0
                Dim Qty As Double = 0
                Dim Qtyinrate As Double = 0

                ' Reads item qty, rate and code from the dis table. Flag-5 rows keep the
                ' quantity's sign and the others are negated. Icode, Iqty and Irate on the
                ' party and payment lines take the values left by the last row read.
                If SetupsModule.stp_QtyInLedger = "Y" Then
                    Dim ssaCmd As OleDbCommand
                    ssaCmd = New OleDbCommand
                    ssaCmd.Connection = ssaCon
                    ' The query reads the dis rows stored in the database for this voucher and
                    ' entry, not the disDt passed in, so it sees only rows already saved.
                    ssaCmd.CommandText = "select qty,rate,code,flag from dis where voucher=? and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    ' OleDb parameters are bound by position, so they must be added in the
                    ' order of the ? marks; the names are ignored.
                    ssaCmd.Parameters.AddWithValue("@voucher", voucherno)
                    ' A Nothing entryno becomes an empty string so that the parameter always
                    ' has a value.
                    ssaCmd.Parameters.AddWithValue("@vcn", If(entryno, String.Empty))
                    Dim ssaCom As New OleDbDataAdapter(ssaCmd)
                    Dim ssaDs As New DataSet
                    ' A query failure empties the list through the outer Catch. The Finally still
                    ' closes the connection first.
                    ssaCon.Open()
                    Try
                        ssaCom.Fill(ssaDs, "dis")
                    Finally
                        ssaCon.Close()
                    End Try
                    For Each row As DataRow In ssaDs.Tables(0).Rows
                        ' Comparing a DBNull flag with "5" throws, and this loop sits outside any
                        ' inner Try. For example, a flag-5 row with qty 2 gives Qty 2, while any
                        ' other row with qty 2 gives -2.
                        If row("flag") = "5" Then
                            Qtyincode = row("code") : Qty = row("qty") : Qtyinrate = row("rate")
                        Else
                            Qtyincode = row("code") : Qty = row("qty") * -1 : Qtyinrate = row("rate")
                        End If
                    Next
                End If

                'Creating Sales Accounts Voucher - Entry Credit
                Dim finaltotal As Double = 0

                ' A Nothing or empty dtPayMod falls through to the status-based paths below. Any
                ' rows at all switch to the payment-row path, whatever the bill's status.
                If dtPayMod IsNot Nothing AndAlso dtPayMod.Rows.Count > 0 Then
                    ' Party amount is the bill total less every payment row not booked to the
                    ' party itself. Example: final 1000 + cash 0 - 300 - 200 = 500.
                    finaltotal = mdisDr("final") + mdisDr("cash")

                    ' voucher is placed in the filter unquoted, so it has to read as a number
                    ' against the dtPayMod voucher column, while codep is compared as quoted text.
                    ' Payment rows of other vouchers are ignored.
                    For Each row2 As DataRow In dtPayMod.Select("voucher=" & mdisDr("voucher") & " and codep<>'" & mdisDr("codep") & "' ")
                        ' Each payment row is subtracted with its sign, so a negative netamo
                        ' raises the party amount. Example: final 1000, cash 0 and one row of -100
                        ' give 1100.
                        finaltotal = finaltotal - Val(row2("netamo"))
                    Next

                    ' The party line is dropped only when the party is 2001 and nothing is
                    ' left after the other payment rows. Example: final 1000, cash 0, payment
                    ' rows of 600 and 400 leave 0, so a 2001 bill gets no party line. Any
                    ' other party always gets one, even at 0 or below.
                    If mdisDr("codep").ToString <> "2001" Or finaltotal > 0 Then
                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")
                            .Pcode = mdisDr("codep").ToString
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            ' The side comes from accountpname alone, which was fixed from final +
                            ' cash before any payment row was subtracted.
                            If accountpname = "Dr" Then
                                .cd = "Dr"
                                ' finaltotal goes in as computed, without Math.Round to
                                ' stp_deci and without Math.Abs, unlike the payment-row lines
                                ' below.
                                .Debit = finaltotal
                                .Credit = 0
                            Else
                                .cd = "Cr"
                                .Debit = 0
                                .Credit = finaltotal
                            End If
                            ' The contra follows the status even on this path: CARD-1 gives 181,
                            ' CARD-2 gives 182 and PUMPCARD gives 183. Any other status, CASH and
                            ' SPLIT included, takes the cash account.
                            If mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                                .Pcode1 = IIf(mdisDr("status") = "CARD-1", "181", IIf(mdisDr("status") = "CARD-2", "182", IIf(mdisDr("status") = "PUMPCARD", "183", "2001")))
                            Else
                                ' When pwd_UserWiseCashAccount is Y, the contra goes to
                                ' pwd_UserWiseCashAccountCode instead of 2001.
                                .Pcode1 = IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001")
                            End If
                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ' The party line, when built, is numbered 1, because ttt starts at 0
                            ' and nothing is built before it.
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            ' Every line in this method takes the header's vcn as its Remark.
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Mr = mdisDr("mr")
                            .Syncs = "N"
                            .Gene1 = mdisDr("gene1") & String.Empty
                            .Ccode = mdisDr("ccode") & String.Empty
                            .Icode = Qtyincode
                            .Iqty = Qty
                            .Irate = Qtyinrate
                            .No5 = 0
                            .Ordno = mdisDr("orn")
                        End With
                        objServList.Add(objTransData)
                    End If

                    ' One line per payment row, on the same side as the party, with the row's
                    ' netamo rounded to stp_deci and made positive. The filter drops rows
                    ' whose codep equals the header party, so Pcode1 here is always the header
                    ' party. DataTable.Select treats "And" and "and" alike.
                    For Each row2 As DataRow In dtPayMod.Select("voucher=" & mdisDr("voucher") & " And codep<>'" & mdisDr("codep") & "' ")
                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")
                            ' Each payment row posts to its own codep.
                            .Pcode = row2("codep").ToString
                            .E_date = Convert.ToDateTime(mdisDr("Date"))

                            If accountpname = "Dr" Then
                                .cd = "Dr"
                                ' Math.Round uses banker's rounding, so with stp_deci 2 a netamo
                                ' of 0.125 gives 0.12, not 0.13. Math.Abs then drops any minus
                                ' sign, so a negative netamo still posts on the party's side.
                                .Debit = Math.Abs(Math.Round(Val(row2("netamo")), stp_deci))
                                .Credit = 0
                            Else
                                .cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(Val(row2("netamo")), stp_deci))
                            End If
                            .Pcode1 = IIf(row2("codep").ToString = mdisDr("codep").ToString, "", mdisDr("codep").ToString)
                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Mr = mdisDr("mr")
                            .Syncs = "N"
                            .Gene1 = mdisDr("gene1") & String.Empty
                            .Ccode = mdisDr("ccode") & String.Empty
                            .Icode = Qtyincode
                            .Iqty = Qty
                            .Irate = Qtyinrate
                            .No5 = 0
                            .Ordno = mdisDr("orn")
                        End With
                        objServList.Add(objTransData)
                    Next
                Else
                    'Creating Sales Accounts Voucher - Entry Credit

                    If mdisDr("status").ToString = "CASH" Or mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                        ' A failure anywhere in this path shows error 6 and drops the rest of the
                        ' path. Lines already added, such as the zero party line, stay in the
                        ' list.
                        Try
                            Dim UserWiseCashAccountCheck As Boolean = False
                            ' And binds tighter than Or, so this reads: party is not 2001, OR
                            ' (user-wise cash is on AND party is not the user's cash code), OR
                            ' status is CARD-1, CARD-2 or CHEQUE. PUMPCARD alone does not set
                            ' it.
                            If mdisDr("codep").ToString <> "2001" Or pwd_UserWiseCashAccount = "Y" And mdisDr("codep").ToString <> pwd_UserWiseCashAccountCode Or mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "CHEQUE" Then
                                UserWiseCashAccountCheck = True
                            End If
                            ' The check is False only for a 2001 party on a CASH or PUMPCARD bill,
                            ' unless user-wise cash is on with a code other than 2001. In that
                            ' case only the cash or card line below is built.
                            If UserWiseCashAccountCheck = True Then

                                ' The party line on a CASH or card bill carries 0 in both
                                ' Debit and Credit. The amount goes only on the cash or card
                                ' line that follows.
                                objTransData = New TransactionDataClasses.AccountVoucherClass
                                With objTransData
                                    .Unid = mdisDr("unid") & String.Empty
                                    .Voucher = mdisDr("voucher")

                                    .Pcode = mdisDr("codep").ToString
                                    .E_date = Convert.ToDateTime(mdisDr("Date"))
                                    If accountpname = "Dr" Then
                                        .cd = "Dr"
                                        .Debit = 0
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = 0
                                    End If
                                    ' The contra uses the same status mapping as the amount line's
                                    ' Pcode below, so the two lines name each other.
                                    If mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                                        .Pcode1 = IIf(mdisDr("status") = "CARD-1", "181", IIf(mdisDr("status") = "CARD-2", "182", IIf(mdisDr("status") = "PUMPCARD", "183", "2001")))
                                    Else
                                        .Pcode1 = IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001")
                                    End If
                                    .Ceby = mdisDr("ceby")
                                    .Cdt = mdisDr("cedt")
                                    .Cmby = mdisDr("cmby")
                                    .Mdt = mdisDr("cmdt")
                                    ttt = ttt + 1
                                    .E_no = ttt
                                    .Eno = ttt
                                    .Book = mtext
                                    .Type = ssitemtax
                                    .Remark = mdisDr("vcn")
                                    .Remark1 = ""
                                    .Mr = mdisDr("mr")
                                    .Syncs = "N"
                                    .Gene1 = mdisDr("gene1") & String.Empty
                                    .Ccode = mdisDr("ccode") & String.Empty
                                    .Icode = Qtyincode
                                    .Iqty = Qty
                                    .Irate = Qtyinrate
                                    .No5 = 0
                                    .Ordno = mdisDr("orn")
                                End With
                                objServList.Add(objTransData)
                            End If
                            'Creating Sales Accounts Voucher - Entry Debit
                            'Account Code Entry

                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                ' CARD-1, CARD-2 and PUMPCARD post to 181, 182 and 183; cash
                                ' goes to the user's own cash account when
                                ' pwd_UserWiseCashAccount is Y, otherwise to 2001. Cards take
                                ' the final column and cash takes the cash column, always made
                                ' positive, so the side comes only from accountpname.
                                If mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                                    .Pcode = IIf(mdisDr("status") = "CARD-1", "181", IIf(mdisDr("status") = "CARD-2", "182", IIf(mdisDr("status") = "PUMPCARD", "183", "2001")))
                                Else
                                    .Pcode = IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001")
                                End If
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    .cd = "Dr"
                                    ' Example: a CARD-1 bill with final 500 and the party on Dr
                                    ' debits 500 to 181. A CASH bill with cash 500 debits 500 to
                                    ' 2001, or to the user-wise cash code.
                                    If mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                    Else
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("cash")), stp_deci))
                                    End If
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    If mdisDr("status").ToString = "CARD-1" Or mdisDr("status").ToString = "CARD-2" Or mdisDr("status").ToString = "PUMPCARD" Then
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                    Else
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("cash")), stp_deci))
                                    End If
                                End If

                                ' The contra is the party, except when the party itself is
                                ' 2001, where it is left empty.
                                If mdisDr("codep").ToString <> "2001" Then
                                    .Pcode1 = mdisDr("codep")
                                Else
                                    .Pcode1 = ""
                                End If

                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Mr = mdisDr("mr")
                                .Syncs = "N"
                                .Gene1 = mdisDr("gene1") & String.Empty
                                .Ccode = mdisDr("ccode") & String.Empty
                                .Icode = Qtyincode
                                .Iqty = Qty
                                .Irate = Qtyinrate
                                .No5 = 0
                                .Ordno = mdisDr("orn")
                            End With
                            objServList.Add(objTransData)

                        Catch ex As Exception
                            ErrorInfoForm.lblLineNo.Text = "6"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    ElseIf mdisDr("status").ToString = "SPLIT" Then 'Multi Adjustment Cash Received , Card and Cheque
                        'Multi Adjustment Account Voucher - Entry Credit
                        Try

                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("codep").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    .cd = "Dr"
                                    ' The party line carries final only, and cash goes on the next
                                    ' line. Example: final 700 and cash 300 with the party on Dr
                                    ' debit 700 to the party and 300 to the cash account.
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                End If

                                ' SPLIT never uses the card codes for this contra. It always names
                                ' the user-wise cash code or 2001.
                                .Pcode1 = IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001")

                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Mr = mdisDr("mr")
                                .Syncs = "N"
                                .Gene1 = mdisDr("gene1") & String.Empty
                                .Ccode = mdisDr("ccode") & String.Empty
                                .Icode = Qtyincode
                                .Iqty = Qty
                                .Irate = Qtyinrate
                                .No5 = 0
                                .Ordno = mdisDr("orn")
                            End With
                            objServList.Add(objTransData)

                            'Multi Adjustment Account Voucher - Entry Debit
                            'Account Code Entry  Account entry on Debit
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                ' The cash line's account is chosen the same way as the party
                                ' line's contra above.
                                .Pcode = IIf(pwd_UserWiseCashAccount = "Y", pwd_UserWiseCashAccountCode, "2001")
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("cash")), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("cash")), stp_deci))
                                End If
                                .Pcode1 = mdisDr("codep")
                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Mr = mdisDr("mr")
                                .Syncs = "N"
                                .Gene1 = mdisDr("gene1") & String.Empty
                                .Ccode = mdisDr("ccode") & String.Empty
                                .Icode = Qtyincode
                                .Iqty = Qty
                                .Irate = Qtyinrate
                                .No5 = 0
                                .Ordno = mdisDr("orn")
                            End With
                            objServList.Add(objTransData)
                            'Multi Adjustment Account Voucher - Entry Credit
                            'Account Code Entry
                            If SetupsModule.stp_MultiAdjustmentCashReceived = "Y" Then
                                ' Only positive amounts post. A zero or negative card amount, or
                                ' one that Val reads as 0, adds no line.
                                If Val(mdisDr("amtCard1")) > 0 Then
                                    objTransData = New TransactionDataClasses.AccountVoucherClass
                                    With objTransData
                                        .Unid = mdisDr("unid") & String.Empty
                                        .Voucher = mdisDr("voucher")
                                        ' amtCard1 posts to 181, the account a CARD-1 bill uses.
                                        .Pcode = "181"
                                        .E_date = Convert.ToDateTime(mdisDr("Date"))
                                        If accountpname = "Dr" Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mdisDr("amtCard1")), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mdisDr("amtCard1")), stp_deci))
                                        End If
                                        .Pcode1 = mdisDr("codep")
                                        .Ceby = mdisDr("ceby")
                                        .Cdt = mdisDr("cedt")
                                        .Cmby = mdisDr("cmby")
                                        .Mdt = mdisDr("cmdt")
                                        ttt = ttt + 1
                                        .E_no = ttt
                                        .Eno = ttt
                                        .Book = mtext
                                        .Type = ssitemtax
                                        .Remark = mdisDr("vcn")
                                        .Remark1 = ""
                                        .Mr = mdisDr("mr")
                                        .Syncs = "N"
                                        .Gene1 = mdisDr("gene1") & String.Empty
                                        .Ccode = mdisDr("ccode") & String.Empty
                                        .Icode = Qtyincode
                                        .Iqty = Qty
                                        .Irate = Qtyinrate
                                        .No5 = 0
                                        .Ordno = mdisDr("orn")
                                    End With
                                    objServList.Add(objTransData)

                                End If
                                ' amtCard2 posts to 182, the account a CARD-2 bill uses.
                                If Val(mdisDr("amtCard2")) > 0 Then
                                    objTransData = New TransactionDataClasses.AccountVoucherClass
                                    With objTransData
                                        .Unid = mdisDr("unid") & String.Empty
                                        .Voucher = mdisDr("voucher")
                                        .Pcode = "182"
                                        .E_date = Convert.ToDateTime(mdisDr("Date"))
                                        If accountpname = "Dr" Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mdisDr("amtCard2")), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mdisDr("amtCard2")), stp_deci))
                                        End If
                                        .Pcode1 = mdisDr("codep")
                                        .Ceby = mdisDr("ceby")
                                        .Cdt = mdisDr("cedt")
                                        .Cmby = mdisDr("cmby")
                                        .Mdt = mdisDr("cmdt")
                                        ttt = ttt + 1
                                        .E_no = ttt
                                        .Eno = ttt
                                        .Book = mtext
                                        .Type = ssitemtax
                                        .Remark = mdisDr("vcn")
                                        .Remark1 = ""
                                        .Mr = mdisDr("mr")
                                        .Syncs = "N"
                                        .Gene1 = mdisDr("gene1") & String.Empty
                                        .Ccode = mdisDr("ccode") & String.Empty
                                        .Icode = Qtyincode
                                        .Iqty = Qty
                                        .Irate = Qtyinrate
                                        .No5 = 0
                                        .Ordno = mdisDr("orn")
                                    End With
                                    objServList.Add(objTransData)
                                End If
                                If Val(mdisDr("amtCheque")) > 0 Then
                                    objTransData = New TransactionDataClasses.AccountVoucherClass
                                    With objTransData
                                        .Unid = mdisDr("unid") & String.Empty
                                        .Voucher = mdisDr("voucher")
                                        ' The cheque amount also posts to 181, the same code as
                                        ' amtCard1.
                                        .Pcode = "181"
                                        .E_date = Convert.ToDateTime(mdisDr("Date"))
                                        If accountpname = "Dr" Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mdisDr("amtCheque")), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mdisDr("amtCheque")), stp_deci))
                                        End If
                                        .Pcode1 = mdisDr("codep")
                                        .Ceby = mdisDr("ceby")
                                        .Cdt = mdisDr("cedt")
                                        .Cmby = mdisDr("cmby")
                                        .Mdt = mdisDr("cmdt")
                                        ttt = ttt + 1
                                        .E_no = ttt
                                        .Eno = ttt
                                        .Book = mtext
                                        .Type = ssitemtax
                                        .Remark = mdisDr("vcn")
                                        .Remark1 = ""
                                        .Mr = mdisDr("mr")
                                        .Syncs = "N"
                                        .Gene1 = mdisDr("gene1") & String.Empty
                                        .Ccode = mdisDr("ccode") & String.Empty
                                        .Icode = Qtyincode
                                        .Iqty = Qty
                                        .Irate = Qtyinrate
                                        .No5 = 0
                                        .Ordno = mdisDr("orn")
                                    End With
                                    objServList.Add(objTransData)
                                End If
                            End If
                        Catch ex As Exception
                            ' Error 7 drops the rest of the SPLIT path. Lines already added stay
                            ' in the list.
                            ErrorInfoForm.lblLineNo.Text = "7"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    Else
                        ' Any other status is treated as a credit bill: one party line for
                        ' final with no contra.
                        Try
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("codep").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    .cd = "Dr"
                                    ' A credit bill posts final alone; the cash column is not
                                    ' added to it.
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("final")), stp_deci))
                                End If
                                ' No contra code is set on the credit-bill party line.
                                .Pcode1 = ""
                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Mr = mdisDr("mr")
                                .Syncs = "N"
                                .Gene1 = mdisDr("gene1") & String.Empty
                                .Ccode = mdisDr("ccode") & String.Empty
                                .Icode = Qtyincode
                                .Iqty = Qty
                                .Irate = Qtyinrate
                                .No5 = 0
                                .Ordno = mdisDr("orn")
                            End With
                            objServList.Add(objTransData)
                        Catch ex As Exception
                            ErrorInfoForm.lblLineNo.Text = "8"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    End If
                End If

                Dim godownQuery As String = String.Empty
                ' Store split, used only for S bills when every store setting here applies.
                ' Groups of the configured store are summed into one line on account 177 that
                ' already includes tax and excise. godownQuery is then flipped so that the
                ' per-group loop only posts the other stores. When the settings do not apply,
                ' godownQuery stays empty and Select returns every group.
                If SetupsModule.stp_Store <> "01" And SetupsModule.stp_StoreAsk = "E" And SetupsModule.stp_StoreItemWise_AutoSelection = "Y" And mdisDr("type") = "S" And SetupsModule.stp_StoreItemWise_OtherAccount = "Y" And SetupsModule.stp_StoreItemWise_StoreCode <> "0" Then
                    ' Only groups whose godown equals the configured store code are totalled into
                    ' the store line.
                    godownQuery = "godwon='" & SetupsModule.stp_StoreItemWise_StoreCode & "'"

                    ' The totals restart at 0, so nothing from the ledger step leaks into the
                    ' store line.
                    exciseamount = 0 : nontaxable = 0 : sstamount = 0

                    For Each rowm In masterDt.Select(godownQuery, "tax")
                        ' The store's excise is always folded into the store line, whatever
                        ' stp_ExciseAccount says.
                        exciseamount += rowm("excise")
                        ' rate_qty_dis holds the group's summed ammmount, so this is the base
                        ' amount before tax.
                        nontaxable += rowm("rate_qty_dis")
                        sstamount += rowm("sgstamo") + rowm("Cgstamo") + rowm("Igstamo")
                    Next
                    ' A store whose groups net to 0 in both base and tax adds no line, even when
                    ' its excise is non-zero.
                    If (sstamount <> 0) Or (nontaxable <> 0) Then
                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")
                            .Pcode = "177"
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            ' A positive nontaxable credits 177 and a negative one debits it,
                            ' on either ssitemtax1 side. The two sides differ only when
                            ' nontaxable is 0 with tax present: Cr then gives Dr, and Dr gives
                            ' Cr. Example: 1000 + 180 tax + 0 excise credits 1180.
                            If ssitemtax1 = "Cr" Then
                                If (nontaxable > 0) Then
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                Else
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                    .Credit = 0
                                End If
                            Else
                                If nontaxable < 0 Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                End If
                            End If

                            ' The store line names the party as contra.
                            .Pcode1 = mdisDr("codep").ToString

                            ' Lines from here on do not set Mr, Gene1, Ccode, Icode, Iqty,
                            ' Irate or Ordno; only the party and payment lines carry them.
                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)

                    End If
                    ' The filter is flipped even when the store line was skipped because its
                    ' totals were 0, so those store groups still post no sales or tax lines.
                    godownQuery = "godwon<>'" & SetupsModule.stp_StoreItemWise_StoreCode & "'"

                End If
                ' localCentralTaxType starts as LOCAL and keeps the state of the last group that
                ' set it. It is read only when localCentralTaxTotal was set for the current group,
                ' so the value read always belongs to that group.
                Dim localCentralTaxTotal As Double = 0, localCentralTaxType As String = "LOCAL"
                ' Rows come sorted by tax code, so sales and tax lines are numbered in tax-code
                ' order. Each group has its own Try: a failing group shows error 9 and later
                ' groups still post.
                For Each row1 In masterDt.Select(godownQuery, "tax")
                    Try
                        ' pocharge restarts at 0 for every group. A CENTRAL or ledger-code group
                        ' therefore never builds the vatcode line from an earlier group's C-GST.
                        Dim pocharge As Double = 0
                        localCentralTaxTotal = 0
                        ' A group whose state is a ledger code, not LOCAL or CENTRAL, skips
                        ' the supportall lookup and posts to the codes stored on the row.
                        If row1("mfrmisc1") <> "" And row1("mfrmisc1") <> "LOCAL" And row1("mfrmisc1") <> "CENTRAL" Then
                            exciseamount = row1("excise")
                            nontaxable = row1("rate_qty_dis")
                            ' A ledger-code group posts all three tax amounts together on tcode,
                            ' with no second tax line.
                            sstamount = row1("sgstamo") + row1("cgstamo") + row1("igstamo")
                            ' The codes come from the row, not from supportall. vatcode keeps an
                            ' earlier value, but it is not read because pocharge stays 0.
                            salescode = row1("mfrmisc1")
                            tcode = row1("mfrmisc2")
                        Else
                            ' The filter text is built the same way as in the ledger step, so the
                            ' same rate and type rules decide the match.
                            If SetupsModule.stp_VatWithGST = "Y" Then
                                madd = "(misc4='gst' OR misc4='gstvat') "
                            Else
                                madd = "misc4='gst' "
                            End If
                            madd += IIf(row1("mfrmisc1") = "LOCAL", " and sgcode='J62' and tax=" & row1("sgst") & " and iper=" & row1("cgst"), " and sgcode='J61' and tax=" & row1("igst")) & " " & IIf(SetupsModule.stp_SalInExAccount = "Y", " and type='" & row1("tax") & "'", " and substring(type,1,1)='" + Mid(row1("tax"), 1, 1) + "' and substring(type,3,1)='" + Mid(row1("tax"), 3, 1) + "'") & ""
                            ' Only the first matching supportall row is used (Exit For). Its
                            ' scode, tcode and misc2 become the ledger codes for this group.
                            ' Any error inside is swallowed without a message.
                            exciseamount = 0 : nontaxable = 0 : sstamount = 0
                            ' When no row matches, nontaxable and sstamount stay 0, so the group
                            ' builds no sales or tax line at all. If a matching row throws
                            ' partway, the silent Catch moves on to the next matching row and
                            ' keeps whatever amounts and codes were already copied.
                            For Each rowsupp In dtSupportAll.Select(madd)
                                Try
                                    exciseamount = row1("excise")
                                    nontaxable = row1("rate_qty_dis")
                                    ' With tax on margin, the margin is the summed disDt
                                    ' rate_qty_dis less the summed ammmount, e.g. 1100 - 1000
                                    ' = 100. The value is cleared for each group and is only
                                    ' set again when a supportall row matches.
                                    ' The last margin found also sets inovatcode, which the
                                    ' closing update writes to vouchers.
                                    If SetupsModule.stp_TaxOnMargin = "Y" Then
                                        localCentralTaxTotal = row1("non_taxable") - nontaxable
                                        localCentralTaxType = row1("mfrmisc1")
                                    End If
                                    ' LOCAL groups split their tax in two. The S-GST part
                                    ' stays in sstamount and goes to tcode. The C-GST part
                                    ' goes into pocharge and is posted to vatcode, taken from
                                    ' the supportall misc2 column. CENTRAL groups post only
                                    ' IGST to tcode, leaving pocharge at 0, so they never
                                    ' produce the second tax line.
                                    If row1("mfrmisc1") = "LOCAL" Then
                                        ' For LOCAL, igstamo is not read. For CENTRAL, sgstamo and
                                        ' cgstamo are not read.
                                        sstamount = row1("sgstamo")
                                        pocharge = row1("cgstamo")
                                        salesname = rowsupp("sname").ToString
                                        pd = rowsupp("TNAME").ToString
                                        salescode = rowsupp("scode")
                                        tcode = rowsupp("tcode")
                                        ' vatcode takes misc2 as it stands. A DBNull misc2 cannot
                                        ' convert to String and throws, and through the silent
                                        ' Catch the loop goes on to the next matching row.
                                        vatcode = rowsupp("misc2")
                                    ElseIf row1("mfrmisc1") = "CENTRAL" Then
                                        ' A CENTRAL group's whole tax is IGST, posted on tcode.
                                        sstamount = row1("igstamo")
                                        salesname = rowsupp("sname").ToString
                                        pd = rowsupp("TNAME").ToString
                                        salescode = rowsupp("scode")
                                        tcode = rowsupp("tcode")
                                    End If
                                    Dim VatTaxAmount As Double = rowsupp("tax")
                                    Dim Ttype As String = rowsupp("Type")
                                    ' The first matching row wins. This Select gives no sort
                                    ' order, so with several rows for one rate and type, the one
                                    ' it returns first is used.
                                    Exit For
                                Catch ex As Exception

                                End Try
                            Next
                        End If
                        ' Excise is rounded to a whole amount only for the sales ledger line.
                        ' Math.Round rounds halves to even, so 12.5 gives 12 and 13.5 gives
                        ' 14.
                        If SetupsModule.stp_Excise = "Y" And SetupsModule.stp_ExciseRound = "Y" Then exciseamount = Math.Round(exciseamount, 0)
                        'Creating Sales and Tax Voucher - Entry Credit
                        If SetupsModule.stp_TaxOnMargin = "Y" Then
                            If localCentralTaxTotal <> 0 Then
                                objTransData = New TransactionDataClasses.AccountVoucherClass
                                With objTransData
                                    .Unid = mdisDr("unid") & String.Empty
                                    .Voucher = mdisDr("voucher")
                                    If localCentralTaxType = "LOCAL" Then
                                        .Pcode = "188"
                                        inovatcode = "188"
                                    Else
                                        .Pcode = "189"
                                        inovatcode = "189"
                                    End If
                                    .E_date = Convert.ToDateTime(mdisDr("Date"))
                                    ' S, DS and O credit a positive margin and the other types
                                    ' debit it. Example: a margin of 100 on an S bill credits 100
                                    ' to 188.
                                    If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                        If localCentralTaxTotal > 0 Then
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(localCentralTaxTotal), stp_deci))
                                        Else
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(localCentralTaxTotal), stp_deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If localCentralTaxTotal > 0 Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(localCentralTaxTotal), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(localCentralTaxTotal), stp_deci))
                                        End If
                                    End If

                                    .Pcode1 = mdisDr("codep").ToString
                                    .Ceby = mdisDr("ceby")
                                    .Cdt = mdisDr("cedt")
                                    .Cmby = mdisDr("cmby")
                                    .Mdt = mdisDr("cmdt")
                                    ttt = ttt + 1
                                    .E_no = ttt
                                    .Eno = ttt
                                    .Book = mtext
                                    .Type = ssitemtax
                                    .Remark = mdisDr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                objServList.Add(objTransData)

                            End If
                        End If

                        ' Sales ledger line for one tax group, posted to salescode. The amount
                        ' depends on the first letter of the tax code. "P" codes fold
                        ' sstamount into the sales ledger, while "T" codes get separate tax
                        ' lines below. When stp_ExciseAccount is Y, excise is left out here
                        ' because it is posted on its own account further down. Example with
                        ' nontaxable 1000, tax 90, excise 20 and stp_ExciseAccount N: a "P"
                        ' group credits 1110, and a "T" group credits 1020 plus a 90 tax line.
                        ' For S, DS and O, a positive nontaxable is a credit; for the other
                        ' types it is a debit. A zero nontaxable with non-zero tax takes the
                        ' Dr side on S, DS and O.
                        If sstamount <> 0 Or nontaxable <> 0 Then
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                ' Only the sales ledger line sets TempLedgerPCode1.
                                .Pcode = salescode.ToString
                                .TempLedgerPCode1 = salescode.ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))

                                ' This branch covers S, DS and O. The Else mirrors it for the
                                ' other types, with Dr and Cr swapped.
                                If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                    ' nontaxable alone decides the side, not the total with tax
                                    ' and excise. Example: nontaxable -200 and tax 36 on an S bill
                                    ' with no excise debits 164 for a P code, since -200 + 36 is
                                    ' made positive.
                                    If nontaxable > 0 Then
                                        .cd = "Cr"
                                        .Debit = 0
                                        If Left(row1("tax").ToString, 1) = "P" Then

                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount), stp_deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                            End If
                                        Else
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable), stp_deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + exciseamount), stp_deci))
                                            End If
                                        End If

                                    Else
                                        .cd = "Dr"
                                        If Left(row1("tax").ToString, 1) = "P" Then
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount), stp_deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                            End If
                                        Else
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable), stp_deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + exciseamount), stp_deci))
                                            End If
                                        End If
                                        .Credit = 0

                                    End If
                                Else
                                    If nontaxable > 0 Then
                                        .cd = "Dr"
                                        If Left(row1("tax").ToString, 1) = "P" Then
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount), stp_deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                            End If
                                        Else
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable), stp_deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(nontaxable + exciseamount), stp_deci))
                                            End If
                                        End If
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        If Left(row1("tax").ToString, 1) = "P" Then
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount), stp_deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + sstamount + exciseamount), stp_deci))
                                            End If
                                        Else
                                            If SetupsModule.stp_ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable), stp_deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(nontaxable + exciseamount), stp_deci))
                                            End If
                                        End If
                                    End If
                                End If

                                .Pcode1 = mdisDr("codep").ToString

                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            objServList.Add(objTransData)

                            ' Tax is posted separately only for "T" codes with non-zero tax,
                            ' to tcode. For S, DS and O a positive amount is a credit; for the
                            ' other types it is a debit.
                            If Left(row1("tax").ToString, 1) = "T" And sstamount <> 0 Then

                                'Creating Sales and Tax Voucher - Entry Debit
                                objTransData = New TransactionDataClasses.AccountVoucherClass
                                With objTransData
                                    .Unid = mdisDr("unid") & String.Empty
                                    .Voucher = mdisDr("voucher")

                                    ' tcode holds the matched row's tcode, or the header's taxun
                                    ' for a ledger-code group.
                                    .Pcode = tcode.ToString

                                    .E_date = Convert.ToDateTime(mdisDr("Date"))
                                    If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                        If sstamount > 0 Then
                                            .cd = "Cr"
                                            .Debit = 0
                                            ' Example: sstamount 90 on an S bill credits 90 to
                                            ' tcode, and -90 debits 90.
                                            .Credit = Math.Abs(Math.Round(Val(sstamount), stp_deci))
                                        Else
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(sstamount), stp_deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If sstamount > 0 Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(sstamount), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(sstamount), stp_deci))
                                        End If
                                    End If

                                    .Pcode1 = mdisDr("codep").ToString
                                    .Ceby = mdisDr("ceby")
                                    .Cdt = mdisDr("cedt")
                                    .Cmby = mdisDr("cmby")
                                    .Mdt = mdisDr("cmdt")
                                    ttt = ttt + 1
                                    .E_no = ttt
                                    .Eno = ttt
                                    .Book = mtext
                                    .Type = ssitemtax
                                    .Remark = mdisDr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                objServList.Add(objTransData)

                            End If
                            ' Second LOCAL tax line, the C-GST part, on vatcode. The sides
                            ' follow the same rule as the tax line above.
                            If Left(row1("tax").ToString, 1) = "T" And pocharge <> 0 Then

                                'Creating Sales and Tax Voucher - Entry Debit
                                objTransData = New TransactionDataClasses.AccountVoucherClass
                                With objTransData
                                    .Unid = mdisDr("unid") & String.Empty
                                    .Voucher = mdisDr("voucher")

                                    ' vatcode holds the matched row's misc2, the C-GST ledger of a
                                    ' LOCAL type.
                                    .Pcode = vatcode.ToString
                                    .E_date = Convert.ToDateTime(mdisDr("Date"))
                                    If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                        If pocharge > 0 Then
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(pocharge), stp_deci))
                                        Else
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(pocharge), stp_deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If pocharge > 0 Then
                                            .cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(pocharge), stp_deci))
                                            .Credit = 0
                                        Else
                                            .cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(pocharge), stp_deci))
                                        End If
                                    End If

                                    .Pcode1 = mdisDr("codep").ToString
                                    .Ceby = mdisDr("ceby")
                                    .Cdt = mdisDr("cedt")
                                    .Cmby = mdisDr("cmby")
                                    .Mdt = mdisDr("cmdt")
                                    ttt = ttt + 1
                                    .E_no = ttt
                                    .Eno = ttt
                                    .Book = mtext
                                    .Type = ssitemtax
                                    .Remark = mdisDr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                objServList.Add(objTransData)
                            End If

                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next

                'Creating Excise Sales Voucher
                Try

                    ' Excise ledger lines are rebuilt from disDt itself, not from the grouped
                    ' table. With item-wise excise on "I", rows with bedyn MRP sum into mexc
                    ' and post to 160; every other row posts to 161. Flag-5 rows on S bills
                    ' are subtracted, matching the grouping. Nothing posts unless
                    ' stp_ExciseAccount is Y. Any failure in this block is swallowed: no
                    ' message and no excise line.
                    exciseamount = 0
                    mexc = 0

                    ' exiamo is added as an Object, so a DBNull exiamo throws and, through the
                    ' empty Catch, drops both excise lines.
                    For Each row In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                        If SetupsModule.stp_ExciseItemWise = "Y" AndAlso SetupsModule.stp_ExciseOnMrpOrRate = "I" Then
                            ' & String.Empty turns a DBNull bedyn into "", so such rows count as
                            ' non-MRP and go to 161.
                            If row("bedyn") & String.Empty = "MRP" Then
                                If mdisDr("Type").ToString = "S" And row("flag") = "5" Then
                                    mexc = mexc + row("exiamo") * (-1)
                                Else
                                    mexc = mexc + row("exiamo")
                                End If
                            Else
                                If mdisDr("Type").ToString = "S" And row("flag") = "5" Then
                                    exciseamount = exciseamount + row("exiamo") * (-1)
                                Else
                                    exciseamount = exciseamount + row("exiamo")
                                End If
                            End If
                        Else
                            If mdisDr("Type").ToString = "S" And row("flag") = "5" Then
                                exciseamount = exciseamount + row("exiamo") * (-1)
                            Else
                                exciseamount = exciseamount + row("exiamo")
                            End If
                        End If
                    Next
                    ' Both excise lines need stp_ExciseAccount Y. Otherwise each group's excise
                    ' was already folded into its sales ledger line.
                    If exciseamount <> 0 And SetupsModule.stp_ExciseAccount = "Y" Then

                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")

                            .Pcode = "161"
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            ' S, DS and O credit positive excise and the other types debit it.
                            ' Example: a non-MRP exiamo of 40 and a flag-5 one of 10 on an S bill
                            ' credit 30 to 161.
                            If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                If exciseamount > 0 Then
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(exciseamount), stp_deci))
                                Else
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(exciseamount), stp_deci))
                                    .Credit = 0
                                End If
                            Else
                                If exciseamount > 0 Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(exciseamount), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(exciseamount), stp_deci))
                                End If
                            End If

                            .Pcode1 = mdisDr("codep").ToString

                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)
                    End If
                    ' mexc posts to 160 under the same side rule as the 161 line.
                    If mexc <> 0 And SetupsModule.stp_ExciseAccount = "Y" Then

                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")

                            .Pcode = "160"
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                If mexc > 0 Then
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mexc), stp_deci))
                                Else
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mexc), stp_deci))
                                    .Credit = 0
                                End If
                            Else
                                If mexc > 0 Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mexc), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mexc), stp_deci))
                                End If
                            End If

                            .Pcode1 = mdisDr("codep").ToString

                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)
                    End If

                Catch ex As Exception

                End Try

                Try
                    ' Service excise on 184 takes the side opposite the party when positive.
                    ' Example: party Dr with sexiamo 50 credits 50, and with -50 debits 50.
                    ' Val on the value & String.Empty turns DBNull into 0, so no line is built
                    ' then.
                    If Val(mdisDr("sexiamo") & String.Empty) <> 0 Then
                        'Service Excise

                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")

                            ' Service excise posts to 184 with the party as contra.
                            .Pcode = "184"
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            If accountpname = "Dr" Then
                                If mdisDr("sexiamo") < 0 Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("sexiamo")), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("sexiamo")), stp_deci))
                                End If
                            Else
                                If mdisDr("sexiamo") > 0 Then
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("sexiamo")), stp_deci))
                                    .Credit = 0
                                Else
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("sexiamo")), stp_deci))
                                End If
                            End If
                            .Pcode1 = mdisDr("codep").ToString
                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)
                    End If
                Catch ex As Exception
                    ' Error 11 is shared with the first other amount below, so the label alone
                    ' does not say which step failed.
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()

                End Try

                ' This test sits outside the Try below; a DBNull Round ends the method through
                ' the outer Catch, which returns an empty list.
                If mdisDr("Round") <> 0 Then
                    'Round Account
                    Try

                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")

                            ' Round-off posts to 121 with the party as contra.
                            .Pcode = "121"
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            ' For S, DS and O, a negative round is a debit and a positive one
                            ' a credit; the sign of the total does not change it. For the
                            ' other types, only a negative round on a positive total is a
                            ' credit. Example: a return of 500 with round -0.4 credits 0.4,
                            ' and with +0.4 debits 0.4.
                            If mdisDr("type") = "S" Or mdisDr("type") = "DS" Or mdisDr("type") = "O" Then
                                If mdisDr("final") + mdisDr("cash") > 0 Then
                                    If mdisDr("Round") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("Round") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                    End If
                                End If
                            Else
                                If mdisDr("Round") < 0 And mdisDr("final") + mdisDr("cash") > 0 Then
                                    .cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                Else
                                    .cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(mdisDr("Round")), stp_deci))
                                    .Credit = 0
                                End If

                            End If
                            .Pcode1 = mdisDr("codep").ToString

                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)
                    Catch ex As Exception
                        ' Error 10 drops only the round-off line.
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' othamo collects the other amounts whose effect flag is neither Y nor S. Both
                ' kinds post the same line to their own code; only these are also summed into
                ' the 131 line.
                Dim othamo As Double = 0
                Try
                    ' othamt1 is compared as an Object, so a DBNull amount throws and this step
                    ' shows error 11 with no line. An empty othcode1 skips the step without a
                    ' message.
                    If mdisDr("othamt1") <> 0 And Not mdisDr("othcode1").ToString = "" Then
                        If mdisDr("otheffect1") = "Y" Or mdisDr("otheffect1") = "S" Then
                            'Creating Sales Accounts Voucher - Other1 Account Credit
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")

                                .Pcode = mdisDr("othcode1").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                ' With the party on Dr, a positive amount credits othcode1 and a
                                ' negative one debits it. With the party on Cr the sides swap.
                                ' Example: othamt1 25 on a bill with the party on Dr credits 25.
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt1") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt1") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                    End If
                                End If
                                .Pcode1 = mdisDr("codep").ToString
                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            objServList.Add(objTransData)
                        Else
                            'Creating Sales Accounts Voucher - Other1 Other Amount Credit
                            othamo += Val(mdisDr("othamt1"))

                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("othcode1").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt1") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt1") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt1")), stp_deci))
                                    End If
                                End If
                                .Pcode1 = mdisDr("codep").ToString

                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            objServList.Add(objTransData)
                        End If

                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()

                End Try

                Try
                    ' The second other amount follows the same rules as the first, under error 12.
                    If mdisDr("othamt2") <> 0 And Not mdisDr("othcode2").ToString = "" Then
                        If mdisDr("otheffect2") = "Y" Or mdisDr("otheffect2") = "S" Then
                            'Creating Sales Accounts Voucher - Other2 Account Credit
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("othcode2").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt2") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt2") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                    End If
                                End If
                                .Pcode1 = mdisDr("codep").ToString

                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            objServList.Add(objTransData)

                        Else
                            'Creating Sales Accounts Voucher - Other2 Other Amount Credit
                            othamo += Val(mdisDr("othamt2"))

                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("othcode2").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt2") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt2") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt2")), stp_deci))
                                    End If
                                End If
                                .Pcode1 = mdisDr("codep").ToString
                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            objServList.Add(objTransData)
                        End If

                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    ' The third other amount follows the same rules, under error 13, plus the
                    ' less-bill swap below.
                    If mdisDr("othamt3") <> 0 And Not mdisDr("othcode3").ToString = "" Then
                        If mdisDr("otheffect3") = "Y" Or mdisDr("otheffect3") = "S" Then
                            'Creating Sales Accounts Voucher - Other3 Account Credit
                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                ' With the less-bill system, only the Y/S line of the third
                                ' other amount swaps the codes. The party becomes Pcode,
                                ' othcode3 becomes the contra, and Remark1 gets "LESS BILL "
                                ' followed by remark4.
                                If SetupsModule.stp_LessBillSystemRequired = "Y" Then
                                    .Pcode = mdisDr("codep")
                                Else
                                    .Pcode = mdisDr("othcode3").ToString
                                End If

                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt3") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt3") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                    End If
                                End If
                                If SetupsModule.stp_LessBillSystemRequired = "Y" Then
                                    .Pcode1 = mdisDr("othcode3")
                                Else
                                    .Pcode1 = mdisDr("codep").ToString
                                End If


                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                If SetupsModule.stp_LessBillSystemRequired = "Y" Then
                                    ' remark4 is joined with &, so a DBNull remark4 leaves just
                                    ' "LESS BILL " with its trailing space.
                                    .Remark1 = "LESS BILL " & mdisDr("remark4")
                                Else
                                    .Remark1 = ""
                                End If
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            objServList.Add(objTransData)
                        Else
                            'Creating Sales Accounts Voucher - Other3 Other Amount Credit
                            othamo += Val(mdisDr("othamt3"))

                            objTransData = New TransactionDataClasses.AccountVoucherClass
                            With objTransData
                                .Unid = mdisDr("unid") & String.Empty
                                .Voucher = mdisDr("voucher")
                                .Pcode = mdisDr("othcode3").ToString
                                .E_date = Convert.ToDateTime(mdisDr("Date"))
                                If accountpname = "Dr" Then
                                    If mdisDr("othamt3") < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                    End If
                                Else
                                    If mdisDr("othamt3") > 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(mdisDr("othamt3")), stp_deci))
                                    End If
                                End If
                                .Pcode1 = mdisDr("codep").ToString
                                .Ceby = mdisDr("ceby")
                                .Cdt = mdisDr("cedt")
                                .Cmby = mdisDr("cmby")
                                .Mdt = mdisDr("cmdt")
                                ttt = ttt + 1
                                .E_no = ttt
                                .Eno = ttt
                                .Book = mtext
                                .Type = ssitemtax
                                .Remark = mdisDr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            objServList.Add(objTransData)

                        End If

                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try
                'COMMISSION
                Try
                    ' The 131 line takes the side opposite the other-amount lines, from the
                    ' sign of the sum and the party side. Example: othamt1 50 with effect N on
                    ' a sale credits 50 to othcode1 and debits 50 here.
                    If othamo <> 0 Then
                        objTransData = New TransactionDataClasses.AccountVoucherClass
                        With objTransData
                            .Unid = mdisDr("unid") & String.Empty
                            .Voucher = mdisDr("voucher")

                            ' The commission line posts to 131 with the party as contra.
                            .Pcode = 131
                            .E_date = Convert.ToDateTime(mdisDr("Date"))
                            ' Example: othamo -30 with the party on Dr compares False with True,
                            ' which gives False, so 131 is credited 30.
                            If (othamo > 0) = (accountpname = "Dr") Then
                                .cd = "Dr"
                                .Debit = Math.Abs(Math.Round(othamo, stp_deci))
                                .Credit = 0
                            Else
                                .cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(othamo, stp_deci))
                            End If

                            .Pcode1 = mdisDr("codep").ToString

                            .Ceby = mdisDr("ceby")
                            .Cdt = mdisDr("cedt")
                            .Cmby = mdisDr("cmby")
                            .Mdt = mdisDr("cmdt")
                            ttt = ttt + 1
                            .E_no = ttt
                            .Eno = ttt
                            .Book = mtext
                            .Type = ssitemtax
                            .Remark = mdisDr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        objServList.Add(objTransData)
                    End If

                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

                Dim mOther4 As String = ""
                Dim mOther5 As String = ""
                Dim othamo1 As Double
                Dim addarray As String

                Try
                    ' misc4 holds "total;;code:amount::code:amount". The total only decides
                    ' whether anything is posted; each pair is posted with its own amount.
                    ' Example: "150;;501:100::502:50" credits 100 to 501 and 50 to 502. A
                    ' negative pair amount is a debit, whatever the bill type. A pair that
                    ' fails to parse is skipped silently. A non-zero total with no ";;" part
                    ' fails as a whole, and only the error form is shown.
                    addarray = Trim(mdisDr("misc4") & String.Empty)

                    ' Reset before parsing, so an empty misc4 never posts pairs.
                    othamo1 = 0
                    If addarray.Length > 0 Then
                        ' Val stops at the first character it cannot read, so only the leading
                        ' number counts as the total. Text that does not start with a number gives
                        ' 0, and then no pair is posted.
                        othamo1 = Val(Split(addarray, ";;")(0))
                    Else
                        addarray = String.Empty
                        othamo1 = 0.0 : mOther4 = "" : mOther5 = ""
                    End If
                    ' A total of 0 skips the pairs, even when misc4 lists some.
                    If othamo1 <> 0 Then

                        'Creating Sales Accounts Voucher - Other4 Account Credit

                        Dim addarrayswap1 As String() = Split(Split(addarray, ";;")(1), "::")

                        ' Count works on the array through LINQ. Each element is one code:amount
                        ' pair.
                        For absw As Integer = 0 To addarrayswap1.Count - 1
                            Try

                                Dim mcode As String = String.Empty
                                Dim mamo As Double = 0
                                ' A pair with no colon fails at index 1 and is skipped by the
                                ' inner Catch. The same happens to an empty pair left by a
                                ' trailing ::.
                                mcode = Split(addarrayswap1(absw), ":")(0)
                                ' The amount text is converted to Double on assignment, so a
                                ' non-numeric amount throws and only this pair is skipped.
                                mamo = Split(addarrayswap1(absw), ":")(1)
                                objTransData = New TransactionDataClasses.AccountVoucherClass
                                With objTransData
                                    .Unid = mdisDr("unid") & String.Empty
                                    .Voucher = mdisDr("voucher")

                                    .Pcode = mcode
                                    .E_date = Convert.ToDateTime(mdisDr("Date"))
                                    If mamo < 0 Then
                                        .cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(mamo, stp_deci))
                                        .Credit = 0
                                    Else
                                        .cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(mamo, stp_deci))
                                    End If

                                    ' Every misc4 line names the party as contra.
                                    .Pcode1 = mdisDr("codep").ToString

                                    .Ceby = mdisDr("ceby")
                                    .Cdt = mdisDr("cedt")
                                    .Cmby = mdisDr("cmby")
                                    .Mdt = mdisDr("cmdt")
                                    ttt = ttt + 1
                                    .E_no = ttt
                                    .Eno = ttt
                                    .Book = mtext
                                    .Type = ssitemtax
                                    .Remark = mdisDr("vcn")
                                    .Remark1 = ""

                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                objServList.Add(objTransData)
                            Catch ex As Exception

                            End Try
                        Next


                    End If
                Catch ex As Exception
                    ' Error 14 is shared with the commission step above.
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' This touches rows already stored in vouchers for this voucher number whose
                ' pcode1 is empty; it does not touch the lines in objServList. inovatcode is
                ' empty unless a tax-on-margin line was built, in which case it holds the code
                ' of the last such line, 188 or 189. When it is empty, empty pcode1 values are
                ' rewritten as empty.
                Dim swapacode As String = "LOCAL"
                ' The parameters are positional: pcode1 is added first and voucher second,
                ' matching the order of the two ? marks.
                Dim updatequery As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                Dim updatemycmd As OleDbCommand = New OleDbCommand(updatequery, ssaCon)
                updatemycmd.Parameters.AddWithValue("@pcode1", inovatcode)
                ' The voucher here comes from the header row, not from the voucherno argument that
                ' the qty query uses.
                updatemycmd.Parameters.AddWithValue("@voucher", mdisDr("voucher"))
                ssaCon.Open()
                Try
                    ' A failure here is not caught locally. After the Finally runs, it reaches the
                    ' outer Catch and empties the list, even though every line was already built.
                    updatemycmd.ExecuteNonQuery()
                Finally
                    ssaCon.Close()
                    updatemycmd.Dispose()
                End Try
            End If
        Catch ex As Exception
            ' Any uncaught failure shows the full exception; the lines built so far are
            ' discarded, so the caller gets an empty list.
            MsgBox(ex.ToString())
            objServList.Clear()
        End Try

        Return objServList

    End Function


End Module
