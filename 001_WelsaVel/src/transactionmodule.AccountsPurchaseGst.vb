' Turns one purchase bill, a header row plus its item rows, into an ordered list of voucher lines,
' each built by GeneratePurchaseVoucher. Items are first grouped by tax code, rates, tax head and
' optionally godown. Each group needs a supportall entry and its ledgers; any that are missing are
' created through InsertInto_SupportAll_SaleTypes and InsertInto_SupportAll_SalesPurchLedgers.
' Lines are then added for the party or cash, each group's purchase and GST accounts, excise, the
' header amounts and the entries packed into misc4. The account codes in TaxCalculation,
' SgstCalculation and CgstCalculation carry over from one group to the next. At the end, the last
' purchase account code is written into vouchers rows of this bill whose pcode1 is empty.
Imports System.Data.OleDb
Imports System.Math
Imports CyvaVio

Partial Module transactionmodule
    ''' <summary>
    ''' Builds the voucher lines for one purchase bill. Row 0 of mdisDt is the bill header and disDt
    ''' holds its items. For a Type other than P, B, Q, C, CP or DP nothing is added and an empty
    ''' list comes back. Any exception is shown in a message box and an empty list is
    ''' returned.
    ''' </summary>
    Public Function BillUpdate_Accounts_Purchase_GST(ByVal mdisDt As DataTable,
                             ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String) As List(Of AccountVoucherClass)

        ' Lines are added in a fixed order: party and cash, the store-wise line, then per group,
        ' then excise, code 184, rounding, other amounts and misc4 entries.
        Dim Klist As New List(Of AccountVoucherClass)

        Try

            ' An mdisDt with no rows throws here, and the outer handler returns an empty list.
            Dim huDr As DataRow = mdisDt.Rows(0)
            Dim ptype As String = huDr("Type").ToString()

            Dim status As String = huDr("status").ToString()
            Dim codep As String = huDr("codep").ToString()
            Dim coded As String = ""
            Dim codeh As String = ""
            ' rvno is never changed below, so every line receives 0 for it.
            Dim rvno As Double = 0
            Dim salun As String = "", taxun As String = ""

            Dim sScode As String = "", sTcode As String = ""

            ' These are starting account codes. They are replaced by numeric salun/taxun values,
            ' by codes one past the last supportall row, or by a matched supportall row, and
            ' whatever a group sets is still in place for the next group.
            Dim TaxCalculation As Double = 300, SgstCalculation As Double = 400, CgstCalculation As Double = 450
            ' Kept as the new supportall code only when the supportall query below returns no
            ' rows.
            Dim NewAccCode As String = "200"
            Dim ptypeNm As String = ""
            ' htax is always the side opposite ptypeNm, and only the store item-wise line reads
            ' it.
            Dim htax As String = ""

            Dim postflag As Integer = 0

            ' The sign of final + cash picks the party side. For example, final -500 and cash 0
            ' give -500, so type P gets ptypeNm Dr and htax Cr.
            Dim ytotal As Double = Convert.ToDouble(huDr("final")) + Convert.ToDouble(huDr("cash"))

            If ptype = "P" Or ptype = "B" Or ptype = "Q" Or ptype = "C" Or ptype = "CP" Or ptype = "DP" Then
                ' P, CP and C put the party on Cr for a positive total, while DP, B and Q put it
                ' on Dr; coded and codeh are passed unchanged to every line.
                If ptype = "P" Or ptype = "CP" Then
                    coded = "A"
                    codeh = "YE"
                    ptypeNm = If(ytotal < 0, "Dr", "Cr")
                    htax = If(ytotal < 0, "Cr", "Dr")
                ElseIf ptype = "C" Then
                    coded = "E"
                    codeh = "YF"
                    ptypeNm = If(ytotal < 0, "Dr", "Cr")
                    htax = If(ytotal < 0, "Cr", "Dr")
                ElseIf ptype = "DP" Or ptype = "B" Or ptype = "Q" Then
                    coded = "D"
                    codeh = "YB"
                    ptypeNm = If(ytotal < 0, "Cr", "Dr")
                    htax = If(ytotal < 0, "Dr", "Cr")
                End If

                ' A salun that is neither blank, LOCAL nor CENTRAL is read as account numbers
                ' through Val. For example, salun "305" sets TaxCalculation to 305, and
                ' non-numeric text gives 0.
                If huDr("salun").ToString() <> "" AndAlso huDr("salun").ToString() <> "LOCAL" AndAlso huDr("salun").ToString() <> "CENTRAL" Then
                    salun = huDr("salun").ToString()
                    taxun = huDr("taxun").ToString()
                    TaxCalculation = Val(huDr("salun"))
                    SgstCalculation = Val(huDr("taxun"))
                Else
                    ' A blank salun is treated as LOCAL.
                    salun = If(huDr("salun").ToString() = "LOCAL" Or huDr("salun").ToString() = "CENTRAL", huDr("salun").ToString(), "LOCAL")
                    taxun = ""
                End If

                ' A numeric salun from the first branch also falls to the last branch. That branch
                ' writes LOCAL back into the caller's header row, so from here salun is always
                ' LOCAL or CENTRAL, while taxun may still hold the header value.
                If salun = "LOCAL" Then
                    sScode = "J52" : sTcode = "D12"
                ElseIf salun = "CENTRAL" Then
                    sScode = "J51" : sTcode = "D11"
                Else
                    huDr("salun") = "LOCAL"
                    salun = "LOCAL"
                    sScode = "J52" : sTcode = "D12"
                End If

                ' Rows marked DELETE or CANCEL are left out. A DBNull in any Double column makes
                ' Field(Of Double) throw, which ends in an empty list.
                Dim qur = (From p In disDt
                           Where p.Field(Of String)("mfritem") <> "DELETE" AndAlso p.Field(Of String)("mfritem") <> "CANCEL"
                           Select taxStr = p.Field(Of String)("tax"), igstp = p.Field(Of Double)("igstp"), sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"),
                                  flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), ammmount = p.Field(Of Double)("ammmount"),
                                  exiamo = p.Field(Of Double)("exiamo"), igstt = p.Field(Of Double)("igstt"), sgstt = p.Field(Of Double)("sgstt"),
                                  cgstt = p.Field(Of Double)("cgstt"), sstaamo = p.Field(Of Double)("sstaamo")).ToList()

                ' For type P, flag "9" rows are negated, so they reduce their group. For example,
                ' rows of 1000 and a flag-9 row of 200 with the same key total 800. Godown joins
                ' the key only when item-wise store posting is on and the store code is not "0";
                ' otherwise all godowns merge.
                Dim Ytaxcsv = (From p In qur
                               Let sign = If(ptype = "P" AndAlso p.flag = "9", -1.0, 1.0)
                               Let taxHead = salun
                               Let adjGodown = If(Setting.StoreItemWise_OtherAccount = "Y" AndAlso Setting.StoreItemWise_StoreCode <> "0", p.godwon, String.Empty)
                               Select tax = p.taxStr, igst = p.igstp, sgst = p.sgstp, cgst = p.cgstp,
                                      mfrmisc1 = taxHead, mfrmisc2 = taxun, godwon = adjGodown,
                                      rate_qty_dis = p.ammmount * sign, sgstamo = p.sgstt * sign, cgstamo = p.cgstt * sign,
                                      igstamo = p.igstt * sign, excise = p.exiamo * sign, sstaamo = p.sstaamo * sign
                               Group By tax, igst, sgst, cgst, mfrmisc1, mfrmisc2, godwon
                               Into g = Group
                               Select tax, igst, sgst, cgst, mfrmisc1, mfrmisc2, godwon,
                                      rate_qty_dis = g.Sum(Function(x) x.rate_qty_dis),
                                      sgstamo = g.Sum(Function(x) x.sgstamo),
                                      cgstamo = g.Sum(Function(x) x.cgstamo),
                                      igstamo = g.Sum(Function(x) x.igstamo),
                                      excise = g.Sum(Function(x) x.excise),
                                      sstaamo = g.Sum(Function(x) x.sstaamo)).ToList()

                ' Ensures each group has a supportall entry and ledgers before any voucher line
                ' uses its codes.
                For Each cn In Ytaxcsv
                    If cn.mfrmisc1 = "" Or cn.mfrmisc1 = "LOCAL" Or cn.mfrmisc1 = "CENTRAL" Then
                        ' LOCAL matches on sgcode J52, with tax equal to the SGST rate and iper
                        ' equal to the CGST rate, and other heads match on J51 with the IGST rate.
                        ' With PurInExAccount Y the whole type must match; otherwise only its
                        ' first and third characters are compared.
                        Dim sq As String = "misc4='gst' " &
                              If(cn.mfrmisc1 = "LOCAL", " and sgcode='J52' and tax=" & cn.sgst & " and iper=" & cn.cgst, " and sgcode='J51' and tax=" & cn.igst) & " " &
                              If(setupmodule.Setting.PurInExAccount = "Y", " and type='" & cn.tax & "'", " and substring(type,1,1)='" & Mid(cn.tax, 1, 1) & "' and substring(type,3,1)='" & Mid(cn.tax, 3, 1) & "'")

                        ' Reads every J5/J6 supportall row in numeric code order so that the last
                        ' row holds the highest code. The server path casts code to int, and the
                        ' other path uses val.
                        If Not dtSupportAll.Select(sq, "code").Length > 0 Then
                            Using con As New OleDbConnection(connectionString)
                                Dim lq As String = If(DataFrom = "server", "select * from supportall where (left(sgcode,2) = 'J5' OR left(sgcode,2) = 'J6') order by cast(code as int)", "select * from supportall where (left(sgcode,2) = 'J5' or left(sgcode,2) = 'J6') order by val(code)")
                                Dim sDs As New DataSet()
                                Using da As New OleDbDataAdapter(lq, con)
                                    da.Fill(sDs, "supportall")
                                End Using
                                If sDs.Tables("supportall").Rows.Count > 0 Then
                                    Dim lastRow As DataRow = sDs.Tables("supportall").Rows(sDs.Tables("supportall").Rows.Count - 1)
                                    ' New codes are one past the last row. For example, code 57,
                                    ' scode 360, tcode 460 and misc2 0 give 58, 361 and 461, and
                                    ' CgstCalculation is 461 + 50 = 511; with misc2 520 it would
                                    ' be 521.
                                    Dim newCode As Double = Val(lastRow("code")) + 1
                                    NewAccCode = newCode.ToString()
                                    TaxCalculation = Val(lastRow("scode")) + 1
                                    SgstCalculation = Val(lastRow("tcode")) + 1
                                    CgstCalculation = If(Val(lastRow("misc2").ToString()) > 0, Val(lastRow("misc2").ToString()) + 1, SgstCalculation + 50)
                                End If
                                ' A failure here shows the error dialog and moves on to the next
                                ' group instead of abandoning the bill.
                                Try
                                    Dim purName As String = ""
                                    Dim taxName As String = ""
                                    Dim taxName2 As String = ""
                                    Dim shortName As String = ""
                                    ' Tax codes starting with T and ending in S or M get
                                    ' rate-based names, and codes starting with E get the exempted
                                    ' names. Any other code skips the entry insert but still
                                    ' reaches the ledger inserts below with empty names.
                                    If Left(cn.tax, 1) = "T" Then
                                        If Right(cn.tax, 1) = "S" Then
                                            If cn.mfrmisc1 = "LOCAL" Then
                                                sScode = "J52" : sTcode = "D12"
                                                ' The pattern is "0." followed by DecimalGSTper
                                                ' zeros. With 2 decimals and rates 9 + 9, this gives
                                                ' "LP GST 18.00 %".
                                                shortName = "LP GST " & Format(cn.sgst + cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                purName = "LOCAL GST PURCHASE " & Format(cn.sgst + cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName = "LOCAL S-GST PURCHASE TAX " & Format(cn.sgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName2 = "LOCAL C-GST PURCHASE TAX " & Format(cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                            ElseIf cn.mfrmisc1 = "CENTRAL" Then
                                                sScode = "J51" : sTcode = "D11"
                                                shortName = "CP GST " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                ' CENTRAL names use igst, since interstate lines carry zero sgst and cgst.
                                                purName = "CENTRAL GST PURCHASE " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName = "CENTRAL I-GST PURCHASE TAX " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName2 = "CENTRAL I-GST PURCHASE TAX " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                            End If
                                            ' LOCAL passes the SGST rate as the tax rate and CGST
                                            ' as the second rate, while CENTRAL passes IGST.
                                            InsertInto_SupportAll_SaleTypes(con, NewAccCode, shortName, sScode, TaxCalculation.ToString(), purName, sTcode, SgstCalculation.ToString(), taxName, If(cn.mfrmisc1 = "LOCAL", cn.sgst, cn.igst), cn.tax, "N", "ptype", sTcode, CgstCalculation.ToString(), cn.cgst, taxName2, "gst")
                                        ElseIf Right(cn.tax, 1) = "M" Then
                                            If cn.mfrmisc1 = "LOCAL" Then
                                                sScode = "J52" : sTcode = "D12"
                                                shortName = "LP GST " & Format(cn.sgst + cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                purName = "LOCAL GST PURCHASE MRP " & Format(cn.sgst + cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName = "LOCAL S-GST PURCHASE TAX ON MRP " & Format(cn.sgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName2 = "LOCAL C-GST PURCHASE TAX ON MRP " & Format(cn.cgst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                            ElseIf cn.mfrmisc1 = "CENTRAL" Then
                                                sScode = "J51" : sTcode = "D11"
                                                shortName = "CP GST " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                purName = "CENTRAL GST PURCHASE MRP " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName = "CENTRAL I-GST PURCHASE TAX ON MRP " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                                taxName2 = "CENTRAL I-GST PURCHASE TAX ON MRP " & Format(cn.igst, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalGSTper))) & " %"
                                            End If
                                            InsertInto_SupportAll_SaleTypes(con, NewAccCode, shortName, sScode, TaxCalculation.ToString(), purName, sTcode, SgstCalculation.ToString(), taxName, If(cn.mfrmisc1 = "LOCAL", cn.sgst, cn.igst), cn.tax, "N", "ptype", sTcode, CgstCalculation.ToString(), cn.cgst, taxName2, "gst")
                                        End If
                                    ElseIf Left(cn.tax, 1) = "E" Then
                                        If cn.mfrmisc1 = "LOCAL" Then
                                            sScode = "J52" : sTcode = "D12"
                                            shortName = "LP GST EXEMPTED"
                                            purName = "LOCAL GST PURCHASE EXEMPTED"
                                            taxName = "LOCAL GST PURCHASE EXEMPTED TAX"
                                            taxName2 = "LOCAL GST PURCHASE EXEMPTED TAX"
                                        ElseIf cn.mfrmisc1 = "CENTRAL" Then
                                            sScode = "J51" : sTcode = "D11"
                                            shortName = "CP GST EXEMPTED"
                                            purName = "CENTRAL GST PURCHASE EXEMPTED"
                                            taxName = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                            taxName2 = "CENTRAL GST PURCHASE EXEMPTED TAX"
                                        End If
                                        ' Exempted entries are stored with both rates at 0.
                                        InsertInto_SupportAll_SaleTypes(con, NewAccCode, shortName, sScode, TaxCalculation.ToString(), purName, sTcode, SgstCalculation.ToString(), taxName, 0, cn.tax, "N", "ptype", sTcode, CgstCalculation.ToString(), 0, taxName2, "gst")
                                    End If
                                    ' dataTable_SupportAll is called after the entry insert and
                                    ' before the ledger inserts; dataTable_Ledgers follows them. A
                                    ' CENTRAL group gets two ledgers, a LOCAL group three and an
                                    ' exempted group one.
                                    dataTable_SupportAll()
                                    InsertInto_SupportAll_SalesPurchLedgers(con, sScode, TaxCalculation.ToString(), purName)
                                    If Left(cn.tax, 1) <> "E" Then
                                        InsertInto_SupportAll_SalesPurchLedgers(con, sTcode, SgstCalculation.ToString(), taxName)
                                        If cn.mfrmisc1 = "LOCAL" Then
                                            InsertInto_SupportAll_SalesPurchLedgers(con, sTcode, CgstCalculation.ToString(), taxName2)
                                        End If
                                    End If
                                    dataTable_Ledgers()
                                Catch ex As Exception
                                    My.Forms.ErrorInfoForm.lblLineNo.Text = "1-3"
                                    My.Forms.ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    My.Forms.ErrorInfoForm.lblDetail.Text = "Creating Purchase Name / Ledger Error"
                                    My.Forms.ErrorInfoForm.ShowDialog()
                                End Try
                            End Using
                        Else
                            ' Every matching entry is checked against dtLedger by id, and only
                            ' missing ledgers are inserted. Each insert uses its own connection
                            ' and the sScode/sTcode values currently set.
                            For Each sRow As DataRow In dtSupportAll.Select(sq, "code")
                                Dim tcodeId As String = sRow("tcode").ToString()
                                Dim scodeId As String = sRow("scode").ToString()
                                Dim misc2Id As String = sRow("misc2").ToString()
                                If dtLedger.Select("id='" & scodeId & "'").Length = 0 Then
                                    Using con As New OleDbConnection(connectionString)
                                        InsertInto_SupportAll_SalesPurchLedgers(con, sScode, scodeId, sRow("sname").ToString())
                                    End Using
                                End If
                                ' Exempted entries need only the purchase ledger, so the tax
                                ' ledgers are checked only for other types.
                                If Left(sRow("type").ToString(), 1) <> "E" Then
                                    If dtLedger.Select("id='" & tcodeId & "'").Length = 0 Then
                                        Using con As New OleDbConnection(connectionString)
                                            InsertInto_SupportAll_SalesPurchLedgers(con, sTcode, tcodeId, sRow("tname").ToString())
                                        End Using
                                    End If
                                    If dtLedger.Select("id='" & misc2Id & "'").Length = 0 Then
                                        Using con As New OleDbConnection(connectionString)
                                            InsertInto_SupportAll_SalesPurchLedgers(con, sTcode, misc2Id, sRow("misc3").ToString())
                                        End Using
                                    End If
                                End If
                                ' Called after each matching row, before the next row's dtLedger
                                ' lookups.
                                dataTable_Ledgers()
                            Next
                        End If
                    End If
                Next

                Dim scode As Double = 0, sgstQty As Double = 0, rateQtyDis As Double = 0

                ' Each pass overwrites the three values, so what reaches the party and cash lines
                ' comes from the last live row. Flag "5" keeps qty positive, and any other flag
                ' negates it.
                If setupmodule.Setting.QtyInLedger = "Y" Then
                    For Each Qrow As DataRow In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                        scode = Convert.ToDouble(Qrow("code"))
                        rateQtyDis = Convert.ToDouble(Qrow("rate"))
                        sgstQty = If(Qrow("flag").ToString = "5", Convert.ToDouble(Qrow("qty")), Convert.ToDouble(Qrow("qty")) * -1)
                    Next
                End If

                'insert bill

                If status = "CASH" Then
                    ' CASH adds a zero-amount party line (skipped when the party is 2001 itself)
                    ' and then a 2001 line carrying the cash amount. ptypeNm is already Dr or Cr,
                    ' so the If only passes it through.
                    If codep <> "2001" Then Klist.Add(GeneratePurchaseVoucher(huDr, codep, If(ptypeNm = "Cr", "Cr", "Dr"), 0, codep, rvno, coded, codeh, scode, sgstQty, rateQtyDis, Nothing, ""))
                    Klist.Add(GeneratePurchaseVoucher(huDr, "2001", If(ptypeNm = "Cr", "Cr", "Dr"), Val(huDr("cash")), If(codep <> "2001", codep, ""), rvno, coded, codeh, scode, sgstQty, rateQtyDis, Nothing, ""))
                ElseIf status = "SPLIT" Then
                    ' SPLIT posts cash on 2001 and final on the party, each naming the other as
                    ' contra. For example, cash 300 and final 700 give lines of 300 and 700.
                    Klist.Add(GeneratePurchaseVoucher(huDr, "2001", If(ptypeNm = "Cr", "Cr", "Dr"), Val(huDr("cash")), codep, rvno, coded, codeh, scode, sgstQty, rateQtyDis, Nothing, ""))
                    Klist.Add(GeneratePurchaseVoucher(huDr, codep, If(ptypeNm = "Cr", "Cr", "Dr"), Val(huDr("final")), "2001", rvno, coded, codeh, scode, sgstQty, rateQtyDis, Nothing, ""))
                Else
                    ' Any other status posts the final amount on the party alone.
                    Klist.Add(GeneratePurchaseVoucher(huDr, codep, If(ptypeNm = "Cr", "Cr", "Dr"), Val(huDr("final")), "", rvno, coded, codeh, scode, sgstQty, rateQtyDis, Nothing, ""))
                End If
                Dim StoreItemWiseCode As String = If(Setting.StoreItemWise_StoreCode <> "0", Setting.StoreItemWise_StoreCode, "")
                ' Item-wise store posting applies only to type P when every store setting agrees
                ' and a store code other than "0" is set.
                Dim is_StoreItemWise As Boolean = (Setting.Store <> "01" AndAlso Setting.StoreAsk = "E" AndAlso Setting.StoreItemWise_AutoSelection = "Y" AndAlso ptype = "P" AndAlso Setting.StoreItemWise_OtherAccount = "Y" AndAlso StoreItemWiseCode <> "")
                If is_StoreItemWise Then
                    Dim BtaxList = Ytaxcsv.Where(Function(p) p.godwon = StoreItemWiseCode).ToList()
                    Dim ExciseAmount As Double = BtaxList.Sum(Function(x) x.excise)
                    Dim taxableAmount As Double = BtaxList.Sum(Function(x) x.rate_qty_dis)
                    Dim taxAmount As Double = BtaxList.Sum(Function(x) x.sgstamo + x.cgstamo + x.igstamo)
                    If taxAmount <> 0 Or taxableAmount <> 0 Then
                        ' Groups for the store godown are rolled into one absolute, rounded line
                        ' on code 177. For example, taxable 1000, tax 180 and excise 0 with Deci 2
                        ' give 1180.00, and it is Dr when htax is Dr and the taxable amount is
                        ' positive.
                        Dim tdrcr As String = If(htax = "Cr", If(taxableAmount > 0, "Cr", "Dr"), If(taxableAmount > 0, "Dr", "Cr"))
                        Dim AmtWithTax As Double = Math.Abs(Math.Round(taxableAmount + taxAmount + ExciseAmount, setupmodule.Setting.Deci))
                        Klist.Add(GeneratePurchaseVoucher(huDr, "177", tdrcr, AmtWithTax, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                    End If
                End If

                ' Groups already posted on 177 are removed here so that they are not posted twice.
                Dim Ytaxcsv1 = If(is_StoreItemWise, Ytaxcsv.Where(Function(p) p.godwon <> StoreItemWiseCode).ToList(), Ytaxcsv.ToList())

                ' Ends holding the purchase account code of the last group that produced a line.
                Dim codecsv As String = String.Empty

                For Each aRow In Ytaxcsv1

                    Dim sgstAmount As Double = 0, cgstAmount As Double = 0
                    Dim rate_qty_dis_New As Double = aRow.rate_qty_dis, ExciseAmount As Double = aRow.excise

                    ' Tax heads other than LOCAL or CENTRAL take their tax amount from sstaamo and
                    ' their codes from the head values.
                    If aRow.mfrmisc1 <> "" AndAlso aRow.mfrmisc1 <> "LOCAL" AndAlso aRow.mfrmisc1 <> "CENTRAL" Then

                        sgstAmount = aRow.sstaamo
                        TaxCalculation = Val(aRow.mfrmisc1)
                        SgstCalculation = Val(aRow.mfrmisc2)

                        If postflag = 1 Then rate_qty_dis_New += sgstAmount

                    Else
                        ' Uses the same filter as the creation loop. Here, though, Substring
                        ' throws on a tax code shorter than three characters when PurInExAccount
                        ' is not Y, and the bill then yields an empty list.
                        Dim nq As String = "misc4='gst' " &
                              If(aRow.mfrmisc1 = "LOCAL", " and sgcode='J52' AND tax=" & aRow.sgst & " and iper=" & aRow.cgst, " and sgcode='J51' AND tax=" & aRow.igst) & " " &
                              If(setupmodule.Setting.PurInExAccount = "Y", " and type='" & aRow.tax & "'", " and substring(type,1,1)='" & aRow.tax.Substring(0, 1) & "' and substring(type,3,1)='" & aRow.tax.Substring(2, 1) & "'")
                        ' With no match, the codes set by an earlier group or the starting values
                        ' are used.
                        Dim tRowss As DataRow() = dtSupportAll.Select(nq)

                        ' For CENTRAL, IGST goes to the SgstCalculation account and cgstAmount
                        ' stays 0, so no second tax line is added.
                        If aRow.mfrmisc1 = "LOCAL" Then
                            sgstAmount = aRow.sgstamo
                            cgstAmount = aRow.cgstamo
                        ElseIf aRow.mfrmisc1 = "CENTRAL" Then
                            sgstAmount = aRow.igstamo
                        End If

                        If tRowss.Length > 0 Then
                            TaxCalculation = Val(tRowss(0)("scode"))
                            SgstCalculation = Val(tRowss(0)("tcode"))
                            CgstCalculation = Val(tRowss(0)("misc2"))
                        End If
                    End If

                    If Setting.Excise = "Y" AndAlso Setting.ExciseRound = "Y" Then
                        ' Math.Round rounds midpoints to even, so 12.6 becomes 13 and 12.5 becomes
                        ' 12.
                        ExciseAmount = Round(ExciseAmount, 0)
                    End If

                    ' A group adds lines only if its tax or taxable amount is non-zero.
                    If sgstAmount <> 0 Or rate_qty_dis_New <> 0 Then

                        codecsv = TaxCalculation.ToString()

                        ' Codes starting with P fold the tax into the purchase line; codes
                        ' starting with T post tax separately below.
                        Dim isTax As Boolean = (aRow.tax).StartsWith("P")

                        If isTax AndAlso postflag = 1 Then rate_qty_dis_New -= sgstAmount

                        ' With ExciseAccount Y, excise is left out here because it is posted on
                        ' 161/160. For example, a P-code group with taxable 1000, tax 90 and
                        ' excise 10 gives 1100 when ExciseAccount is N, and the same group under a
                        ' T code gives 1010.
                        Dim tnextvou As Double = If(isTax, If(setupmodule.Setting.ExciseAccount = "Y", rate_qty_dis_New + sgstAmount, rate_qty_dis_New + sgstAmount + ExciseAmount), If(setupmodule.Setting.ExciseAccount = "Y", rate_qty_dis_New, rate_qty_dis_New + ExciseAmount))

                        ' The side follows the sign of the taxable amount: positive is Dr for P,
                        ' CP and C and Cr otherwise. Only this line passes the purchase code as
                        ' the last argument.
                        Dim pdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(rate_qty_dis_New < 0, "Cr", "Dr"), If(rate_qty_dis_New < 0, "Dr", "Cr"))
                        Klist.Add(GeneratePurchaseVoucher(huDr, TaxCalculation.ToString(), pdrcr, tnextvou, codep, rvno, coded, codeh, 0, 0, 0, Nothing, TaxCalculation.ToString()))

                        ' Tax lines are added only for T codes with a non-zero amount, with the
                        ' side chosen by the same rule as the purchase line.
                        If (aRow.tax).StartsWith("T") AndAlso sgstAmount <> 0 Then
                            Dim tdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(sgstAmount < 0, "Cr", "Dr"), If(sgstAmount < 0, "Dr", "Cr"))
                            Klist.Add(GeneratePurchaseVoucher(huDr, SgstCalculation.ToString(), tdrcr, sgstAmount, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                        End If

                        If (aRow.tax).StartsWith("T") AndAlso cgstAmount <> 0 Then
                            Dim tdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(cgstAmount < 0, "Cr", "Dr"), If(cgstAmount < 0, "Dr", "Cr"))
                            Klist.Add(GeneratePurchaseVoucher(huDr, CgstCalculation.ToString(), tdrcr, cgstAmount, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                        End If

                    End If

                Next

                'TCS Start
                Dim TcsTax As Double = 0, exiamount As Double = 0
                ' Each live row's excise is negated for type P flag-9 rows. Rows that qualify as
                ' item-wise MRP excise add to exiamount (code 160), and the rest add to TcsTax
                ' (code 161).
                Dim BulkItem As DataRow() = disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")

                For Each oRow As DataRow In BulkItem
                    Dim CalExcise As Double = If(ptype = "P" AndAlso oRow("flag").ToString() = "9", Val(oRow("exiamo")) * -1, Val(oRow("exiamo")))
                    If Setting.ExciseItemWise = "Y" AndAlso Setting.ExciseOnMrpOrRate = "I" AndAlso oRow("bedyn").ToString() = "MRP" Then
                        exiamount += CalExcise
                    Else
                        TcsTax += CalExcise
                    End If
                Next

                ' Both excise lines are posted only when ExciseAccount is Y, matching their
                ' exclusion from the purchase lines.
                If TcsTax <> 0 AndAlso setupmodule.Setting.ExciseAccount = "Y" Then
                    Dim tdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(TcsTax < 0, "Cr", "Dr"), If(TcsTax < 0, "Dr", "Cr"))
                    Klist.Add(GeneratePurchaseVoucher(huDr, "161", tdrcr, TcsTax, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                End If

                If exiamount <> 0 AndAlso setupmodule.Setting.ExciseAccount = "Y" Then
                    Dim tdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(exiamount < 0, "Cr", "Dr"), If(exiamount < 0, "Dr", "Cr"))
                    Klist.Add(GeneratePurchaseVoucher(huDr, "160", tdrcr, exiamount, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                End If

                'TCS End

                If Val(huDr("sexiamo")) <> 0 Then
                    ' For example, type P with a positive total (ptypeNm Cr) and sexiamo 50 takes
                    ' the second branch and gives Dr, while type CP with sexiamo 50 takes the
                    ' first branch and gives Cr.
                    Dim tdrcr As String = If(ptypeNm = "Dr" Or ptype = "CP" Or ptype = "C", If(Val(huDr("sexiamo")) > 0, "Cr", "Dr"), If(Val(huDr("sexiamo")) < 0, "Cr", "Dr"))
                    Klist.Add(GeneratePurchaseVoucher(huDr, "184", tdrcr, Val(huDr("sexiamo")), codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                End If

                If Val(huDr("Round")) <> 0 Then
                    Dim ro As Double = Val(huDr("Round"))
                    ' Rounding goes to code 121. For example, -0.4 on type P gives Cr, and for DP,
                    ' B and Q a positive amount is Cr.
                    Dim tdrcr As String = If(ptype = "P" Or ptype = "CP" Or ptype = "C", If(ro < 0, "Cr", "Dr"), If(ro > 0, "Cr", "Dr"))
                    Klist.Add(GeneratePurchaseVoucher(huDr, "121", tdrcr, ro, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                End If

                'other amount start
                For itag As Integer = 1 To 3
                    ' The header has three other-amount slots, and a slot posts only when both its
                    ' amount and code are set; when the party is Dr, a positive amount goes on Cr.
                    Dim othamt As Double = Val(huDr("othamt" & itag))
                    Dim othcode As String = huDr("othcode" & itag).ToString()
                    Dim otheffect As String = huDr("otheffect" & itag).ToString()
                    If othamt <> 0 AndAlso othcode <> "" Then
                        Dim tdrcr As String = If(ptypeNm = "Dr", If(othamt > 0, "Cr", "Dr"), If(othamt < 0, "Cr", "Dr"))
                        Klist.Add(GeneratePurchaseVoucher(huDr, othcode, tdrcr, othamt, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                    End If
                Next
                'other amount end

                Dim amtStr() As String = (huDr("misc4").ToString() & String.Empty).Split(New String() {";;"}, StringSplitOptions.None)

                ' misc4 holds a total, then ";;", then code:amount pairs joined by "::". For
                ' example, "1;;A1:100::B2:-20" gives A1 100 Dr and B2 -20 Cr. Nothing posts when
                ' the total is 0, and pairs that do not split into exactly two parts are skipped.
                If amtStr.Length > 1 Then
                    If Val(amtStr(0)) <> 0 Then
                        Dim aStuff() As String = amtStr(1).Split(New String() {"::"}, StringSplitOptions.RemoveEmptyEntries)
                        For i1 As Integer = 0 To aStuff.Length - 1
                            Dim aBuff() As String = aStuff(i1).Split(":"c)
                            If aBuff.Length = 2 Then
                                Dim tAmount As Double = Val(aBuff(1))
                                Dim drcr As String = If(tAmount > 0, "Dr", "Cr")
                                Klist.Add(GeneratePurchaseVoucher(huDr, aBuff(0), drcr, tAmount, codep, rvno, coded, codeh, 0, 0, 0, Nothing, ""))
                            End If
                        Next
                    End If
                End If

                ' OleDb binds "?" parameters by position, so the two AddWithValue calls must stay
                ' in the order of the placeholders. Only rows whose pcode1 is still empty are
                ' stamped.
                If codecsv <> String.Empty Then
                    Using connection As New OleDbConnection(connectionString)
                        Dim upd As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                        Dim cmd As New OleDbCommand(upd, connection)
                        cmd.Parameters.AddWithValue("@pcode1", codecsv)
                        cmd.Parameters.AddWithValue("@voucher", huDr("voucher"))
                        connection.Open() : cmd.ExecuteNonQuery()
                    End Using
                End If

            End If

        Catch ex As Exception
            ' The lines added before the failure are discarded, so the caller gets an empty list.
            MsgBox(ex.ToString())
            Klist.Clear()
        End Try

        Return Klist

    End Function

End Module
