' Turns one purchase-type bill into a list of AccountVoucherClass journal lines, while keeping the
' GST support table and the ledger master in step with the rates on the bill. The item lines in
' disDt are grouped twice by tax code and GST rates into the working table dtDis. Each resulting
' group is matched against the cached dtSupportAll rows to find its purchase and tax ledgers, and
' the InsertInto helpers create a supportall row and ledgers when nothing matches. Lines are then
' emitted in a fixed order: party and cash, an optional store line, purchase and tax lines per
' group, excise, the sexiamo line, round-off, three other charges and the misc4 commission pairs.
' The method shares module-level state with the rest of transactionmodule (stsearch, salescode,
' salesname, taxname, DataFrom, dtSupportAll and dtLedger), and dataTable_SupportAll and
' dataTable_Ledgers are called after inserts, before later groups read those tables.
Imports System.Data.OleDb
Partial Module transactionmodule
    ''' <summary>
    ''' Builds the journal lines for one purchase-type bill. Only the first row of mdisDt is read,
    ''' as the header; disDt holds the item lines. GST ledgers for a new rate are written to the
    ''' database the first time that rate is seen, so calling this has side effects beyond the
    ''' returned list. If an exception gets past the inner handlers, its text is shown and the lines
    ''' built so far are returned.
    ''' </summary>
    Public Function BillUpdate_Accounts_Purchase_GST_NewOld(mdisDt As DataTable, disDt As DataTable, ByRef voucherno As Double, entryno As String) As List(Of AccountVoucherClass)
        ' This is the result. Each posting block appends to it, so the order of the list is the
        ' order in which the blocks below run. Lines added before an exception stay in it, because
        ' the catch handlers at every level still end at the final Return.
        Dim List As New List(Of AccountVoucherClass)
        ' The variable is reused for every line, but each posting block assigns a new
        ' AccountVoucherClass before filling it. This keeps lines already in List from being
        ' overwritten.
        Dim voucherdetailsnew As New AccountVoucherClass
        Try
            Dim bookcode As String = ""
            Dim type As String = ""
            ' finalad, SchemeAmo and mmfedi are scratch totals whose meaning changes from block to
            ' block. In the store block and the per-rate loop they hold excise, amount and GST. In
            ' the excise block finalad holds MRP excise and SchemeAmo holds the rest. Each block
            ' assigns them before it reads them.
            Dim finalad As Double = 0
            Dim SchemeAmo As Double = 0
            Dim lrno As String = String.Empty
            Dim mmfedi As Double = 0
            ' Without an initialiser this Double starts at 0. Only the LOCAL branch of the
            ' per-rate lookup sets it, to the CGST amount that the taxcode1 line posts.
            Dim mfredi As Double
            Dim dscode As Integer = 0
            ' This is the running line number. Each posting block increments it just before
            ' setting E_no and Eno, so the lines are numbered from 1 in the order they are built.
            Dim entrycount As Double = 0
            Dim taxper As Double
            Dim taxtype As String
            ' stsearch is not declared in this method. It is reset here and set again before each
            ' lookup below.
            stsearch = False
            ' These two values are copied into every dtDis row as mfrmisc1 and mfrmisc2. The union
            ' value decides, per row, whether ledgers come straight from the header codes or from
            ' a supportall lookup.
            Dim salesuniontype As String = String.Empty
            Dim salestaxuniontype As String = String.Empty
            ' These strings hold the codes and names handed to the insert helpers when a new
            ' support row and its ledgers are created for a rate. gst_c_scode, taxcode and
            ' taxcode1 double as the next free ledger codes.
            Dim gst_c_scode As String = String.Empty
            Dim gst_c_name As String = String.Empty
            Dim taxcode As String = String.Empty
            Dim taxcode1 As String = String.Empty
            Dim gst_c_subname As String = String.Empty
            Dim gst_mrp_sub_c_name As String = String.Empty
            Dim supportcode As String = String.Empty
            Dim gst_mrp_c_name As String = String.Empty
            Dim gst_mrp_c_stype As String = String.Empty
            Dim gst_mrp_c_tcode As String = String.Empty
            ' These are fallback seeds for new codes. They are used only when the supportall query
            ' in the creation step returns no rows. The integers are stored as the strings "200",
            ' "300", "400" and "450".
            supportcode = 200
            gst_c_scode = 300
            taxcode = 400
            taxcode1 = 450
            ' The bill header. All party, date, user and charge fields on every line come from
            ' this single row.
            Dim dr As DataRow
            ' The same variable holds three different things in turn: a DataTable.Select filter
            ' for the lookup, SQL text for the supportall query, and then the filter again. The
            ' creation step and the existing-row branch therefore depend on the order in which it
            ' is set.
            Dim ccfsql As String
            Dim dataSet As New DataSet
            Dim dataSet1 As New DataSet
            Dim dataSet2 As New DataSet
            Dim dataSet3 As New DataSet
            ' This is the last row of the supportall query result. It is used only to derive the
            ' next free codes.
            Dim dr_sales As DataRow
            ' This variable is reused for the rows being written to dtDis, for dtDis rows read by
            ' the store and posting loops, and for raw disDt rows in the excise loop.
            Dim dr_tax As DataRow
            Dim cltype As String
            ' drtype is the side of the party line, and the purchase, tax and charge rules compare
            ' against it. crtype is its opposite and is read only by the store line.
            Dim drtype As String = String.Empty
            Dim crtype As String = String.Empty
            ' This is the working table that both grouping passes fill, and that the creation
            ' step, the store line and the per-rate posting read. Its column names are the ones
            ' those later blocks look up, so renaming one here breaks them.
            Dim dtDis As New DataTable
            ' This column holds the summed item amount (ammmount) of a group, before tax and
            ' excise.
            dtDis.Columns.Add("rate_qty_dis", GetType(Double))
            dtDis.Columns.Add("excise", GetType(Double))
            dtDis.Columns.Add("igst", GetType(Double))
            dtDis.Columns.Add("igstamo", GetType(Double))
            dtDis.Columns.Add("cgst", GetType(Double))
            dtDis.Columns.Add("cgstamo", GetType(Double))
            dtDis.Columns.Add("sgst", GetType(Double))
            dtDis.Columns.Add("sgstamo", GetType(Double))
            dtDis.Columns.Add("tax", GetType(String))
            ' The first pass fills flag, but the second pass does not copy it, so rows in the
            ' final dtDis carry a null flag.
            dtDis.Columns.Add("flag", GetType(String))
            dtDis.Columns.Add("mfrmisc1", GetType(String))
            dtDis.Columns.Add("mfrmisc2", GetType(String))
            ' godwon is the store code. When item-wise store posting is off it is blanked, which
            ' merges stores into one row per rate.
            dtDis.Columns.Add("godwon", GetType(String))
            ' An empty mdisDt throws here, and the outer Catch then returns an empty list.
            dr = mdisDt.Rows(0)
            Dim OleDbConnection As New OleDbConnection
            OleDbConnection.ConnectionString = CompanyModule.connectionString
            ' Any other Type returns an empty list. Only the temp-connection cleanup runs.
            If ((dr("Type").ToString = "P") Or (dr("Type").ToString = "B") Or
                (dr("Type").ToString = "Q") Or (dr("Type").ToString = "C") Or
                (dr("Type").ToString = "CP") Or (dr("Type").ToString = "DP")) Then
                ' bookcode and type tag every line. The sign of final + cash picks the party side.
                ' For P, C and CP a positive total puts the party on Cr and the purchase side on
                ' Dr. Example: a P bill with final 1000 and cash 0 gives drtype Cr and crtype Dr,
                ' and final -1000 flips both. Both fields must be non-null numbers.
                If (dr("Type").ToString = "P") Then
                    bookcode = "A"
                    type = "YE"

                    If dr("final") + dr("cash") < 0 Then
                        drtype = "Dr"
                        crtype = "Cr"
                    Else
                        drtype = "Cr"
                        crtype = "Dr"
                    End If
                ElseIf (dr("Type").ToString = "C") Then
                    ' C bills use book E and type YF, with the same side mapping as P.
                    bookcode = "E"
                    type = "YF"

                    If dr("final") + dr("cash") < 0 Then
                        drtype = "Dr"
                        crtype = "Cr"
                    Else
                        drtype = "Cr"
                        crtype = "Dr"
                    End If
                ElseIf (dr("Type").ToString = "CP") Then
                    ' CP writes the same book A and type YE as P, so its lines carry the same Book
                    ' and Type values as a P bill.
                    bookcode = "A"
                    type = "YE"

                    If dr("final") + dr("cash") < 0 Then
                        drtype = "Dr"
                        crtype = "Cr"
                    Else
                        drtype = "Cr"
                        crtype = "Dr"
                    End If
                ElseIf (dr("Type").ToString = "DP") Then
                    ' DP, B and Q all write book D and type YB.
                    bookcode = "D"
                    type = "YB"

                    ' DP, B and Q use the opposite mapping to P, C and CP: a positive total puts
                    ' the party on Dr.
                    If dr("final") + dr("cash") < 0 Then
                        drtype = "Cr"
                        crtype = "Dr"
                    Else
                        drtype = "Dr"
                        crtype = "Cr"
                    End If
                ElseIf (dr("Type").ToString = "B") Or (dr("Type").ToString = "Q") Then
                    bookcode = "D"
                    type = "YB"
                    If dr("final") + dr("cash") < 0 Then
                        drtype = "Cr"
                        crtype = "Dr"
                    Else
                        drtype = "Dr"
                        crtype = "Cr"
                    End If

                End If
                ' A salun other than empty, LOCAL or CENTRAL is used directly as ledger codes.
                ' salun becomes the purchase ledger and taxun the tax ledger, and those groups
                ' skip the supportall lookup.
                If ((dr("salun") <> "") And (dr("salun") <> "LOCAL") And (dr("salun") <> "CENTRAL")) Then
                    ' Example: salun "812" and taxun "915" make every group post its amount to
                    ' ledger 812 and its tax to 915, with no supportall lookup or ledger creation.
                    salesuniontype = dr("salun")
                    salestaxuniontype = dr("taxun")
                    gst_c_scode = dr("salun")
                    taxcode = dr("taxun")
                ElseIf (dr("salun") = "LOCAL") Or (dr("salun") = "CENTRAL") Then
                    ' For LOCAL and CENTRAL, taxun is ignored and the tax ledgers come from the
                    ' supportall row that matches each rate.
                    salesuniontype = dr("salun")
                    salestaxuniontype = ""
                Else
                    ' An empty union still goes through the supportall lookup below with the J51
                    ' filter, but the ledger codes are taken from a match only for LOCAL and
                    ' CENTRAL rows.
                    salesuniontype = ""
                    salestaxuniontype = ""
                End If
                ' These are header-level defaults. The creation step sets them again for each
                ' group before any insert.
                If dr("salun") = "LOCAL" Then
                    ' The inserts below create the purchase ledger under stype and the tax ledgers
                    ' under tcode, so these pairs set the group each new ledger belongs to.
                    gst_mrp_c_stype = "J52"
                    gst_mrp_c_tcode = "D12"
                ElseIf dr("salun") = "CENTRAL" Then
                    gst_mrp_c_stype = "J51"
                    gst_mrp_c_tcode = "D11"
                End If
                Dim OleDbCmmand As New OleDbCommand

                ' mfritem is part of the key, so the DELETE/CANCEL filter removes whole groups of
                ' deleted lines and they never mix with live lines. Field(Of Double) throws on a
                ' null value, so every line needs igstp, sgstp, cgstp, ammmount, igstt, sgstt,
                ' cgstt and exiamo filled.
                Dim varDIS = From p In disDt
                             Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igstp"), sgst = p.Field(Of Double)("sgstp"), cgst = p.Field(Of Double)("cgstp"), flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), mfritem = p.Field(Of String)("mfritem")
                             Into g = Group
                             Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                             Select sgstp = sgst, cgstp = cgst, igstp = igst, tax, flag, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")),
                                    igstamo = g.Sum(Function(p) p.Field(Of Double)("igstt")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstt")), excise = g.Sum(Function(p) p.Field(Of Double)("exiamo"))

                ' Each first-pass group becomes one dtDis row. The signs set here carry through to
                ' every posting line.
                For Each p In varDIS
                    ' Rows.Add() with no values appends a row of nulls. The new row is the last
                    ' one, so it is fetched by index and filled field by field. Columns left unset
                    ' stay null.
                    dtDis.Rows.Add()
                    dr_tax = dtDis.Rows(dtDis.Rows.Count - 1)
                    ' In a P bill, lines with flag 9 are negated so they subtract when the second
                    ' grouping merges them with other lines of the same rate. Example: a 1000
                    ' group and a flag 9 group of 500 at the same rate end as one row of 500.
                    ' Rates are never negated.
                    If dr("Type").ToString = "P" And p.flag = "9" Then
                        dr_tax("rate_qty_dis") = p.rate_qty_dis * (-1)
                        dr_tax("excise") = p.excise * (-1)
                        dr_tax("sgstamo") = p.sgstamo * (-1)
                        dr_tax("cgstamo") = p.cgstamo * (-1)
                        dr_tax("igstamo") = p.igstamo * (-1)
                    Else
                        dr_tax("rate_qty_dis") = p.rate_qty_dis
                        dr_tax("excise") = p.excise
                        dr_tax("sgstamo") = p.sgstamo
                        dr_tax("cgstamo") = p.cgstamo
                        dr_tax("igstamo") = p.igstamo
                    End If
                    ' Rates are copied unchanged, because they are part of the second-pass key and
                    ' of the supportall filter.
                    dr_tax("sgst") = p.sgstp
                    dr_tax("cgst") = p.cgstp
                    dr_tax("igst") = p.igstp
                    If dr("ltype") = "P" Then
                        dr_tax("tax") = IIf(setupmodule.Setting.PurInExAccount = "Y", p.tax, Mid(p.tax, 1, 1) + "E" + Mid(p.tax, 3, 1))
                    ElseIf dr("ltype") = "I" Then
                        dr_tax("tax") = Left(p.tax, 1) + "IS"
                    ElseIf dr("ltype") = "E" Then
                        dr_tax("tax") = Left(p.tax, 1) + "ES"
                    End If

                    dr_tax("flag") = p.flag
                    ' These values come from the header, so every row of one bill carries the same
                    ' union pair.
                    dr_tax("mfrmisc1") = salesuniontype
                    dr_tax("mfrmisc2") = salestaxuniontype

                    ' godown is kept only when item-wise store posting is on. Otherwise it is
                    ' blanked, so all stores collapse into one row per rate.
                    If setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then
                        dr_tax("godwon") = p.godwon
                    Else
                        dr_tax("godwon") = String.Empty
                    End If



                    ' Only the reference is cleared. The row stays in dtDis.
                    dr_tax = Nothing
                Next

                ' This is the second pass. The rewritten tax, union and godown become the key, so
                ' rows that now agree are summed into one. dtDis is rebuilt in place because every
                ' later step reads it.
                If dtDis.Rows.Count > 0 Then
                    ' Copy takes both schema and rows. The query below must read this copy,
                    ' because dtDis is emptied and refilled while the results are enumerated.
                    Dim dtDis_Or As New DataTable
                    dtDis_Or = dtDis.Copy
                    ' Clear removes the rows but keeps the columns, so the refill uses the same
                    ' schema.
                    dtDis.Rows.Clear()

                    ' flag is not in this key, so the negated flag 9 rows net against the other
                    ' rows at the same rate.
                    Dim varDIS_or = From p In dtDis_Or
                                    Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igst"), sgst = p.Field(Of Double)("sgst"), cgst = p.Field(Of Double)("cgst"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon")
                                    Into g = Group
                                    Select sgst, cgst, igst, tax, mfrmisc1, mfrmisc2, godwon, rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                        igstamo = g.Sum(Function(p) p.Field(Of Double)("igstamo")), sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstamo")), cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstamo")), excise = g.Sum(Function(p) p.Field(Of Double)("excise"))
                    ' The LINQ query is deferred and runs over dtDis_Or as this loop enumerates
                    ' it. Adding rows to dtDis inside the loop therefore does not change what is
                    ' being enumerated.
                    For Each p In varDIS_or
                        dtDis.Rows.Add()
                        dr_tax = dtDis.Rows(dtDis.Rows.Count - 1)
                        dr_tax("rate_qty_dis") = p.rate_qty_dis
                        dr_tax("sgstamo") = p.sgstamo
                        dr_tax("cgstamo") = p.cgstamo
                        dr_tax("igstamo") = p.igstamo
                        dr_tax("excise") = p.excise
                        dr_tax("sgst") = p.sgst
                        dr_tax("cgst") = p.cgst
                        dr_tax("igst") = p.igst
                        dr_tax("tax") = p.tax
                        dr_tax("mfrmisc1") = p.mfrmisc1
                        dr_tax("mfrmisc2") = p.mfrmisc2
                        dr_tax("godwon") = p.godwon


                        ' Only rows whose union is empty, LOCAL or CENTRAL need a supportall row.
                        ' Direct-code unions go straight to posting.
                        If p.mfrmisc1 = "" Or p.mfrmisc1 = "LOCAL" Or p.mfrmisc1 = "CENTRAL" Then

                            ' LOCAL matches J52 with tax equal to the SGST rate and iper equal to
                            ' the CGST rate. Everything else, including an empty union, matches
                            ' J51 on the IGST rate. Without full type matching, only the first and
                            ' third characters of type are compared. Type comparison in this
                            ' lookup follows SalInExAccount.
                            ccfsql = "misc4='gst' " &
                                IIf(p.mfrmisc1 = "LOCAL", " and sgcode='J52' and tax=" & p.sgst & " and iper=" & p.cgst, " and sgcode='J51' and tax=" & p.igst) & " " &
                                IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & p.tax & "'", " and substring(type,1,1)='" & Mid(p.tax, 1, 1) & "'  and substring(type,3,1)='" & Mid(p.tax, 3, 1) & "'") & ""
                            ' stsearch is reset for each group so that a match found for an
                            ' earlier rate cannot skip creation for this one. Example filter for
                            ' LOCAL 9 + 9 and SalInExAccount "Y": "misc4='gst'  and sgcode='J52'
                            ' and tax=9 and iper=9 and type='TES'"; substring in a
                            ' DataTable.Select expression is one-based, like Mid.
                            stsearch = False
                            ' Only existence matters here, so the first matching row ends the
                            ' loop.
                            Dim foundRows() As DataRow = dtSupportAll.Select(ccfsql, "code")
                            For Each dr_two As DataRow In foundRows
                                stsearch = True
                                Exit For
                            Next

                            ' There is no supportall row for this rate and type yet, so a new row
                            ' and its ledgers are created. The new codes continue from the J5/J6
                            ' row with the highest numeric code. Example: a last row with code 57,
                            ' scode 812, tcode 915 and misc2 blank gives supportcode 58,
                            ' gst_c_scode 813, taxcode 916 and taxcode1 966.
                            If stsearch = False Then
                                ' A new connection object is made for each group that needs
                                ' creation. It is opened only around the Fill and handed to the
                                ' insert helpers afterwards.
                                Dim OleDbConnection_Mas = New OleDbConnection
                                OleDbConnection_Mas.ConnectionString = CompanyModule.connectionString
                                ' Ordering must be numeric so that the last row holds the highest
                                ' code; as text, "9" sorts after "10". The server form uses cast
                                ' and the other form uses val.
                                If DataFrom = "server" Then
                                    ' DataFrom picks the SQL dialect for the numeric sort. Both
                                    ' forms select the same J5 and J6 rows.
                                    ccfsql = "select * from supportall where (left(sgcode,2) = 'J5' OR left(sgcode,2) = 'J6') order by cast(code as int)"
                                Else
                                    ccfsql = "select * from supportall where (left(sgcode,2) = 'J5' or left(sgcode,2) = 'J6') order by val(code)"
                                End If
                                ' This reads the database directly rather than the cached
                                ' dtSupportAll. The new codes therefore follow what is stored,
                                ' including rows inserted earlier in this same loop.
                                Dim CCF As New OleDbDataAdapter(ccfsql, OleDbConnection_Mas)
                                dataSet = New DataSet
                                OleDbConnection_Mas.Open()
                                CCF.Fill(dataSet, "supportall")
                                ' The connection is closed again before it is passed to the insert
                                ' helpers.
                                OleDbConnection_Mas.Close()
                                ' If there are no J5 or J6 rows, the seeds set at the start of the
                                ' method stay in force.
                                If dataSet.Tables("supportall").Rows.Count > 0 Then
                                    ' Because of the numeric ordering, the last row carries the
                                    ' highest code.
                                    dr_sales = dataSet.Tables("supportall").Rows(dataSet.Tables("supportall").Rows.Count - 1)
                                    ' scode and tcode are added to 1 through late binding, which
                                    ' converts numeric text first. A non-numeric value throws, and
                                    ' since these lines sit outside the inner Try, the exception
                                    ' reaches the method's outer Catch.
                                    supportcode = Val(dr_sales("code")) + 1
                                    gst_c_scode = dr_sales("scode") + 1
                                    taxcode = dr_sales("tcode") + 1
                                    ' A non-zero misc2 on the last row gives the next second tax
                                    ' ledger code. Otherwise the new code is placed 50 above
                                    ' taxcode.
                                    If Val(dr_sales("misc2") & String.Empty) > 0 Then
                                        ' Example: a misc2 of "966" gives a taxcode1 of 967.
                                        taxcode1 = Val(dr_sales("misc2") & String.Empty) + 1
                                    Else
                                        taxcode1 = taxcode + 50
                                    End If
                                End If

                                ' Only the support-row insert and dataTable_SupportAll share this
                                ' Try. The ledger inserts that follow each have their own, so one
                                ' failure does not stop the others.
                                Try
                                    ' The first character of tax selects taxable (T) or exempt
                                    ' (E). For T, the last character selects the plain (S) or MRP
                                    ' (M) names. Any other combination creates no support row, but
                                    ' the ledger inserts below still run.
                                    If (Left(p.tax, 1) = "T") Then  'Tax
                                        ' A T code ending in anything other than S or M creates no
                                        ' support row. The ledger inserts below still run with the
                                        ' names and groups left from earlier.
                                        If (Right(p.tax, 1) = "S") Then
                                            ' LOCAL passes the SGST rate as the tax rate and the
                                            ' CGST rate as the second rate. This is the same pair
                                            ' the lookup filters on as tax and iper, so the next
                                            ' bill at this rate finds the row.
                                            If (p.mfrmisc1 = "LOCAL") Then
                                                gst_mrp_c_stype = "J52"
                                                gst_mrp_c_tcode = "D12"
                                                ' DecimalGSTper sets the number of decimals in the
                                                ' names. Example: with 2 and a 9 + 9 split, the
                                                ' names read "LP GST 18.00 %" and "LOCAL S-GST
                                                ' PURCHASE TAX 9.00 %".
                                                gst_mrp_c_name = "LP GST " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ' gst_c_name becomes the purchase ledger's name in
                                                ' the insert after this Try.
                                                gst_c_name = "LOCAL GST PURCHASE " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_subname = "LOCAL S-GST PURCHASE TAX " & Format(p.sgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_mrp_sub_c_name = "LOCAL C-GST PURCHASE TAX " & Format(p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ' The rates go in as Val(p.sgst) and p.cgst, the
                                                ' pair that the LOCAL lookup reads back as tax and
                                                ' iper.
                                                InsertInto_SupportAll_SaleTypes(
                                                                OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                                gst_mrp_c_tcode, taxcode, gst_c_subname, Val(p.sgst), p.tax,
                                                                "N", "ptype", gst_mrp_c_tcode,
                                                                taxcode1, p.cgst, gst_mrp_sub_c_name, "gst")
                                            ElseIf (p.mfrmisc1 = "CENTRAL") Then
                                                ' CENTRAL passes the IGST rate as the tax rate,
                                                ' which matches the J51 lookup on tax alone.
                                                gst_mrp_c_stype = "J51"
                                                gst_mrp_c_tcode = "D11"
                                                ' The CENTRAL short name adds the SGST and CGST
                                                ' rates, while the ledger names use the IGST rate.
                                                gst_mrp_c_name = "CP GST " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_name = "CENTRAL GST PURCHASE " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_subname = "CENTRAL I-GST PURCHASE TAX " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ' The second tax name repeats the I-GST name.
                                                ' CENTRAL creates only the taxcode ledger below, so
                                                ' taxcode1 and this name reach the support row
                                                ' alone.
                                                gst_mrp_sub_c_name = "CENTRAL I-GST PURCHASE TAX " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(
                                                                OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                                gst_mrp_c_tcode, taxcode, gst_c_subname, Val(p.igst), p.tax,
                                                                "N", "ptype", gst_mrp_c_tcode,
                                                                taxcode1, p.cgst, gst_mrp_sub_c_name, "gst")
                                            End If
                                        ElseIf (Right(p.tax, 1) = "M") Then
                                            ' The MRP branch mirrors the S branch with the same
                                            ' rates and groups. Only the names differ, with "MRP"
                                            ' and "ON MRP" added.
                                            If (p.mfrmisc1 = "LOCAL") Then
                                                gst_mrp_c_stype = "J52"
                                                gst_mrp_c_tcode = "D12"
                                                gst_mrp_c_name = "LP GST " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_name = "LOCAL GST PURCHASE MRP " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_subname = "LOCAL S-GST PURCHASE TAX ON MRP " & Format(p.sgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_mrp_sub_c_name = "LOCAL C-GST PURCHASE TAX ON MRP " & Format(p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(
                                                                OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                                gst_mrp_c_tcode, taxcode, gst_c_subname, Val(p.sgst), p.tax,
                                                                "N", "ptype", gst_mrp_c_tcode,
                                                                taxcode1, p.cgst, gst_mrp_sub_c_name, "gst")
                                            ElseIf (p.mfrmisc1 = "CENTRAL") Then
                                                gst_mrp_c_stype = "J51"
                                                gst_mrp_c_tcode = "D11"
                                                gst_mrp_c_name = "CP GST " & Format(p.sgst + p.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"

                                                gst_c_name = "CENTRAL GST PURCHASE MRP " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_c_subname = "CENTRAL I-GST PURCHASE TAX ON MRP " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                gst_mrp_sub_c_name = "CENTRAL I-GST PURCHASE TAX ON MRP " & Format(p.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(
                                                                OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                                gst_mrp_c_tcode, taxcode, gst_c_subname, Val(p.igst), p.tax,
                                                                "N", "ptype", gst_mrp_c_tcode,
                                                                taxcode1, p.cgst, gst_mrp_sub_c_name, "gst")

                                            End If
                                        End If

                                    ElseIf (Left(p.tax, 1) = "E") Then
                                        ' Exempt rows carry rate 0 and fixed names, so each union
                                        ' gets a single exempt row whatever the item rates are.
                                        If (p.mfrmisc1 = "LOCAL") Then
                                            gst_mrp_c_stype = "J52"
                                            gst_mrp_c_tcode = "D12"
                                            gst_mrp_c_name = "LP GST EXEMPTED"
                                            gst_c_name = "LOCAL GST PURCHASE EXEMPTED"
                                            gst_c_subname = "LOCAL GST PURCHASE EXEMPTED TAX"
                                            gst_mrp_sub_c_name = "LOCAL GST PURCHASE EXEMPTED TAX"
                                            ' The rate 0 and second rate "0" give one exempt row
                                            ' per union. The J52 or J51 filter with tax=0 finds it
                                            ' again on the next exempt bill.
                                            InsertInto_SupportAll_SaleTypes(
                                                            OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                            gst_mrp_c_tcode, taxcode, gst_c_subname, 0, p.tax,
                                                            "N", "ptype", gst_mrp_c_tcode,
                                                            taxcode1, "0", gst_mrp_sub_c_name, "gst")
                                        ElseIf (p.mfrmisc1 = "CENTRAL") Then
                                            gst_mrp_c_stype = "J51"
                                            gst_mrp_c_tcode = "D11"
                                            gst_mrp_c_name = "CP GST EXEMPTED"
                                            gst_c_name = "CENTRAL GST PURCHASE EXEMPTED"
                                            gst_c_subname = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                            gst_mrp_sub_c_name = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                            InsertInto_SupportAll_SaleTypes(
                                                            OleDbConnection_Mas, supportcode, gst_mrp_c_name, gst_mrp_c_stype, gst_c_scode, gst_c_name,
                                                            gst_mrp_c_tcode, taxcode, gst_c_subname, 0, p.tax,
                                                            "N", "ptype", gst_mrp_c_tcode,
                                                            taxcode1, "0", gst_mrp_sub_c_name, "gst")
                                        End If

                                    End If

                                    ' This sits in the same Try as the insert, so it is skipped
                                    ' when the insert throws.
                                    dataTable_SupportAll()
                                Catch ex As Exception
                                    ' Errors here only show a dialog, and the loop goes on to the
                                    ' ledger inserts. The lblLineNo value tells which step failed.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Short Name"
                                    ' ShowDialog is modal, so building the voucher waits until the
                                    ' dialog is closed. The exception text itself is neither shown
                                    ' nor rethrown here.
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                ' This has its own Try, so a failed support-row insert does not
                                ' stop the purchase ledger from being attempted.
                                Try
                                    ' The purchase ledger gets the scode chosen above. The insert
                                    ' is attempted even when the support row insert failed.
                                    InsertInto_SupportAll_SalesPurchLedgers(
                                                        OleDbConnection_Mas, gst_mrp_c_stype, gst_c_scode, gst_c_name)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                ' Exempt rows get no tax ledger. LOCAL gets two tax ledgers:
                                ' taxcode for SGST and taxcode1 for CGST. CENTRAL gets only
                                ' taxcode, for IGST.
                                If Left(p.tax, 1) <> "E" Then
                                    Try
                                        ' The SGST or IGST ledger is named gst_c_subname. For
                                        ' LOCAL, the CGST ledger follows in the same Try, so a
                                        ' failure on the first insert also skips the second.
                                        InsertInto_SupportAll_SalesPurchLedgers(
                                                        OleDbConnection_Mas, gst_mrp_c_tcode, taxcode, gst_c_subname)
                                        If (p.mfrmisc1 = "LOCAL") Then
                                            InsertInto_SupportAll_SalesPurchLedgers(
                                                                OleDbConnection_Mas, gst_mrp_c_tcode, taxcode1, gst_mrp_sub_c_name)
                                        End If
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If


                                ' This call sits outside every inner Try, so it runs after the
                                ' ledger inserts whether or not they failed.
                                dataTable_Ledgers()
                            Else
                                ' A support row already exists. Each of its ledgers is checked in
                                ' dtLedger and inserted if missing.
                                Dim dSet As New DataSet
                                ' ccfsql still holds the filter built for this group, because the
                                ' server query above does not run on this branch.
                                Dim foundRows2() As DataRow = dtSupportAll.Select(ccfsql, "code")

                                ' Unlike the existence check above, this loop visits every
                                ' matching support row. Each one that passes the recheck gets its
                                ' ledgers checked.
                                For Each dr_two As DataRow In foundRows2
                                    ' Rates and type are checked again in code against each
                                    ' candidate row. Here type matching follows PurInExAccount.
                                    If (p.mfrmisc1 = "LOCAL") And
                                    dr_two("tax") = p.sgst And dr_two("iper") = p.cgst And
                                    IIf(setupmodule.Setting.PurInExAccount = "Y", Trim(dr_two("Type").ToString) = Trim(p.tax), Mid(Trim(dr_two("Type").ToString), 1, 1) = Mid(Trim(p.tax), 1, 1) And Mid(Trim(dr_two("Type").ToString), 3, 1) = Mid(Trim(p.tax), 3, 1)) Then
                                        ' One flag is reused for the scode, tcode and misc2 checks
                                        ' in turn, and it is reset before each check.
                                        Dim ssfound As Boolean = False
                                        ' Ledger presence is tested by id, and any match counts.
                                        Dim _FoundRows() As DataRow = dtLedger.Select("id='" & dr_two("scode") & "'")

                                        ' The loop only sets the flag, so the result is the same
                                        ' as testing whether any row came back.
                                        For Each dtrr As DataRow In _FoundRows
                                            ssfound = True
                                        Next
                                        If ssfound = False Then
                                            ' On this branch gst_mrp_c_stype and gst_mrp_c_tcode
                                            ' hold the values set from salun at the header, or by
                                            ' an earlier group's creation step. Every row shares
                                            ' the header's union, so both give the same pair.
                                            Try
                                                ' Each insert gets its own new connection object.
                                                ' OleDbConnection_Mas exists only on the creation
                                                ' branch.
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {
        .ConnectionString = CompanyModule.connectionString},
 gst_mrp_c_stype, dr_two("scode"), dr_two("sname"))

                                                ' dataTable_Ledgers is called after each insert, so
                                                ' the dtLedger checks that follow in this loop run
                                                ' after it.
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ' Label 4 is used by both the LOCAL and CENTRAL
                                                ' purchase ledger failures, and label 5 by every tax
                                                ' ledger failure. The label alone does not tell
                                                ' which union failed.
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try

                                        End If
                                        ' Non-exempt LOCAL rows need both the tcode and the misc2
                                        ' ledgers. The CENTRAL branch below checks only tcode.
                                        If Left(dr_two("type").ToString, 1) <> "E" Then
                                            ssfound = False
                                            ' The tcode ledger holds SGST for LOCAL, and it is
                                            ' created under gst_mrp_c_tcode with the name in
                                            ' tname.
                                            Dim tcodeRows() As DataRow = dtLedger.Select("id='" & dr_two("tcode") & "'")
                                            For Each dtrr As DataRow In tcodeRows
                                                ssfound = True
                                            Next
                                            If ssfound = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {
        .ConnectionString = CompanyModule.connectionString},
 gst_mrp_c_tcode, dr_two("tcode"), dr_two("tname"))

                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                            ' misc2 is the ledger that later takes the CGST line
                                            ' as taxcode1, and misc3 is its name.
                                            ssfound = False
                                            ' An empty misc2 makes this filter "id=''". The result
                                            ' then decides whether a ledger with the misc2 code
                                            ' and misc3 name is inserted.
                                            Dim foundRows11() As DataRow = dtLedger.Select("id='" & dr_two("misc2") & "'")

                                            For Each dtrr As DataRow In foundRows11
                                                ssfound = True
                                            Next
                                            If ssfound = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = CompanyModule.connectionString},
                                                           gst_mrp_c_tcode, dr_two("misc2"), dr_two("misc3"))

                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If

                                        End If

                                    ElseIf (p.mfrmisc1 = "CENTRAL") And
                                    dr_two("tax") = p.igst And
                                    IIf(setupmodule.Setting.PurInExAccount = "Y", Trim(dr_two("Type").ToString) = Trim(p.tax), Mid(Trim(dr_two("Type").ToString), 1, 1) = Mid(Trim(p.tax), 1, 1) And Mid(Trim(dr_two("Type").ToString), 3, 1) = Mid(Trim(p.tax), 3, 1)) Then

                                        ' CENTRAL rows match on the IGST rate alone, as in the
                                        ' filter.
                                        Dim ssfound As Boolean = False
                                        ' This is the same scode check as in the LOCAL branch,
                                        ' with a separate flag declared in this branch.
                                        Dim foundRows11() As DataRow = dtLedger.Select("id='" & dr_two("scode") & "'")

                                        For Each dtrr As DataRow In foundRows11
                                            ssfound = True
                                        Next
                                        If ssfound = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {
    .ConnectionString = CompanyModule.connectionString},
gst_mrp_c_stype, dr_two("scode"), dr_two("sname"))

                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' Exempt support rows have types starting with E, so they
                                        ' get no tax ledger check here, matching the creation
                                        ' step.
                                        If Left(dr_two("type").ToString, 1) <> "E" Then
                                            ssfound = False
                                            Dim tcodeRows As DataRow() = dtLedger.Select("id='" & dr_two("tcode") & "'")

                                            For Each dtrr As DataRow In tcodeRows
                                                ssfound = True
                                            Next
                                            If ssfound = False Then
                                                Try
                                                    InsertInto_SupportAll_SalesPurchLedgers(New OleDbConnection With {.ConnectionString = CompanyModule.connectionString},
                                           gst_mrp_c_tcode, dr_two("tcode"), dr_two("tname"))

                                                    dataTable_Ledgers()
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

                ' These are the party and cash lines. CASH posts the cash amount to ledger 2001
                ' and, when the party is not 2001, adds a zero-amount line for the party. SPLIT
                ' posts cash to 2001 and final to the party, each naming the other in Pcode1. Any
                ' other status posts final to the party alone. The side always follows drtype, and
                ' amounts go through Abs, so the sign of cash or final never changes the side
                ' here.
                If dr("status").ToString = "CASH" Then
                    Try
                        ' The zero-amount party line is added first, so it comes before the 2001
                        ' line in the list.
                        If dr("codep").ToString <> "2001" Then
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                ' Appending String.Empty turns a null unid into an empty string.
                                ' Fields assigned directly, such as ceby, cedt, cmby, cmdt and
                                ' vcn, must be non-null or the assignment throws.
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("codep")
                                ' Convert.ToDateTime throws on a null or unparsable Date, and the
                                ' enclosing Try then stops this block.
                                .E_date = Convert.ToDateTime(dr("Date"))
                                ' Both branches carry zero amounts; only the side differs.
                                If drtype = "Cr" Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = 0
                                Else
                                    .Cd = "Dr"
                                    .Debit = 0
                                    .Credit = 0
                                End If

                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                ' The counter is incremented just before it is used, so E_no and
                                ' Eno both hold this line's number.
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                ' Book and Type tag the line with the values chosen from the bill
                                ' type at the top.
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                ' Every line built in this method gets Syncs "N" and No5 0.
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        End If
                        ' Ledger 2001 takes the cash amount in every CASH bill, even when it is
                        ' also the party.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "2001"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            If drtype = "Cr" Then
                                .Cd = "Cr"
                                .Debit = 0
                                ' The amount is rounded to Deci places before Abs. Example: Deci 2
                                ' and cash -1234.567 give Credit 1234.57.
                                .Credit = Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci))
                            Else
                                .Cd = "Dr"
                                .Debit = Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci))
                                .Credit = 0
                            End If
                            ' Pcode1 names the other side. A bill whose party is 2001 leaves it
                            ' empty.
                            If dr("codep").ToString <> "2001" Then
                                .Pcode1 = dr("codep")
                            Else
                                .Pcode1 = ""
                            End If

                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try

                ElseIf dr("status").ToString = "SPLIT" Then
                    Try

                        ' SPLIT adds the cash line first and the party line second. Example: on a
                        ' positive P bill (drtype Cr), cash 300 and final 700 give 2001 Cr 300 and
                        ' party Cr 700.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "2001"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            If drtype = "Cr" Then
                                .Cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci))
                            Else
                                .Cd = "Dr"
                                .Debit = Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci))
                                .Credit = 0
                            End If

                            ' Each SPLIT line names the other as its counter ledger: the cash line
                            ' names the party here, and the party line names 2001.
                            .Pcode1 = dr("codep")
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = dr("codep")
                            .E_date = Convert.ToDateTime(dr("Date"))
                            If drtype = "Cr" Then
                                .Cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci))
                            Else
                                .Cd = "Dr"
                                .Debit = Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci))
                                .Credit = 0
                            End If

                            .Pcode1 = "2001"
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher SPLIT"
                        ErrorInfoForm.ShowDialog()
                    End Try

                Else
                    Try


                        ' On a credit bill the whole final amount goes to the party, with no
                        ' counter ledger named.
                        voucherdetailsnew = New AccountVoucherClass
                        ' Example: final -1200.5 with Deci 2 gives 1200.5 on the drtype side.
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = dr("codep")
                            .E_date = Convert.ToDateTime(dr("Date"))
                            If drtype = "Cr" Then
                                .Cd = "Cr"
                                .Debit = 0
                                .Credit = Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci))
                            Else
                                .Cd = "Dr"
                                .Debit = Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci))
                                .Credit = 0
                            End If

                            .Pcode1 = ""
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' An empty string passed to DataTable.Select applies no filter, so the per-rate
                ' posting reads every dtDis row unless the store block below sets a filter.
                Dim _schemeCode As String = String.Empty
                ' When all these store settings hold on a P bill, rows of the configured store are
                ' posted as one line to ledger 177. The filter set at the end of this block then
                ' limits the per-rate posting to the other stores. When the condition is false the
                ' filter stays empty, and Select returns all rows.
                If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y" And dr("type") = "P" And setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then
                    _schemeCode = "godwon='" & setupmodule.Setting.StoreItemWise_StoreCode & "'"
                    finalad = 0
                    SchemeAmo = 0
                    mmfedi = 0
                    ' Rows are summed across all rates of that store into one line.
                    Dim foundRows() As DataRow = dtDis.Select(_schemeCode, "tax")
                    ' dr_tax now walks dtDis rows. The rows are sorted by tax, but that order does
                    ' not affect these sums.
                    For Each dr_tax In foundRows
                        finalad = finalad + dr_tax("excise")
                        SchemeAmo = SchemeAmo + dr_tax("rate_qty_dis")
                        ' DataRow column lookup ignores case when the name is unique, so "Cgstamo"
                        ' and "Igstamo" read cgstamo and igstamo.
                        mmfedi += (dr_tax("sgstamo") + dr_tax("Cgstamo") + dr_tax("Igstamo"))
                    Next
                    ' The 177 line holds the amount plus all GST plus excise. Example: amount
                    ' 1000, GST 180 and excise 20 give 1200. For a positive P bill crtype is Dr,
                    ' so a positive sum debits 177 and a negative one credits it.
                    If mmfedi <> 0 Or SchemeAmo <> 0 Then

                        ' A store group with zero amount and zero GST posts nothing, even if it
                        ' has excise.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "177"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            ' This block runs only for P bills, so crtype is Cr only when final +
                            ' cash is negative.
                            If crtype = "Cr" Then
                                ' The side follows the sign of the amount alone, while the posted
                                ' value also includes GST and excise. Example: amount -100, GST
                                ' -18 and excise 0 give 118 on the negative side.
                                If SchemeAmo > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If SchemeAmo > 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                End If
                            End If
                            ' The store line names the party as its counter ledger, like the
                            ' purchase lines.
                            .Pcode1 = dr("codep")
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    End If
                    ' Rows whose godown differs from the store code go on to the per-rate posting.
                    _schemeCode = "godwon<>'" & setupmodule.Setting.StoreItemWise_StoreCode & "'"
                End If

                ' Rows are visited in tax-code order, which is the order their purchase and tax
                ' lines appear in List.
                Dim foundRows1() As DataRow = dtDis.Select(_schemeCode, "tax")
                For Each dr_tax In foundRows1
                    ' Each row has its own Try, so a failing row shows dialog 9 and the loop moves
                    ' on to the next row.
                    Try
                        ' Direct-code unions take their ledgers from mfrmisc1 and mfrmisc2.
                        If ((dr_tax("mfrmisc1") <> "") And (dr_tax("mfrmisc1") <> "LOCAL") And (dr_tax("mfrmisc1") <> "CENTRAL")) Then
                            finalad = dr_tax("excise")
                            SchemeAmo = dr_tax("rate_qty_dis")
                            mmfedi = dr_tax("sstaamo")
                            ' salescode is not declared in this method. The purchase line below
                            ' posts to whatever it holds when the line is built.
                            salescode = dr_tax("mfrmisc1")
                            taxcode = dr_tax("mfrmisc2")
                            If dscode = 1 Then
                                'Purchase incex Test
                                SchemeAmo = SchemeAmo + mmfedi
                            End If
                        Else
                            ' This has the same filter shape as the creation step, but type
                            ' matching follows PurInExAccount. When several rows match, the last
                            ' one sets the ledgers. LOCAL puts SGST in mmfedi and CGST in mfredi;
                            ' CENTRAL puts IGST in mmfedi.
                            ccfsql = "misc4='gst' " &
                                IIf(dr_tax("mfrmisc1") = "LOCAL", " and sgcode='J52' AND tax=" & dr_tax("sgst") & " and iper=" & dr_tax("cgst"), " and sgcode='J51' AND tax=" & dr_tax("igst")) & " " &
                                IIf(setupmodule.Setting.PurInExAccount = "Y", " and type='" & dr_tax("tax") & "'", " and substring(type,1,1)='" & Mid(dr_tax("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(dr_tax("tax"), 3, 1) & "'") & ""

                            ' No sort is given here, unlike the lookup in the creation step. When
                            ' several rows match, which one comes last follows the table's row
                            ' order.
                            Dim foundRows As DataRow() = dtSupportAll.Select(ccfsql)
                            For Each dr_two In foundRows
                                ' These are read only when a support row matches.
                                finalad = dr_tax("excise")
                                SchemeAmo = dr_tax("rate_qty_dis")

                                If dr_tax("mfrmisc1") = "LOCAL" Then
                                    mmfedi = dr_tax("sgstamo")
                                    mfredi = dr_tax("cgstamo")
                                    salesname = dr_two("sname").ToString
                                    taxname = dr_two("TNAME").ToString
                                    salescode = dr_two("scode")
                                    taxcode = dr_two("tcode")
                                    ' For LOCAL, taxcode1 is taken from the support row's misc2,
                                    ' so the CGST line posts to the ledger that the existing-row
                                    ' branch checked as misc2.
                                    taxcode1 = dr_two("misc2")
                                ElseIf dr_tax("mfrmisc1") = "CENTRAL" Then
                                    ' For CENTRAL, the whole tax goes to taxcode, and taxcode1 is
                                    ' not read from the row.
                                    mmfedi = dr_tax("igstamo")
                                    salesname = dr_two("sname").ToString
                                    taxname = dr_two("TNAME").ToString
                                    salescode = dr_two("scode")
                                    taxcode = dr_two("tcode")
                                End If

                                ' The support row's rate and type are kept in taxper and taxtype.
                                taxper = dr_two("tax")
                                taxtype = dr_two("Type")
                            Next
                        End If

                        ' When both settings are "Y", excise is rounded to a whole number before
                        ' it is added to the purchase amount. Example: 12.6 becomes 13.
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseRound = "Y" Then
                            ' Math.Round uses round-half-to-even, so 12.5 becomes 12 and 13.5
                            ' becomes 14.
                            finalad = Math.Round(finalad, 0)
                        End If
                        ' A group with a zero amount and zero first tax posts nothing, including
                        ' its tax lines.
                        If mmfedi <> 0 Or SchemeAmo <> 0 Then

                            ' The purchase line comes before its tax lines, so each group's lines
                            ' stay together in List.
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = salescode
                                ' TempLedgerPCode1 is set only on purchase lines.
                                .TempLedgerPCode1 = salescode
                                .E_date = Convert.ToDateTime(dr("Date"))

                                ' For P, CP and C a positive amount debits the purchase ledger and
                                ' a negative one credits it. For other types the sides are
                                ' reversed.
                                If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                    ' The side is chosen from the bare amount, before GST or
                                    ' excise are added to the posted value.
                                    If SchemeAmo < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        ' Tax codes starting with P fold mmfedi into the purchase
                                        ' line, while codes starting with T post it to tax ledgers
                                        ' below. With ExciseAccount "Y", excise is left out here
                                        ' because it goes to ledgers 161 and 160 instead. Example:
                                        ' amount 1000, mmfedi 90, excise 20 and ExciseAccount "N"
                                        ' give 1110 for a P code and 1020 for a T code.
                                        If Left(dr_tax("tax").ToString, 1) = "P" Then
                                            If dscode = 1 Then
                                                SchemeAmo = SchemeAmo - mmfedi
                                            End If
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + finalad), setupmodule.Setting.Deci))
                                            End If
                                        End If
                                    Else
                                        .Cd = "Dr"
                                        If Left(dr_tax("tax").ToString, 1) = "P" Then
                                            If dscode = 1 Then
                                                SchemeAmo = SchemeAmo - mmfedi
                                            End If
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + finalad), setupmodule.Setting.Deci))
                                            End If
                                        End If
                                        .Credit = 0
                                    End If
                                Else
                                    ' Other bill types reverse the sides, so a positive amount is
                                    ' credited. This matches the party being on Dr for those
                                    ' types.
                                    If SchemeAmo < 0 Then
                                        .Cd = "Dr"
                                        If Left(dr_tax("tax").ToString, 1) = "P" Then
                                            If dscode = 1 Then
                                                SchemeAmo = SchemeAmo - mmfedi
                                            End If
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                            Else
                                                .Debit = Math.Abs(Math.Round(Val(SchemeAmo + finalad), setupmodule.Setting.Deci))
                                            End If
                                        End If
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        If Left(dr_tax("tax").ToString, 1) = "P" Then
                                            If dscode = 1 Then
                                                SchemeAmo = SchemeAmo - mmfedi
                                            End If
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + mmfedi + finalad), setupmodule.Setting.Deci))
                                            End If
                                        Else
                                            If setupmodule.Setting.ExciseAccount = "Y" Then
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                            Else
                                                .Credit = Math.Abs(Math.Round(Val(SchemeAmo + finalad), setupmodule.Setting.Deci))
                                            End If
                                        End If
                                    End If
                                End If

                                ' Each purchase and tax line names the party as its counter
                                ' ledger.
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0

                            End With
                            List.Add(voucherdetailsnew)

                            ' Only T rows post tax lines. This line carries SGST for LOCAL or IGST
                            ' for CENTRAL to taxcode, using the same side rule as the purchase
                            ' line.
                            If Left(dr_tax("tax").ToString, 1) = "T" And mmfedi <> 0 Then
                                ' Example: a LOCAL group on a P bill with SGST 45 and CGST 45 adds
                                ' taxcode Dr 45 here and taxcode1 Dr 45 next.
                                voucherdetailsnew = New AccountVoucherClass
                                With voucherdetailsnew
                                    .Unid = dr("unid") & String.Empty
                                    .Voucher = dr("voucher")
                                    .Pcode = taxcode
                                    .E_date = Convert.ToDateTime(dr("Date"))
                                    ' The same type rule as the purchase line applies: P, CP and C
                                    ' debit a positive tax, and other types credit it.
                                    If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                        If mmfedi < 0 Then
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mmfedi), setupmodule.Setting.Deci))
                                        Else
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mmfedi), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If mmfedi < 0 Then
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mmfedi), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mmfedi), setupmodule.Setting.Deci))
                                        End If
                                    End If
                                    .Pcode1 = dr("codep")
                                    .Ceby = dr("ceby")
                                    .Cdt = dr("cedt")
                                    .Cmby = dr("cmby")
                                    .Mdt = dr("cmdt")
                                    entrycount = entrycount + 1
                                    .E_no = entrycount
                                    .Eno = entrycount
                                    .Book = bookcode
                                    .Type = type
                                    .Remark = dr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                List.Add(voucherdetailsnew)
                            End If
                            ' This is the CGST line to taxcode1. Its side follows the sign of
                            ' mmfedi, so both tax lines of a group land on the same side.
                            If Left(dr_tax("tax").ToString, 1) = "T" And mfredi <> 0 Then

                                ' This line is built only when mfredi is non-zero, so CENTRAL
                                ' rows, whose CGST is never read into mfredi, normally skip it.
                                voucherdetailsnew = New AccountVoucherClass
                                With voucherdetailsnew
                                    .Unid = dr("unid") & String.Empty
                                    .Voucher = dr("voucher")
                                    .Pcode = taxcode1
                                    .E_date = Convert.ToDateTime(dr("Date"))
                                    If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                        ' The sign test reads mmfedi, not mfredi, so a CGST amount
                                        ' posts on the SGST line's side. Example: mmfedi -45 and
                                        ' mfredi 45 give Cr 45.
                                        If mmfedi < 0 Then
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mfredi), setupmodule.Setting.Deci))
                                        Else
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mfredi), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        End If
                                    Else
                                        If mmfedi < 0 Then
                                            .Cd = "Dr"
                                            .Debit = Math.Abs(Math.Round(Val(mfredi), setupmodule.Setting.Deci))
                                            .Credit = 0
                                        Else
                                            .Cd = "Cr"
                                            .Debit = 0
                                            .Credit = Math.Abs(Math.Round(Val(mfredi), setupmodule.Setting.Deci))
                                        End If
                                    End If
                                    .Pcode1 = dr("codep")
                                    .Ceby = dr("ceby")
                                    .Cdt = dr("cedt")
                                    .Cmby = dr("cmby")
                                    .Mdt = dr("cmdt")
                                    entrycount = entrycount + 1
                                    .E_no = entrycount
                                    .Eno = entrycount
                                    .Book = bookcode
                                    .Type = type
                                    .Remark = dr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                List.Add(voucherdetailsnew)
                            End If

                        End If
                    Catch exp As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase and Tax Voucher"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next

                ' Any error in the excise block is swallowed, and then neither excise line is
                ' posted.
                Try
                    ' Both totals are reset, since the per-rate loop left its last group's values
                    ' in them.
                    SchemeAmo = 0
                    finalad = 0
                    ' Excise is summed again from the raw item lines. It uses the same
                    ' DELETE/CANCEL exclusion and the same flag 9 negation for P bills, so these
                    ' totals do not depend on the grouping above.
                    For Each dr_tax In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                        ' With item-wise excise and ExciseOnMrpOrRate set to "I", MRP-based excise
                        ' goes to finalad (ledger 160) and the rest to SchemeAmo (ledger 161).
                        ' Otherwise all of it goes to 161.
                        If setupmodule.Setting.ExciseItemWise = "Y" AndAlso setupmodule.Setting.ExciseOnMrpOrRate = "I" Then
                            ' bedyn "MRP" marks MRP-based excise. Any other value, or a null, goes
                            ' to SchemeAmo.
                            If dr_tax("bedyn") = "MRP" Then
                                If (dr("Type").ToString = "P" And dr_tax("flag") = "9") Then
                                    ' Example: a P bill item with flag 9 and exiamo 20 subtracts
                                    ' 20 from the MRP total.
                                    finalad = finalad + (dr_tax("exiamo") * (-1))
                                Else
                                    finalad = finalad + dr_tax("exiamo")
                                End If
                            Else
                                If (dr("Type").ToString = "P" And dr_tax("flag") = "9") Then
                                    SchemeAmo = SchemeAmo + (dr_tax("exiamo") * (-1))
                                Else
                                    SchemeAmo = SchemeAmo + dr_tax("exiamo")
                                End If
                            End If
                        Else
                            If (dr("Type").ToString = "P" And dr_tax("flag") = "9") Then
                                SchemeAmo = SchemeAmo + (dr_tax("exiamo") * (-1))
                            Else
                                SchemeAmo = SchemeAmo + dr_tax("exiamo")
                            End If
                        End If

                    Next
                    ' Excise is posted only with ExciseAccount "Y". That is the same setting that
                    ' keeps excise out of the purchase lines, so excise is counted once either
                    ' way.
                    If SchemeAmo <> 0 And setupmodule.Setting.ExciseAccount = "Y" Then

                        ' Ledger 161 takes the non-MRP excise total, which is all the excise
                        ' unless the item-wise MRP split is on.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "161"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            ' P, CP and C debit positive excise, and other types credit it, the
                            ' same side rule as the purchase lines.
                            If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                If SchemeAmo < 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If SchemeAmo < 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(SchemeAmo), setupmodule.Setting.Deci))
                                End If
                            End If

                            .Pcode1 = dr("codep").ToString
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    End If


                    If finalad <> 0 And setupmodule.Setting.ExciseAccount = "Y" Then

                        ' Ledger 160 takes only the MRP-based excise from the item-wise split.
                        ' Without that split finalad stays 0 and no 160 line is added.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "160"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                If finalad < 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(finalad), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(finalad), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If finalad < 0 Then
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(finalad), setupmodule.Setting.Deci))
                                    .Credit = 0
                                Else
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(finalad), setupmodule.Setting.Deci))
                                End If
                            End If

                            ' Pcode1 goes through ToString here, so a null party code becomes an
                            ' empty string rather than failing.
                            .Pcode1 = dr("codep").ToString
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    End If
                Catch ex As Exception

                End Try
                ' This Try reuses label 11 and the "Others 1" text from the first charge block, so
                ' the dialog does not tell these two apart.
                Try
                    ' Val of the text keeps a null from throwing. The side comparisons below run
                    ' only for a non-zero value.
                    If Val(dr("sexiamo") & String.Empty) <> 0 Then

                        ' Ledger 184 takes the header's sexiamo amount.
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "184"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            ' This rule keys on drtype as well as type. For a positive P bill
                            ' drtype is Cr, so a positive sexiamo is debited. For CP and C a
                            ' positive sexiamo is credited.
                            If (drtype = "Dr" Or dr("type") = "CP" Or dr("type") = "C") Then
                                ' Example: on a positive DP bill (drtype Dr), sexiamo 40 gives 184
                                ' Cr 40. On a positive P bill it gives 184 Dr 40.
                                If dr("sexiamo") > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If

                            Else
                                If dr("sexiamo") < 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            End If

                            .Pcode1 = dr("codep")
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    End If
                Catch exp As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 1"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' Round must not be null. This comparison is outside the Try, so a failure here
                ' reaches the outer Catch and no later lines are added.
                If dr("Round") <> 0 Then
                    ' The round-off line is built only for a non-zero Round. A failure inside it
                    ' shows dialog 10 and posting continues with the charges.
                    Try
                        voucherdetailsnew = New AccountVoucherClass
                        With voucherdetailsnew
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = "121"
                            .E_date = Convert.ToDateTime(dr("Date"))
                            ' Example: Round -0.4 on a P bill gives 121 Cr 0.4, and Round 0.4 on a
                            ' B bill gives 121 Cr 0.4.
                            If (dr("type") = "P" Or dr("type") = "CP" Or dr("type") = "C") Then
                                ' For P, CP and C a positive round-off is debited to ledger 121.
                                ' For other types a positive round-off is credited.
                                If Val(dr("round")) < 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dr("round")), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dr("round")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            Else
                                If Val(dr("round")) > 0 Then
                                    .Cd = "Cr"
                                    .Debit = 0
                                    .Credit = Math.Abs(Math.Round(Val(dr("round")), setupmodule.Setting.Deci))
                                Else
                                    .Cd = "Dr"
                                    .Debit = Math.Abs(Math.Round(Val(dr("round")), setupmodule.Setting.Deci))
                                    .Credit = 0
                                End If
                            End If
                            .Pcode1 = dr("codep")
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            entrycount = entrycount + 1
                            .E_no = entrycount
                            .Eno = entrycount
                            .Book = bookcode
                            .Type = type
                            .Remark = dr("vcn")
                            .Remark1 = ""
                            .Syncs = "N"
                            .No5 = 0
                        End With
                        List.Add(voucherdetailsnew)
                    Catch exp As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Round Off"
                        ErrorInfoForm.ShowDialog()
                    End Try

                End If


                ' Each charge block has its own Try, so a bad first charge does not stop the
                ' second or third.
                Try
                    ' A charge needs a non-zero amount and a ledger code. Both otheffect branches
                    ' build the same line. The side follows drtype: on a positive P bill (drtype
                    ' Cr) a charge of 50 is debited 50, and a negative charge is credited.
                    If (dr("othamt1") <> 0 And dr("othcode1").ToString <> "") Then
                        If dr("otheffect1") = "Y" Or dr("otheffect1") = "P" Then
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode1")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                ' Example: on a positive DP bill (drtype Dr), a charge of 50 is
                                ' credited 50. On a positive P bill (drtype Cr), it is debited 50.
                                If (drtype = "Dr") Then
                                    If dr("othamt1") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt1") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                ' Charge lines name the party as their counter ledger, like the
                                ' tax lines.
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        Else
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode1")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                If (drtype = "Dr") Then
                                    If dr("othamt1") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt1") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        End If
                    End If
                Catch exp As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' The othamt2 <> 0 test compares the field through late binding, so a null othamt2
                ' throws and dialog 12 is shown.
                Try
                    ' The second charge follows the same rules as the first.
                    If (dr("othamt2") <> 0 And dr("othcode2").ToString <> "") Then
                        If dr("otheffect2") = "Y" Or dr("otheffect2") = "P" Then
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode2")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                If (drtype = "Dr") Then
                                    If dr("othamt2") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt2") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        Else
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode2")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                If (drtype = "Dr") Then
                                    If dr("othamt2") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt2") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        End If
                    End If
                Catch exp As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 2"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' This block reports under label 13, so failures in the three charge blocks can be
                ' told apart by label, except where label 11 is shared.
                Try
                    ' The third charge follows the same rules as the first.
                    If (dr("othamt3") <> 0 And dr("othcode3").ToString <> "") Then
                        If dr("otheffect3") = "Y" Or dr("otheffect3") = "P" Then
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode3")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                If (drtype = "Dr") Then
                                    If dr("othamt3") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt3") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        Else
                            voucherdetailsnew = New AccountVoucherClass
                            With voucherdetailsnew
                                .Unid = dr("unid") & String.Empty
                                .Voucher = dr("voucher")
                                .Pcode = dr("othcode3")
                                .E_date = Convert.ToDateTime(dr("Date"))
                                If (drtype = "Dr") Then
                                    If dr("othamt3") > 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                Else
                                    If dr("othamt3") < 0 Then
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                    Else
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci))
                                        .Credit = 0
                                    End If
                                End If
                                .Pcode1 = dr("codep")
                                .Ceby = dr("ceby")
                                .Cdt = dr("cedt")
                                .Cmby = dr("cmby")
                                .Mdt = dr("cmdt")
                                entrycount = entrycount + 1
                                .E_no = entrycount
                                .Eno = entrycount
                                .Book = bookcode
                                .Type = type
                                .Remark = dr("vcn")
                                .Remark1 = ""
                                .Syncs = "N"
                                .No5 = 0
                            End With
                            List.Add(voucherdetailsnew)
                        End If
                    End If
                Catch exp As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 3"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    ' misc4 holds "total;;code:amount::code:amount". Only a non-zero total leads
                    ' to posting, and each pair becomes a line on its own code. Example:
                    ' "150;;305:100::306:50" gives 305 Dr 100 and 306 Dr 50.
                    Dim misc4Str As String = Trim(dr("misc4") & String.Empty)
                    ' This is the total part of misc4. It is parsed only to decide whether the
                    ' pairs are posted.
                    Dim UnknownSchemeAmo As Double = 0
                    ' Trim and the String.Empty append mean that a null or all-blank misc4 takes
                    ' the else branch and posts nothing.
                    If misc4Str.Length > 0 Then
                        ' Val reads only the leading digits, so "1,000" yields 1.
                        UnknownSchemeAmo = Val(Split(misc4Str, ";;")(0))
                    Else
                        ' The total only gates the posting. The pair amounts are posted as written
                        ' and are not checked against it.
                        misc4Str = String.Empty
                        UnknownSchemeAmo = 0
                    End If
                    ' A total of 0, or text whose leading part is not a number, skips the
                    ' commission lines entirely.
                    If UnknownSchemeAmo <> 0 Then
                        ' A non-zero total with no ";;" part throws here, and the outer Catch then
                        ' skips every commission line.
                        Dim otherAccArr As String() = Split(Split(misc4Str, ";;")(1), "::")
                        ' Each "::" piece is one code and amount pair. An empty piece, such as one
                        ' left by a trailing "::", throws when its amount is read and is skipped
                        ' by the inner Catch.
                        For i As Integer = 0 To otherAccArr.Count - 1
                            Try
                                Dim otherAccATM As String = String.Empty
                                Dim otherAccTAM As Double = 0
                                ' The code is the text before the first colon, and anything after
                                ' a second colon is ignored. Example: "305:100:x" gives code 305
                                ' and amount 100.
                                otherAccATM = Split(otherAccArr(i), ":")(0)
                                ' The amount text converts implicitly to Double. A pair that is
                                ' not "code:number" throws, and the inner Catch skips only that
                                ' pair.
                                otherAccTAM = Split(otherAccArr(i), ":")(1)

                                ' This line is built only after both parts of the pair are read,
                                ' so a bad pair adds nothing and does not advance entrycount.
                                voucherdetailsnew = New AccountVoucherClass
                                With voucherdetailsnew
                                    .Unid = dr("unid") & String.Empty
                                    .Voucher = dr("voucher")
                                    .Pcode = otherAccATM
                                    .E_date = Convert.ToDateTime(dr("Date"))
                                    ' The side depends only on the sign: positive amounts are
                                    ' debited whatever the bill type.
                                    If otherAccTAM > 0 Then
                                        ' An amount of exactly 0 fails the > 0 test and adds a Cr
                                        ' line of 0.
                                        .Cd = "Dr"
                                        .Debit = Math.Abs(Math.Round(otherAccTAM, setupmodule.Setting.Deci))
                                        .Credit = 0
                                    Else
                                        .Cd = "Cr"
                                        .Debit = 0
                                        .Credit = Math.Abs(Math.Round(otherAccTAM, setupmodule.Setting.Deci))
                                    End If

                                    ' Commission lines name the party as their counter ledger,
                                    ' like the charge lines.
                                    .Pcode1 = dr("codep").ToString
                                    .Ceby = dr("ceby")
                                    .Cdt = dr("cedt")
                                    .Cmby = dr("cmby")
                                    .Mdt = dr("cmdt")
                                    entrycount = entrycount + 1
                                    .E_no = entrycount
                                    .Eno = entrycount
                                    .Book = bookcode
                                    .Type = type
                                    .Remark = dr("vcn")
                                    .Remark1 = ""
                                    .Syncs = "N"
                                    .No5 = 0
                                End With
                                ' Lines from earlier pairs stay in List even if a later pair
                                ' fails.
                                List.Add(voucherdetailsnew)
                            Catch ex As Exception

                            End Try
                        Next

                    End If
                Catch ex As Exception
                    ' This dialog appears only for failures outside the per-pair Try, such as a
                    ' misc4 with a non-zero total but no ";;" part.
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try

            End If
            ' This call is inside the outer Try, so it is skipped when an exception reaches the
            ' outer Catch.
            Call __TempConnection_Delete()
        Catch exp As Exception
            ' After the message, the list built so far is still returned.
            MsgBox(exp.ToString)
        End Try
        ' The list is returned on every path, including after the outer Catch, so callers get
        ' whatever lines were built before an error.
        Return List
    End Function

End Module
