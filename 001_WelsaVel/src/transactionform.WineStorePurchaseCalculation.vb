' Works out per-row excise, education cess and tax amounts for wine-store purchase bills and packs
' their totals into the form's extra-charge fields. A single method walks the kept rows of dtDis
' and reads each row's group from dtSupportAll. It picks rate tables by group, case size and bill
' date, writes each row's sum into its assval column, and adds the figures into running totals. It
' then reads ledger 190's debit balance from dtLedger to decide whether the excise total is left
' out of myOtherAmtExtraTotal, and builds myOtherAmtExtraTotalString as a grand total followed by
' code:amount pairs.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Partial Friend Class transactionform
    Inherits Form

    ''' <summary>
    ''' Reads qty, packing, pack, mrp and rate_QTY from every kept row, so those need their final
    ''' values before the call; the results replace assval and both extra-total fields.
    ''' </summary>
    Public Sub GetWineStoreCalculation_InPurchase()

        ' When any of these four conditions fails, nothing runs: row assval values and both
        ' extra-total fields keep their previous values.
        If mdistype(TFindex) = "P" AndAlso InStr(comptype, "WINE STORE") > 0 AndAlso MyPartyCode = "192" AndAlso Setting.WineStoreDutiesCalculationInPurchase = "Y" Then
            Dim ExciseDutyRS As Double = 0
            Dim ManufacturerCess As Double = 0
            Dim FirmSalesTax As Double = 0
            Dim EducationCess As Double = 0
            Dim ExceiseTeax As Double = 0
            Dim VatTAX As Double = 0
            Dim KCNoCess As Double = 0
            Dim NoCess As Double = 0

            ' The _p variables are running totals across all rows; the unsuffixed ones hold the
            ' current row's figures and are overwritten on each pass.
            Dim ExciseDutyRS_p As Double = 0
            Dim ManufacturerCess_p As Double = 0
            Dim FirmSalesTax_p As Double = 0
            Dim EducationCess_p As Double = 0
            Dim ExceiseTeax_P As Double = 0
            Dim KCNoCess_p As Double = 0
            Dim NoCess_p As Double = 0
            Dim CalVal As Double = 0
            Dim GroupName As String = String.Empty
            Dim gstper As Double = 0
            For Each ro As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' Val on the cell joined to an empty string turns a null or non-numeric value into
                ' 0, so rows without pack or packing are skipped and add nothing.
                If Val(ro("pack") & String.Empty) > 0 AndAlso Val(ro("packing") & String.Empty) > 0 Then
                    GroupName = String.Empty
                    ' If several support rows match, the last one's sname wins; with none,
                    ' GroupName stays empty and the row is treated as non-beer.
                    For Each r1 As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & ro("gcode") & "'", "")
                        GroupName = r1("sname")
                    Next
                    ' cases is the number of cartons, e.g. qty 48 with packing 24 gives 2; every
                    ' per-case duty below is multiplied by it. A negative result is forced to 1,
                    ' while zero stays zero and yields zero duties.
                    Dim cases As Double = ro("qty") / Val(ro("packing"))
                    If cases < 0 Then cases = 1
                    ' Both dates go through Convert.ToDateTime with the current culture; bills
                    ' dated on or after the cutoff take the branch that can add NoCess.
                    If Convert.ToDateTime(txtBillDate.Text) >= Convert.ToDateTime("01-04-2020") Then
                        Dim MRPUnit, cal As Double
                        NoCess = 0
                        ' MRPUnit is mrp scaled by 96.7741 percent to four places, e.g. mrp 100
                        ' gives 96.7741; beer uses 96.775 to three places instead.
                        MRPUnit = Math.Round((ro("mrp") * 96.7741 / 100), 4)
                        If GroupName = "BEER" Then
                            MRPUnit = Math.Round((ro("mrp") * 96.775 / 100), 3)
                            ' Per-case rates depend on pack: 330 gives 39.6 and 47.52, so 2 cases
                            ' give 79.2 and 95.04; a pack outside the four listed gives 0 for
                            ' both.
                            ExciseDutyRS = IIf(ro("pack") = 330, 39.6, IIf(ro("pack") = 355, 42.599999999999994, IIf(ro("pack") = 650, 39.0, IIf(ro("pack") = 500, 60, 0)))) * cases
                            EducationCess = IIf(ro("pack") = 330, 47.519999999999996, IIf(ro("pack") = 355, 51.12, IIf(ro("pack") = 650, 46.8, IIf(ro("pack") = 500, 72, 0)))) * cases
                            ' cal multiplies MRPUnit by units per case for the pack (4, or 2 for
                            ' 650), e.g. 96.775 * 4 * 2 = 774.2; FirmSalesTax is 20 percent of it,
                            ' 154.84, and ExceiseTeax is 1 percent of rate_QTY plus all four
                            ' figures.
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 330, 4, IIf(ro("pack") = 500, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 355, 4, 0)))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 2)
                            ExceiseTeax = Math.Round((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax) * 1 / 100, 2)
                        ElseIf Val(ro("packing")) = 6 Then
                            ExciseDutyRS = IIf(ro("pack") = 180, 86.4, IIf(ro("pack") = 275, 66.0, IIf(ro("pack") = 700, 42.0, 45.0))) * cases
                            EducationCess = IIf(ro("pack") = 180, 34.56, IIf(ro("pack") = 275, 26.4, IIf(ro("pack") = 700, 16.8, 18.0))) * cases
                            ' A pack not in the chain gets multiplier 0, so cal and FirmSalesTax
                            ' become 0 while the fallback per-case duties still apply.
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 180, 8, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 750 Or ro("pack") = 700, 1, IIf(ro("pack") = 90, 16, IIf(ro("pack") = 60, 24, IIf(ro("pack") = 275, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 330, 4, 0))))))))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 3)
                            ExceiseTeax = Math.Round(((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax) * 1 / 100), 2)
                        Else
                            ' General non-beer rates: unlisted packs fall back to 90 and 36 per
                            ' case.
                            ExciseDutyRS = IIf(ro("pack") = 180, 86.4, IIf(ro("pack") = 275, 66.0, IIf(ro("pack") = 700, 84.0, IIf(ro("pack") = 200, 48.0, 90)))) * cases
                            EducationCess = IIf(ro("pack") = 180, 34.56, IIf(ro("pack") = 275, 26.4, IIf(ro("pack") = 700, 33.6, IIf(ro("pack") = 200, 19.2, 36)))) * cases
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 180, 8, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 750 Or ro("pack") = 700, 2, IIf(ro("pack") = 90, 16, IIf(ro("pack") = 60, 24, IIf(ro("pack") = 275, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 330, 4, IIf(ro("pack") = 200, 4, 0)))))))))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 3)
                            ' NoCess, 1.5 percent of rate_QTY (rate_QTY 1000 gives 15), is
                            ' computed only here and joins the 1 percent base and assval; other
                            ' branches keep the 0 set above.
                            NoCess = Math.Round(ro("rate_QTY") * 1.5 / 100, 2)
                            ExceiseTeax = Math.Round((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax + NoCess) * 1 / 100, 2)
                        End If
                        ExciseDutyRS_p += ExciseDutyRS
                        EducationCess_p += EducationCess
                        ' FirmSalesTax_p collects cal, not the 20 percent figure, and KCNoCess_p
                        ' collects FirmSalesTax; codes 162 and 164 below carry these two in that
                        ' order.
                        FirmSalesTax_p = Math.Round(FirmSalesTax_p + cal, 2)
                        ExceiseTeax_P += ExceiseTeax
                        KCNoCess_p += FirmSalesTax
                        NoCess_p += NoCess
                        ' The test leaves NoCess out, so a row whose other figures sum to zero
                        ' gets assval 0 even when it has a NoCess amount.
                        If (ExciseDutyRS + EducationCess + cal + ExceiseTeax + FirmSalesTax) > 0 Then
                            ro("assval") = ExciseDutyRS + EducationCess + cal + ExceiseTeax + FirmSalesTax + NoCess
                        Else
                            ro("assval") = 0
                        End If
                    Else
                        ' Bills dated before the cutoff use the same tables, but no NoCess is
                        ' computed or added to assval or the totals.
                        Dim MRPUnit, cal As Double
                        MRPUnit = Math.Round((ro("mrp") * 96.7741 / 100), 4)
                        If GroupName = "BEER" Then
                            MRPUnit = Math.Round((ro("mrp") * 96.775 / 100), 3)
                            ExciseDutyRS = IIf(ro("pack") = 330, 39.6, IIf(ro("pack") = 355, 42.599999999999994, IIf(ro("pack") = 650, 39.0, IIf(ro("pack") = 500, 60, 0)))) * cases
                            EducationCess = IIf(ro("pack") = 330, 47.519999999999996, IIf(ro("pack") = 355, 51.12, IIf(ro("pack") = 650, 46.8, IIf(ro("pack") = 500, 72, 0)))) * cases
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 330, 4, IIf(ro("pack") = 500, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 355, 4, 0)))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 2)
                            ExceiseTeax = Math.Round((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax) * 1 / 100, 2)
                        ElseIf Val(ro("packing")) = 6 Then
                            ExciseDutyRS = IIf(ro("pack") = 180, 86.4, IIf(ro("pack") = 275, 66.0, IIf(ro("pack") = 700, 42.0, 45.0))) * cases
                            EducationCess = IIf(ro("pack") = 180, 34.56, IIf(ro("pack") = 275, 26.4, IIf(ro("pack") = 700, 16.8, 18.0))) * cases
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 180, 8, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 750 Or ro("pack") = 700, 1, IIf(ro("pack") = 90, 16, IIf(ro("pack") = 60, 24, IIf(ro("pack") = 275, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 330, 4, 0))))))))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 3)
                            ExceiseTeax = Math.Round((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax) * 1 / 100, 2)
                        Else
                            ExciseDutyRS = IIf(ro("pack") = 180, 86.4, IIf(ro("pack") = 275, 66.0, IIf(ro("pack") = 700, 84.0, IIf(ro("pack") = 200, 48.0, 90)))) * cases
                            EducationCess = IIf(ro("pack") = 180, 34.56, IIf(ro("pack") = 275, 26.4, IIf(ro("pack") = 700, 33.6, IIf(ro("pack") = 200, 19.2, 36)))) * cases
                            cal = Math.Round(MRPUnit * IIf(ro("pack") = 180, 8, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 750 Or ro("pack") = 700, 2, IIf(ro("pack") = 90, 16, IIf(ro("pack") = 60, 24, IIf(ro("pack") = 275, 4, IIf(ro("pack") = 650, 2, IIf(ro("pack") = 375, 4, IIf(ro("pack") = 330, 4, IIf(ro("pack") = 200, 4, 0)))))))))) * cases, 2)
                            FirmSalesTax = Math.Round(cal * 20 / 100, 3)
                            ExceiseTeax = Math.Round((ro("rate_QTY") + ExciseDutyRS + EducationCess + cal + FirmSalesTax) * 1 / 100, 2)
                        End If

                        ExciseDutyRS_p += ExciseDutyRS
                        EducationCess_p += EducationCess
                        FirmSalesTax_p = Math.Round(FirmSalesTax_p + cal, 2)
                        ExceiseTeax_P += ExceiseTeax
                        KCNoCess_p += FirmSalesTax

                        If (ExciseDutyRS + EducationCess + cal + ExceiseTeax + FirmSalesTax) > 0 Then
                            ro("assval") = ExciseDutyRS + EducationCess + cal + ExceiseTeax + FirmSalesTax
                        Else
                            ro("assval") = 0
                        End If
                    End If
                End If
            Next

            ' If several ledger rows match, the last balance is used; none leaves PucRate at 0.
            Dim PucRate As Double = 0
            For Each ro As DataRow In dtLedger.Select("id='190' and baltype='Dr'", "")
                PucRate = Val(ro("balance"))
            Next
            If PucRate > 0 Then
                ' Format: grand total, then ";;", then code:amount pairs joined by "::"; 161 is
                ' excise plus education cess, 162 the cal total, 163 the 1 percent total, 164 the
                ' 20 percent total, and 190 the excise total negated. E.g. totals 79.2 and 95.04
                ' give "161:174.24".
                myOtherAmtExtraTotalString = (ExciseDutyRS_p + EducationCess_p + FirmSalesTax_p + ExceiseTeax_P + KCNoCess_p + NoCess_p) & ";;161:" & (ExciseDutyRS_p + EducationCess_p) & "::162:" & FirmSalesTax_p & "::163:" & ExceiseTeax_P & "::164:" & KCNoCess_p & "::190:" & ExciseDutyRS_p * -1
                ' With a positive ledger 190 balance, the excise total stays in the string's grand
                ' total but is left out of myOtherAmtExtraTotal.
                myOtherAmtExtraTotal = EducationCess_p + FirmSalesTax_p + ExceiseTeax_P + KCNoCess_p + NoCess_p
            Else
                myOtherAmtExtraTotalString = (ExciseDutyRS_p + EducationCess_p + FirmSalesTax_p + ExceiseTeax_P + KCNoCess_p + NoCess_p) & ";;161:" & (ExciseDutyRS_p + EducationCess_p) & "::162:" & FirmSalesTax_p & "::163:" & ExceiseTeax_P & "::164:" & KCNoCess_p
                myOtherAmtExtraTotal = ExciseDutyRS_p + EducationCess_p + FirmSalesTax_p + ExceiseTeax_P + KCNoCess_p + NoCess_p
            End If

            ' The 184 pair is appended only for a positive NoCess total, which arises only from
            ' post-cutoff general non-beer rows with rate_QTY above 0.
            If NoCess_p > 0 Then
                myOtherAmtExtraTotalString = myOtherAmtExtraTotalString & "::184:" & NoCess_p
            End If
        End If

    End Sub

End Class
