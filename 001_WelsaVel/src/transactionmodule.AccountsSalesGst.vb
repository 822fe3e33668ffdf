' Builds the accounting voucher lines for one sales-type bill from its header row and its item
' rows, returning them as a list of AccountVoucherClass built by GenerateVoucher. The item rows
' are first grouped by tax option, rate, local or central side and store. For each group, the
' matching entry is found in dtSupportAll, or a new one is created through
' InsertInto_SupportAll_SaleTypes, and any missing ledgers are added. The function then posts
' vouchers for the party and payment side, followed by sales, tax, excise, rounding, other charges
' and discount lines. The cached tables dtSupportAll and dtLedger are shared with the rest of the
' module, and their contents steer which codes each voucher uses.
Imports System.Data.OleDb
Partial Module transactionmodule


    ''' <summary>
    ''' Returns an empty list when the bill type is not one of S, R, W, O, DS or CS, or when any
    ''' exception escapes the inner Try blocks. mdisDt must hold the bill header in its first row.
    ''' disDt holds the item rows, where items marked DELETE or CANCEL in mfritem are ignored.
    ''' dtPayMod may be Nothing; when it has rows it replaces the status-based payment posting.
    ''' voucherno and entryno are not read here.
    ''' </summary>
    Function BillUpdate_Accounts_Sales_GST(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByVal voucherno As Double, ByVal entryno As String, ByVal dtPayMod As DataTable) As List(Of AccountVoucherClass)
        Dim tmpvouchers As List(Of transactionmodule.AccountVoucherClass) = New List(Of transactionmodule.AccountVoucherClass)
        Dim tmpvoucher As New transactionmodule.AccountVoucherClass
        Try

            ' Only the first header row is used. An empty mdisDt throws here, and the outer Catch
            ' turns that into an empty result.
            Dim drMain = mdisDt.Rows(0)

            Dim billType As String = drMain("Type").ToString

            Dim billStatus As String = drMain("status").ToString
            Dim partyCode As String = drMain("codep").ToString


            Dim saletype1 As String = ""
            Dim saletype2 As String = ""
            Dim TaxAmo1, TaxAmo2, TaxableAmount As Double
            Dim exciamo As Double = 0
            Dim ArrowIINewTaxHead As String = String.Empty
            Dim otherAmount1 As Double = 0
            Dim ps_salun As String = String.Empty : Dim ps_taxun As String = String.Empty : Dim ps_narration As String = String.Empty
            ' The zero starting values are replaced by codes read from salun/taxun, from
            ' supportall, or from a dtSupportAll match before they are used in a voucher.
            Dim ChkSalTaxCodetmp As Double = 0 : Dim ChkStHsn As Double = 0
            Dim Vat_Sgst_Cgst_Text As String = String.Empty : Dim vatvar As String = String.Empty : Dim SalVat2 As String = String.Empty
            ' These starting values only survive as the next free codes when the supportall query
            ' below returns no rows, because the query otherwise replaces them with the last row's
            ' codes plus one.
            Dim ChkSalTaxCode As String = "200"
            Dim SalCode As String = String.Empty : Dim SalVatCode As String = String.Empty
            Dim ChkSalacode As Double = 300 : Dim ChkTaxable As Boolean = False
            Dim TransSide As String = String.Empty : Dim oppTransSide As String = String.Empty
            Dim ChkSalTaxItrDis As String
            Dim ds As DataSet

            ' amt is the bill total used to pick debit or credit. For example, final 1000 plus
            ' cash 200 gives amt 1200, so an S bill posts the party side as Dr; a negative total
            ' flips both sides.
            Dim amt As Double : amt = Convert.ToDouble(drMain("final")) + Convert.ToDouble(drMain("cash"))
            ' Any other bill type skips everything below, so the function returns the still-empty
            ' list.
            If billType = "S" Or billType = "R" Or billType = "W" Or billType = "O" Or billType = "DS" Or billType = "CS" Then

                ' Each bill type sets the two sale-type strings passed to every voucher and the
                ' party side. S, DS and O debit the party on a positive total, while CS, R and W
                ' credit it. oppTransSide is always the reverse of TransSide.
                Select Case billType
                    Case "S"
                        saletype1 = "S"
                        saletype2 = "YA"
                        TransSide = IIf(amt < 0, "Cr", "Dr") : oppTransSide = IIf(amt < 0, "Dr", "Cr")
                    Case "DS"
                        saletype1 = "DS"
                        saletype2 = "YS"
                        TransSide = IIf(amt < 0, "Cr", "Dr") : oppTransSide = IIf(amt < 0, "Dr", "Cr")
                    Case "CS"
                        saletype1 = "CS"
                        saletype2 = "YS"
                        ' For a CS bill the sides are reversed compared with DS. For example, amt
                        ' 500 gives TransSide Cr and oppTransSide Dr.
                        TransSide = IIf(amt < 0, "Dr", "Cr") : oppTransSide = IIf(amt < 0, "Cr", "Dr")
                    Case "O"
                        saletype1 = "D"
                        saletype2 = "YB"
                        TransSide = IIf(amt < 0, "Cr", "Dr") : oppTransSide = IIf(amt < 0, "Dr", "Cr")
                    Case "R", "W"
                        saletype1 = "E"
                        saletype2 = "YF"
                        ' R and W share one mapping. For example, amt -50 gives TransSide Dr, and
                        ' a positive total gives Cr.
                        TransSide = IIf(amt < 0, "Dr", "Cr") : oppTransSide = IIf(amt < 0, "Cr", "Dr")
                End Select

                ' salun can hold a numeric ledger code, LOCAL, CENTRAL or be empty. A code-like
                ' value also seeds ChkSalacode and ChkSalTaxCodetmp through Val, so "305" becomes
                ' 305 and a non-numeric text becomes 0.
                If drMain("salun").ToString <> "" AndAlso drMain("salun").ToString <> "LOCAL" AndAlso drMain("salun").ToString <> "CENTRAL" Then
                    ps_salun = drMain("salun").ToString
                    ps_taxun = drMain("taxun").ToString

                    ChkSalacode = Val(drMain("salun"))
                    ChkSalTaxCodetmp = Val(drMain("taxun"))
                ElseIf drMain("salun").ToString = "LOCAL" Or drMain("salun").ToString = "CENTRAL" Then
                    ps_salun = drMain("salun").ToString
                    ps_taxun = ""
                Else
                    ps_salun = "LOCAL"
                    ps_taxun = ""
                End If

                ' Picks the sgcode and tax group codes used for new supportall entries. J62/D12
                ' goes with LOCAL and J61/D11 with CENTRAL.
                If ps_salun = "LOCAL" Then
                    SalCode = "J62" : SalVatCode = "D12"
                ElseIf ps_salun = "CENTRAL" Then
                    SalCode = "J61" : SalVatCode = "D11"
                Else
                    ' Any salun value other than LOCAL or CENTRAL is written back into the
                    ' caller's header row as LOCAL. From here on ps_salun is LOCAL, but the
                    ' numeric codes already read from salun and taxun stay as starting values.
                    drMain("salun") = "LOCAL" : ps_salun = "LOCAL"
                    SalCode = "J62" : SalVatCode = "D12"
                End If

                'Group By ListItem Tax Option Wise
                Dim resultD = From p In (From itemRow In disDt.AsEnumerable()
                                         Where itemRow.Field(Of String)("mfritem") <> "DELETE" AndAlso itemRow.Field(Of String)("mfritem") <> "CANCEL"
                                         Select taxStr = itemRow.Field(Of String)("tax"), igstp = itemRow.Field(Of Double)("igstp"), sgstp = itemRow.Field(Of Double)("sgstp"), cgstp = itemRow.Field(Of Double)("cgstp"),
                                             flag = itemRow.Field(Of String)("flag"), godwon = itemRow.Field(Of String)("godwon"), ammmount = itemRow.Field(Of Double)("ammmount"), rate_qty_dis = itemRow.Field(Of Double)("rate_qty_dis"),
                                             igstt = itemRow.Field(Of Double)("igstt"), sgstt = itemRow.Field(Of Double)("sgstt"), cgstt = itemRow.Field(Of Double)("cgstt"), exiamo = itemRow.Field(Of Double)("exiamo"), sstaamo = itemRow.Field(Of Double)("sstaamo")).ToList()
                              Let sign = If(billType = "S" AndAlso p.flag = "5", -1.0, 1.0)
                              Let taxSide = If(ps_salun = "", "LOCAL", ps_salun)
                              Let adjGodown = If(setupmodule.Setting.StoreItemWise_OtherAccount = "Y" AndAlso setupmodule.Setting.StoreItemWise_StoreCode <> "0", p.godwon, String.Empty)
                              Select tax = p.taxStr, igst = p.igstp, sgst = p.sgstp, cgst = p.cgstp, mfrmisc1 = taxSide, mfrmisc2 = ps_taxun, godwon = adjGodown,
                                  rate_qty_dis = p.rate_qty_dis * sign, non_taxable = p.ammmount * sign, sgstamo = p.sgstt * sign, cgstamo = p.cgstt * sign,
                                  igstamo = p.igstt * sign, excise = p.exiamo * sign, sstaamo = p.sstaamo * sign
                              Group By tax, igst, sgst, cgst, mfrmisc1, mfrmisc2, godwon Into g = Group
                              Select tax, igst, sgst, cgst, mfrmisc1, mfrmisc2, godwon,
                                  rate_qty_dis = g.Sum(Function(x) x.rate_qty_dis),
                                  non_taxable = g.Sum(Function(x) x.non_taxable),
                                  sgstamo = g.Sum(Function(x) x.sgstamo),
                                  cgstamo = g.Sum(Function(x) x.cgstamo),
                                  igstamo = g.Sum(Function(x) x.igstamo),
                                  excise = g.Sum(Function(x) x.excise),
                                  sstaamo = g.Sum(Function(x) x.sstaamo)

                ' Materialised once so that the ledger-creation loop, the store split and the
                ' voucher loop all work on the same grouped rows without re-running the query.
                Dim resultsGrp = resultD.ToList()

                ' First pass: make sure each tax group has a supportall entry and that its ledgers
                ' exist, before any voucher refers to their codes.
                For Each currentRow In resultsGrp
                    If currentRow.mfrmisc1 = "" Or currentRow.mfrmisc1 = "LOCAL" Or currentRow.mfrmisc1 = "CENTRAL" Then

                        ' Builds a DataTable.Select filter for the group's supportall entry. For a
                        ' LOCAL group with sgst 9, cgst 9 and tax "TAS", with SalInExAccount off,
                        ' this gives "misc4='gst'  and sgcode='J62' and tax=9 and iper=9  and
                        ' substring(type,1,1)='T'  and substring(type,3,1)='S'".
                        ChkSalTaxItrDis = If(setupmodule.Setting.VatWithGST = "Y", "(misc4='gst' or misc4='gstvat') ", "misc4='gst' ")
                        ' When SalInExAccount is Y the whole tax option must match the type
                        ' column. Otherwise only its first and third characters are compared, so
                        ' options that differ only in other positions share one entry.
                        ChkSalTaxItrDis += IIf(currentRow.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & currentRow.sgst & " and iper=" & currentRow.cgst, " and sgcode='J61' and tax=" & currentRow.igst) & " " & IIf(setupmodule.Setting.SalInExAccount = "Y", " and type='" & currentRow.tax & "'", " and substring(type,1,1)='" & Mid(currentRow.tax, 1, 1) & "'  and substring(type,3,1)='" & Mid(currentRow.tax, 3, 1) & "'") & ""

                        ChkTaxable = False
                        ' ChkTaxable only records whether at least one cached supportall row
                        ' matches; the loop exits on the first one.
                        Dim chkDrs() As DataRow = dtSupportAll.Select(ChkSalTaxItrDis, "code")
                        For Each dr As DataRow In chkDrs
                            ChkTaxable = True : Exit For
                        Next
                        ' No matching entry means a new sale type and its ledgers must be created,
                        ' using codes numbered after the current highest supportall code in the
                        ' J5/J6 groups.
                        If ChkTaxable = False Then

                            Dim tcon = New OleDb.OleDbConnection
                            tcon.ConnectionString = CompanyModule.connectionString

                            Dim SelStr As String
                            ' Both queries sort code numerically, using the conversion syntax of
                            ' each backend, so the last row read holds the highest code.
                            If Module1.DataFrom = "server" Then
                                SelStr = "select * from supportall where (sgcode LIKE 'J6%' OR sgcode LIKE 'J5%') order by cast(code as int)"
                            Else
                                SelStr = "select * from supportall where (sgcode LIKE 'J6%' OR sgcode LIKE 'J5%') order by Clng(code)"
                            End If
                            Dim DataAdapter As New OleDb.OleDbDataAdapter(SelStr, tcon)
                            ds = New DataSet
                            tcon.Open()
                            DataAdapter.Fill(ds, "supportall")

                            tcon.Close()

                            'Next free codes
                            If ds.Tables("supportall").Rows.Count > 0 Then
                                ' The next free codes come from that last row. For example, code
                                ' 215, scode 340, tcode 410 and misc2 0 give ChkSalTaxCode 216,
                                ' ChkSalacode 341, ChkSalTaxCodetmp 411 and ChkStHsn 461. scode
                                ' and tcode are read from that row only, not as maxima across all
                                ' rows.
                                Dim Ledgerds = ds.Tables("supportall").Rows(ds.Tables("supportall").Rows.Count - 1)

                                ChkSalTaxCode = Val(Ledgerds.Item("code")) + 1
                                ChkSalacode = Ledgerds.Item("scode") + 1
                                ChkSalTaxCodetmp = Ledgerds.Item("tcode") + 1

                                ' When the last row carries no positive misc2, the second tax
                                ' ledger code is placed 50 above the new tax code.
                                If Val(Ledgerds.Item("misc2") & String.Empty) > 0 Then
                                    ChkStHsn = Val(Ledgerds.Item("misc2") & String.Empty) + 1
                                Else
                                    ChkStHsn = ChkSalTaxCodetmp + 50
                                End If


                            End If

                            Try

                                ' Selects the texts for the new entry from the tax option. A first
                                ' letter T with a last letter S or M is taxable, where M gives the
                                ' MRP wording. A first letter E is exempt. For any other option no
                                ' sale type is inserted, but the ledger steps below still run.
                                If Left(currentRow.tax, 1) = "T" Then
                                    If Right(currentRow.tax, 1) = "S" Then
                                        If currentRow.mfrmisc1 = "LOCAL" Then
                                            ' With VatWithGST on, unequal sgst and cgst rates are
                                            ' stored as a gstvat entry with VAT wording. Equal
                                            ' rates always produce a gst entry.
                                            If setupmodule.Setting.VatWithGST = "Y" AndAlso currentRow.sgst <> currentRow.cgst Then
                                                SalCode = "J62" : SalVatCode = "D12"
                                                ' Rates are formatted with DecimalGSTper decimals.
                                                ' For example, with 2 decimals, sgst 9 plus cgst 9
                                                ' gives "LS GST 18.00 %" and the narration "LOCAL
                                                ' GST SALES 18.00 %".
                                                SalVat2 = "LS VAT " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "LOCAL VAT SALES " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "LOCAL VAT SALES TAX " & Format(currentRow.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "LOCAL VAT SALES TAX " & Format(currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.sgst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.cgst, vatvar, "gstvat")
                                            Else
                                                SalCode = "J62" : SalVatCode = "D12"
                                                SalVat2 = "LS GST " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "LOCAL GST SALES " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "LOCAL S-GST SALES TAX " & Format(currentRow.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "LOCAL C-GST SALES TAX " & Format(currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.sgst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.cgst, vatvar, "gst")
                                            End If

                                        ElseIf currentRow.mfrmisc1 = "CENTRAL" Then
                                            If setupmodule.Setting.VatWithGST = "Y" AndAlso currentRow.sgst <> currentRow.cgst Then
                                                SalCode = "J61" : SalVatCode = "D11"
                                                ' Central entries use the igst rate alone, and both
                                                ' tax texts carry the same rate because there is no
                                                ' second tax ledger on that side.
                                                SalVat2 = "CS VAT " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "CENTRAL VAT SALES " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "CENTRAL VAT SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "CENTRAL VAT SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.igst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.igst, vatvar, "gstvat")
                                            Else
                                                SalCode = "J61" : SalVatCode = "D11"
                                                SalVat2 = "CS GST " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "CENTRAL GST SALES " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "CENTRAL I-GST SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %" 'IGST
                                                vatvar = "CENTRAL I-GST SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %" 'IGST
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.igst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.igst, vatvar, "gst")
                                            End If
                                        End If
                                    ElseIf Right(currentRow.tax, 1) = "M" Then
                                        If currentRow.mfrmisc1 = "LOCAL" Then
                                            If setupmodule.Setting.VatWithGST = "Y" AndAlso currentRow.sgst <> currentRow.cgst Then
                                                SalCode = "J62" : SalVatCode = "D12"
                                                SalVat2 = "LS VAT " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "LOCAL VAT SALES " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "LOCAL VAT SALES TAX " & Format(currentRow.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "LOCAL VAT SALES TAX " & Format(currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.sgst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.cgst, vatvar, "gstvat")
                                            Else
                                                SalCode = "J62" : SalVatCode = "D12"
                                                SalVat2 = "LS GST " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "LOCAL GST SALES MRP " & Format(currentRow.sgst + currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "LOCAL S-GST SALES TAX ON MRP " & Format(currentRow.sgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "LOCAL C-GST SALES TAX ON MRP " & Format(currentRow.cgst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.sgst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.cgst, vatvar, "gst")
                                            End If
                                        ElseIf currentRow.mfrmisc1 = "CENTRAL" Then
                                            If setupmodule.Setting.VatWithGST = "Y" AndAlso currentRow.sgst <> currentRow.cgst Then
                                                SalCode = "J61" : SalVatCode = "D11"
                                                SalVat2 = "CS VAT " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "CENTRAL VAT SALES " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "CENTRAL VAT SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "CENTRAL VAT SALES TAX " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.igst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.igst, vatvar, "gstvat")
                                            Else
                                                SalCode = "J61" : SalVatCode = "D11"
                                                SalVat2 = "CS GST " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                ps_narration = "CENTRAL GST SALES MRP " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                Vat_Sgst_Cgst_Text = "CENTRAL I-GST SALES TAX ON MRP " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                vatvar = "CENTRAL I-GST SALES TAX ON MRP " & Format(currentRow.igst, "0." & New String("0", setupmodule.Setting.DecimalGSTper)) & " %"
                                                InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, Val(currentRow.igst), currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, currentRow.igst, vatvar, "gst")
                                            End If
                                        End If
                                    End If
                                ElseIf Left(currentRow.tax, 1) = "E" Then
                                    If currentRow.mfrmisc1 = "LOCAL" Then
                                        SalCode = "J62" : SalVatCode = "D12"
                                        SalVat2 = "LS GST EXMT"
                                        ps_narration = "LOCAL GST SALES EXEMPTED"
                                        Vat_Sgst_Cgst_Text = "LOCAL GST SALES EXEMPTED TAX"
                                        vatvar = "LOCAL GST SAELS EXEMPTED TAX"
                                        ' Exempt entries are stored with zero for both tax rates.
                                        InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, 0, currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, 0, vatvar, "gst")
                                    ElseIf currentRow.mfrmisc1 = "CENTRAL" Then
                                        SalCode = "J61" : SalVatCode = "D11"
                                        SalVat2 = "CS GST EXMT"
                                        ps_narration = "CENTRAL GST SALES EXEMPTED"
                                        Vat_Sgst_Cgst_Text = "CENTRAL GST SALES EXEMPTED TAX"
                                        vatvar = "CENTRAL GST SALES EXEMPTED TAX"
                                        InsertInto_SupportAll_SaleTypes(tcon, ChkSalTaxCode, SalVat2, SalCode, ChkSalacode, ps_narration, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text, 0, currentRow.tax, "N", "stype", SalVatCode, ChkStHsn, 0, vatvar, "gst")
                                    End If
                                End If
                                dataTable_SupportAll()
                            Catch ex As Exception
                                ' Each creation step has its own Try. A failure shows
                                ' ErrorInfoForm with a step number (1 to 5) and then continues
                                ' with the next step and the next group, rather than abandoning
                                ' the bill.
                                ErrorInfoForm.lblLineNo.Text = "1" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Short Name" : ErrorInfoForm.ShowDialog()
                            End Try
                            Try
                                ' Creates the sales ledger under SalCode with the new sales code
                                ' and the narration text as its name.
                                InsertInto_SupportAll_SalesPurchLedgers(tcon, SalCode, ChkSalacode, ps_narration)
                            Catch ex As Exception
                                ErrorInfoForm.lblLineNo.Text = "2" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name" : ErrorInfoForm.ShowDialog()
                            End Try

                            ' Exempt groups get no tax ledgers. Local groups get two, with the
                            ' second under ChkStHsn, and central groups get one.
                            If Left(currentRow.tax, 1) <> "E" Then
                                Try
                                    InsertInto_SupportAll_SalesPurchLedgers(tcon, SalVatCode, ChkSalTaxCodetmp, Vat_Sgst_Cgst_Text)
                                    If currentRow.mfrmisc1 = "LOCAL" Then
                                        InsertInto_SupportAll_SalesPurchLedgers(tcon, SalVatCode, ChkStHsn, vatvar)
                                    End If
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "3" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name" : ErrorInfoForm.ShowDialog()
                                End Try
                            End If

                            dataTable_Ledgers()
                        Else
                            ' The entry already exists, so each matching cached row is rechecked
                            ' in code and its ledgers are created only if dtLedger has no row with
                            ' that id.
                            For Each drSup As DataRow In dtSupportAll.Select(ChkSalTaxItrDis, "code")

                                ' This repeats the Select filter in code: for LOCAL the tax and
                                ' iper must equal sgst and cgst, and the type must be compared the
                                ' same way SalInExAccount decides above.
                                If currentRow.mfrmisc1 = "LOCAL" And drSup.Item("tax") = currentRow.sgst And drSup.Item("iper") = currentRow.cgst And IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(drSup.Item("Type").ToString) = Trim(currentRow.tax), Mid(Trim(drSup.Item("Type").ToString), 1, 1) = Mid(Trim(currentRow.tax), 1, 1) And Mid(Trim(drSup.Item("Type").ToString), 3, 1) = Mid(Trim(currentRow.tax), 3, 1)) Then

                                    Dim chkItr As Boolean = False
                                    ' A ledger counts as present when any dtLedger row has id
                                    ' equal to the entry's scode.
                                    Dim chkDrs_LedgerScode() As DataRow = dtLedger.Select("id='" & drSup.Item("scode") & "'")
                                    For Each dr As DataRow In chkDrs_LedgerScode
                                        chkItr = True
                                    Next
                                    If chkItr = False Then
                                        Try
                                            ' Each insert here receives a new connection built
                                            ' from the company connection string, and dtLedger is
                                            ' refreshed right after it, so a later row in the same
                                            ' loop sees the new ledger.
                                            InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection(CompanyModule.connectionString), SalCode, drSup.Item("scode"), drSup.Item("sname"))
                                            dataTable_Ledgers()
                                        Catch ex As Exception
                                            ErrorInfoForm.lblLineNo.Text = "4" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error" : ErrorInfoForm.ShowDialog()
                                        End Try
                                    End If
                                    ' The tax ledgers are skipped for exempt entries, judged by
                                    ' the first letter of the stored type.
                                    If Left(drSup.Item("type").ToString, 1) <> "E" Then
                                        chkItr = False
                                        Dim chkDrs_LedgerTcode() As DataRow = dtLedger.Select("id='" & drSup.Item("tcode") & "'")
                                        For Each dr As DataRow In chkDrs_LedgerTcode
                                            chkItr = True
                                        Next
                                        If chkItr = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection(CompanyModule.connectionString), SalVatCode, drSup.Item("tcode"), drSup.Item("tname"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "5" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error" : ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                        chkItr = False
                                        ' For local entries, a third ledger is ensured as well:
                                        ' its id is in misc2 and its name in misc3.
                                        Dim chkDrs_LedgerTcode2() As DataRow = dtLedger.Select("id='" & drSup.Item("misc2") & "'")
                                        For Each dr As DataRow In chkDrs_LedgerTcode2
                                            chkItr = True
                                        Next
                                        If chkItr = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection(CompanyModule.connectionString), SalVatCode, drSup.Item("misc2"), drSup.Item("misc3"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "5" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error" : ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If

                                    End If
                                ElseIf currentRow.mfrmisc1 = "CENTRAL" And drSup.Item("tax") = currentRow.igst And IIf(setupmodule.Setting.SalInExAccount = "Y", Trim(drSup.Item("Type").ToString) = Trim(currentRow.tax), Mid(Trim(drSup.Item("Type").ToString), 1, 1) = Mid(Trim(currentRow.tax), 1, 1) And Mid(Trim(drSup.Item("Type").ToString), 3, 1) = Mid(Trim(currentRow.tax), 3, 1)) Then

                                    ' For central entries only the sales ledger and one tax ledger
                                    ' are ensured; misc2 is not checked.
                                    Dim chkItr As Boolean = False
                                    Dim chkDrs_LedgerScode() As DataRow = dtLedger.Select("id='" & drSup.Item("scode") & "'")
                                    For Each dr As DataRow In chkDrs_LedgerScode
                                        chkItr = True
                                    Next
                                    If chkItr = False Then
                                        Try
                                            InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection(CompanyModule.connectionString), SalCode, drSup.Item("scode"), drSup.Item("sname"))
                                            dataTable_Ledgers()
                                        Catch ex As Exception
                                            ErrorInfoForm.lblLineNo.Text = "4" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Ledger Name Error" : ErrorInfoForm.ShowDialog()
                                        End Try
                                    End If
                                    If Left(drSup.Item("type").ToString, 1) <> "E" Then
                                        chkItr = False
                                        Dim chkDrs_LedgerTcode() As DataRow = dtLedger.Select("id='" & drSup.Item("tcode") & "'")
                                        For Each dr As DataRow In chkDrs_LedgerTcode
                                            chkItr = True
                                        Next
                                        If chkItr = False Then
                                            Try
                                                InsertInto_SupportAll_SalesPurchLedgers(New OleDb.OleDbConnection(CompanyModule.connectionString), SalVatCode, drSup.Item("tcode"), drSup.Item("tname"))
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "5" : ErrorInfoForm.lblOnPage.Text = "Transaction_Function" : ErrorInfoForm.lblDetail.Text = "Creating Sales Tax Ledger Name Error" : ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                    End If
                                End If

                            Next
                        End If
                    End If

                Next

                ' These three values are passed only to the payment-side vouchers below. The line
                ' vouchers further down pass zeros.
                Dim PaySgstamo As Double = 0 : Dim PayCgstamo As Double = 0 : Dim PayIgstamo As Double = 0
                ' With QtyInLedger on, the values are overwritten by every live item row, so they
                ' end up holding that last row's code, rate and quantity. The quantity is positive
                ' for flag 5 rows and negated for others.
                If setupmodule.Setting.QtyInLedger = "Y" Then
                    For Each dr1 As DataRow In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                        PaySgstamo = Convert.ToDouble(dr1("code"))
                        PayIgstamo = Convert.ToDouble(dr1("rate"))
                        PayCgstamo = If(dr1("flag").ToString = "5", Convert.ToDouble(dr1("qty")), Convert.ToDouble(dr1("qty")) * -1)
                    Next
                End If

                ' Picks the counter head for the party voucher from the bill status: CARD-1 maps
                ' to 181, CARD-2 to 182 and PUMPCARD to 183. Any other status uses the user-wise
                ' cash account code when that option is Y, else 2001.
                Dim d_headcode_sal As String = If(billStatus = "CARD-1", "181", If(billStatus = "CARD-2", "182", If(billStatus = "PUMPCARD", "183", If(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))))
                'Payment Mode Voucher
                If (Not dtPayMod Is Nothing) AndAlso dtPayMod.Rows.Count > 0 Then

                    Dim cashamt As Double = amt
                    ' Subtracts every payment row of this voucher that belongs to another party.
                    ' For example, amt 1200 with rows of 300 and 200 leaves cashamt 700.
                    For Each drPayMod As DataRow In dtPayMod.Select("voucher=" & drMain("voucher") & " and codep<>'" & partyCode & "'")
                        cashamt -= Val(drPayMod.Item("netamo"))
                    Next
                    ' The remainder is posted unless the party is 2001 and nothing is left over.
                    If partyCode <> "2001" Or cashamt > 0 Then
                        tmpvouchers.Add(GenerateVoucher(drMain, partyCode, TransSide, cashamt, d_headcode_sal, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    End If
                    For Each drAdv As DataRow In dtPayMod.Select("voucher=" & drMain("voucher") & " And codep<>'" & partyCode & "' ")
                        ' Each other-party payment row is posted against the bill party and
                        ' reduces that payer's cached balance. When AdvanceFromJobDateorBillDate
                        ' is J and the row has a valid date, that date is used; otherwise the bill
                        ' date is used.
                        Dim adv_date As DateTime = If(setupmodule.Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(drAdv.Item("date")), Convert.ToDateTime(drAdv.Item("date")), Convert.ToDateTime(drMain("Date")))
                        Dim cash_headcode As String = If(drAdv.Item("codep").ToString = partyCode, "", partyCode)
                        tmpvouchers.Add(GenerateVoucher(drMain, drAdv.Item("codep").ToString, TransSide, Val(drAdv.Item("netamo")), cash_headcode, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, adv_date, ""))
                        LedgerBalanceUpdate_dtLedger(drAdv.Item("codep"), Math.Abs(Math.Round(Val(drAdv.Item("netamo")), setupmodule.Setting.Deci)), TransSide)
                    Next
                ElseIf billStatus = "CASH" Or billStatus = "CARD-1" Or billStatus = "CARD-2" Or billStatus = "PUMPCARD" Then
                    ' The party line is posted for any non-2001 party, for a party other than the
                    ' user's own cash account, or for any card or pump-card status.
                    If partyCode <> "2001" Or (UserPower.UserWiseCashAccount = "Y" And partyCode <> UserPower.UserWiseCashAccountCode) Or billStatus.StartsWith("CARD") Or billStatus = "PUMPCARD" Then
                        tmpvouchers.Add(GenerateVoucher(drMain, partyCode, TransSide, 0, d_headcode_sal, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    End If

                    ' The settling line goes to the card head with the final amount for card
                    ' statuses, or to the cash account with the cash amount otherwise. That
                    ' ledger's cached balance is then updated by the rounded absolute value.
                    Dim tmpLedCode As String = If(billStatus.StartsWith("CARD") Or billStatus = "PUMPCARD", d_headcode_sal, If(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001"))
                    Dim tmpClosing As Double = If(billStatus.StartsWith("CARD") Or billStatus = "PUMPCARD", Val(drMain("final")), Val(drMain("cash")))
                    tmpvouchers.Add(GenerateVoucher(drMain, tmpLedCode, TransSide, tmpClosing, If(partyCode <> "2001", partyCode, ""), otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    LedgerBalanceUpdate_dtLedger(tmpLedCode, Math.Abs(Math.Round(tmpClosing, setupmodule.Setting.Deci)), TransSide)

                    ' With MultiAdjustmentCashReceived on, any positive card-1, card-2 or cheque
                    ' amount on the header adds its own line against the party. The cheque amount
                    ' is also posted to 181 but does not update the cached balance.
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                        If (Val(drMain("amtCard1")) > 0) Then
                            tmpvouchers.Add(GenerateVoucher(drMain, "181", TransSide, Val(drMain("amtCard1")), partyCode, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                            LedgerBalanceUpdate_dtLedger("181", Math.Abs(Math.Round(Val(drMain("amtCard1")), setupmodule.Setting.Deci)), TransSide)
                        End If
                        If (Val(drMain("amtCard2")) > 0) Then
                            tmpvouchers.Add(GenerateVoucher(drMain, "182", TransSide, Val(drMain("amtCard2")), partyCode, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                            LedgerBalanceUpdate_dtLedger("182", Math.Abs(Math.Round(Val(drMain("amtCard2")), setupmodule.Setting.Deci)), TransSide)
                        End If
                        If (Val(drMain("amtCheque")) > 0) Then
                            tmpvouchers.Add(GenerateVoucher(drMain, "181", TransSide, Val(drMain("amtCheque")), partyCode, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                        End If
                    End If

                ElseIf billStatus = "SPLIT" Then
                    tmpvouchers.Add(GenerateVoucher(drMain, partyCode, TransSide, Val(drMain("final")), d_headcode_sal, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    LedgerBalanceUpdate_dtLedger(partyCode, Math.Abs(Math.Round(Val(drMain("final")), setupmodule.Setting.Deci)), TransSide)

                    Dim tmpledCashCode As String = If(UserPower.UserWiseCashAccount = "Y", UserPower.UserWiseCashAccountCode, "2001")
                    tmpvouchers.Add(GenerateVoucher(drMain, tmpledCashCode, TransSide, Val(drMain("cash")), partyCode, otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    LedgerBalanceUpdate_dtLedger(tmpledCashCode, Math.Abs(Math.Round(Val(drMain("cash")), setupmodule.Setting.Deci)), TransSide)
                Else
                    ' Any other status, such as credit, posts the final amount to the party with
                    ' no counter head.
                    tmpvouchers.Add(GenerateVoucher(drMain, partyCode, TransSide, Val(drMain("final")), "", otherAmount1, saletype1, saletype2, PaySgstamo, PayCgstamo, PayIgstamo, Nothing, ""))
                    LedgerBalanceUpdate_dtLedger(partyCode, Math.Abs(Math.Round(Val(drMain("final")), setupmodule.Setting.Deci)), TransSide)
                End If
                ' Store-wise posting applies only to S bills, when the store is not 01, StoreAsk
                ' is E, auto selection and the other-account option are on, and the store code is
                ' non-zero.
                Dim TempStoreCodeCond As Boolean = setupmodule.Setting.Store <> "01" AndAlso setupmodule.Setting.StoreAsk = "E" AndAlso
                    setupmodule.Setting.StoreItemWise_AutoSelection = "Y" AndAlso billType = "S" AndAlso setupmodule.Setting.StoreItemWise_OtherAccount = "Y" AndAlso
                    setupmodule.Setting.StoreItemWise_StoreCode <> "0"
                If TempStoreCodeCond Then
                    Dim storeExciamo, storeAmount, storeTaxamo As Double
                    ' All groups belonging to the configured store are combined into one line on
                    ' ledger 177. For example, 500 taxable plus 90 tax plus 0 excise posts 590,
                    ' rounded to Deci places.
                    Dim tmpResult = resultsGrp.Where(Function(x) x.godwon = setupmodule.Setting.StoreItemWise_StoreCode).ToList
                    storeExciamo = tmpResult.Sum(Function(x) x.excise)
                    storeAmount = tmpResult.Sum(Function(x) x.rate_qty_dis)
                    storeTaxamo = tmpResult.Sum(Function(x) x.sgstamo + x.cgstamo + x.igstamo)
                    If storeTaxamo <> 0 Or storeAmount <> 0 Then
                        ' The side follows the sign of the taxable sum. For example, a storeAmount
                        ' of 500 gives Cr and -500 gives Dr; the two branches differ only when
                        ' storeAmount is exactly zero.
                        Dim tmpSumValue As String = If(oppTransSide = "Cr", If(storeAmount > 0, "Cr", "Dr"), If(storeAmount < 0, "Dr", "Cr"))
                        Dim tmpLedAmount As Double = Math.Abs(Math.Round(storeAmount + storeTaxamo + storeExciamo, setupmodule.Setting.Deci))
                        tmpvouchers.Add(GenerateVoucher(drMain, "177", tmpSumValue, tmpLedAmount, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                    End If
                End If

                Dim nonTaxTaxItem As Double = 0
                Dim nonTaxTaxSide As String = "LOCAL"

                'Item Wise Entry Voucher Create
                Dim ArrGroupDoc = If(TempStoreCodeCond, resultsGrp.Where(Function(x) x.godwon <> setupmodule.Setting.StoreItemWise_StoreCode).ToList, resultsGrp.ToList)
                For Each currentRow In ArrGroupDoc

                    ' The tax and taxable amounts are reset for each group, while the ledger codes
                    ' carry over from earlier work until a match replaces them.
                    TaxAmo1 = 0 : TaxAmo2 = 0 : exciamo = currentRow.excise : TaxableAmount = currentRow.rate_qty_dis
                    If currentRow.mfrmisc1 <> "" AndAlso currentRow.mfrmisc1 <> "LOCAL" AndAlso currentRow.mfrmisc1 <> "CENTRAL" Then

                        TaxAmo1 = currentRow.sstaamo 'DirectCess / AdditionalTax
                        ChkSalacode = Val(currentRow.mfrmisc1)
                        ChkSalTaxCodetmp = Val(currentRow.mfrmisc2)

                    Else
                        ' With TaxOnMargin on, the gap between the gross and taxable amounts is
                        ' posted separately. For example, a gross of 1000 and a taxable amount of
                        ' 900 post 100 to ledger 188 for LOCAL or 189 for CENTRAL.
                        If setupmodule.Setting.TaxOnMargin = "Y" Then
                            nonTaxTaxItem = currentRow.non_taxable - TaxableAmount
                            nonTaxTaxSide = currentRow.mfrmisc1
                        End If

                        ' LOCAL groups carry two tax amounts, sgst then cgst, while CENTRAL groups
                        ' carry only igst.
                        If currentRow.mfrmisc1 = "LOCAL" Then
                            TaxAmo1 = currentRow.sgstamo
                            TaxAmo2 = currentRow.cgstamo
                        ElseIf currentRow.mfrmisc1 = "CENTRAL" Then
                            TaxAmo1 = currentRow.igstamo
                        End If
                        ' Builds the same filter as the first pass so that the voucher codes come
                        ' from the group's supportall entry. If no row matches, the codes left by
                        ' the earlier groups or by the creation pass stay in use.
                        Dim ChkSalTaxItr As String = If(setupmodule.Setting.VatWithGST = "Y", "(misc4='gst' OR misc4='gstvat')", "misc4='gst'")
                        ChkSalTaxItr &= If(currentRow.mfrmisc1 = "LOCAL", " and sgcode='J62' and tax=" & currentRow.sgst & " and iper=" & currentRow.cgst, " and sgcode='J61' and tax=" & currentRow.igst)
                        ' Substring throws when the tax option is shorter than three characters
                        ' when SalInExAccount is off; the outer Catch then returns an empty list.
                        ChkSalTaxItr &= If(setupmodule.Setting.SalInExAccount = "Y", " and type='" & currentRow.tax & "'", " and substring(type,1,1)='" & currentRow.tax.Substring(0, 1) & "' and substring(type,3,1)='" & currentRow.tax.Substring(2, 1) & "'")
                        Dim chkDr() As DataRow = dtSupportAll.Select(ChkSalTaxItr)
                        If chkDr.Length > 0 Then
                            ChkSalacode = Val(chkDr(0).Item("scode"))
                            ChkSalTaxCodetmp = Val(chkDr(0).Item("tcode"))
                            ChkStHsn = Val(chkDr(0).Item("misc2"))
                        End If
                    End If

                    ' Excise is rounded to whole units only when both Excise and ExciseRound are
                    ' Y.
                    If setupmodule.Setting.Excise = "Y" AndAlso setupmodule.Setting.ExciseRound = "Y" Then exciamo = Math.Round(exciamo, 0)

                    If (setupmodule.Setting.TaxOnMargin = "Y") AndAlso nonTaxTaxItem <> 0 Then
                        Dim nonTaxTaxCode As String = If(nonTaxTaxSide = "LOCAL", "188", "189")
                        ArrowIINewTaxHead = nonTaxTaxCode
                        ' For S, DS and O bills a positive margin is credited; for the other types
                        ' it is debited, following the same rule as the sales line.
                        Dim DsValue As String = If(billType = "S" Or billType = "DS" Or billType = "O", If(nonTaxTaxItem > 0, "Cr", "Dr"), If(nonTaxTaxItem > 0, "Dr", "Cr"))
                        tmpvouchers.Add(GenerateVoucher(drMain, nonTaxTaxCode, DsValue, nonTaxTaxItem, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                    End If

                    ' A group whose tax and taxable amounts are both zero posts nothing.
                    If TaxAmo1 <> 0 Or TaxableAmount <> 0 Then
                        ArrowIINewTaxHead = ChkSalacode.ToString
                        ' The sales line amount is the taxable amount. For options starting with P
                        ' the first tax amount is added, and excise is added unless ExciseAccount
                        ' is Y. For example, taxable 900, tax 81 and excise 10 with a P option and
                        ' ExciseAccount N give 991.
                        Dim proddis As Double = If(currentRow.tax.StartsWith("P"), If(setupmodule.Setting.ExciseAccount = "Y", (TaxableAmount + TaxAmo1), ((TaxableAmount + TaxAmo1) + exciamo)), If(setupmodule.Setting.ExciseAccount = "Y", (TaxableAmount), (TaxableAmount) + exciamo))

                        ' The side depends on the bill type and the sign. For S, DS and O a
                        ' positive amount is credited, for CS, R and W it is debited, and a
                        ' negative amount from flag 5 returns reverses it.
                        Dim aGG = If(billType = "S" Or billType = "DS" Or billType = "O", If(TaxableAmount > 0, "Cr", "Dr"), If(TaxableAmount > 0, "Dr", "Cr"))

                        tmpvouchers.Add(GenerateVoucher(drMain, ChkSalacode.ToString, aGG, proddis, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ChkSalacode.ToString))

                        ' Only T options post tax lines. The first tax goes to the tax code (sgst
                        ' for LOCAL, igst for CENTRAL), and the second (cgst) goes to the ChkStHsn
                        ' code.
                        If currentRow.tax.StartsWith("T") AndAlso TaxAmo1 <> 0 Then
                            Dim SgstAmount As String = If(billType = "S" Or billType = "DS" Or billType = "O", If(TaxAmo1 > 0, "Cr", "Dr"), If(TaxAmo1 > 0, "Dr", "Cr"))
                            tmpvouchers.Add(GenerateVoucher(drMain, ChkSalTaxCodetmp.ToString, SgstAmount, TaxAmo1, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                        End If

                        If currentRow.tax.StartsWith("T") AndAlso TaxAmo2 <> 0 Then
                            Dim CgstAmount As String = If(billType = "S" Or billType = "DS" Or billType = "O", If(TaxAmo2 > 0, "Cr", "Dr"), If(TaxAmo2 > 0, "Dr", "Cr"))
                            tmpvouchers.Add(GenerateVoucher(drMain, ChkStHsn.ToString, CgstAmount, TaxAmo2, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                        End If

                    End If

                Next ' TaxWise ListItem Entry End
                Dim exciaamoEpd As Double : Dim sexciaamoEpd As Double
                exciaamoEpd = 0 : sexciaamoEpd = 0

                ' Excise is totalled again from the raw item rows with the same flag 5 sign rule
                ' as the grouping. MRP-based rows go to a separate total when item-wise excise on
                ' MRP is set.
                For Each drDis As DataRow In disDt.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                    Dim exd As Double = If(billType = "S" AndAlso drDis.Item("flag").ToString = "5", Val(drDis.Item("exiamo")) * -1, Val(drDis.Item("exiamo")))
                    If setupmodule.Setting.ExciseItemWise = "Y" AndAlso setupmodule.Setting.ExciseOnMrpOrRate = "I" AndAlso drDis.Item("bedyn").ToString = "MRP" Then
                        sexciaamoEpd += exd
                    Else
                        exciaamoEpd += exd
                    End If

                Next

                ' These excise totals are posted on their own only when ExciseAccount is Y; in
                ' that case they were not added into the sales line.
                If (exciaamoEpd) <> 0 AndAlso setupmodule.Setting.ExciseAccount = "Y" Then
                    Dim exdSideTrans As String = If(billType = "S" Or billType = "DS" Or billType = "O", If(exciaamoEpd > 0, "Cr", "Dr"), If(exciaamoEpd > 0, "Dr", "Cr"))
                    tmpvouchers.Add(GenerateVoucher(drMain, "161", exdSideTrans, exciaamoEpd, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                End If
                If (sexciaamoEpd) <> 0 AndAlso setupmodule.Setting.ExciseAccount = "Y" Then
                    Dim exdSideTrans As String = If(billType = "S" Or billType = "DS" Or billType = "O", If(sexciaamoEpd > 0, "Cr", "Dr"), If(sexciaamoEpd > 0, "Dr", "Cr"))
                    tmpvouchers.Add(GenerateVoucher(drMain, "160", exdSideTrans, sexciaamoEpd, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                End If

                ' The header's sexiamo is posted to 184 on the side opposite to the party for
                ' positive values. For example, with TransSide Dr, 50 is credited and -50 is
                ' debited.
                If Val(drMain("sexiamo")) <> 0 Then
                    Dim sexdSideTrans As String = If(TransSide = "Dr", If(Val(drMain("sexiamo")) < 0, "Dr", "Cr"), If(Val(drMain("sexiamo")) > 0, "Dr", "Cr"))
                    tmpvouchers.Add(GenerateVoucher(drMain, "184", sexdSideTrans, Val(drMain("sexiamo")), partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                End If

                ' Any non-zero round amount converts to True here, and the signed value is posted
                ' to ledger 121.
                If Val(drMain("Round")) Then

                    Dim rnCond As Boolean = amt > 0
                    Dim roundValue As Double = Val(drMain("Round"))

                    Dim SideTnx As String
                    If billType = "S" Or billType = "DS" Or billType = "O" Then
                        ' For S, DS and O bills the side depends only on the sign: a negative
                        ' round is Dr and a positive one is Cr, whatever amt is.
                        SideTnx = If(rnCond, If(roundValue < 0, "Dr", "Cr"), If(roundValue < 0, "Dr", "Cr"))
                    Else
                        ' For other bill types the line is Cr only when the round is negative and
                        ' amt is positive; otherwise it is Dr.
                        SideTnx = If(roundValue < 0 AndAlso rnCond <> False, "Cr", "Dr")
                    End If

                    tmpvouchers.Add(GenerateVoucher(drMain, "121", SideTnx, roundValue, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                End If


                Dim othercharges As Double = 0
                ' Handles the three other-charge slots on the header. A slot with a zero amount or
                ' an empty code is skipped.
                For i As Integer = 1 To 3
                    Dim amtc = Val(drMain("othamt" & i))
                    Dim codec = drMain("othcode" & i).ToString
                    Dim othereffe = drMain("otheffect" & i).ToString
                    If amtc = 0 OrElse codec = "" Then Continue For
                    ' An effect of Y or S posts the charge to its own code against the party. For
                    ' example, with TransSide Dr, an amount of 40 is credited to the charge code.
                    If othereffe = "Y" Or othereffe = "S" Then
                        Dim othercharge = If(TransSide = "Dr", If(amtc < 0, "Dr", "Cr"), If(amtc > 0, "Dr", "Cr"))
                        ' In slot 3 with LessBillSystemRequired on, the party and charge code swap
                        ' places and the line gets a LESS BILL remark with remark4.
                        Dim _cascode = If(i = 3 AndAlso setupmodule.Setting.LessBillSystemRequired = "Y", codec, partyCode)
                        Dim _dr = If(i = 3 AndAlso setupmodule.Setting.LessBillSystemRequired = "Y", partyCode, codec)
                        Dim tmpRem As String = If(i = 3 AndAlso setupmodule.Setting.LessBillSystemRequired = "Y", "LESS BILL " & drMain("remark4").ToString, "")
                        Dim tmpClass = GenerateVoucher(drMain, _dr, othercharge, amtc, _cascode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, "")
                        tmpClass.Remark1 = tmpRem
                        tmpvouchers.Add(tmpClass)
                    Else
                        ' Charges with any other effect are added together and posted as one line
                        ' on ledger 131: Dr when positive, Cr when negative.
                        othercharges += amtc
                    End If
                Next

                If othercharges <> 0 Then
                    Dim othSideTrans As String = If(othercharges > 0, "Dr", "Cr")
                    tmpvouchers.Add(GenerateVoucher(drMain, "131", othSideTrans, othercharges, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                End If

                ' misc4 holds a flag, then ";;", then entries of the form ledger:amount separated
                ' by "::". For example, "1;;305:-20::306:15" posts -20 Dr to 305 and 15 Cr to 306.
                ' Nothing is posted when the part before ";;" is zero or there is no ";;".
                Dim arrDiscounts = (drMain("misc4").ToString & String.Empty).Split(New String() {";;"}, StringSplitOptions.None)
                If arrDiscounts.Length > 1 AndAlso Val(arrDiscounts(0)) <> 0 Then
                    'Ledger:Amount::Ledger:Amount
                    Dim arrRemarkLines = arrDiscounts(1).Split(New String() {"::"}, StringSplitOptions.RemoveEmptyEntries)
                    For Each strLine As String In arrRemarkLines
                        Dim remarkData = strLine.Split(":"c)
                        ' Entries that do not split into exactly one ledger and one amount are
                        ' skipped.
                        If remarkData.Length <> 2 Then Continue For
                        Dim remAmount = Val(remarkData(1))
                        Dim remSide As String = If(remAmount < 0, "Dr", "Cr")
                        tmpvouchers.Add(GenerateVoucher(drMain, remarkData(0), remSide, remAmount, partyCode, otherAmount1, saletype1, saletype2, 0, 0, 0, Nothing, ""))
                    Next
                End If


                If ArrowIINewTaxHead <> String.Empty Then
                    Using TDXCON As New OleDbConnection(CompanyModule.connectionString)
                    End Using
                End If

            End If

        Catch ex As Exception
            ' Any exception outside the inner Try blocks ends the build here. The vouchers added
            ' so far are discarded, so the caller gets an empty list.
            MsgBox(ex.ToString)
            tmpvouchers.Clear()
        End Try
        ' The list holds the vouchers in posting order: payment side first, then store, item,
        ' excise, round, charge and discount lines.
        Return tmpvouchers
    End Function


End Module
