' Posts one sale-type bill into the vouchers table as double-entry rows. The first row of mdisDt
' is the bill header and sets the book, the voucher type and the debit/credit direction. The item
' lines in disDt are summed twice into gdata by tax code and GST rates. Each summed group is
' matched to a GST sales-type row in dtSupportAll, and that row and its ledgers are created when
' missing. The method then writes party, cash, card, split or payment-mode rows, per-group sales,
' tax, excise and margin rows, round-off, three other-charge slots and misc4 party splits, and
' finally fills blank pcode1 values.
Imports System.Data.OleDb
Imports CaldaTro

Partial Module transactionmodule


    ''' <summary>
    ''' Only mdisDt.Rows(0) is read, as the bill header. disDt supplies the item lines, entryno is
    ''' matched against dis.vcn, voucherno is formatted into the quantity query, and a non-empty
    ''' dtPayMod switches party posting to one row per payment. Each insert opens and closes its own
    ''' connection and no transaction wraps them, so rows already written stay when a later step
    ''' fails. Most inner steps report failure through ErrorInfoForm and carry on; anything else
    ''' reaches the outer MsgBox.
    ''' </summary>
    Public Function BillUpdate_Accounts_Sales_GST_Old(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String, ByVal dtPayMod As DataTable) As List(Of AccountVoucherClass)
        Dim accountvaucherobject As New List(Of AccountVoucherClass)
        Dim accountvaucher As New AccountVoucherClass
        Try

            ' bookcode and vcode are set once from the bill Type and written into the book and
            ' type columns of every voucher row this call inserts, so all rows of one bill share
            ' them.
            Dim bookcode As String = ""
            Dim vcode As String = ""
            ' gst, amt, cxn and cyn are scratch totals reused first by the godown adjustment and
            ' then by every group of the posting loop. Only amt is cleared at the start of each
            ' group; the others are accumulated or assigned before they are posted.
            Dim gst As Double
            Dim amt As Double
            Dim cxn As Double
            Dim cyn As Double
            Dim otherstringname As String = String.Empty
            ' sno numbers the voucher rows in insertion order. It starts at 0 and every insert
            ' raises it by one before binding, so the first row written gets e_no and eno of 1 and
            ' later rows follow the order of the code below.
            Dim sno As Double = 0
            Dim salegro As String = String.Empty
            Dim taxgro As String = String.Empty
            Dim ledfl As String = String.Empty
            Dim uptax As String = String.Empty
            Dim byr2 As String = String.Empty
            Dim byr1 As String = String.Empty
            Dim byr3 As String = String.Empty
            Dim shortname As String = String.Empty
            Dim usalcode As String
            Dim sgcode As String = String.Empty
            Dim salr As String = String.Empty
            ' stsearch is module-level state. It is cleared here and again per group, and set True
            ' when the dtSupportAll search for a group finds a matching sales-type row.
            stsearch = False
            ' Starting codes for a new sales-type row. They are used only if the supportall query
            ' below returns no J5 or J6 rows; otherwise they are replaced by the highest existing
            ' codes plus one. salescode is module-level, so its value is also visible after this
            ' call returns.
            usalcode = "200"
            salescode = "300"
            uptax = "400"
            byr2 = "450"
            Dim dr As DataRow

            ' nardr receives the supportall query result, and only when a group has no sales-type
            ' row and one has to be created.
            Dim nardr As DataSet = New DataSet
            Dim mtacdrDr As DataSet = New DataSet
            Dim ledger As String = Nothing
            Dim mtrdr As DataRow
            Dim ledrdr As DataRow
            Dim cmdom As OleDbCommand
            Dim mcd As String = String.Empty
            Dim mjcd As String = String.Empty

            ' gdata holds the bill's item lines summed by tax code and rates. Its columns carry
            ' the results of both groupings, plus mfrmisc1 and mfrmisc2 for the sales group and
            ' tax group taken from the header and godwon for the store split.
            Dim gdata As New DataTable
            gdata.Columns.Add("non_taxable", GetType(Double))
            gdata.Columns.Add("rate_qty_dis", GetType(Double))
            gdata.Columns.Add("excise", GetType(Double))
            gdata.Columns.Add("igst", GetType(Double))
            gdata.Columns.Add("igstamo", GetType(Double))
            gdata.Columns.Add("cgst", GetType(Double))
            gdata.Columns.Add("cgstamo", GetType(Double))
            gdata.Columns.Add("sgst", GetType(Double))
            gdata.Columns.Add("sgstamo", GetType(Double))
            gdata.Columns.Add("tax", GetType(String))
            gdata.Columns.Add("flag", GetType(String))
            gdata.Columns.Add("mfrmisc1", GetType(String))
            gdata.Columns.Add("mfrmisc2", GetType(String))
            gdata.Columns.Add("godwon", GetType(String))
            gdata.Columns.Add("ssex", GetType(Double))


            ' Rows(0) needs at least one header row. An empty mdisDt throws here, the exception
            ' lands in the outer catch and nothing is posted.
            dr = mdisDt.Rows(0)

            ' Only bill types S, R, W, O, DS and CS are posted. For any other Type the whole body
            ' is skipped and the function writes no rows.
            If dr("Type").ToString = "S" Or dr("Type").ToString = "R" Or dr("Type").ToString = "W" Or dr("Type").ToString = "O" Or dr("Type").ToString = "DS" Or dr("Type").ToString = "CS" Then
                ' Each type picks a book code, a voucher type code and two directions. mcd is the
                ' side of the party and cash rows and mjcd is its opposite, used by the godown
                ' adjustment. S, DS and O put the party on Dr for a non-negative total (final +
                ' cash), and CS, R and W put it on Cr; a negative total swaps both. Example: an S
                ' bill with final 0 and cash -250 gives mcd Cr and mjcd Dr.
                If dr("Type").ToString = "S" Then
                    bookcode = "S"
                    vcode = "YA"
                    ' The test is strictly less than zero, so a bill whose final and cash add up
                    ' to exactly 0 takes the non-negative arm, Dr for S.
                    If dr("final") + dr("cash") < 0 Then
                        mcd = "Cr"
                        mjcd = "Dr"
                    Else
                        mcd = "Dr"
                        mjcd = "Cr"
                    End If
                ElseIf dr("Type").ToString = "DS" Then
                    bookcode = "DS"
                    vcode = "YS"
                    If dr("final") + dr("cash") < 0 Then
                        mcd = "Cr"
                        mjcd = "Dr"
                    Else
                        mcd = "Dr"
                        mjcd = "Cr"
                    End If
                ElseIf dr("Type").ToString = "CS" Then
                    bookcode = "CS"
                    vcode = "YS"
                    If dr("final") + dr("cash") < 0 Then
                        mcd = "Dr"
                        mjcd = "Cr"
                    Else
                        mcd = "Cr"
                        mjcd = "Dr"
                    End If
                ElseIf dr("Type").ToString = "O" Then
                    bookcode = "D"
                    vcode = "YB"
                    If dr("final") + dr("cash") < 0 Then
                        mcd = "Cr"
                        mjcd = "Dr"
                    Else
                        mcd = "Dr"
                        mjcd = "Cr"
                    End If
                ElseIf (dr("Type").ToString = "R" Or dr("Type").ToString = "W") Then
                    ' R and W share book E and type YF, so their rows cannot be told apart by book
                    ' and type alone.
                    bookcode = "E"
                    vcode = "YF"
                    If dr("final") + dr("cash") < 0 Then
                        mcd = "Dr"
                        mjcd = "Cr"
                    Else
                        mcd = "Cr"
                        mjcd = "Dr"
                    End If
                End If

                ' salun picks the sales group. A custom code (not blank, LOCAL or CENTRAL) becomes
                ' both salegro and the sales code, with taxun as the tax group and tax code, and
                ' such groups later skip the dtSupportAll search. LOCAL or CENTRAL keep salegro
                ' and leave taxgro blank. A blank salun defaults salegro to LOCAL.
                If (dr("salun") <> "" And dr("salun") <> "LOCAL" And dr("salun") <> "CENTRAL") Then
                    salegro = dr("salun")
                    taxgro = dr("taxun")
                    salescode = dr("salun")
                    uptax = dr("taxun")
                ElseIf (dr("salun") = "LOCAL" Or dr("salun") = "CENTRAL") Then
                    salegro = dr("salun")
                    taxgro = ""
                Else
                    salegro = "LOCAL"
                    taxgro = ""
                End If

                ' sgcode and salr are the support-group and tax-group codes under which ledgers
                ' are created below: J62 and D12 for LOCAL, J61 and D11 for CENTRAL. Any other
                ' salun, custom codes included, is overwritten with LOCAL in the caller's header
                ' row and gets the LOCAL pair.
                If dr("salun") = "LOCAL" Then
                    sgcode = "J62"
                    salr = "D12"
                ElseIf dr("salun") = "CENTRAL" Then
                    sgcode = "J61"
                    salr = "D11"
                Else
                    dr("salun") = "LOCAL"
                    sgcode = "J62"
                    salr = "D12"
                End If


                cmdom = New OleDb.OleDbCommand
                gdata.Rows.Clear()

                'union of all rows with the same codes
                Dim getsum = (From p In disDt
                              Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igstp"), sgst = p.Field(Of Double)("sgstp"), cgst = p.Field(Of Double)("cgstp"), flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), mfritem = p.Field(Of String)("mfritem") Into g = Group
                              Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                              Select igstp = igst,
                                     sgstp = sgst,
                                     cgstp = cgst,
                                     tax,
                                     flag,
                                     godwon,
                                     rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")),
                                     non_taxable = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                     igstamo = g.Sum(Function(p) p.Field(Of Double)("igstt")),
                                     sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstt")),
                                     cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstt")),
                                     excise = g.Sum(Function(p) p.Field(Of Double)("exiamo")))

                ' getsum groups disDt by tax code, the three GST rate percentages, flag, godwon
                ' and mfritem, drops DELETE and CANCEL lines and sums each group. The result's
                ' rate_qty_dis is the sum of the source ammmount column and its non_taxable is the
                ' sum of the source rate_qty_dis column; gdata keeps the result names from here
                ' on.
                For Each a In getsum
                    gdata.Rows.Add()
                    Dim nrow As DataRow = gdata.Rows(gdata.Rows.Count - 1)

                    ' For an S bill, flag 5 groups are negated so the second grouping nets them
                    ' against ordinary lines. Example: 1000 on flag 1 and 200 on flag 5 at the
                    ' same tax and rates become rows of 1000 and -200, and later one row of 800.
                    ' Other bill types keep flag 5 amounts positive.
                    If dr("Type").ToString = "S" And a.flag = "5" Then
                        nrow("non_taxable") = a.non_taxable * -1
                        nrow("rate_qty_dis") = a.rate_qty_dis * -1
                        nrow("sgstamo") = a.sgstamo * -1
                        nrow("cgstamo") = a.cgstamo * -1
                        nrow("igstamo") = a.igstamo * -1
                        nrow("excise") = a.excise * -1
                    Else
                        nrow("non_taxable") = a.non_taxable
                        nrow("rate_qty_dis") = a.rate_qty_dis
                        nrow("sgstamo") = a.sgstamo
                        nrow("cgstamo") = a.cgstamo
                        nrow("igstamo") = a.igstamo
                        nrow("excise") = a.excise
                    End If

                    nrow("sgst") = a.sgstp
                    nrow("cgst") = a.cgstp
                    nrow("igst") = a.igstp

                    If dr("ltype") = "P" Then
                        nrow("tax") = IIf(setupmodule.Setting.SalInExAccount = "Y", a.tax, Mid(a.tax, 1, 1) & "E" & Mid(a.tax, 3, 1))
                    ElseIf dr("ltype") = "I" Then
                        nrow("tax") = Left(a.tax, 1) & "IS"
                    ElseIf dr("ltype") = "E" Then
                        nrow("tax") = Left(a.tax, 1) & "ES"
                    End If

                    nrow("flag") = a.flag
                    ' Every row gets the header's salegro and taxgro, so all rows of one bill
                    ' carry the same mfrmisc1 and mfrmisc2, and every later branch on mfrmisc1
                    ' takes the same arm for the whole bill.
                    nrow("mfrmisc1") = salegro
                    nrow("mfrmisc2") = taxgro
                    ' godwon survives only when item-wise store accounting is on with a store code
                    ' other than 0. Otherwise it is blanked, and the second grouping then merges
                    ' lines from different godowns into one row.
                    If setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then
                        nrow("godwon") = a.godwon
                    Else
                        nrow("godwon") = String.Empty
                    End If
                Next
                ' With no live lines gdata stays empty, the ledger checks are skipped, and the
                ' per-group posting loop further down finds nothing to post.
                If gdata.Rows.Count > 0 Then
                    Dim newdata As New DataTable

                    ' The first pass is copied out and gdata cleared, so the second grouping can
                    ' read the copy while gdata is rebuilt in place with the merged rows.
                    newdata = gdata.Copy
                    gdata.Rows.Clear()

                    ' getsum2 regroups by tax, rates, sales and tax group and godwon, dropping
                    ' flag and mfritem, so lines that differ only in those now share one row whose
                    ' amounts are signed sums. Because it groups on the rewritten tax code, codes
                    ' that the ltype rewrite made equal are merged too; under ltype I, TES and TXS
                    ' both become TIS.
                    Dim getsum2 = (From p In newdata
                                   Group By tax = p.Field(Of String)("tax"), igst = p.Field(Of Double)("igst"), sgst = p.Field(Of Double)("sgst"), cgst = p.Field(Of Double)("cgst"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon") Into g = Group
                                   Select sgst,
                                          cgst,
                                          igst,
                                          tax,
                                          mfrmisc1,
                                          mfrmisc2,
                                          godwon,
                                          rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                          non_taxable = g.Sum(Function(p) p.Field(Of Double)("non_taxable")),
                                          sgstamo = g.Sum(Function(p) p.Field(Of Double)("sgstamo")),
                                          cgstamo = g.Sum(Function(p) p.Field(Of Double)("cgstamo")),
                                          igstamo = g.Sum(Function(p) p.Field(Of Double)("igstamo")),
                                          excise = g.Sum(Function(p) p.Field(Of Double)("excise")))

                    ' Each regrouped row is written back to gdata and then, for LOCAL, CENTRAL or
                    ' blank groups, checked against dtSupportAll before the next row. Creating a
                    ' sales-type row for one group changes usalcode, salescode, uptax and byr2,
                    ' which the next group that needs creation reads again from the database.
                    For Each a In getsum2
                        gdata.Rows.Add()
                        Dim nrow As DataRow = gdata.Rows(gdata.Rows.Count - 1)
                        nrow("non_taxable") = a.non_taxable
                        nrow("rate_qty_dis") = a.rate_qty_dis
                        nrow("excise") = a.excise

                        nrow("sgst") = a.sgst
                        nrow("sgstamo") = a.sgstamo
                        nrow("cgst") = a.cgst
                        nrow("cgstamo") = a.cgstamo
                        nrow("igst") = a.igst
                        nrow("igstamo") = a.igstamo
                        nrow("tax") = a.tax
                        nrow("mfrmisc1") = a.mfrmisc1
                        nrow("mfrmisc2") = a.mfrmisc2
                        nrow("godwon") = a.godwon
                        ' Only LOCAL, CENTRAL or blank groups need a GST sales-type row. Custom
                        ' groups already carry their sales and tax codes and skip the whole
                        ' lookup-or-create step.
                        If a.mfrmisc1 = "" Or a.mfrmisc1 = "LOCAL" Or a.mfrmisc1 = "CENTRAL" Then
                            ' Builds a DataTable.Select filter for the matching sales-type row.
                            ' LOCAL matches sgcode J62 with tax = sgst and iper = cgst; anything
                            ' else matches J61 with tax = igst. With SalInExAccount Y the type
                            ' must equal the tax code, otherwise only its first and third
                            ' characters must match. Example: LOCAL, sgst 9, cgst 9, tax TLS and
                            ' setting Y give misc4='gst', J62, tax=9, iper=9 and type='TLS'.
                            ledger = "misc4='gst' " & IIf(a.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & a.sgst & " and iper=" & a.cgst, " and sgcode='J61' and tax=" & a.igst) & " " & IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & a.tax & "'", " and substring(type,1,1)='" & Mid(a.tax, 1, 1) & "' " & " and substring(type,3,1)='" & Mid(a.tax, 3, 1) & "'") & ""
                            ' stsearch is cleared per group so a match found for an earlier group
                            ' does not hide a missing row for this one.
                            stsearch = False

                            Dim mtsrd() As DataRow

                            ' The loop only tests whether Select returned any row. The rows
                            ' themselves are read again in the else branch below, where each one
                            ' is checked in full.
                            mtsrd = dtSupportAll.Select(ledger, "code")
                            For Each mtrdr In mtsrd
                                stsearch = True
                                Exit For
                            Next
                            ' No sales-type row exists for this tax and rate, so one is created.
                            ' The next codes come from the last row of a query over all J5 and J6
                            ' support rows sorted numerically by code, so the new row's code is
                            ' one above the current highest.
                            If stsearch = False Then
                                Dim cons7 As New OleDbConnection
                                cons7.ConnectionString = connectionString
                                ' DataFrom only chooses the SQL dialect: the server form sorts by
                                ' cast(code as int) and the other by val(code). Both must return
                                ' rows in numeric code order, because the last row is taken as the
                                ' highest.
                                If DataFrom = "server" Then
                                    ledger = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
                                Else
                                    ledger = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
                                End If
                                ' The query runs on a fresh connection that is opened only around
                                ' Fill. The same connection object, closed again, is then passed
                                ' to the insert routines below.
                                Dim nardb As OleDbDataAdapter = New OleDbDataAdapter(ledger, cons7)
                                nardr = New DataSet
                                cons7.Open()
                                nardb.Fill(nardr, "supportall")
                                cons7.Close()
                                ' From the highest-code row, code, scode and tcode each plus one
                                ' give usalcode, salescode and uptax; byr2 is misc2 plus one when
                                ' misc2 is positive, else uptax plus 50. Example: code 12, scode
                                ' 345, tcode 400 and a blank misc2 give 13, 346, 401 and 451. With
                                ' no rows the values already held stay, which for the first new
                                ' row are 200, 300, 400 and 450.
                                If nardr.Tables("supportall").Rows.Count > 0 Then
                                    ledrdr = nardr.Tables("supportall").Rows(nardr.Tables("supportall").Rows.Count - 1)
                                    usalcode = Val(ledrdr("code")) + 1
                                    salescode = ledrdr("scode") + 1
                                    uptax = ledrdr("tcode") + 1
                                    If Val(ledrdr("misc2") & String.Empty) > 0 Then
                                        byr2 = Val(ledrdr("misc2") & String.Empty) + 1
                                    Else
                                        byr2 = CDbl(uptax) + 50
                                    End If

                                End If

                                Try
                                    ' Only tax codes starting with T and ending with S, or
                                    ' starting with E, create a sales-type row here. Names show
                                    ' the rate to DecimalGSTper decimals: LOCAL uses sgst + cgst
                                    ' in the combined names and each part in the two tax names,
                                    ' CENTRAL uses igst for all. Example: sgst 9, cgst 9 and two
                                    ' decimals give LS GST 18.00 %.
                                    If Left(a.tax, 1) = "T" Then
                                        If Right(a.tax, 1) = "S" Then
                                            If a.mfrmisc1 = "LOCAL" Then
                                                sgcode = "J62"
                                                salr = "D12"
                                                shortname = "LS GST " & Format(a.sgst + a.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ledfl = "LOCAL GST SALES " & Format(a.sgst + a.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                byr1 = "LOCAL S-GST SALES TAX " & Format(a.sgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                byr3 = "LOCAL C-GST SALES TAX " & Format(a.cgst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ' The call carries the new codes and names; the rate
                                                ' arguments are sgst and cgst for LOCAL, igst twice
                                                ' for CENTRAL and 0 for exempt codes.
                                                Call InsertInto_SupportAll_SaleTypes(cons7, usalcode, shortname, sgcode, salescode, ledfl, salr, uptax, byr1, Val(a.sgst), a.tax, "N", "stype", salr, byr2, a.cgst, byr3, "gst")
                                            ElseIf a.mfrmisc1 = "CENTRAL" Then
                                                sgcode = "J61"
                                                salr = "D11"
                                                shortname = "CS GST " & Format(a.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                ledfl = "CENTRAL GST SALES " & Format(a.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                byr1 = "CENTRAL I-GST SALES TAX " & Format(a.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                byr3 = "CENTRAL I-GST SALES TAX " & Format(a.igst, "0." & New String("0"c, setupmodule.Setting.DecimalGSTper)) & " %"
                                                Call InsertInto_SupportAll_SaleTypes(cons7, usalcode, shortname, sgcode, salescode, ledfl, salr, uptax, byr1, Val(a.igst), a.tax, "N", "stype", salr, byr2, a.igst, byr3, "gst")
                                            End If
                                        End If
                                    ElseIf Left(a.tax, 1) = "E" Then
                                        ' Exempt codes get fixed names and zero rates. The posting
                                        ' loop writes tax rows only for codes starting with T, so
                                        ' no tax amount is posted against them.
                                        If a.mfrmisc1 = "LOCAL" Then
                                            sgcode = "J62"
                                            salr = "D12"
                                            shortname = "LS GST EXMT"
                                            ledfl = "LOCAL GST SALES EXEMPTED"
                                            byr1 = "LOCAL GST SALES EXEMPTED TAX"
                                            byr3 = "LOCAL GST SAELS EXEMPTED TAX"
                                            Call InsertInto_SupportAll_SaleTypes(cons7, usalcode, shortname, sgcode, salescode, ledfl, salr, uptax, byr1, 0, a.tax, "N", "stype", salr, byr2, 0, byr3, "gst")
                                        ElseIf a.mfrmisc1 = "CENTRAL" Then
                                            sgcode = "J61"
                                            salr = "D11"
                                            shortname = "CS GST EXMT"
                                            ledfl = "CENTRAL GST SALES EXEMPTED"
                                            byr1 = "CENTRAL GST SALES EXEMPTED TAX"
                                            byr3 = "CENTRAL GST SALES EXEMPTED TAX"
                                            Call InsertInto_SupportAll_SaleTypes(cons7, usalcode, shortname, sgcode, salescode, ledfl, salr, uptax, byr1, 0, a.tax, "N", "stype", salr, byr2, 0, byr3, "gst")
                                        End If
                                    End If

                                    ' dataTable_SupportAll runs inside the same Try as the
                                    ' inserts, so it is skipped when an insert throws. The dialog
                                    ' then reports code 1 and execution continues to the ledger
                                    ' creation.
                                    dataTable_SupportAll()
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                Try
                                    ' Creates the sales ledger under sgcode with salescode as its
                                    ' id and ledfl as its name. A failure reports code 2 and does
                                    ' not stop the tax ledgers that follow.
                                    Call InsertInto_SupportAll_SalesPurchLedgers(cons7, sgcode, salescode, ledfl)

                                Catch exp As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                                ' Exempt codes get no tax ledger. Taxable codes get one under salr
                                ' with code uptax and name byr1, and LOCAL groups a second with
                                ' code byr2 and name byr3; a failure in either reports code 3.
                                If Left(a.tax, 1) <> "E" Then
                                    Try
                                        Call InsertInto_SupportAll_SalesPurchLedgers(cons7, salr, uptax, byr1)
                                        If a.mfrmisc1 = "LOCAL" Then
                                            Call InsertInto_SupportAll_SalesPurchLedgers(cons7, salr, byr2, byr3)
                                        End If
                                    Catch ext As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()

                                    End Try
                                End If


                                ' dataTable_Ledgers runs once after all the ledger inserts for
                                ' this group, whether or not any of them failed, because it sits
                                ' outside their Try blocks.
                                dataTable_Ledgers()

                            Else
                                ' A matching sales-type row exists, so only its ledgers are
                                ' checked. The filter is run again and each returned row is
                                ' re-checked against the group's rates and type. A ledger is
                                ' inserted only when dtLedger holds no row with that id, so
                                ' posting the same rates again does not duplicate ledgers.
                                Dim dsup As New DataSet

                                Dim bnrdr() As DataRow

                                bnrdr = dtSupportAll.Select(ledger, "code")

                                For Each drr As DataRow In bnrdr

                                    ' LOCAL rows check up to three ledgers: scode under sgcode,
                                    ' then, unless the row's type starts with E, tcode and misc2
                                    ' under salr. sgcode and salr still hold the LOCAL pair, since
                                    ' every row of the bill shares mfrmisc1. dataTable_Ledgers is
                                    ' called after each insert.
                                    If (a.mfrmisc1 = "LOCAL" And drr("tax") = a.sgst) And drr("iper") = a.cgst And (IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(drr("Type").ToString) = Trim(a.tax), Mid(Trim(drr("Type").ToString), 1, 1) = Mid(Trim(a.tax), 1, 1) And Mid(Trim(drr("Type").ToString), 3, 1) = Mid(Trim(a.tax), 3, 1))) Then
                                        Dim aledg As Boolean = False
                                        ' The loop only tests for a hit: aledg becomes True as
                                        ' soon as dtLedger holds any row whose id equals scode.
                                        Dim aldr() As DataRow = dtLedger.Select("id='" & drr("scode") & "'")
                                        For Each lldr As DataRow In aldr
                                            aledg = True
                                        Next
                                        If aledg = False Then
                                            Try
                                                Dim cons7 As New OleDbConnection
                                                cons7.ConnectionString = connectionString
                                                ' This connection is created only to hand to the
                                                ' insert routine; it is never opened here.
                                                Call InsertInto_SupportAll_SalesPurchLedgers(cons7, sgcode, drr("scode"), drr("sname"))
                                                Call dataTable_Ledgers()

                                            Catch eye As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()

                                            End Try

                                        End If
                                        ' Sales-type rows whose type starts with E are exempt and
                                        ' have no tax ledgers to check.
                                        If Left(drr("type").ToString, 1) <> "E" Then
                                            aledg = False
                                            ' aledg is reset before each id check so the scode
                                            ' result does not carry over into the tcode test.
                                            aldr = dtLedger.Select("id='" & drr("tcode") & "'")
                                            For Each lldr As DataRow In aldr
                                                aledg = True
                                            Next
                                            If aledg = False Then
                                                Try
                                                    Dim cons7 As New OleDbConnection
                                                    cons7.ConnectionString = connectionString
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(cons7, salr, drr("tcode"), drr("tname"))
                                                    Call dataTable_Ledgers()
                                                Catch fcs As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()

                                                End Try

                                            End If
                                            ' misc2 is checked only on the LOCAL path. It is the
                                            ' code the posting loop reads into byr2 for the second
                                            ' tax row.
                                            aledg = False
                                            aldr = dtLedger.Select("id='" & drr("misc2") & "'")
                                            For Each lldr As DataRow In aldr
                                                aledg = True
                                            Next
                                            If aledg = False Then
                                                Try
                                                    Dim cons7 As New OleDbConnection
                                                    cons7.ConnectionString = connectionString
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(cons7, salr, drr("misc2"), drr("misc3"))
                                                    Call dataTable_Ledgers()
                                                Catch fdt As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If
                                    ElseIf a.mfrmisc1 = "CENTRAL" And drr("tax") = a.igst And (IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(drr("Type").ToString) = Trim(a.tax), Mid(Trim(drr("Type").ToString), 1, 1) = Mid(Trim(a.tax), 1, 1) And Mid(Trim(drr("Type").ToString), 3, 1) = Mid(Trim(a.tax), 3, 1))) Then

                                        Dim aledg As Boolean = False
                                        Dim aldr() As DataRow = dtLedger.Select("id='" & drr("scode") & "'")
                                        For Each lldr As DataRow In aldr
                                            aledg = True
                                        Next
                                        If aledg = False Then
                                            Try
                                                Dim cons7 As New OleDbConnection
                                                cons7.ConnectionString = connectionString
                                                Call InsertInto_SupportAll_SalesPurchLedgers(cons7, sgcode, drr("scode"), drr("sname"))
                                                Call dataTable_Ledgers()

                                            Catch eye As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()

                                            End Try

                                        End If
                                        If Left(drr("type").ToString, 1) <> "E" Then
                                            aledg = False
                                            aldr = dtLedger.Select("id='" & drr("tcode") & "'")
                                            For Each lldr As DataRow In aldr
                                                aledg = True
                                            Next
                                            If aledg = False Then
                                                Try
                                                    Dim cons7 As New OleDbConnection
                                                    cons7.ConnectionString = connectionString
                                                    Call InsertInto_SupportAll_SalesPurchLedgers(cons7, salr, drr("tcode"), drr("tname"))
                                                    Call dataTable_Ledgers()
                                                Catch fmt As Exception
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

                ' cons is the one connection used by every voucher insert below. Each insert opens
                ' it just before ExecuteNonQuery and closes it just after.
                Dim cons As New OleDbConnection
                cons.ConnectionString = connectionString
                Dim iq, rt, izz As Double
                iq = 0
                rt = 0
                izz = 0
                ' With QtyInLedger Y, the bill's live dis lines supply item code, quantity and
                ' rate for icode, iqty and irate on the rows that carry them. Each loop pass
                ' overwrites all three, so the last line read wins; flag 5 keeps quantity positive
                ' and other flags negate it. Example: a last line with code 77, qty 3 and flag 1
                ' gives 77, -3 and its rate. With the setting off all three stay 0.
                If setupmodule.Setting.QtyInLedger = "Y" Then
                    Dim adpdis As OleDb.OleDbCommand
                    adpdis = New OleDb.OleDbCommand
                    adpdis.Connection = cons
                    ' The voucher number is formatted into the SQL text, while vcn is bound
                    ' through the single ? parameter. OleDb binds parameters by position, not by
                    ' the @vcn name.
                    adpdis.CommandText = "select qty,rate,code,flag from dis where voucher=" & voucherno & " and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    adpdis.Parameters.AddWithValue("@vcn", entryno & String.Empty)
                    Dim adbdis As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(adpdis)
                    Dim nardrr As DataSet = New DataSet
                    cons.Open()
                    adbdis.Fill(nardrr, "dis")
                    cons.Close()
                    For Each drr As DataRow In nardrr.Tables(0).Rows
                        If drr("flag") = "5" Then
                            iq = drr("code")
                            rt = drr("qty")
                            izz = drr("rate")
                        Else
                            iq = drr("code")
                            rt = drr("qty") * -1
                            izz = drr("rate")
                        End If
                    Next
                End If

                ' A non-empty dtPayMod replaces the status-based cash, card and split branches
                ' below with one row for the party remainder plus one row per payment.
                If Not dtPayMod Is Nothing AndAlso dtPayMod.Rows.Count > 0 Then
                    ' totamt is the bill total minus every payment row for this voucher whose
                    ' codep differs from the bill's party. Example: final 1000, cash 0 and
                    ' payments of 300 and 200 on other codes leave 500 for the party row.
                    Dim totamt As Double = dr("final") + dr("cash")
                    ' The Select filter compares voucher as a number and codep as quoted text; the
                    ' same filter is used again for the payment rows, so the amounts subtracted
                    ' here are the ones posted there.
                    For Each drp As DataRow In dtPayMod.Select("voucher=" & dr("voucher") & " and codep<>'" & dr("codep") & "' ")
                        totamt -= Val(drp("netamo"))
                    Next
                    ' The party row is skipped only when the party is 2001 and nothing positive
                    ' remains; for any other party it is written even with a zero or negative
                    ' remainder. totamt is bound as computed, without the rounding and Math.Abs
                    ' used on other rows, and this row makes no LedgerBalanceUpdate_dtLedger call.
                    If dr("codep").ToString <> "2001" Or totamt > 0 Then
                        Dim lcmd As OleDb.OleDbCommand
                        lcmd = New OleDb.OleDbCommand
                        lcmd.Connection = cons
                        ' OleDb binds the ? markers by position, so the AddWithValue calls must
                        ' stay in the same order as the column list; the @ names are labels only.
                        ' Party and cash rows use this 27-column form with mr, gene1, ccode, the
                        ' item fields and ordno.
                        lcmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        lcmd.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        lcmd.Parameters.AddWithValue("@voucher", dr("voucher"))
                        lcmd.Parameters.AddWithValue("@pcode", dr("codep").ToString)
                        lcmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        If mcd = "Dr" Then
                            lcmd.Parameters.AddWithValue("@cd", "Dr")
                            lcmd.Parameters.AddWithValue("@debit", totamt)
                            lcmd.Parameters.AddWithValue("@credit", 0)
                        Else
                            lcmd.Parameters.AddWithValue("@cd", "Cr")
                            lcmd.Parameters.AddWithValue("@debit", 0)
                            lcmd.Parameters.AddWithValue("@credit", totamt)
                        End If
                        ' pcode1 names the contra account. CARD-1, CARD-2 and PUMPCARD map to the
                        ' literal codes 181, 182 and 183; every other status uses the user's own
                        ' cash account when UserWiseCashAccount is Y, else 2001.
                        If dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                            lcmd.Parameters.AddWithValue("@pcode1", IIf(dr("status") = "CARD-1", "181", IIf(dr("status") = "CARD-2", "182", IIf(dr("status") = "PUMPCARD", "183", "2001"))))
                        Else
                            lcmd.Parameters.AddWithValue("@pcode1", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                        End If
                        lcmd.Parameters.AddWithValue("@ceby", dr("ceby"))
                        lcmd.Parameters.AddWithValue("@cdt", dr("cedt"))
                        lcmd.Parameters.AddWithValue("@cmby", dr("cmby"))
                        lcmd.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        lcmd.Parameters.AddWithValue("@e_no", sno)
                        lcmd.Parameters.AddWithValue("@eno", sno)
                        lcmd.Parameters.AddWithValue("@book", bookcode)
                        lcmd.Parameters.AddWithValue("@type", vcode)
                        lcmd.Parameters.AddWithValue("@remark", dr("vcn"))
                        lcmd.Parameters.AddWithValue("@remark1", "")
                        lcmd.Parameters.AddWithValue("@mr", dr("mr"))
                        lcmd.Parameters.AddWithValue("@syncs", "N")
                        lcmd.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                        lcmd.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                        lcmd.Parameters.AddWithValue("@icode", iq)
                        lcmd.Parameters.AddWithValue("@iqty", rt)
                        lcmd.Parameters.AddWithValue("@irate", izz)
                        lcmd.Parameters.AddWithValue("@no5", 0)
                        lcmd.Parameters.AddWithValue("@ordno", dr("orn"))
                        cons.Open()
                        lcmd.ExecuteNonQuery()
                        cons.Close()
                    End If
                    ' One row per payment whose codep differs from the bill party, each on the mcd
                    ' side like the party row.
                    For Each drp As DataRow In dtPayMod.Select("voucher=" & dr("voucher") & " and codep<>'" & dr("codep") & "' ")
                        Dim lcmd As OleDb.OleDbCommand
                        lcmd = New OleDb.OleDbCommand
                        lcmd.Connection = cons
                        lcmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        lcmd.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        lcmd.Parameters.AddWithValue("@voucher", dr("voucher"))
                        lcmd.Parameters.AddWithValue("@pcode", drp("codep").ToString)
                        ' With AdvanceFromJobDateorBillDate J and a valid date on the payment row,
                        ' that date is used; otherwise the row takes the bill date.
                        If setupmodule.Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(drp("date")) Then
                            lcmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drp("Date")))
                        Else
                            lcmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        End If
                        If mcd = "Dr" Then
                            lcmd.Parameters.AddWithValue("@cd", "Dr")
                            ' Payment amounts are rounded to Deci places and made positive, and
                            ' the same amount and side are passed to LedgerBalanceUpdate_dtLedger
                            ' for the payment's codep.
                            lcmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drp("netamo")), setupmodule.Setting.Deci)))
                            lcmd.Parameters.AddWithValue("@credit", 0)
                            LedgerBalanceUpdate_dtLedger(drp("codep"), Math.Abs(Math.Round(Val(drp("netamo")), setupmodule.Setting.Deci)), "Dr")
                        Else
                            lcmd.Parameters.AddWithValue("@cd", "Cr")
                            lcmd.Parameters.AddWithValue("@debit", 0)
                            lcmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drp("netamo")), setupmodule.Setting.Deci)))
                            LedgerBalanceUpdate_dtLedger(drp("codep"), Math.Abs(Math.Round(Val(drp("netamo")), setupmodule.Setting.Deci)), "Cr")
                        End If
                        lcmd.Parameters.AddWithValue("@pcode1", IIf(drp("codep").ToString = dr("codep").ToString, "", dr("codep").ToString))
                        lcmd.Parameters.AddWithValue("@ceby", dr("ceby"))
                        lcmd.Parameters.AddWithValue("@cdt", dr("cedt"))
                        lcmd.Parameters.AddWithValue("@cmby", dr("cmby"))
                        lcmd.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        lcmd.Parameters.AddWithValue("@e_no", sno)
                        lcmd.Parameters.AddWithValue("@eno", sno)
                        lcmd.Parameters.AddWithValue("@book", bookcode)
                        lcmd.Parameters.AddWithValue("@type", vcode)
                        lcmd.Parameters.AddWithValue("@remark", dr("vcn"))
                        lcmd.Parameters.AddWithValue("@remark1", "")
                        lcmd.Parameters.AddWithValue("@mr", dr("mr"))
                        lcmd.Parameters.AddWithValue("@syncs", "N")
                        lcmd.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                        lcmd.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                        lcmd.Parameters.AddWithValue("@icode", iq)
                        lcmd.Parameters.AddWithValue("@iqty", rt)
                        lcmd.Parameters.AddWithValue("@irate", izz)
                        lcmd.Parameters.AddWithValue("@no5", 0)
                        lcmd.Parameters.AddWithValue("@ordno", dr("orn"))
                        cons.Open()
                        lcmd.ExecuteNonQuery()
                        cons.Close()
                    Next
                Else
                    ' If Cash Then
                    If dr("status").ToString = "CASH" Or dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                        ' Cash and card statuses write up to two rows: an optional party row, then
                        ' the row carrying the money on the cash or card account. A failure in
                        ' either reports code 6.
                        Try
                            ' The party row is written when the party is not 2001, when user-wise
                            ' cash accounts are on and the party is not the user's cash account,
                            ' or for CARD-1 and CARD-2. Both its debit and credit are bound as 0;
                            ' only cd follows mcd.
                            If dr("codep").ToString <> "2001" Or (UserPower.UserWiseCashAccount = "Y" And dr("codep").ToString <> UserPower.UserWiseCashAccountCode) Or dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "CHEQUE" Then


                                Dim adpcca As OleDb.OleDbCommand
                                adpcca = New OleDb.OleDbCommand
                                adpcca.Connection = cons
                                adpcca.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                adpcca.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                adpcca.Parameters.AddWithValue("@voucher", dr("voucher"))
                                adpcca.Parameters.AddWithValue("@pcode", dr("codep").ToString)
                                adpcca.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                If mcd = "Dr" Then
                                    adpcca.Parameters.AddWithValue("@cd", "Dr")
                                    adpcca.Parameters.AddWithValue("@debit", 0)
                                    adpcca.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpcca.Parameters.AddWithValue("@cd", "Cr")
                                    adpcca.Parameters.AddWithValue("@debit", 0)
                                    adpcca.Parameters.AddWithValue("@credit", 0)
                                End If
                                If dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                                    adpcca.Parameters.AddWithValue("@pcode1", IIf(dr("status") = "CARD-1", "181", IIf(dr("status") = "CARD-2", "182", IIf(dr("status") = "PUMPCARD", "183", "2001"))))
                                Else
                                    adpcca.Parameters.AddWithValue("@pcode1", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                                End If
                                adpcca.Parameters.AddWithValue("@ceby", dr("ceby"))
                                adpcca.Parameters.AddWithValue("@cdt", dr("cedt"))
                                adpcca.Parameters.AddWithValue("@cmby", dr("cmby"))
                                adpcca.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                adpcca.Parameters.AddWithValue("@e_no", sno)
                                adpcca.Parameters.AddWithValue("@eno", sno)
                                adpcca.Parameters.AddWithValue("@book", bookcode)
                                adpcca.Parameters.AddWithValue("@type", vcode)
                                adpcca.Parameters.AddWithValue("@remark", dr("vcn"))
                                adpcca.Parameters.AddWithValue("@remark1", "")
                                adpcca.Parameters.AddWithValue("@mr", dr("mr"))
                                adpcca.Parameters.AddWithValue("@syncs", "N")
                                adpcca.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                                adpcca.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                                adpcca.Parameters.AddWithValue("@icode", iq)
                                adpcca.Parameters.AddWithValue("@iqty", rt)
                                adpcca.Parameters.AddWithValue("@irate", izz)
                                adpcca.Parameters.AddWithValue("@no5", 0)
                                adpcca.Parameters.AddWithValue("@ordno", dr("orn"))
                                cons.Open()
                                adpcca.ExecuteNonQuery()
                                cons.Close()
                            End If


                            Dim adpc As OleDb.OleDbCommand
                            adpc = New OleDb.OleDbCommand
                            adpc.Connection = cons
                            adpc.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpc.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpc.Parameters.AddWithValue("@voucher", dr("voucher"))
                            ' The money row goes to the card's literal code or to the cash
                            ' account. Card statuses post the full final amount, CASH posts only
                            ' the cash column, each rounded to Deci and made positive.
                            If dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                                adpc.Parameters.AddWithValue("@pcode", IIf(dr("status") = "CARD-1", "181", IIf(dr("status") = "CARD-2", "182", IIf(dr("status") = "PUMPCARD", "183", "2001"))))
                            Else
                                adpc.Parameters.AddWithValue("@pcode", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                            End If

                            adpc.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                adpc.Parameters.AddWithValue("@cd", "Dr")
                                If dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                                    adpc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                Else
                                    adpc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)))
                                End If
                                adpc.Parameters.AddWithValue("@credit", 0)
                                LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)), "Dr")
                            Else
                                adpc.Parameters.AddWithValue("@cd", "Cr")
                                adpc.Parameters.AddWithValue("@debit", 0)
                                If dr("status").ToString = "CARD-1" Or dr("status").ToString = "CARD-2" Or dr("status").ToString = "PUMPCARD" Then
                                    adpc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                Else
                                    adpc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)))
                                End If
                                LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)), "Cr")
                            End If
                            ' pcode1 links the money row back to the party and is left blank when
                            ' the party is 2001; blank values are filled by the update at the end
                            ' of the method.
                            If dr("codep").ToString <> "2001" Then
                                adpc.Parameters.AddWithValue("@pcode1", dr("codep"))
                            Else
                                adpc.Parameters.AddWithValue("@pcode1", "")
                            End If
                            adpc.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpc.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpc.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpc.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpc.Parameters.AddWithValue("@e_no", sno)
                            adpc.Parameters.AddWithValue("@eno", sno)
                            adpc.Parameters.AddWithValue("@book", bookcode)
                            adpc.Parameters.AddWithValue("@type", vcode)
                            adpc.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpc.Parameters.AddWithValue("@remark1", "")
                            adpc.Parameters.AddWithValue("@mr", dr("mr"))
                            adpc.Parameters.AddWithValue("@syncs", "N")
                            adpc.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                            adpc.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                            adpc.Parameters.AddWithValue("@icode", iq)
                            adpc.Parameters.AddWithValue("@iqty", rt)
                            adpc.Parameters.AddWithValue("@irate", izz)
                            adpc.Parameters.AddWithValue("@no5", 0)
                            adpc.Parameters.AddWithValue("@ordno", dr("orn"))

                            cons.Open()
                            adpc.ExecuteNonQuery()
                            cons.Close()
                        Catch eno As Exception
                            ErrorInfoForm.lblLineNo.Text = "6"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                            ErrorInfoForm.ShowDialog()
                        End Try

                    ElseIf dr("status").ToString = "SPLIT" Then
                        ' SPLIT posts a party row for final and a cash row for cash, both on the
                        ' mcd side and each with a ledger balance update. Example: final 700 and
                        ' cash 300 under mcd Dr give Dr 700 on the party and Dr 300 on the cash
                        ' account. A failure anywhere in this block reports code 7.
                        Try
                            Dim acmd As OleDb.OleDbCommand
                            acmd = New OleDb.OleDbCommand
                            acmd.Connection = cons
                            acmd.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            acmd.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            acmd.Parameters.AddWithValue("@voucher", dr("voucher"))
                            acmd.Parameters.AddWithValue("@pcode", dr("codep").ToString)
                            acmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                acmd.Parameters.AddWithValue("@cd", "Dr")
                                acmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                acmd.Parameters.AddWithValue("@credit", 0)
                                LedgerBalanceUpdate_dtLedger(dr("codep"), Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)), "Dr")
                            Else
                                acmd.Parameters.AddWithValue("@cd", "Cr")
                                acmd.Parameters.AddWithValue("@debit", 0)
                                acmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                LedgerBalanceUpdate_dtLedger(dr("codep"), Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)), "Cr")
                            End If
                            ' The party row points at the cash account through pcode1, and the
                            ' cash row below points back at the party.
                            acmd.Parameters.AddWithValue("@pcode1", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                            acmd.Parameters.AddWithValue("@ceby", dr("ceby"))
                            acmd.Parameters.AddWithValue("@cdt", dr("cedt"))
                            acmd.Parameters.AddWithValue("@cmby", dr("cmby"))
                            acmd.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            acmd.Parameters.AddWithValue("@e_no", sno)
                            acmd.Parameters.AddWithValue("@eno", sno)
                            acmd.Parameters.AddWithValue("@book", bookcode)
                            acmd.Parameters.AddWithValue("@type", vcode)
                            acmd.Parameters.AddWithValue("@remark", dr("vcn"))
                            acmd.Parameters.AddWithValue("@remark1", "")
                            acmd.Parameters.AddWithValue("@mr", dr("mr"))
                            acmd.Parameters.AddWithValue("@syncs", "N")
                            acmd.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                            acmd.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                            acmd.Parameters.AddWithValue("@icode", iq)
                            acmd.Parameters.AddWithValue("@iqty", rt)
                            acmd.Parameters.AddWithValue("@irate", izz)
                            acmd.Parameters.AddWithValue("@no5", 0)
                            acmd.Parameters.AddWithValue("@ordno", dr("orn"))
                            cons.Open()
                            acmd.ExecuteNonQuery()
                            cons.Close()
                            Dim adpc As OleDb.OleDbCommand
                            adpc = New OleDb.OleDbCommand
                            adpc.Connection = cons
                            adpc.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpc.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpc.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpc.Parameters.AddWithValue("@pcode", IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))

                            adpc.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                adpc.Parameters.AddWithValue("@cd", "Dr")
                                adpc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)))
                                adpc.Parameters.AddWithValue("@credit", 0)
                                LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)), "Dr")
                            Else
                                adpc.Parameters.AddWithValue("@cd", "Cr")
                                adpc.Parameters.AddWithValue("@debit", 0)
                                adpc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)))
                                LedgerBalanceUpdate_dtLedger(IIf(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"), Math.Abs(Math.Round(Val(dr("cash")), setupmodule.Setting.Deci)), "Cr")
                            End If
                            adpc.Parameters.AddWithValue("@pcode1", dr("codep"))
                            adpc.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpc.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpc.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpc.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpc.Parameters.AddWithValue("@e_no", sno)
                            adpc.Parameters.AddWithValue("@eno", sno)
                            adpc.Parameters.AddWithValue("@book", bookcode)
                            adpc.Parameters.AddWithValue("@type", vcode)
                            adpc.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpc.Parameters.AddWithValue("@remark1", "")
                            adpc.Parameters.AddWithValue("@mr", dr("mr"))
                            adpc.Parameters.AddWithValue("@syncs", "N")
                            adpc.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                            adpc.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                            adpc.Parameters.AddWithValue("@icode", iq)
                            adpc.Parameters.AddWithValue("@iqty", rt)
                            adpc.Parameters.AddWithValue("@irate", izz)
                            adpc.Parameters.AddWithValue("@no5", 0)
                            adpc.Parameters.AddWithValue("@ordno", dr("orn"))
                            cons.Open()
                            adpc.ExecuteNonQuery()
                            cons.Close()
                            ' With MultiAdjustmentCashReceived Y, positive amtCard1, amtCard2 and
                            ' amtCheque each add a row on the mcd side, to the literal codes 181,
                            ' 182 and 181 respectively. Zero or negative amounts write nothing,
                            ' and the amtCheque row makes no ledger balance update.
                            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                                If Val(dr("amtCard1")) > 0 Then
                                    Dim vh1a As OleDb.OleDbCommand
                                    vh1a = New OleDb.OleDbCommand
                                    vh1a.Connection = cons
                                    vh1a.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    vh1a.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                    vh1a.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    vh1a.Parameters.AddWithValue("@pcode", "181")
                                    vh1a.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                    If mcd = "Dr" Then
                                        vh1a.Parameters.AddWithValue("@cd", "Dr")
                                        vh1a.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("amtCard1")), setupmodule.Setting.Deci)))
                                        vh1a.Parameters.AddWithValue("@credit", 0)
                                        'updation
                                        LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(dr("amtCard1")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        vh1a.Parameters.AddWithValue("@cd", "Cr")
                                        vh1a.Parameters.AddWithValue("@debit", 0)
                                        vh1a.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("amtCard1")), setupmodule.Setting.Deci)))
                                        'updation
                                        LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(dr("amtCard1")), setupmodule.Setting.Deci)), "Cr")
                                    End If
                                    vh1a.Parameters.AddWithValue("@pcode1", dr("codep"))
                                    vh1a.Parameters.AddWithValue("@ceby", dr("ceby"))
                                    vh1a.Parameters.AddWithValue("@cdt", dr("cedt"))
                                    vh1a.Parameters.AddWithValue("@cmby", dr("cmby"))
                                    vh1a.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                    sno = sno + 1
                                    vh1a.Parameters.AddWithValue("@e_no", sno)
                                    vh1a.Parameters.AddWithValue("@eno", sno)
                                    vh1a.Parameters.AddWithValue("@book", bookcode)
                                    vh1a.Parameters.AddWithValue("@type", vcode)
                                    vh1a.Parameters.AddWithValue("@remark", dr("vcn"))
                                    vh1a.Parameters.AddWithValue("@remark1", "")
                                    vh1a.Parameters.AddWithValue("@mr", dr("mr"))
                                    vh1a.Parameters.AddWithValue("@syncs", "N")
                                    vh1a.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                                    vh1a.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                                    vh1a.Parameters.AddWithValue("@icode", iq)
                                    vh1a.Parameters.AddWithValue("@iqty", rt)
                                    vh1a.Parameters.AddWithValue("@irate", izz)
                                    vh1a.Parameters.AddWithValue("@no5", 0)
                                    vh1a.Parameters.AddWithValue("@ordno", dr("orn"))
                                    cons.Open()
                                    vh1a.ExecuteNonQuery()
                                    cons.Close()
                                End If
                                If Val(dr("amtCard2")) > 0 Then
                                    Dim vh2a As OleDb.OleDbCommand
                                    vh2a = New OleDb.OleDbCommand
                                    vh2a.Connection = cons
                                    vh2a.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    vh2a.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                    vh2a.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    vh2a.Parameters.AddWithValue("@pcode", "182")
                                    vh2a.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                    If mcd = "Dr" Then
                                        vh2a.Parameters.AddWithValue("@cd", "Dr")
                                        vh2a.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("amtCard2")), setupmodule.Setting.Deci)))
                                        vh2a.Parameters.AddWithValue("@credit", 0)
                                        'updation
                                        LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(dr("amtCard2")), setupmodule.Setting.Deci)), "Dr")
                                    Else
                                        vh2a.Parameters.AddWithValue("@cd", "Cr")
                                        vh2a.Parameters.AddWithValue("@debit", 0)
                                        vh2a.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("amtCard2")), setupmodule.Setting.Deci)))
                                        'updation
                                        LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(dr("amtCard2")), setupmodule.Setting.Deci)), "Cr")
                                    End If
                                    vh2a.Parameters.AddWithValue("@pcode1", dr("codep"))
                                    vh2a.Parameters.AddWithValue("@ceby", dr("ceby"))
                                    vh2a.Parameters.AddWithValue("@cdt", dr("cedt"))
                                    vh2a.Parameters.AddWithValue("@cmby", dr("cmby"))
                                    vh2a.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                    sno = sno + 1
                                    vh2a.Parameters.AddWithValue("@e_no", sno)
                                    vh2a.Parameters.AddWithValue("@eno", sno)
                                    vh2a.Parameters.AddWithValue("@book", bookcode)
                                    vh2a.Parameters.AddWithValue("@type", vcode)
                                    vh2a.Parameters.AddWithValue("@remark", dr("vcn"))
                                    vh2a.Parameters.AddWithValue("@remark1", "")
                                    vh2a.Parameters.AddWithValue("@mr", dr("mr"))
                                    vh2a.Parameters.AddWithValue("@syncs", "N")
                                    vh2a.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                                    vh2a.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                                    vh2a.Parameters.AddWithValue("@icode", iq)
                                    vh2a.Parameters.AddWithValue("@iqty", rt)
                                    vh2a.Parameters.AddWithValue("@irate", izz)
                                    vh2a.Parameters.AddWithValue("@no5", 0)
                                    vh2a.Parameters.AddWithValue("@ordno", dr("orn"))
                                    cons.Open()
                                    vh2a.ExecuteNonQuery()
                                    cons.Close()
                                End If
                                If Val(dr("amtCheque")) > 0 Then
                                    Dim vh3a As OleDb.OleDbCommand
                                    vh3a = New OleDb.OleDbCommand
                                    vh3a.Connection = cons
                                    vh3a.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    vh3a.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                    vh3a.Parameters.AddWithValue("@voucher", dr("voucher"))
                                    vh3a.Parameters.AddWithValue("@pcode", "181")
                                    vh3a.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                    If mcd = "Dr" Then
                                        vh3a.Parameters.AddWithValue("@cd", "Dr")
                                        vh3a.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("amtCheque")), setupmodule.Setting.Deci)))
                                        vh3a.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        vh3a.Parameters.AddWithValue("@cd", "Cr")
                                        vh3a.Parameters.AddWithValue("@debit", 0)
                                        vh3a.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("amtCheque")), setupmodule.Setting.Deci)))
                                    End If
                                    vh3a.Parameters.AddWithValue("@pcode1", dr("codep"))
                                    vh3a.Parameters.AddWithValue("@ceby", dr("ceby"))
                                    vh3a.Parameters.AddWithValue("@cdt", dr("cedt"))
                                    vh3a.Parameters.AddWithValue("@cmby", dr("cmby"))
                                    vh3a.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                    sno = sno + 1
                                    vh3a.Parameters.AddWithValue("@e_no", sno)
                                    vh3a.Parameters.AddWithValue("@eno", sno)
                                    vh3a.Parameters.AddWithValue("@book", bookcode)
                                    vh3a.Parameters.AddWithValue("@type", vcode)
                                    vh3a.Parameters.AddWithValue("@remark", dr("vcn"))
                                    vh3a.Parameters.AddWithValue("@remark1", "")
                                    vh3a.Parameters.AddWithValue("@mr", dr("mr"))
                                    vh3a.Parameters.AddWithValue("@syncs", "N")
                                    vh3a.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                                    vh3a.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                                    vh3a.Parameters.AddWithValue("@icode", iq)
                                    vh3a.Parameters.AddWithValue("@iqty", rt)
                                    vh3a.Parameters.AddWithValue("@irate", izz)
                                    vh3a.Parameters.AddWithValue("@no5", 0)
                                    vh3a.Parameters.AddWithValue("@ordno", dr("orn"))
                                    cons.Open()
                                    vh3a.ExecuteNonQuery()
                                    cons.Close()
                                End If

                            End If
                        Catch ex As Exception
                            ErrorInfoForm.lblLineNo.Text = "7"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    Else
                        ' Any other status posts one party row for final on the mcd side, with a
                        ' ledger balance update and a blank pcode1 that the closing update fills.
                        ' A failure reports code 8.
                        Try
                            Dim adpc As OleDb.OleDbCommand
                            adpc = New OleDb.OleDbCommand
                            adpc.Connection = cons
                            adpc.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpc.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpc.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpc.Parameters.AddWithValue("@pcode", dr("codep").ToString)
                            adpc.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                adpc.Parameters.AddWithValue("@cd", "Dr")
                                adpc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                adpc.Parameters.AddWithValue("@credit", 0)
                                LedgerBalanceUpdate_dtLedger(dr("codep"), Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)), "Dr")
                            Else
                                adpc.Parameters.AddWithValue("@cd", "Cr")
                                adpc.Parameters.AddWithValue("@debit", 0)
                                adpc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)))
                                LedgerBalanceUpdate_dtLedger(dr("codep"), Math.Abs(Math.Round(Val(dr("final")), setupmodule.Setting.Deci)), "Cr")
                            End If
                            adpc.Parameters.AddWithValue("@pcode1", "")
                            adpc.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpc.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpc.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpc.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpc.Parameters.AddWithValue("@e_no", sno)
                            adpc.Parameters.AddWithValue("@eno", sno)
                            adpc.Parameters.AddWithValue("@book", bookcode)
                            adpc.Parameters.AddWithValue("@type", vcode)
                            adpc.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpc.Parameters.AddWithValue("@remark1", "")
                            adpc.Parameters.AddWithValue("@mr", dr("mr"))
                            adpc.Parameters.AddWithValue("@syncs", "N")
                            adpc.Parameters.AddWithValue("@gene1", dr("gene1") & String.Empty)
                            adpc.Parameters.AddWithValue("@ccode", dr("ccode") & String.Empty)
                            adpc.Parameters.AddWithValue("@icode", iq)
                            adpc.Parameters.AddWithValue("@iqty", rt)
                            adpc.Parameters.AddWithValue("@irate", izz)
                            adpc.Parameters.AddWithValue("@no5", 0)
                            adpc.Parameters.AddWithValue("@ordno", dr("orn"))
                            cons.Open()
                            adpc.ExecuteNonQuery()
                            cons.Close()
                        Catch frm As Exception
                            ErrorInfoForm.lblLineNo.Text = "8"
                            ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                            ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                            ErrorInfoForm.ShowDialog()
                        End Try
                    End If
                End If

                ' GOdownTaxAdjustment is a gdata.Select filter. Left empty it selects every row of
                ' gdata in the per-group loop below.
                Dim GOdownTaxAdjustment As String = String.Empty

                'Insert into bill the GST amount depending upon the store godown code
                If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y" And dr("type") = "S" And setupmodule.Setting.StoreItemWise_OtherAccount = "Y" And setupmodule.Setting.StoreItemWise_StoreCode <> "0" Then

                    GOdownTaxAdjustment = "godwon='" & setupmodule.Setting.StoreItemWise_StoreCode & "'"

                    cyn = 0
                    cxn = 0
                    ' cyn, cxn and gst start from zero here because they are summed over several
                    ' rows, unlike in the per-group loop where they are assigned per group.
                    gst = 0

                    ' Sums excise into cyn, rate_qty_dis into cxn and the three GST amounts into
                    ' gst over the store's rows. Example: two rows of 1000 and 500 with 180 and 90
                    ' of GST and no excise give cxn 1500 and gst 270.
                    Dim mtsr() As DataRow = gdata.Select(GOdownTaxAdjustment, "tax")
                    For Each mdr As DataRow In mtsr
                        cyn = cyn + mdr("excise")
                        cxn = cxn + mdr("rate_qty_dis")
                        gst = gst + (mdr("sgstamo") + mdr("Cgstamo") + mdr("Igstamo"))
                    Next
                    ' Nothing is posted for the store when both gst and cxn are zero, even if
                    ' excise is not.
                    If gst <> 0 Or cxn <> 0 Then
                        Dim adprs As OleDb.OleDbCommand
                        adprs = New OleDb.OleDbCommand
                        adprs.Connection = cons
                        ' This and every later row use the shorter 20-column insert, so mr, gene1,
                        ' ccode, the item fields and ordno are not set on them.
                        adprs.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        adprs.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        adprs.Parameters.AddWithValue("@voucher", dr("voucher"))
                        adprs.Parameters.AddWithValue("@pcode", "177")
                        adprs.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        ' The side follows mjcd, flipped by the sign of cxn: with mjcd Cr a
                        ' positive cxn credits and anything else debits; with mjcd Dr a negative
                        ' cxn debits and anything else credits. The amount is cxn + gst + cyn
                        ' rounded to Deci and made positive, so the example above credits 1770 on
                        ' an S bill with a non-negative total.
                        If mjcd = "Cr" Then
                            If cxn > 0 Then
                                adprs.Parameters.AddWithValue("@cd", "Cr")
                                adprs.Parameters.AddWithValue("@debit", 0)
                                adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                            Else
                                adprs.Parameters.AddWithValue("@cd", "Dr")
                                adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                adprs.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            If cxn < 0 Then
                                adprs.Parameters.AddWithValue("@cd", "Dr")
                                adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                adprs.Parameters.AddWithValue("@credit", 0)
                            Else
                                adprs.Parameters.AddWithValue("@cd", "Cr")
                                adprs.Parameters.AddWithValue("@debit", 0)
                                adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                            End If
                        End If
                        adprs.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                        adprs.Parameters.AddWithValue("@ceby", dr("ceby"))
                        adprs.Parameters.AddWithValue("@cdt", dr("cedt"))
                        adprs.Parameters.AddWithValue("@cmby", dr("cmby"))
                        adprs.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        adprs.Parameters.AddWithValue("@e_no", sno)
                        adprs.Parameters.AddWithValue("@eno", sno)
                        adprs.Parameters.AddWithValue("@book", bookcode)
                        adprs.Parameters.AddWithValue("@type", vcode)
                        adprs.Parameters.AddWithValue("@remark", dr("vcn"))
                        adprs.Parameters.AddWithValue("@remark1", "")
                        adprs.Parameters.AddWithValue("@syncs", "N")
                        adprs.Parameters.AddWithValue("@no5", 0)
                        cons.Open()
                        adprs.ExecuteNonQuery()
                        cons.Close()
                    End If
                    ' From here the per-group loop selects only rows of other godowns, since the
                    ' lump row already covers the store's groups.
                    GOdownTaxAdjustment = "godwon<>'" & setupmodule.Setting.StoreItemWise_StoreCode & "'"
                End If
                ' othe1 and countrystatecheck are set only when TaxOnMargin is Y and a support row
                ' matches, and they are not reset between groups.
                Dim othe1 As Double
                othe1 = 0
                Dim countrystatecheck As String = "LOCAL"
                ' Each group is posted inside its own Try, so a failure reports code 9 and moves
                ' on to the next group. Rows come sorted by tax code, which fixes their insertion
                ' order and so their sno values.
                For Each mdr As DataRow In gdata.Select(GOdownTaxAdjustment, "tax")
                    Try
                        ' amt carries the second LOCAL tax amount and is cleared per group, so
                        ' CENTRAL and custom groups never reach the byr2 row.
                        amt = 0
                        ' Custom sales groups take their sales and tax account codes directly from
                        ' mfrmisc1 and mfrmisc2, without a dtSupportAll lookup.
                        If (mdr("mfrmisc1") <> "" And mdr("mfrmisc1") <> "LOCAL") And mdr("mfrmisc1") <> "CENTRAL" Then
                            cyn = mdr("excise")
                            cxn = mdr("rate_qty_dis")
                            gst = mdr("sstaamo")
                            ' salescode and uptax take the custom codes here, replacing whatever
                            ' an earlier group or the header left in them.
                            salescode = mdr("mfrmisc1")
                            uptax = mdr("mfrmisc2")
                        Else


                            ' The same filter as the creation pass above, built from this group's
                            ' rates and tax code; the support row it finds supplies the account
                            ' codes for posting.
                            ledger = "misc4='gst' " & IIf(mdr("mfrmisc1") = "LOCAL", " and sgcode='J62' and tax=" & mdr("sgst") & " and iper=" & mdr("cgst"), " and sgcode='J61' and tax=" & mdr("igst")) & " " & IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & mdr("tax") & "'", " and substring(type,1,1)='" & Mid(mdr("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(mdr("tax"), 3, 1) & "'") & ""

                            Dim smdr() As DataRow

                            ' Only the first matching row is used, through Exit For. Its scode,
                            ' tcode and, for LOCAL, misc2 become the sales, tax and second tax
                            ' accounts; LOCAL splits gst = sgstamo and amt = cgstamo, and CENTRAL
                            ' puts igstamo in gst. An exception inside is swallowed and the next
                            ' match tried.
                            smdr = dtSupportAll.Select(ledger)
                            For Each rdrdr As DataRow In smdr
                                Try

                                    cyn = mdr("excise")
                                    cxn = mdr("rate_qty_dis")

                                    ' With TaxOnMargin Y, othe1 is the group's non_taxable minus
                                    ' its rate_qty_dis, that is the sums of the source
                                    ' rate_qty_dis and ammmount columns. Example: 1100 and 1000
                                    ' give othe1 100.
                                    If setupmodule.Setting.TaxOnMargin = "Y" Then
                                        othe1 = mdr("non_taxable") - cxn
                                        countrystatecheck = mdr("mfrmisc1")
                                    End If

                                    If mdr("mfrmisc1") = "LOCAL" Then
                                        gst = mdr("sgstamo")
                                        amt = mdr("cgstamo")
                                        salesname = rdrdr("sname").ToString
                                        byr1 = rdrdr("TNAME").ToString
                                        salescode = rdrdr("scode")
                                        uptax = rdrdr("tcode")
                                        byr2 = rdrdr("misc2")
                                    ElseIf mdr("mfrmisc1") = "CENTRAL" Then
                                        gst = mdr("igstamo")
                                        salesname = rdrdr("sname").ToString
                                        byr1 = rdrdr("TNAME").ToString
                                        salescode = rdrdr("scode")
                                        uptax = rdrdr("tcode")
                                    End If

                                    Dim td As Double = rdrdr("tax")
                                    Dim tt As String = rdrdr("Type")
                                    Exit For
                                Catch exuu As Exception

                                End Try
                            Next

                        End If
                        ' With both Excise and ExciseRound Y, excise is rounded to a whole number
                        ' before posting. Math.Round rounds halves to even, so 12.5 becomes 12 and
                        ' 13.5 becomes 14.
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseRound = "Y" Then
                            cyn = Math.Round(cyn, 0)
                        End If

                        ' The margin row goes to the literal code 188 for LOCAL and 189 otherwise,
                        ' and that code becomes the pending pcode1 value for blank rows. For S, DS
                        ' and O a positive othe1 credits and a negative one debits; other types
                        ' reverse it. Example: othe1 100 on an S bill credits 100 to 188.
                        If setupmodule.Setting.TaxOnMargin = "Y" Then
                            If othe1 <> 0 Then
                                Dim raa As OleDb.OleDbCommand
                                raa = New OleDb.OleDbCommand
                                raa.Connection = cons
                                raa.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                raa.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                raa.Parameters.AddWithValue("@voucher", dr("voucher"))
                                If countrystatecheck = "LOCAL" Then
                                    raa.Parameters.AddWithValue("@pcode", "188")
                                    otherstringname = "188"
                                Else
                                    raa.Parameters.AddWithValue("@pcode", "189")
                                    otherstringname = "189"
                                End If
                                raa.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                                    If othe1 > 0 Then
                                        raa.Parameters.AddWithValue("@cd", "Cr")
                                        raa.Parameters.AddWithValue("@debit", 0)
                                        raa.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(othe1), setupmodule.Setting.Deci)))

                                    Else
                                        raa.Parameters.AddWithValue("@cd", "Dr")
                                        raa.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(othe1), setupmodule.Setting.Deci)))
                                        raa.Parameters.AddWithValue("@credit", 0)


                                    End If
                                Else
                                    If othe1 > 0 Then
                                        raa.Parameters.AddWithValue("@cd", "Dr")
                                        raa.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(othe1), setupmodule.Setting.Deci)))
                                        raa.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        raa.Parameters.AddWithValue("@cd", "Cr")
                                        raa.Parameters.AddWithValue("@debit", 0)
                                        raa.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(othe1), setupmodule.Setting.Deci)))
                                    End If
                                End If
                                raa.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                                raa.Parameters.AddWithValue("@ceby", dr("ceby"))
                                raa.Parameters.AddWithValue("@cdt", dr("cedt"))
                                raa.Parameters.AddWithValue("@cmby", dr("cmby"))
                                raa.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                raa.Parameters.AddWithValue("@e_no", sno)
                                raa.Parameters.AddWithValue("@eno", sno)
                                raa.Parameters.AddWithValue("@book", bookcode)
                                raa.Parameters.AddWithValue("@type", vcode)
                                raa.Parameters.AddWithValue("@remark", dr("vcn"))
                                raa.Parameters.AddWithValue("@remark1", "")
                                raa.Parameters.AddWithValue("@syncs", "N")
                                raa.Parameters.AddWithValue("@no5", 0)
                                cons.Open()
                                raa.ExecuteNonQuery()
                                cons.Close()
                            End If
                        End If

                        ' A sales row is written when either gst or cxn is non-zero. Its account
                        ' is salescode, which also becomes the value the closing update writes
                        ' into blank pcode1 fields.
                        If gst <> 0 Or cxn <> 0 Then
                            Dim adprs As OleDb.OleDbCommand
                            adprs = New OleDb.OleDbCommand
                            adprs.Connection = cons
                            adprs.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adprs.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adprs.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adprs.Parameters.AddWithValue("@pcode", salescode.ToString)
                            otherstringname = salescode.ToString
                            adprs.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            ' For S, DS and O a positive cxn credits and zero or negative debits;
                            ' other types reverse it. Tax codes starting with P fold gst into the
                            ' sales row and others do not; excise is folded in unless
                            ' ExciseAccount is Y, which gives it its own row. Example: a P code
                            ' with cxn 1000, gst 180, cyn 20 and ExciseAccount N posts 1200.
                            If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                                If cxn > 0 Then
                                    adprs.Parameters.AddWithValue("@cd", "Cr")
                                    adprs.Parameters.AddWithValue("@debit", 0)
                                    If (Left(mdr("tax").ToString, 1)) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    End If
                                Else
                                    adprs.Parameters.AddWithValue("@cd", "Dr")
                                    If (Left(mdr("tax").ToString, 1)) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    End If
                                    adprs.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If cxn > 0 Then
                                    adprs.Parameters.AddWithValue("@cd", "Dr")
                                    If (Left(mdr("tax").ToString, 1)) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cxn + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    End If
                                    adprs.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adprs.Parameters.AddWithValue("@cd", "Cr")
                                    adprs.Parameters.AddWithValue("@debit", 0)
                                    If (Left(mdr("tax").ToString, 1)) = "P" Then
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + gst + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    Else
                                        If setupmodule.Setting.ExciseAccount = "Y" Then
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn), setupmodule.Setting.Deci)))
                                        Else
                                            adprs.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cxn + cyn), setupmodule.Setting.Deci)))
                                        End If
                                    End If
                                End If
                            End If
                            adprs.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adprs.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adprs.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adprs.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adprs.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adprs.Parameters.AddWithValue("@e_no", sno)
                            adprs.Parameters.AddWithValue("@eno", sno)
                            adprs.Parameters.AddWithValue("@book", bookcode)
                            adprs.Parameters.AddWithValue("@type", vcode)
                            adprs.Parameters.AddWithValue("@remark", dr("vcn"))
                            adprs.Parameters.AddWithValue("@remark1", "")
                            adprs.Parameters.AddWithValue("@syncs", "N")
                            adprs.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adprs.ExecuteNonQuery()
                            cons.Close()

                            ' Tax rows are written only for codes starting with T, so P codes,
                            ' whose tax is already in the sales row, and exempt codes get none.
                            ' This row posts gst to uptax, crediting a positive gst for S, DS and
                            ' O and debiting it for other types.
                            If (Left(mdr("tax").ToString, 1)) = "T" And gst <> 0 Then
                                Dim adprst As OleDb.OleDbCommand
                                adprst = New OleDb.OleDbCommand
                                adprst.Connection = cons
                                adprst.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                adprst.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                adprst.Parameters.AddWithValue("@voucher", dr("voucher"))
                                adprst.Parameters.AddWithValue("@pcode", uptax.ToString)
                                adprst.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                                    If gst > 0 Then
                                        adprst.Parameters.AddWithValue("@cd", "Cr")
                                        adprst.Parameters.AddWithValue("@debit", 0)
                                        adprst.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(gst), setupmodule.Setting.Deci)))
                                    Else
                                        adprst.Parameters.AddWithValue("@cd", "Dr")
                                        adprst.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(gst), setupmodule.Setting.Deci)))
                                        adprst.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If gst > 0 Then
                                        adprst.Parameters.AddWithValue("@cd", "Dr")
                                        adprst.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(gst), setupmodule.Setting.Deci)))
                                        adprst.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        adprst.Parameters.AddWithValue("@cd", "Cr")
                                        adprst.Parameters.AddWithValue("@debit", 0)
                                        adprst.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(gst), setupmodule.Setting.Deci)))
                                    End If
                                End If
                                adprst.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                                adprst.Parameters.AddWithValue("@ceby", dr("ceby"))
                                adprst.Parameters.AddWithValue("@cdt", dr("cedt"))
                                adprst.Parameters.AddWithValue("@cmby", dr("cmby"))
                                adprst.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                adprst.Parameters.AddWithValue("@e_no", sno)
                                adprst.Parameters.AddWithValue("@eno", sno)
                                adprst.Parameters.AddWithValue("@book", bookcode)
                                adprst.Parameters.AddWithValue("@type", vcode)
                                adprst.Parameters.AddWithValue("@remark", dr("vcn"))
                                adprst.Parameters.AddWithValue("@remark1", "")
                                adprst.Parameters.AddWithValue("@syncs", "N")
                                adprst.Parameters.AddWithValue("@no5", 0)
                                cons.Open()
                                adprst.ExecuteNonQuery()
                                cons.Close()
                            End If

                            ' The second LOCAL tax row posts amt to byr2, the misc2 code of the
                            ' matched support row. amt is 0 for every other group, so only LOCAL T
                            ' codes with a matched support row reach it.
                            If (Left(mdr("tax").ToString, 1)) = "T" And amt <> 0 Then
                                Dim adprst As OleDb.OleDbCommand
                                adprst = New OleDb.OleDbCommand
                                adprst.Connection = cons
                                adprst.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                adprst.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                adprst.Parameters.AddWithValue("@voucher", dr("voucher"))
                                adprst.Parameters.AddWithValue("@pcode", byr2.ToString)
                                adprst.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                                    If amt > 0 Then
                                        adprst.Parameters.AddWithValue("@cd", "Cr")
                                        adprst.Parameters.AddWithValue("@debit", 0)
                                        adprst.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amt), setupmodule.Setting.Deci)))
                                    Else
                                        adprst.Parameters.AddWithValue("@cd", "Dr")
                                        adprst.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amt), setupmodule.Setting.Deci)))
                                        adprst.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If amt > 0 Then
                                        adprst.Parameters.AddWithValue("@cd", "Dr")
                                        adprst.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(amt), setupmodule.Setting.Deci)))
                                        adprst.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        adprst.Parameters.AddWithValue("@cd", "Cr")
                                        adprst.Parameters.AddWithValue("@debit", 0)
                                        adprst.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(amt), setupmodule.Setting.Deci)))
                                    End If
                                End If
                                adprst.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                                adprst.Parameters.AddWithValue("@ceby", dr("ceby"))
                                adprst.Parameters.AddWithValue("@cdt", dr("cedt"))
                                adprst.Parameters.AddWithValue("@cmby", dr("cmby"))
                                adprst.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                adprst.Parameters.AddWithValue("@e_no", sno)
                                adprst.Parameters.AddWithValue("@eno", sno)
                                adprst.Parameters.AddWithValue("@book", bookcode)
                                adprst.Parameters.AddWithValue("@type", vcode)
                                adprst.Parameters.AddWithValue("@remark", dr("vcn"))
                                adprst.Parameters.AddWithValue("@remark1", "")
                                adprst.Parameters.AddWithValue("@syncs", "N")
                                adprst.Parameters.AddWithValue("@no5", 0)
                                cons.Open()
                                adprst.ExecuteNonQuery()
                                cons.Close()
                            End If

                            ' With ExciseAccount Y, a non-zero excise gets its own row on the
                            ' literal code 161 under the same sign rule; with the setting off it
                            ' was already added into the sales row.
                            If cyn <> 0 And setupmodule.Setting.ExciseAccount = "Y" Then
                                Dim adprc As OleDb.OleDbCommand
                                adprc = New OleDb.OleDbCommand
                                adprc.Connection = cons
                                adprc.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                adprc.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                adprc.Parameters.AddWithValue("@voucher", dr("voucher"))
                                adprc.Parameters.AddWithValue("@pcode", "161") '' write in set upon excise ac(sname1)
                                adprc.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                                    If cyn > 0 Then
                                        adprc.Parameters.AddWithValue("@cd", "Cr")
                                        adprc.Parameters.AddWithValue("@debit", 0)
                                        adprc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cyn), setupmodule.Setting.Deci)))
                                    Else
                                        adprc.Parameters.AddWithValue("@cd", "Dr")
                                        adprc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cyn), setupmodule.Setting.Deci)))
                                        adprc.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If cyn > 0 Then
                                        adprc.Parameters.AddWithValue("@cd", "Dr")
                                        adprc.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(cyn), setupmodule.Setting.Deci)))
                                        adprc.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        adprc.Parameters.AddWithValue("@cd", "Cr")
                                        adprc.Parameters.AddWithValue("@debit", 0)
                                        adprc.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(cyn), setupmodule.Setting.Deci)))
                                    End If
                                End If
                                adprc.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                                adprc.Parameters.AddWithValue("@ceby", dr("ceby"))
                                adprc.Parameters.AddWithValue("@cdt", dr("cedt"))
                                adprc.Parameters.AddWithValue("@cmby", dr("cmby"))
                                adprc.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                adprc.Parameters.AddWithValue("@e_no", sno)
                                adprc.Parameters.AddWithValue("@eno", sno)
                                adprc.Parameters.AddWithValue("@book", bookcode)
                                adprc.Parameters.AddWithValue("@type", vcode)
                                adprc.Parameters.AddWithValue("@remark", dr("vcn"))
                                adprc.Parameters.AddWithValue("@remark1", "")
                                adprc.Parameters.AddWithValue("@syncs", "N")
                                adprc.Parameters.AddWithValue("@no5", 0)
                                cons.Open()
                                adprc.ExecuteNonQuery()
                                cons.Close()
                            End If
                        End If

                    Catch exu As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales and Tax Voucher "
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next

                ' A non-zero sexiamo on the header posts one row to the literal code 184. Under
                ' mcd Dr a negative value debits and a positive one credits; under mcd Cr the
                ' reverse. A failure reports code 11.
                Try
                    If Val(dr("sexiamo") & String.Empty) <> 0 Then
                        Dim acm As OleDb.OleDbCommand
                        acm = New OleDb.OleDbCommand
                        acm.Connection = cons
                        acm.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        acm.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        acm.Parameters.AddWithValue("@voucher", dr("voucher"))
                        acm.Parameters.AddWithValue("@pcode", "184")
                        acm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        If mcd = "Dr" Then
                            If dr("sexiamo") < 0 Then
                                acm.Parameters.AddWithValue("@cd", "Dr")
                                acm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci)))
                                acm.Parameters.AddWithValue("@credit", 0)
                            Else
                                acm.Parameters.AddWithValue("@cd", "Cr")
                                acm.Parameters.AddWithValue("@debit", 0)
                                acm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci)))
                            End If
                        Else
                            If dr("sexiamo") > 0 Then
                                acm.Parameters.AddWithValue("@cd", "Dr")
                                acm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci)))
                                acm.Parameters.AddWithValue("@credit", 0)
                            Else
                                acm.Parameters.AddWithValue("@cd", "Cr")
                                acm.Parameters.AddWithValue("@debit", 0)
                                acm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("sexiamo")), setupmodule.Setting.Deci)))
                            End If
                        End If
                        acm.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                        acm.Parameters.AddWithValue("@ceby", dr("ceby"))
                        acm.Parameters.AddWithValue("@cdt", dr("cedt"))
                        acm.Parameters.AddWithValue("@cmby", dr("cmby"))
                        acm.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        acm.Parameters.AddWithValue("@e_no", sno)
                        acm.Parameters.AddWithValue("@eno", sno)
                        acm.Parameters.AddWithValue("@book", bookcode)
                        acm.Parameters.AddWithValue("@type", vcode)
                        acm.Parameters.AddWithValue("@remark", dr("vcn"))
                        acm.Parameters.AddWithValue("@remark1", "")
                        acm.Parameters.AddWithValue("@syncs", "N")
                        acm.Parameters.AddWithValue("@no5", 0)
                        cons.Open()
                        acm.ExecuteNonQuery()
                        cons.Close()
                    End If
                Catch exo As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                ' Round-off goes to the literal code 121. For S, DS and O a negative Round debits
                ' and a positive one credits, whatever the total; for other types it credits only
                ' when Round is negative and the total is positive, and debits otherwise. Example:
                ' a W bill with total 999.6 and Round -0.4 credits 0.4.
                If dr("Round") <> 0 Then
                    Try
                        Dim acmr As OleDb.OleDbCommand
                        acmr = New OleDb.OleDbCommand
                        acmr.Connection = cons
                        acmr.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        acmr.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        acmr.Parameters.AddWithValue("@voucher", dr("voucher"))
                        acmr.Parameters.AddWithValue("@pcode", "121")
                        acmr.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        If dr("type") = "S" Or dr("type") = "DS" Or dr("type") = "O" Then
                            If dr("final") + dr("cash") > 0 Then
                                If dr("Round") < 0 Then
                                    acmr.Parameters.AddWithValue("@cd", "Dr")
                                    acmr.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                                    acmr.Parameters.AddWithValue("@credit", 0)
                                Else
                                    acmr.Parameters.AddWithValue("@cd", "Cr")
                                    acmr.Parameters.AddWithValue("@debit", 0)
                                    acmr.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("Round") < 0 Then
                                    acmr.Parameters.AddWithValue("@cd", "Dr")
                                    acmr.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                                    acmr.Parameters.AddWithValue("@credit", 0)
                                Else
                                    acmr.Parameters.AddWithValue("@cd", "Cr")
                                    acmr.Parameters.AddWithValue("@debit", 0)
                                    acmr.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                                End If
                            End If
                        Else
                            If dr("Round") < 0 And dr("final") + dr("cash") > 0 Then
                                acmr.Parameters.AddWithValue("@cd", "Cr")
                                acmr.Parameters.AddWithValue("@debit", 0)
                                acmr.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                            Else
                                acmr.Parameters.AddWithValue("@cd", "Dr")
                                acmr.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("Round")), setupmodule.Setting.Deci)))
                                acmr.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If
                        acmr.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                        acmr.Parameters.AddWithValue("@ceby", dr("ceby"))
                        acmr.Parameters.AddWithValue("@cdt", dr("cedt"))
                        acmr.Parameters.AddWithValue("@cmby", dr("cmby"))
                        acmr.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        acmr.Parameters.AddWithValue("@e_no", sno)
                        acmr.Parameters.AddWithValue("@eno", sno)
                        acmr.Parameters.AddWithValue("@book", bookcode)
                        acmr.Parameters.AddWithValue("@type", vcode)
                        acmr.Parameters.AddWithValue("@remark", dr("vcn"))
                        acmr.Parameters.AddWithValue("@remark1", "")
                        acmr.Parameters.AddWithValue("@syncs", "N")
                        acmr.Parameters.AddWithValue("@no5", 0)
                        cons.Open()
                        acmr.ExecuteNonQuery()
                        cons.Close()
                    Catch exr As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Round"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' tamou collects the other charges whose effect flag is neither Y nor S; their sum
                ' is posted once to the literal code 131 after the three slots.
                Dim tamou As Double
                tamou = 0
                Try
                    ' Other-charge slot 1 posts only with a non-zero amount and a non-blank code.
                    ' Both effect arms write the same row to othcode1, and the non-Y/S arm also
                    ' feeds tamou. Under mcd Dr a positive amount credits and a negative one
                    ' debits; under mcd Cr the reverse. Example: othamt1 50 on an S bill with a
                    ' non-negative total credits 50 to othcode1.
                    If dr("othamt1") <> 0 And dr("othcode1").ToString <> "" Then
                        If dr("otheffect1") = "Y" Or dr("otheffect1") = "S" Then
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpco.Parameters.AddWithValue("@pcode", dr("othcode1").ToString)
                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt1") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt1") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpco.Parameters.AddWithValue("@remark1", "")
                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        Else
                            ' Slot 1 starts tamou by assignment; slots 2 and 3 add to it.
                            tamou = Val(dr("othamt1"))
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpco.Parameters.AddWithValue("@pcode", dr("othcode1").ToString)
                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt1") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt1") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt1")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpco.Parameters.AddWithValue("@remark1", "")
                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        End If
                    End If
                Catch hed As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 1"
                    ErrorInfoForm.ShowDialog()
                End Try

                Try
                    ' Slot 2 follows slot 1's rules with othamt2, othcode2 and otheffect2, and a
                    ' failure reports code 12.
                    If dr("othamt2") <> 0 And dr("othcode2").ToString <> "" Then
                        If dr("otheffect2") = "Y" Or dr("otheffect2") = "S" Then
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpco.Parameters.AddWithValue("@pcode", dr("othcode2").ToString)
                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt2") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt2") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpco.Parameters.AddWithValue("@remark1", "")
                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        Else
                            tamou = tamou + Val(dr("othamt2"))
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpco.Parameters.AddWithValue("@pcode", dr("othcode2").ToString)
                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt2") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt2") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt2")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpco.Parameters.AddWithValue("@remark1", "")
                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        End If
                    End If
                Catch hed As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 2"
                    ErrorInfoForm.ShowDialog()
                End Try
                Try
                    ' Slot 3 shares slot 1's sign rules; only its Y/S arm reacts to
                    ' LessBillSystemRequired, and a failure reports code 13.
                    If dr("othamt3") <> 0 And dr("othcode3").ToString <> "" Then
                        If dr("otheffect3") = "Y" Or dr("otheffect3") = "S" Then
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            ' With LessBillSystemRequired Y, the Y/S arm swaps accounts: the row
                            ' is posted to the party with othcode3 as pcode1, and remark1 reads
                            ' LESS BILL followed by the header's remark4.
                            If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                adpco.Parameters.AddWithValue("@pcode", dr("codep"))
                            Else
                                adpco.Parameters.AddWithValue("@pcode", dr("othcode3").ToString)
                            End If

                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt3") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt3") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                adpco.Parameters.AddWithValue("@pcode1", dr("othcode3"))
                            Else
                                adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            End If

                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            If setupmodule.Setting.LessBillSystemRequired = "Y" Then
                                adpco.Parameters.AddWithValue("@remark1", "LESS BILL " & dr("remark4"))
                            Else
                                adpco.Parameters.AddWithValue("@remark1", "")
                            End If

                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        Else
                            tamou = tamou + Val(dr("othamt3"))
                            Dim adpco As OleDb.OleDbCommand
                            adpco = New OleDb.OleDbCommand
                            adpco.Connection = cons
                            adpco.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            adpco.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                            adpco.Parameters.AddWithValue("@voucher", dr("voucher"))
                            adpco.Parameters.AddWithValue("@pcode", dr("othcode3").ToString)
                            adpco.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                            If mcd = "Dr" Then
                                If dr("othamt3") < 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                End If
                            Else
                                If dr("othamt3") > 0 Then
                                    adpco.Parameters.AddWithValue("@cd", "Dr")
                                    adpco.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                    adpco.Parameters.AddWithValue("@credit", 0)
                                Else
                                    adpco.Parameters.AddWithValue("@cd", "Cr")
                                    adpco.Parameters.AddWithValue("@debit", 0)
                                    adpco.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(dr("othamt3")), setupmodule.Setting.Deci)))
                                End If
                            End If
                            adpco.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                            adpco.Parameters.AddWithValue("@ceby", dr("ceby"))
                            adpco.Parameters.AddWithValue("@cdt", dr("cedt"))
                            adpco.Parameters.AddWithValue("@cmby", dr("cmby"))
                            adpco.Parameters.AddWithValue("@mdt", dr("cmdt"))
                            sno = sno + 1
                            adpco.Parameters.AddWithValue("@e_no", sno)
                            adpco.Parameters.AddWithValue("@eno", sno)
                            adpco.Parameters.AddWithValue("@book", bookcode)
                            adpco.Parameters.AddWithValue("@type", vcode)
                            adpco.Parameters.AddWithValue("@remark", dr("vcn"))
                            adpco.Parameters.AddWithValue("@remark1", "")
                            adpco.Parameters.AddWithValue("@syncs", "N")
                            adpco.Parameters.AddWithValue("@no5", 0)
                            cons.Open()
                            adpco.ExecuteNonQuery()
                            cons.Close()
                        End If
                    End If
                Catch hed As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Other 3"
                    ErrorInfoForm.ShowDialog()
                End Try
                Try
                    ' Posts the deferred charges to 131: a positive tamou debits and a negative
                    ' one credits, which under mcd Dr mirrors the charges' own rows. Example:
                    ' othamt1 50 and othamt2 -20, both with effect N, give tamou 30 and a debit of
                    ' 30.
                    If tamou <> 0 Then
                        Dim acmr As OleDb.OleDbCommand
                        acmr = New OleDb.OleDbCommand
                        acmr.Connection = cons
                        acmr.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        acmr.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                        acmr.Parameters.AddWithValue("@voucher", dr("voucher"))
                        acmr.Parameters.AddWithValue("@pcode", 131)
                        acmr.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                        If tamou > 0 Then
                            acmr.Parameters.AddWithValue("@cd", "Dr")
                            acmr.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(tamou, setupmodule.Setting.Deci)))
                            acmr.Parameters.AddWithValue("@credit", 0)
                        Else
                            acmr.Parameters.AddWithValue("@cd", "Cr")
                            acmr.Parameters.AddWithValue("@debit", 0)
                            acmr.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(tamou, setupmodule.Setting.Deci)))
                        End If
                        acmr.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                        acmr.Parameters.AddWithValue("@ceby", dr("ceby"))
                        acmr.Parameters.AddWithValue("@cdt", dr("cedt"))
                        acmr.Parameters.AddWithValue("@cmby", dr("cmby"))
                        acmr.Parameters.AddWithValue("@mdt", dr("cmdt"))
                        sno = sno + 1
                        acmr.Parameters.AddWithValue("@e_no", sno)
                        acmr.Parameters.AddWithValue("@eno", sno)
                        acmr.Parameters.AddWithValue("@book", bookcode)
                        acmr.Parameters.AddWithValue("@type", vcode)
                        acmr.Parameters.AddWithValue("@remark", dr("vcn"))
                        acmr.Parameters.AddWithValue("@remark1", "")
                        acmr.Parameters.AddWithValue("@syncs", "N")
                        acmr.Parameters.AddWithValue("@no5", 0)
                        cons.Open()
                        acmr.ExecuteNonQuery()
                        cons.Close()
                    End If
                Catch hlp As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()
                End Try
                Try
                    ' misc4 holds a total and a party split written as
                    ' total;;code:amount::code:amount. A blank field or a zero total skips the
                    ' block. Example: 150;;501:100::502:50 posts credits of 100 to 501 and 50 to
                    ' 502.
                    Dim misc4Text As String = Trim(dr("misc4") & String.Empty)
                    Dim misc4Amount As Double = 0
                    If misc4Text.Length > 0 Then
                        ' Val reads the leading number of the part before ;; and stops at the
                        ' first character it cannot parse.
                        misc4Amount = Val(Split(misc4Text, ";;")(0))
                    Else
                        misc4Text = String.Empty
                        misc4Amount = 0
                    End If

                    If misc4Amount <> 0 Then
                        ' A non-zero total with no ;; part throws here and reports code 14. The
                        ' total is not compared with the sum of the entries.
                        Dim nmh() As String = Split(Split(misc4Text, ";;")(1), "::")
                        For ijk As Integer = 0 To nmh.Count - 1
                            Try
                                Dim partyCode As String = String.Empty
                                Dim partyAmount As Double = 0
                                partyCode = Split(nmh(ijk), ":")(0)
                                ' CDbl, unlike Val, throws on text that is not a number; the
                                ' per-entry Try swallows it silently, so a malformed entry is
                                ' skipped while the rest are still posted.
                                partyAmount = CDbl(Split(nmh(ijk), ":")(1))
                                Dim vh1a As OleDb.OleDbCommand
                                vh1a = New OleDb.OleDbCommand
                                vh1a.Connection = cons
                                vh1a.CommandText = "Insert into vouchers(unid,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                vh1a.Parameters.AddWithValue("@unid", dr("unid") & String.Empty)
                                vh1a.Parameters.AddWithValue("@voucher", dr("voucher"))
                                vh1a.Parameters.AddWithValue("@pcode", partyCode)
                                vh1a.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("Date")))
                                ' Split amounts ignore mcd: a negative amount debits and zero or
                                ' positive credits.
                                If partyAmount < 0 Then
                                    vh1a.Parameters.AddWithValue("@cd", "Dr")
                                    vh1a.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(partyAmount, setupmodule.Setting.Deci)))
                                    vh1a.Parameters.AddWithValue("@credit", 0)
                                Else
                                    vh1a.Parameters.AddWithValue("@cd", "Cr")
                                    vh1a.Parameters.AddWithValue("@debit", 0)
                                    vh1a.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(partyAmount, setupmodule.Setting.Deci)))
                                End If
                                vh1a.Parameters.AddWithValue("@pcode1", dr("codep").ToString)
                                vh1a.Parameters.AddWithValue("@ceby", dr("ceby"))
                                vh1a.Parameters.AddWithValue("@cdt", dr("cedt"))
                                vh1a.Parameters.AddWithValue("@cmby", dr("cmby"))
                                vh1a.Parameters.AddWithValue("@mdt", dr("cmdt"))
                                sno = sno + 1
                                vh1a.Parameters.AddWithValue("@e_no", sno)
                                vh1a.Parameters.AddWithValue("@eno", sno)
                                vh1a.Parameters.AddWithValue("@book", bookcode)
                                vh1a.Parameters.AddWithValue("@type", vcode)
                                vh1a.Parameters.AddWithValue("@remark", dr("vcn"))
                                vh1a.Parameters.AddWithValue("@remark1", "")
                                vh1a.Parameters.AddWithValue("@syncs", "N")
                                vh1a.Parameters.AddWithValue("@no5", 0)
                                cons.Open()
                                vh1a.ExecuteNonQuery()
                                cons.Close()
                            Catch ex As Exception

                            End Try
                        Next

                    End If
                Catch hdr As Exception
                    ErrorInfoForm.lblLineNo.Text = "14"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Voucher Other Commision"
                    ErrorInfoForm.ShowDialog()

                End Try
                Dim lmcd As String = String.Empty
                ' Fills every blank pcode1 on rows with this voucher number with otherstringname,
                ' the account of the last margin or sales row written. Party, cash and credit rows
                ' written with a blank pcode1 are completed here. The match is on voucher alone,
                ' not on book or type.
                lmcd = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                Dim ledgerCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(lmcd, cons)
                ledgerCmd.Parameters.AddWithValue("@pcode1", otherstringname)
                ledgerCmd.Parameters.AddWithValue("@voucher", dr("voucher"))
                cons.Open()
                ledgerCmd.ExecuteNonQuery()
                cons.Close()
            End If

        Catch ex As Exception
            ' Any exception not caught by an inner step, such as a missing header column or a
            ' failure of the closing update, is shown as full text. Earlier inserts stay in place
            ' and nothing is rethrown.
            MsgBox(ex.ToString)
        End Try
    End Function


End Module
