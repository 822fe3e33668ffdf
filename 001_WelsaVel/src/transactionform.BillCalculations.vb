' Recalculates every live line of the form's transaction (rows of dtDis not marked DELETE or
' CANCEL) in two passes over the same filtered selection. The first pass works out each row's net
' rate, item, volume and bill discounts, excise, tax and amounts from the row, Setting and the
' form's text boxes, writes them back into the row and builds the two bill-discount subtotals in
' MyTranTotals. The second pass clears the other MyTranTotals tax buckets and rebuilds them from
' the values the first pass stored, so it must run after it. Form-level excise fields such as
' myExciseBED are shared across rows, and haveSchh is left describing the whole bill. Any
' exception shows ErrorInfoForm and ends the method, leaving the rows and totals reached so far.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; all input comes from dtDis, Setting,
    ''' mdistype(TFindex) and the form's text boxes, and all output goes into the rows, a few text
    ''' boxes and MyTranTotals.
    ''' </summary>
    Public Sub Bill_Calculations()
        ' Declared outside the Try and reloaded from each row's ssex column; it only reaches the
        ' tax base when Setting.ExtraChargeTax is "B", through IncludeTax.
        Dim ExtraChargeTaxAmount As Double
        Try

            ' Names ending in Qty hold percentages or per-unit values read from the row or form,
            ' for example myDisc1Qty is the disc1 percentage and myBillDisc1Qty the bill discount
            ' 1 percentage; the matching Amount names hold the money worked out from them.
            Dim myRate, myRateqty, myMrp, myQty, myFreeQty, myDisc1Qty, myDisc2Qty, myVolDisc1Qty, myVolDisc2Qty, myDisc1Amount, myDisc2Amount, myVolDisc1Amount, myVolDisc2Amount, myTaxableAmount, myBillDisc1Qty As Double
            Dim myBillDisc2Qty, myBillDisc1Amount, myBillDisc2Amount, myBillDiscTotalAmount, myExciseAmount, mySaleTaxPer, mySaleTaxAmount, myIgstPer, mySgstPer, myCgstPer As Double
            Dim myLbtPer, myLbtAmount As Double
            ' myVatType and mySaleTaxType are joined into three-letter codes such as TES, PIS or
            ' EIM, and that code picks the tax branch in both passes.
            Dim myVatType, mySaleTaxType As String
            Dim myIgstAmount, myCgstAmount, mySgstAmount, tmpback As Double
            ' Stays 0 unless ExtraChargeTax is "B"; it is not cleared between rows, so when "B" is
            ' set it holds the ssex value of the row being processed.
            Dim IncludeTax As Double
            myIgstPer = 0.0
            myCgstPer = 0.0
            mySgstPer = 0.0
            myIgstAmount = 0.0
            myCgstAmount = 0.0
            mySgstAmount = 0.0
            IncludeTax = 0.0
            ' Cleared here and set by any live row whose schh or schh1 is "Yes", so after the loop
            ' it tells whether at least one such row exists.
            haveSchh = False
            myRate = 0
            ' Both subtotals are rebuilt from zero on each call; every live row adds or subtracts
            ' the base on which its bill discount 1 and 2 are taken, even when the percentage is
            ' 0.
            MyTranTotals.SubTotalForBillDiscount1 = 0
            MyTranTotals.SubTotalForBillDiscount2 = 0
            ' The three running totals are declared outside the row loop, so each one sums its
            ' expense slot over all rows processed so far.
            Dim tmoth1 As Double = 0.0
            Dim tmoth2 As Double = 0.0
            Dim tmoth3 As Double = 0.0
            ' Select returns the matching rows themselves, so values assigned to dr below are
            ' written into dtDis; rows marked DELETE or CANCEL keep their old values and add
            ' nothing to any total.
            For Each dr As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' Item-wise expenses apply only when the expense setting covers the current document
                ' type.
                If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                    ' othexp holds entries ended by ";", each shaped as description, unit flag and
                    ' value separated by commas, and only text that contains a ";" is parsed.
                    If Trim(dr("othexp") & String.Empty).Length > 0 Then
                        If InStr(dr("othexp"), ";") > 0 Then
                            Dim i As Integer = 0
                            ' Four slots are allocated, but only the first three are read below.
                            Dim exp(3) As String
                            Dim othExpText As String = Trim(dr("othexp") & String.Empty)
                            ' Each pass takes the text before the first ";" as the next entry and
                            ' then removes every copy of "entry;", so an identical repeated entry
                            ' is taken once; the Length+1 passes are more than the number of
                            ' entries, and once no ";" is left the extra passes do nothing.
                            For j = 0 To othExpText.Length
                                If InStr(othExpText, ";") > 0 Then
                                    exp(i) = Split(othExpText, ";")(0)
                                    othExpText = Replace(othExpText, exp(i) & ";", "")
                                    i = i + 1
                                End If
                            Next

                            ' Example: othexp "Freight,U,2;Pack,L,5;" on a row with qty 10 gives
                            ' exp(0) "Freight,U,2" and exp(1) "Pack,L,5", so 20 is added to tmoth1
                            ' and 5 to tmoth2.
                            If Trim(exp(0) & String.Empty).Length > 0 Then
                                If InStr(exp(0), ",") > 0 Then
                                    Dim dDescription = Split(exp(0), ",")(0)
                                    Dim cOnUnit = Split(exp(0), ",")(1)
                                    ' Val turns a non-numeric value into 0; an entry with fewer
                                    ' than three comma fields raises an exception, which the Catch
                                    ' block reports.
                                    Dim oth1 As Double = Val(Split(exp(0), ",")(2))
                                    ' Flag "U" makes the value a per-unit charge multiplied by the
                                    ' row qty; any other flag takes it as a lump sum, and only a
                                    ' positive result is added.
                                    If cOnUnit = "U" Then
                                        oth1 = dr("qty") * oth1
                                    End If
                                    If oth1 > 0 Then
                                        tmoth1 += oth1
                                    End If
                                End If
                            End If
                            If Trim(exp(1) & String.Empty).Length > 0 Then
                                If InStr(exp(1), ",") > 0 Then
                                    Dim dDescription = Split(exp(1), ",")(0)
                                    Dim cOnUnit = Split(exp(1), ",")(1)
                                    Dim oth2 As Double = Val(Split(exp(1), ",")(2))
                                    If cOnUnit = "U" Then
                                        oth2 = dr("qty") * oth2
                                    End If
                                    If oth2 > 0 Then
                                        tmoth2 += oth2
                                    End If
                                End If
                            End If
                            If Trim(exp(2) & String.Empty).Length > 0 Then
                                If InStr(exp(2), ",") > 0 Then
                                    Dim dDescription = Split(exp(2), ",")(0)
                                    Dim cOnUnit = Split(exp(2), ",")(1)
                                    Dim oth3 As Double = Val(Split(exp(2), ",")(2))
                                    If cOnUnit = "U" Then
                                        oth3 = dr("qty") * oth3
                                    End If
                                    If oth3 > 0 Then
                                        tmoth3 += oth3
                                    End If
                                End If
                            End If
                            ' A box is written only when its total is positive, so a zero total
                            ' leaves the box as it was; with Setting.Deci 2 the pattern is "0.00"
                            ' and 20 is shown as "20.00".
                            If tmoth1 > 0 Then
                                txtOther1Amount.Text = Format(tmoth1, "0." & New String("0", Setting.Deci))
                            End If
                            If tmoth2 > 0 Then
                                txtOther2Amount.Text = Format(tmoth2, "0." & New String("0", Setting.Deci))
                            End If
                            If tmoth3 > 0 Then
                                txtOther3Amount.Text = Format(tmoth3, "0." & New String("0", Setting.Deci))
                            End If
                        End If
                    End If
                End If
                ' Once True it stays True for the rest of the loop, whatever later rows hold.
                If dr("schh") = "Yes" Or dr("schh1") = "Yes" Then
                    haveSchh = True
                End If
                ' With RateOnUnit "2" and a positive pack, rate and mrp are reduced to one unit,
                ' for example rate 120 with pack 12 gives 10; a pack of 0 or less keeps the stored
                ' values and avoids dividing by zero.
                If dr("pack") > 0 Then
                    If Setting.RateOnUnit = "2" Then
                        myRate = (dr("rate") / dr("pack"))
                        myMrp = (dr("mrp") / dr("pack"))
                    Else
                        myRate = dr("rate")
                        myMrp = dr("mrp")
                    End If
                Else
                    myRate = dr("rate")
                    myMrp = dr("mrp")
                End If

                ' misc5 is padded with 100 spaces so Mid can read its fifth character even when
                ' the column is short or empty; with RateOnUnit "I" and a "Q" there, a rate of 250
                ' becomes 2.5.
                If Setting.RateOnUnit = "I" Then
                    If Mid(dr("misc5") & Space(100), 5, 1) = "Q" Then
                        myRate = myRate / 100
                    End If
                End If

                myQty = dr("qty")
                myFreeQty = dr("free")
                myDisc1Qty = dr("disc1")
                myDisc2Qty = dr("disc2")
                ' Val over the value joined to "" turns a null or blank column into 0 rather than
                ' raising an error; the bill discount percentages come from the form, so every row
                ' uses the same two.
                myVolDisc1Qty = Val(dr("svdis") & "")
                myVolDisc2Qty = Val(dr("svdis1") & "")
                myBillDisc1Qty = Val(txtBillDis1Per.Text)
                myBillDisc2Qty = Val(txtBillDis2Per.Text)
                ' The first character of tax is the type letter (T, P or E in the branches below)
                ' and characters two and three are the calculation kind (ES, IS, EM or IM).
                mySaleTaxPer = dr("ssta")
                myVatType = Mid(dr("tax"), 1, 1)
                myIgstPer = Val(dr("igstp") & String.Empty)
                mySgstPer = Val(dr("sgstp") & String.Empty)
                myCgstPer = Val(dr("cgstp") & String.Empty)
                myLbtPer = Val(dr("lbtp") & String.Empty)
                ' Cleared for each row, so it only ever holds the current row's LBT; the bill
                ' total is built from the rows in the second pass.
                myLbtAmount = 0
                ExtraChargeTaxAmount = Val(dr("ssex") & String.Empty)
                ' "I" or "E" in txtCalculation overrides every row's own kind with IS or ES, so a
                ' row stored as TEM is handled as TIS or TES; "P" and any other value keep the
                ' row's own characters.
                If txtCalculation.Text = "P" Then
                    mySaleTaxType = Mid(dr("tax"), 2, 2)
                ElseIf txtCalculation.Text = "I" Then
                    mySaleTaxType = "IS"
                ElseIf txtCalculation.Text = "E" Then
                    mySaleTaxType = "ES"
                Else
                    mySaleTaxType = Mid(dr("tax"), 2, 2)
                End If
                ' When the rate includes excise, the excise share p/(100+p) is taken out: rate 112
                ' with BED 12 gives 112*12/112 = 12 and a net rate of 100; the inner and outer
                ' rounding both use Setting.Deci.
                If Setting.ExciseInclusiveExclusive = "I" Then
                    ' Item-wise excise uses the row's bedp only when bedyn is YES or RATE and 0
                    ' otherwise; form-level excise takes the sum of the shared BED, EC and HEC
                    ' percentages, and the form field myExciseBED keeps whatever this row set.
                    If Setting.ExciseItemWise = "Y" Then
                        If Trim(dr("bedyn") & String.Empty) = "YES" Or Trim(dr("bedyn") & String.Empty) = "RATE" Then
                            myExciseBED = Val(dr("bedp") & String.Empty)
                        Else
                            myExciseBED = 0
                        End If
                        myRate = Math.Round(myRate - Math.Round((myRate * myExciseBED) / (100 + myExciseBED), Setting.Deci), Setting.Deci, MidpointRounding.AwayFromZero)
                    Else
                        myRate = Math.Round(myRate - Math.Round((myRate * (myExciseBED + myExciseEC + myExciseHEC)) / (100 + myExciseBED + myExciseEC + myExciseHEC), Setting.Deci), Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                    ' sfrate is assigned at several steps below, and the last assignment for the
                    ' row is the one kept.
                    myRateqty = myRate
                    dr("sfrate") = myRateqty
                Else
                    myRateqty = myRate
                    dr("sfrate") = myRateqty
                End If
                ' Three IS cases are joined with Or: neither composition setting on; composition
                ' for the system on and the document type outside the first listed set;
                ' composition for purchase on and the type outside the second set. Any other row
                ' keeps its rate.
                If (mySaleTaxType = "IS") And (Setting.GSTcompositionSystem = "N" And Setting.GSTcompositionPurchase = "N") Or (mySaleTaxType = "IS") And (Setting.GSTcompositionSystem = "Y" And mdistype(TFindex) <> "S" And mdistype(TFindex) <> "R" And mdistype(TFindex) <> "W" And mdistype(TFindex) <> "O" And mdistype(TFindex) <> "DS" And mdistype(TFindex) <> "CS" And mdistype(TFindex) <> "L") Or (mySaleTaxType = "IS") And (Setting.GSTcompositionPurchase = "Y" And mdistype(TFindex) <> "P" And mdistype(TFindex) <> "B" And mdistype(TFindex) <> "Q" And mdistype(TFindex) <> "C" And mdistype(TFindex) <> "DP" And mdistype(TFindex) <> "CP" And mdistype(TFindex) <> "D") Then
                    ' LOCAL takes out the combined sgst and cgst share, CENTRAL the igst share,
                    ' and anything else the ssta share; example: 105 with 2.5 and 2.5 gives
                    ' 105*5/105 = 5 and a rate of 100.
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            myRateqty = Math.Round(myRateqty - Math.Round((myRateqty * (mySgstPer + myCgstPer)) / (100 + (mySgstPer + myCgstPer)), Setting.Deci), Setting.Deci, MidpointRounding.AwayFromZero)
                        ElseIf txtType.Text = "CENTRAL" Then
                            myRateqty = Math.Round(myRateqty - Math.Round((myRateqty * myIgstPer) / (100 + myIgstPer), Setting.Deci), Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                    Else
                        myRateqty = Math.Round(myRateqty - Math.Round((myRateqty * mySaleTaxPer) / (100 + mySaleTaxPer), Setting.Deci), Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                    dr("sfrate") = myRateqty
                Else
                    myRateqty = myRate
                    dr("sfrate") = myRateqty
                End If
                ' Margin taxation replaces the whole rate basis with the stored rate minus lprate,
                ' ignoring the pack division and the tax removal above; rate 150 with lprate 120
                ' gives 30, and a blank lprate counts as 0.
                If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                    myRateqty = dr("rate") - Val(dr("lprate") & String.Empty)
                    dr("sfrate") = myRateqty
                End If
                ' myGrossAmount uses the tax-stripped or margin rate and is not rounded;
                ' myGrossAmountLevel2 uses the rate before tax removal and is rounded, so with
                ' rate 105, 5 percent included and qty 2 they are 200 and 210. DiscAfter chooses
                ' which one the discounts use.
                Dim myGrossAmount, myGrossAmountLevel2 As Double
                myGrossAmount = myRateqty * myQty
                myGrossAmountLevel2 = Math.Round(myRate * myQty, Setting.Deci)
                ' For an ES row whose misc5 starts with "A", both gross values come from the
                ' rate_qty already stored on the row, which this method writes back further down,
                ' so the row's earlier amount is reused instead of rate times qty.
                If (Mid(dr("misc5") & String.Empty, 1, 1) = "A") And (mySaleTaxType = "ES") Then
                    myGrossAmount = Math.Round(dr("rate_qty"), Setting.Deci)
                    myGrossAmountLevel2 = Math.Round(dr("rate_qty"), Setting.Deci)
                End If
                ' VolumeDisAB "B" works out the volume discount here so it lowers the base of the
                ' item discounts; "A" works it out only after them, and any other value leaves it
                ' 0. In both places "U" means per unit times qty and "L" a lump sum, and
                ' myTaxableAmount holds the volume discount total.
                If Setting.VolumeDisAB = "B" Then
                    If dr("vdisT1") & String.Empty = "U" Then
                        myVolDisc1Amount = myQty * myVolDisc1Qty
                    ElseIf dr("vdisT1") & String.Empty = "L" Then
                        myVolDisc1Amount = myVolDisc1Qty
                    Else
                        myVolDisc1Amount = 0
                    End If
                    If dr("vdisT2") & String.Empty = "U" Then
                        myVolDisc2Amount = myQty * myVolDisc2Qty
                    ElseIf dr("vdisT2") & String.Empty = "L" Then
                        myVolDisc2Amount = myVolDisc2Qty
                    Else
                        myVolDisc2Amount = 0
                    End If
                    myTaxableAmount = myVolDisc1Amount + myVolDisc2Amount
                Else
                    myVolDisc1Amount = 0
                    myVolDisc2Amount = 0
                    myTaxableAmount = myVolDisc1Amount + myVolDisc2Amount
                End If
                ' With DiscAfter "B" discount 1 is taken from myGrossAmount, otherwise from
                ' myGrossAmountLevel2. On a base of 1000 at 10 percent the plain form gives 100
                ' and the inclusive form 1000*10/110 = 90.91 with two decimals.
                If Setting.DiscAfter = "B" Then
                    If myDisc1Qty <> 0 Then
                        If Setting.ItemDiscount1AsInclusive = "Y" Then
                            myDisc1Amount = Math.Round(((myGrossAmount - myTaxableAmount) * myDisc1Qty) / (100 + myDisc1Qty), Setting.Deci, MidpointRounding.AwayFromZero)
                        Else
                            myDisc1Amount = Math.Round(((myGrossAmount - myTaxableAmount) * myDisc1Qty) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                    Else
                        myDisc1Amount = 0
                    End If
                Else
                    If myDisc1Qty <> 0 Then
                        If Setting.ItemDiscount1AsInclusive = "Y" Then
                            myDisc1Amount = Math.Round(((myGrossAmountLevel2 - myTaxableAmount) * myDisc1Qty) / (100 + myDisc1Qty), Setting.Deci, MidpointRounding.AwayFromZero)
                        Else
                            myDisc1Amount = Math.Round(((myGrossAmountLevel2 - myTaxableAmount) * myDisc1Qty) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                    Else
                        myDisc1Amount = 0
                    End If
                End If
                dr.Item("discamo1") = myDisc1Amount

                ' Discount 2 compounds on what remains after discount 1 and the volume discount:
                ' 1000 less 100 at 5 percent gives 45.
                If Setting.DiscAfter = "B" Then
                    If myDisc2Qty <> 0 Then
                        myDisc2Amount = Math.Round(((myGrossAmount - myTaxableAmount - myDisc1Amount) * myDisc2Qty) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    Else
                        myDisc2Amount = 0
                    End If
                Else
                    If myDisc2Qty <> 0 Then
                        myDisc2Amount = Math.Round(((myGrossAmountLevel2 - myTaxableAmount - myDisc1Amount) * myDisc2Qty) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    Else
                        myDisc2Amount = 0
                    End If
                End If
                dr.Item("discamo2") = myDisc2Amount

                ' In mode "A" the volume discount is worked out after the item discounts, so those
                ' discounts used the full gross while the bill discounts and rate_qty_dis below
                ' still deduct it.
                If Setting.VolumeDisAB = "A" Then
                    If dr("vdisT1") & String.Empty = "U" Then
                        myVolDisc1Amount = myQty * myVolDisc1Qty
                    ElseIf dr("vdisT1") & String.Empty = "L" Then
                        myVolDisc1Amount = myVolDisc1Qty
                    Else
                        myVolDisc1Amount = 0
                    End If
                    If dr("vdisT2") & String.Empty = "U" Then
                        myVolDisc2Amount = myQty * myVolDisc2Qty
                    ElseIf dr("vdisT2") & String.Empty = "L" Then
                        myVolDisc2Amount = myVolDisc2Qty
                    Else
                        myVolDisc2Amount = 0
                    End If
                    myTaxableAmount = myVolDisc1Amount + myVolDisc2Amount

                End If
                ' Each row keeps the bill discount percentages in force when its amounts were
                ' worked out.
                dr.Item("vdisamo") = myTaxableAmount
                dr.Item("addis") = Val(txtBillDis1Per.Text)
                dr.Item("bddis") = Val(txtBillDis2Per.Text)
                ' Bill discount 1 is taken from the gross less both item discounts and the volume
                ' discount: 1000 - 100 - 45 - 0 = 855 at 2 percent gives 17.10. Rows of type S or
                ' L with flag 5, or P or D with flag 9, subtract their base from the subtotal; all
                ' other rows add it.
                If Setting.DiscAfter = "B" Then
                    If myBillDisc1Qty <> 0 Then
                        myBillDisc1Amount = Math.Round((myGrossAmount - myDisc1Amount - myDisc2Amount - myTaxableAmount) * myBillDisc1Qty / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount1 -= (myGrossAmount - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount1 += (myGrossAmount - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        End If

                    Else
                        myBillDisc1Amount = 0
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount1 -= (myGrossAmount - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount1 += (myGrossAmount - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        End If
                    End If
                Else
                    If myBillDisc1Qty <> 0 Then
                        myBillDisc1Amount = Math.Round((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount - myTaxableAmount) * myBillDisc1Qty / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount1 -= (myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount1 += (myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        End If
                    Else
                        myBillDisc1Amount = 0
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount1 -= (myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount1 += (myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount - myTaxableAmount)
                        End If
                    End If

                End If
                dr.Item("addisamo") = myBillDisc1Amount
                ' Bill discount 2 applies to the remainder after bill discount 1, with the same
                ' sign rule for its subtotal: 855 - 17.10 = 837.90 at 1 percent gives 8.379,
                ' stored as 8.38.
                If Setting.DiscAfter = "B" Then
                    If myBillDisc2Qty <> 0 Then
                        myBillDisc2Amount = Math.Round((((myGrossAmount - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount) * myBillDisc2Qty / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount2 -= (((myGrossAmount - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount2 += (((myGrossAmount - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        End If
                    Else
                        myBillDisc2Amount = 0
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount2 -= (((myGrossAmount - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount2 += (((myGrossAmount - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        End If
                    End If
                Else
                    If myBillDisc2Qty <> 0 Then
                        myBillDisc2Amount = Math.Round((((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount) * myBillDisc2Qty / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount2 -= (((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount2 += (((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        End If
                    Else
                        myBillDisc2Amount = 0
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            MyTranTotals.SubTotalForBillDiscount2 -= (((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        Else
                            MyTranTotals.SubTotalForBillDiscount2 += (((myGrossAmountLevel2 - myDisc1Amount - myDisc2Amount) - myTaxableAmount) - myBillDisc1Amount)
                        End If
                    End If
                End If
                dr.Item("bddisamo") = myBillDisc2Amount
                ' rate_qty_dis is the rounded gross less all five reductions, and the second pass
                ' reads it; continuing the example, 1000 - (100 + 45 + 17.10 + 8.38 + 0) = 829.52.
                dr.Item("rate_qty") = Math.Round(myGrossAmountLevel2, Setting.Deci)
                myBillDiscTotalAmount = myDisc1Amount + myDisc2Amount + myBillDisc1Amount + myBillDisc2Amount + myTaxableAmount
                dr("rate_qty_dis") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                ' And binds tighter than Or here, so amounts are cleared when txtExciseOn is "No",
                ' or when bedyn is NO under item-wise excise; the percentage columns still get the
                ' form values, but bedp is kept for item-wise rows so they hold their own rate.
                If txtExciseOn.Text = "No" Or Trim(dr("bedyn") & String.Empty) = "NO" And Setting.ExciseItemWise = "Y" Then
                    myExciseMRP = 0
                    myExciseAssVal = 0
                    myExciseAmount = 0
                    myExciseBEDA = 0
                    myExciseECA = 0
                    myExciseHECA = 0
                    dr("bedonp") = myExciseMRP
                    dr("assval") = myExciseAssVal
                    If Setting.ExciseItemWise = "N" Then
                        dr("bedp") = myExciseBED
                    End If
                    dr("beda") = myExciseBEDA
                    dr("ecessp") = myExciseEC
                    dr("ecessa") = myExciseECA
                    dr("hecessp") = myExciseHEC
                    dr("hecessa") = myExciseHECA
                    dr("exiamo") = myExciseAmount
                ElseIf Setting.Excise = "Y" Then
                    If (mdistype(TFindex) = "L" And Setting.TaxInOthIssue = "N") Or (mdistype(TFindex) = "D" And Setting.TaxInOthRecv = "N") Or (mdistype(TFindex) = "P" And Setting.ExciseInReceive = "N") Or (mdistype(TFindex) = "D" And Setting.ExciseInReceive = "N") Then
                        myExciseMRP = 0
                        myExciseAssVal = 0
                        myExciseAmount = 0
                        myExciseBEDA = 0
                        myExciseECA = 0
                        myExciseHECA = 0
                        dr("bedonp") = myExciseMRP
                        dr("assval") = myExciseAssVal
                        dr("bedp") = myExciseBED
                        dr("beda") = myExciseBEDA
                        dr("ecessp") = myExciseEC
                        dr("ecessa") = myExciseECA
                        dr("hecessp") = myExciseHEC
                        dr("hecessa") = myExciseHECA
                        dr("exiamo") = myExciseAmount
                    Else
                        ' Under item-wise excise a row with bedyn YES, RATE or MRP uses its own
                        ' bedp and any other row uses 0; the value stays in the form field for
                        ' later steps.
                        If Setting.ExciseItemWise = "Y" Then
                            If Trim(dr("bedyn") & String.Empty) = "YES" Or Trim(dr("bedyn") & String.Empty) = "RATE" Or Trim(dr("bedyn") & String.Empty) = "MRP" Then
                                myExciseBED = Val(dr("bedp"))
                            Else
                                myExciseBED = 0
                            End If
                        End If
                        ' The assessable value is the net amount reduced by the myExciseMRP
                        ' percentage when excise counts as a service, the MRP value reduced by
                        ' that percentage when the setting and bedyn ask for MRP, and the plain
                        ' net amount otherwise; MRP 50, qty 10 and 30 percent give 500 - 150 =
                        ' 350.
                        If Setting.ExciseAsService = "Y" Then
                            myExciseAssVal = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount - (((myGrossAmountLevel2 - myBillDiscTotalAmount) * myExciseMRP) / 100), Setting.Deci)
                        Else
                            If Setting.ExciseOnMrpOrRate = "M" Or (Setting.ExciseOnMrpOrRate = "I" And Trim(dr("bedyn") & String.Empty) = "MRP") Then
                                myExciseAssVal = Math.Round(((myMrp * myQty) - ((myMrp * myQty) * myExciseMRP) / 100), Setting.Deci)
                            Else
                                myExciseAssVal = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount, Setting.Deci)
                            End If
                        End If
                        ' BED is taken from the assessable value, and EC and HEC from either that
                        ' value or the BED amount: 1000 at 12 percent gives 120, EC 2 on BED gives
                        ' 2.40 and HEC 1 on BED 1.20, a total of 123.60.
                        myExciseBEDA = Math.Round(((myExciseAssVal * myExciseBED) / 100), Setting.Deci)
                        If Setting.EcessOnGross = "Y" Then
                            myExciseECA = Math.Round(((myExciseAssVal * myExciseEC) / 100), Setting.Deci)
                        Else
                            myExciseECA = Math.Round(((myExciseBEDA * myExciseEC) / 100), Setting.Deci)
                        End If
                        If Setting.HEcessOnGross = "Y" Then
                            myExciseHECA = Math.Round(((myExciseAssVal * myExciseHEC) / 100), Setting.Deci)
                        Else
                            myExciseHECA = Math.Round(((myExciseBEDA * myExciseHEC) / 100), Setting.Deci)
                        End If
                        myExciseAmount = myExciseBEDA + myExciseECA + myExciseHECA
                        dr("bedonp") = myExciseMRP
                        dr("assval") = myExciseAssVal
                        ' Under item-wise excise only rows whose bedyn is not NO take the
                        ' worked-out percentage and amount; under form-level excise every row gets
                        ' the shared BED percentage.
                        If Setting.ExciseItemWise = "Y" Then
                            If dr("bedyn") <> "NO" Then
                                dr("bedp") = myExciseBED
                                dr("beda") = myExciseBEDA
                            Else
                                dr("beda") = 0
                            End If
                        Else
                            dr("bedp") = myExciseBED
                            dr("beda") = myExciseBEDA
                        End If


                        dr("ecessp") = myExciseEC
                        dr("ecessa") = myExciseECA
                        dr("hecessp") = myExciseHEC
                        dr("hecessa") = myExciseHECA
                        dr("exiamo") = myExciseAmount
                    End If
                Else
                    ' With Setting.Excise other than "Y", no row carries an excise amount, though
                    ' the shared percentages are still copied in.
                    myExciseMRP = 0
                    myExciseAssVal = 0
                    myExciseAmount = 0
                    myExciseBEDA = 0
                    myExciseECA = 0
                    myExciseHECA = 0
                    dr("bedonp") = myExciseMRP
                    dr("assval") = myExciseAssVal
                    dr("bedp") = myExciseBED
                    dr("beda") = myExciseBEDA
                    dr("ecessp") = myExciseEC
                    dr("ecessa") = myExciseECA
                    dr("hecessp") = myExciseHEC
                    dr("hecessa") = myExciseHECA
                    dr("exiamo") = myExciseAmount
                End If
                ' Only rows whose item in itemDt has igst 12 are changed; the net value per unit
                ' picks the lower or the standard split. Net 4500 for qty 5 is 900, below 1000, so
                ' LOCAL gets 2.5 and 2.5 and CENTRAL gets 5.
                If Setting.AutoGst12To5forLess1000 = "Y" Then
                    Dim gst As Double = 0.0
                    Dim rows() As DataRow
                    ' The filter is built as code= followed by the raw value, so it relies on code
                    ' being numeric; if more than one item matches, the igst of the last one is
                    ' used.
                    rows = itemDt.Select("code=" & dr("code"))
                    Dim r As DataRow
                    For Each r In rows
                        gst = r("igst")
                    Next
                    ' A qty of 0 gives Infinity or NaN in Double division, and neither is below
                    ' 1000, so such a row goes to the standard split; the tax removal from the
                    ' rate above has already run with the row's earlier percentages.
                    If (myGrossAmount - myBillDiscTotalAmount) / myQty < 1000 Then
                        If gst = 12 Then
                            If txtType.Text = "LOCAL" Then
                                dr("igstp") = 0
                                dr("sgstp") = 2.5
                                dr("cgstp") = 2.5
                                myIgstPer = Val(dr("igstp") & String.Empty)
                                mySgstPer = Val(dr("sgstp") & String.Empty)
                                myCgstPer = Val(dr("cgstp") & String.Empty)
                            ElseIf txtType.Text = "CENTRAL" Then
                                dr("igstp") = 5
                                dr("sgstp") = 0
                                dr("cgstp") = 0
                                myIgstPer = Val(dr("igstp") & String.Empty)
                                mySgstPer = Val(dr("sgstp") & String.Empty)
                                myCgstPer = Val(dr("cgstp") & String.Empty)
                            End If
                        End If
                    Else
                        If gst = 12 Then
                            If txtType.Text = "LOCAL" Then
                                dr("igstp") = 0
                                dr("sgstp") = 6
                                dr("cgstp") = 6
                                myIgstPer = Val(dr("igstp") & String.Empty)
                                mySgstPer = Val(dr("sgstp") & String.Empty)
                                myCgstPer = Val(dr("cgstp") & String.Empty)
                            ElseIf txtType.Text = "CENTRAL" Then
                                dr("igstp") = 12
                                dr("sgstp") = 0
                                dr("cgstp") = 0
                                myIgstPer = Val(dr("igstp") & String.Empty)
                                mySgstPer = Val(dr("sgstp") & String.Empty)
                                myCgstPer = Val(dr("cgstp") & String.Empty)
                            End If
                        End If
                    End If
                End If

                ' Only mode "B" feeds the extra charge into the tax base and the amounts below;
                ' mode "A" leaves it out here and adds it to a separate total in the second pass.
                If Setting.ExtraChargeTax = "B" Then
                    IncludeTax = ExtraChargeTaxAmount
                End If
                ' For the listed document type and setting pairs, no tax is charged: every tax
                ' amount is 0, and amount and ammmount both equal the net value after discounts.
                If (mdistype(TFindex) = "L" And Setting.TaxInOthIssue = "N") Or (mdistype(TFindex) = "D" And Setting.TaxInOthRecv = "N") Or (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" And mdistype(TFindex) <> "O" And mdistype(TFindex) <> "DS" And mdistype(TFindex) <> "CS" And mdistype(TFindex) <> "L") And Setting.GSTcompositionSystem = "Y" Or (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" And mdistype(TFindex) <> "C" And mdistype(TFindex) <> "DP" And mdistype(TFindex) <> "CP" And mdistype(TFindex) <> "D") And Setting.GSTcompositionPurchase = "Y" Then
                    mySaleTaxAmount = 0
                    myIgstAmount = 0
                    myCgstAmount = 0
                    mySgstAmount = 0
                    dr("sstaamo") = mySaleTaxAmount
                    dr("amount") = myGrossAmountLevel2 - myBillDiscTotalAmount
                    dr("ammmount") = myGrossAmountLevel2 - myBillDiscTotalAmount
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                ElseIf myVatType & mySaleTaxType = "TES" Or myVatType & mySaleTaxType = "PES" Then
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            mySgstAmount = Math.Round(((myGrossAmount + IncludeTax - myBillDiscTotalAmount) * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                            myCgstAmount = Math.Round(((myGrossAmount + IncludeTax - myBillDiscTotalAmount) * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                            ' When misc5's third character is "Y" and TaxOnFreeQty is on, the free
                            ' quantity is taxed as well at the net rate: rate 100, 2 free and 2.5
                            ' percent add 5.00 to each half.
                            If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                mySgstAmount += Math.Round((myRateqty * myFreeQty * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                myCgstAmount += Math.Round((myRateqty * myFreeQty * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                            dr("sstaamo") = 0
                            dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + mySgstAmount + myCgstAmount + IncludeTax

                            If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                                dr("ammmount") = Math.Round(myGrossAmount, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                            Else
                                dr("ammmount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                            End If
                            dr("igstt") = 0
                            dr("sgstt") = mySgstAmount
                            dr("cgstt") = myCgstAmount
                        ElseIf txtType.Text = "CENTRAL" Then

                            ' Same as LOCAL with the single igst percentage, for example 829.52 at
                            ' 5 percent gives 41.48 on top.
                            myIgstAmount = Math.Round(((myGrossAmount + IncludeTax - myBillDiscTotalAmount) * myIgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                            If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                myIgstAmount += Math.Round((myRateqty * myFreeQty * myIgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                            dr("sstaamo") = 0
                            dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + myIgstAmount + IncludeTax
                            If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                                dr("ammmount") = Math.Round(myGrossAmount, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                            Else
                                dr("ammmount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                            End If
                            dr("igstt") = myIgstAmount
                            dr("sgstt") = 0
                            dr("cgstt") = 0
                        End If


                    Else
                        ' Without GST the ssta percentage applies to net plus IncludeTax, and the
                        ' excise amount is added to that base unless excise counts as a service.
                        If Setting.ExciseAsService = "Y" Then
                            mySaleTaxAmount = Math.Round(((myGrossAmount + IncludeTax - myBillDiscTotalAmount) * mySaleTaxPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        Else
                            mySaleTaxAmount = Math.Round(((myGrossAmount + IncludeTax + myExciseAmount - myBillDiscTotalAmount) * mySaleTaxPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                        dr("sstaamo") = mySaleTaxAmount
                        dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + mySaleTaxAmount + IncludeTax
                        dr("ammmount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                        dr("igstt") = 0
                        dr("sgstt") = 0
                        dr("cgstt") = 0
                    End If
                ElseIf (myVatType & mySaleTaxType) = "TIS" Or (myVatType & mySaleTaxType) = "PIS" Then
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            ' With DiscAfter "B" the gross was stripped of tax earlier, so plain
                            ' percentages apply; with the free-quantity flag the amounts are
                            ' replaced by tax on the whole stripped gross before discounts.
                            If Setting.DiscAfter = "B" Then
                                mySgstAmount = Math.Round(((myGrossAmount - myBillDiscTotalAmount) * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                myCgstAmount = Math.Round(((myGrossAmount - myBillDiscTotalAmount) * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                    mySgstAmount = Math.Round(((myGrossAmount) * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                    myCgstAmount = Math.Round(((myGrossAmount) * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                End If
                            Else
                                ' The other mode starts from the unstripped Level2 value, so
                                ' tmpback first removes the combined share and each half is then
                                ' taken from what is left: 105 at 2.5 and 2.5 gives tmpback 5 and
                                ' 2.50 for each half.
                                tmpback = Math.Round(((myGrossAmountLevel2 - myBillDiscTotalAmount) * (mySgstPer + myCgstPer)) / (100 + (mySgstPer + myCgstPer)), Setting.Deci, MidpointRounding.AwayFromZero)
                                mySgstAmount = Math.Round(((myGrossAmountLevel2 - myBillDiscTotalAmount - tmpback) * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                myCgstAmount = Math.Round(((myGrossAmountLevel2 - myBillDiscTotalAmount - tmpback) * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                    mySgstAmount = Math.Round((myGrossAmountLevel2 * mySgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                    myCgstAmount = Math.Round((myGrossAmountLevel2 * myCgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                End If
                            End If


                            dr("sstaamo") = 0
                            dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                            If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                                dr("ammmount") = Math.Round(myGrossAmount - myBillDiscTotalAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                            Else
                                dr("ammmount") = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount - (mySgstAmount + myCgstAmount), Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                            dr("igstt") = 0
                            dr("sgstt") = mySgstAmount
                            dr("cgstt") = myCgstAmount
                        ElseIf txtType.Text = "CENTRAL" Then
                            ' With DiscAfter "B" the stripped gross takes the plain percentage;
                            ' otherwise the inclusive share p/(100+p) is taken directly, so 112 at
                            ' 12 percent gives 12.
                            If Setting.DiscAfter = "B" Then
                                myIgstAmount = Math.Round(((myGrossAmount - myBillDiscTotalAmount) * myIgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                    myIgstAmount = Math.Round(((myGrossAmount) * myIgstPer) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                                End If
                            Else
                                myIgstAmount = Math.Round(((myGrossAmountLevel2 - myBillDiscTotalAmount) * myIgstPer) / (100 + myIgstPer), Setting.Deci, MidpointRounding.AwayFromZero)
                                If Mid(dr("misc5") & String.Empty, 3, 1) = "Y" And Setting.TaxOnFreeQty = "Y" Then
                                    myIgstAmount = Math.Round((myGrossAmountLevel2 * myIgstPer) / (100 + myIgstPer), Setting.Deci, MidpointRounding.AwayFromZero)
                                End If
                            End If

                            dr("sstaamo") = 0
                            dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                            If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                                dr("ammmount") = Math.Round(myGrossAmount - myBillDiscTotalAmount - myIgstAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                            Else
                                dr("ammmount") = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount - myIgstAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                            dr("igstt") = myIgstAmount
                            dr("sgstt") = 0
                            dr("cgstt") = 0
                        End If
                    Else
                        ' The ssta share follows the same DiscAfter rule, and excise is added to
                        ' its base unless excise counts as a service.
                        If Setting.ExciseAsService = "Y" Then
                            If Setting.DiscAfter = "B" Then
                                mySaleTaxAmount = Math.Round(((myGrossAmount - myBillDiscTotalAmount) * mySaleTaxPer / 100), Setting.Deci, MidpointRounding.AwayFromZero)
                            Else
                                mySaleTaxAmount = Math.Round(((myGrossAmountLevel2 - myBillDiscTotalAmount) * mySaleTaxPer) / (100 + mySaleTaxPer), Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                        Else
                            If Setting.DiscAfter = "B" Then
                                mySaleTaxAmount = Math.Round(((myGrossAmount + myExciseAmount - myBillDiscTotalAmount) * mySaleTaxPer / 100), Setting.Deci, MidpointRounding.AwayFromZero)
                            Else
                                mySaleTaxAmount = Math.Round(((myGrossAmountLevel2 + myExciseAmount - myBillDiscTotalAmount) * mySaleTaxPer) / (100 + mySaleTaxPer), Setting.Deci, MidpointRounding.AwayFromZero)
                            End If
                        End If
                        dr("sstaamo") = mySaleTaxAmount
                        dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                        dr("ammmount") = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount - mySaleTaxAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                        dr("igstt") = 0
                        dr("sgstt") = 0
                        dr("cgstt") = 0
                    End If
                ElseIf myVatType & mySaleTaxType = "TEM" Or myVatType & mySaleTaxType = "PEM" Then
                    mySaleTaxAmount = Math.Round(((myMrp * (myQty + myFreeQty) * mySaleTaxPer) / 100), Setting.Deci, MidpointRounding.AwayFromZero)
                    dr("sstaamo") = mySaleTaxAmount
                    dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + mySaleTaxAmount
                    dr("ammmount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                ElseIf (myVatType & mySaleTaxType) = "TIM" Or (myVatType & mySaleTaxType) = "PIM" Then
                    If txtType.Text = "LOCAL" Then
                        Dim tmpInclusive As Decimal = myMrp * (myQty + myFreeQty) / (1 + ((mySgstPer + myCgstPer) / 100))
                        mySgstAmount = Math.Round(tmpInclusive * mySgstPer / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        myCgstAmount = Math.Round(tmpInclusive * myCgstPer / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        dr("sstaamo") = 0
                        dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                        If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                            dr("ammmount") = Math.Round(myGrossAmount - myBillDiscTotalAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                        Else
                            dr("ammmount") = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                        dr("igstt") = 0
                        dr("sgstt") = mySgstAmount
                        dr("cgstt") = myCgstAmount
                    ElseIf txtType.Text = "CENTRAL" Then
                        ' The same inclusive removal with the igst percentage, worked in Decimal
                        ' before rounding.
                        myIgstAmount = Math.Round((CDec(myMrp * (myQty + myFreeQty) / (1 + (myIgstPer / 100))) * myIgstPer / 100), Setting.Deci, MidpointRounding.AwayFromZero)
                        dr("sstaamo") = 0
                        dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount
                        If Setting.TaxOnMargin = "Y" And meAsGP = False Then
                            dr("ammmount") = Math.Round(myGrossAmount - myBillDiscTotalAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                        Else
                            dr("ammmount") = Math.Round(myGrossAmountLevel2 - myBillDiscTotalAmount, Setting.Deci, MidpointRounding.AwayFromZero)
                        End If
                        dr("igstt") = myIgstAmount
                        dr("sgstt") = 0
                        dr("cgstt") = 0
                    End If
                ElseIf (myVatType & mySaleTaxType = "EIM") Or (myVatType & mySaleTaxType = "EEM") Or (myVatType & mySaleTaxType = "EIS") Or (myVatType & mySaleTaxType = "EES") Then
                    dr("sstaamo") = 0
                    dr("amount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                    dr("ammmount") = Math.Round(myGrossAmountLevel2, Setting.Deci) - myBillDiscTotalAmount + IncludeTax
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                End If
                ' LBT is the lbtp percentage of the final amount just written, for example 1000 at
                ' 1 percent gives 10.
                If Setting.LBT = "Y" Then
                    dr("lbta") = (dr("amount") * myLbtPer) / 100
                    myLbtAmount += Val(dr("lbta"))
                End If
                ' The audit columns are stored encrypted; a new transaction records the current
                ' user and time as creator and blank modifier fields, and an edit keeps the
                ' original creator and date and records the current user and time as modifier.
                If MyCheckTransaction = "new" Then
                    dr("ceby") = EncryptDecrypt.EncryptData(currentuserNAME)
                    dr("cedt") = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                    dr("cmby") = EncryptDecrypt.EncryptData("")
                    dr("cmdt") = EncryptDecrypt.EncryptData("")
                Else
                    dr("ceby") = EncryptDecrypt.EncryptData(myEntryBy)
                    dr("cedt") = EncryptDecrypt.EncryptData(myEntryDate)
                    dr("cmby") = EncryptDecrypt.EncryptData(currentuserNAME)
                    dr("cmdt") = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                End If
                ' Uses the final rate basis for the row times the billed qty, without the free
                ' qty.
                dr("sfrateqty") = myRateqty * myQty
            Next
            ' These buckets are cleared only now, after every row holds its new values, because
            ' the pass below reads rate_qty_dis, the tax columns, ssex and lbta from the rows.
            MyTranTotals.TotalLBT = 0
            MyTranTotals.TotalExtraSSex = 0
            MyTranTotals.TotalTAXABLE = 0
            MyTranTotals.TotalTAXPAID = 0
            MyTranTotals.TotalEXEMPTED = 0
            MyTranTotals.TotalSgstAmount = 0
            MyTranTotals.TotalCgstAmount = 0
            MyTranTotals.TotalIgstAmount = 0
            For Each dr As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' In mode "B" the extra charge joins the taxable value of exclusive T rows; in
                ' mode "A" it goes into TotalExtraSSex instead.
                If Setting.ExtraChargeTax = "B" Then
                    IncludeTax = Val(dr("ssex") & String.Empty)
                End If
                ' The kind is derived exactly as in the first pass, so each row lands in the
                ' bucket that matches the branch that worked out its tax.
                myVatType = Mid(dr("tax"), 1, 1)
                If txtCalculation.Text = "P" Then
                    mySaleTaxType = Mid(dr("tax"), 2, 2)
                ElseIf txtCalculation.Text = "I" Then
                    mySaleTaxType = "IS"
                ElseIf txtCalculation.Text = "E" Then
                    mySaleTaxType = "ES"
                Else
                    mySaleTaxType = Mid(dr("tax"), 2, 2)
                End If
                ' The same document type and flag pairs that subtracted their bill-discount base
                ' now subtract every bucket amount, so such rows lower the bill totals.
                If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                    ' IncludeTax is taken from this row's ssex at the top of this loop.
                    If myVatType & mySaleTaxType = "TES" Or myVatType & mySaleTaxType = "TEM" Then
                        MyTranTotals.TotalTAXABLE -= (dr("rate_qty_dis") + IncludeTax)
                    End If
                    ' For inclusive T rows rate_qty_dis still contains the tax, so the stored tax
                    ' is taken back out: 105 less 2.50 and 2.50 counts as 100.
                    If (myVatType & mySaleTaxType = "TIS") Then
                        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            If txtType.Text = "LOCAL" Then
                                MyTranTotals.TotalTAXABLE -= (dr("rate_qty_dis") - dr("Sgstt") - dr("cgstt"))
                            Else
                                MyTranTotals.TotalTAXABLE -= (dr("rate_qty_dis") - dr("igstt"))
                            End If
                        Else
                            MyTranTotals.TotalTAXABLE -= (dr("rate_qty_dis") - dr("sstaamo"))
                        End If
                    End If
                    ' For TIM rows the tax is worked out from MRP, so the whole rate_qty_dis is
                    ' counted.
                    If (myVatType & mySaleTaxType = "TIM") Then
                        MyTranTotals.TotalTAXABLE -= dr("rate_qty_dis")
                    End If
                    ' PEM is matched on the derived type, so a row forced to "I" or "E" is
                    ' counted once, under PIS or PES.
                    If myVatType & mySaleTaxType = "PES" Or myVatType & mySaleTaxType = "PEM" Then
                        MyTranTotals.TotalTAXPAID -= dr("rate_qty_dis")
                    End If
                    If myVatType & mySaleTaxType = "PIS" Then
                        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            If txtType.Text = "LOCAL" Then
                                MyTranTotals.TotalTAXPAID -= (dr("rate_qty_dis") - dr("Sgstt") - dr("cgstt"))
                            Else
                                MyTranTotals.TotalTAXPAID -= (dr("rate_qty_dis") - dr("igstt"))
                            End If
                        Else
                            MyTranTotals.TotalTAXPAID -= (dr("rate_qty_dis") - dr("sstaamo"))
                        End If
                    End If
                    If (myVatType & mySaleTaxType = "PIM") Then
                        MyTranTotals.TotalTAXPAID -= dr("rate_qty_dis")
                    End If
                    ' Every exempt kind counts its net value in TotalEXEMPTED whatever the GST
                    ' settings.
                    If (myVatType & mySaleTaxType = "EES") Or (myVatType & mySaleTaxType = "EEM") Or (myVatType & mySaleTaxType = "EIM") Or (myVatType & mySaleTaxType = "EIS") Then
                        MyTranTotals.TotalEXEMPTED -= dr("rate_qty_dis")
                    End If
                    ' Mode "A" keeps the extra charge in its own total rather than in the taxable
                    ' value.
                    If Setting.ExtraChargeTax = "A" Then
                        MyTranTotals.TotalExtraSSex -= dr("ssex")
                    End If
                    ' These are read straight from the row, so rows in the no-tax branch, which
                    ' hold 0, add nothing.
                    MyTranTotals.TotalSgstAmount -= dr("sgstt")
                    MyTranTotals.TotalCgstAmount -= dr("cgstt")
                    MyTranTotals.TotalIgstAmount -= dr("igstt")

                Else
                    ' Mirrors the subtracting branch above with the opposite sign; the two must be
                    ' changed together or the bill totals drift apart.
                    If myVatType & mySaleTaxType = "TES" Or myVatType & mySaleTaxType = "TEM" Then
                        MyTranTotals.TotalTAXABLE += dr("rate_qty_dis") + IncludeTax
                    End If
                    If (myVatType & mySaleTaxType = "TIS") Then
                        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            If txtType.Text = "LOCAL" Then
                                MyTranTotals.TotalTAXABLE += (dr("rate_qty_dis") - dr("Sgstt") - dr("cgstt"))
                            Else
                                MyTranTotals.TotalTAXABLE += (dr("rate_qty_dis") - dr("igstt"))
                            End If
                        Else
                            MyTranTotals.TotalTAXABLE += (dr("rate_qty_dis") - dr("sstaamo"))
                        End If
                    End If
                    If (myVatType & mySaleTaxType = "TIM") Then
                        MyTranTotals.TotalTAXABLE += dr("rate_qty_dis")
                    End If
                    If myVatType & mySaleTaxType = "PES" Or myVatType & mySaleTaxType = "PEM" Then
                        MyTranTotals.TotalTAXPAID += dr("rate_qty_dis")
                    End If
                    ' As for TIS, the inclusive tax is taken back out of rate_qty_dis before it
                    ' counts as tax paid.
                    If (myVatType & mySaleTaxType = "PIS") Then
                        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            If txtType.Text = "LOCAL" Then
                                MyTranTotals.TotalTAXPAID += (dr("rate_qty_dis") - dr("Sgstt") - dr("cgstt"))
                            Else
                                MyTranTotals.TotalTAXPAID += (dr("rate_qty_dis") - dr("igstt"))
                            End If
                        Else
                            MyTranTotals.TotalTAXPAID += (dr("rate_qty_dis") - dr("sstaamo"))
                        End If
                    End If
                    If (myVatType & mySaleTaxType = "PIM") Then
                        MyTranTotals.TotalTAXPAID += dr("rate_qty_dis")
                    End If
                    If (myVatType & mySaleTaxType = "EES") Or (myVatType & mySaleTaxType = "EEM") Or (myVatType & mySaleTaxType = "EIM") Or (myVatType & mySaleTaxType = "EIS") Then
                        MyTranTotals.TotalEXEMPTED += dr("rate_qty_dis")
                    End If
                    ' Mode "A" only; under mode "B" the charge was already added to the taxable
                    ' value.
                    If Setting.ExtraChargeTax = "A" Then
                        MyTranTotals.TotalExtraSSex += dr("ssex")
                    End If
                    MyTranTotals.TotalSgstAmount += dr("sgstt")
                    MyTranTotals.TotalCgstAmount += dr("cgstt")
                    MyTranTotals.TotalIgstAmount += dr("igstt")

                End If
                ' Unlike the buckets above, LBT is added for every row whatever its type and flag,
                ' and Val makes a blank lbta count as 0.
                MyTranTotals.TotalLBT += Val(dr("lbta") & String.Empty)
            Next
        Catch ex As Exception
            ' The dialog is modal, so the form waits for it to close; Exit Sub then leaves rows
            ' and totals holding whatever was written before the failure.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Calculating Items Bill Calculation" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
            Exit Sub
        End Try
    End Sub
End Class
