' Recalculates every active line of the bill held in MyDtDisDGV and then rolls those lines up into
' bill-level totals. The first loop takes each row through five steps: a per-unit rate, removal of
' any included excise or GST, volume and percentage discounts, excise duties, and then GST or ssta
' tax. It writes each result back into the row's own columns and adds up the bill-discount
' subtotals. The second loop reads only those stored columns to rebuild the taxable, tax-paid,
' exempted, GST, LBT and extra-charge totals, so it depends on the first loop having run over the
' same filtered rows. Both loops read form-level settings (the stp_* fields, MySerisCalculation,
' MyMdisType) and form-level excise fields, some of which the first loop also overwrites.
Imports CaldaTro.AllMethods
Imports System.Data.SqlClient
Imports System.Math
Imports System.Web
Imports System.Web.Services
Imports NCalc
Imports WavesControlsLib.ExtenstionMethods
Imports WavesControlsLib
Imports System.Drawing.Printing
Imports System.Drawing
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports CaldaTro
Imports CaldaTro.crm
Imports CaldaTro.crm.Services

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

#Region "Bill Calculations"
    ''' <summary>
    ''' Takes no arguments and returns nothing; its results live only in the row columns and in the
    ''' form's total fields, so callers must run it again after any edit to a row or a setting.
    ''' </summary>
    Public Sub Bill_Calculations()
        ' Any exception, such as a DBNull cast in a numeric column, ends the pass without a
        ' message; rows already processed keep their new values and the totals may be left reset
        ' or partly summed.
        Try
            Dim dr As DataRow
            Dim tmpRATE As Double
            Dim tmpMRP As Double
            Dim tmpQTY As Double
            Dim tmpFREE As Double
            Dim mydisc1 As Double
            Dim mydisc2 As Double
            Dim tmpvdisT1 As Double
            Dim tmpvdisT2 As Double
            Dim TmpVDis1 As Double
            Dim TmpVDis2 As Double
            Dim mydisct1 As Double
            Dim mydisct2 As Double
            Dim myAddDis1 As Double
            Dim myBdDis1 As Double
            Dim myAddis1 As Double
            Dim myBdis1 As Double
            Dim tmpsal As String
            Dim tmpSSTA As Double
            Dim tmpIGSTP As Double
            Dim tmpSgstP As Double
            Dim tmpCgstP As Double
            Dim myLbtp As Double
            Dim myLbta As Double
            Dim tmpExtras As Double
            Dim tmpEXTRA As Double
            Dim tmpAfterDisAmo As Double
            Dim tmpSerisCalculation As String
            Dim tmpAfterDisAmoQty As Double
            Dim tmpValue As Double
            Dim tmpValueqty_rate As Double
            Dim myExise As Double
            Dim tmpRateMRP As Double
            Dim SgstAmount As Double
            Dim CgstAmount As Double
            Dim sstam As Double
            Dim myExciseTaxTotal As Double

            ' tmpEXTRA is set to zero once, before the loop, and only changes when
            ' stp_ExtraChargeTax is "B", so in every other mode it adds nothing to tax or amount.
            tmpCgstP = 0
            tmpSgstP = 0
            CgstAmount = 0
            SgstAmount = 0
            tmpEXTRA = 0

            tmpRATE = 0
            ' Both bill-discount subtotals are rebuilt from zero on every call and summed row by
            ' row below; leaving out the reset would double-count them on repeated calls.
            subTotalForBillDiscount1 = 0
            subTotalForBillDiscount2 = 0
            ' Rows whose mfritem is DELETE or CANCEL are skipped here and by the totals loop, so
            ' they neither change nor count.
            For Each dr In MyDtDisDGV.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' When stp_RateOnUnit is "2" and pack is positive, rate and MRP are turned into
                ' per-unit values, e.g. rate 120 with pack 12 gives 10. A pack of zero or less
                ' keeps the raw values and avoids dividing by zero.
                If dr("pack") > 0 Then
                    If stp_RateOnUnit = "2" Then
                        tmpRATE = dr("rate") / dr("pack")
                        tmpMRP = dr("mrp") / dr("pack")
                    Else
                        tmpRATE = dr("rate")
                        tmpMRP = dr("mrp")
                    End If
                Else
                    tmpRATE = dr("rate")
                    tmpMRP = dr("mrp")
                End If
                tmpQTY = dr("qty")
                tmpFREE = dr("free")
                mydisc1 = dr("disc1")
                mydisc2 = dr("disc2")
                ' Appending an empty string before Val turns a null column into 0 instead of
                ' throwing; the same pattern guards the GST, LBT and ssex reads below.
                tmpvdisT1 = Val(dr("svdis") & "")
                tmpvdisT2 = Val(dr("svdis1") & "")
                myAddDis1 = 0
                myBdDis1 = 0
                tmpSSTA = dr("ssta")
                ' The first character of tax is the class letter. It is later joined to the
                ' two-character series code to form keys such as "TES" or "PIM".
                tmpsal = Mid(dr("tax"), 1, 1)
                tmpIGSTP = Val(dr("igstp") & String.Empty)
                tmpSgstP = Val(dr("sgstp") & String.Empty)
                tmpCgstP = Val(dr("cgstp") & String.Empty)
                myLbtp = Val(dr("lbtp") & String.Empty)
                myLbta = 0
                tmpExtras = Val(dr("ssex") & String.Empty)
                ' The series code comes from the row's tax string unless MySerisCalculation forces
                ' "IS" ("I") or "ES" ("E") for every row.
                If MySerisCalculation = "P" Then
                    tmpSerisCalculation = Mid(dr("tax"), 2, 2)
                ElseIf MySerisCalculation = "I" Then
                    tmpSerisCalculation = "IS"
                ElseIf MySerisCalculation = "E" Then
                    tmpSerisCalculation = "ES"
                Else
                    tmpSerisCalculation = Mid(dr("tax"), 2, 2)
                End If

                ' In inclusive excise mode the duty is taken out of the rate. Item-wise mode uses
                ' the row's own bedp, or zero when bedyn isn't "YES"; otherwise BED, EC and HEC
                ' are summed.
                If stp_ExciseInclusiveExclusive = "I" Then
                    If stp_ExciseItemWise = "Y" Then
                        If dr("bedyn") = "YES" Then
                            myExciseBED = Val(dr("bedp"))
                        Else
                            myExciseBED = 0
                        End If
                        ' Example: rate 110 with BED 10 gives 110*10/110 = 10, so the rate becomes
                        ' 100. The inner round uses the default midpoint rule and the outer one
                        ' rounds away from zero.
                        tmpRATE = Round(tmpRATE - Round(tmpRATE * myExciseBED / (100 + myExciseBED), stp_deci), stp_deci, MidpointRounding.AwayFromZero)
                    Else
                        tmpRATE = Round(tmpRATE - Round(tmpRATE * (myExciseBED + myExciseEC + myExciseHEC) / (100 + myExciseBED + myExciseEC + myExciseHEC), stp_deci), stp_deci, MidpointRounding.AwayFromZero)
                    End If
                    tmpRateMRP = tmpRATE
                    dr("sfrate") = tmpRateMRP
                Else
                    tmpRateMRP = tmpRATE
                    dr("sfrate") = tmpRateMRP
                End If

                ' VB's And binds tighter than Or, so this reads (IS and not composition) or (IS
                ' and composition and MyMdisType not "S"). Example: rate 118 with SGST 9 and CGST
                ' 9 removes 118*18/118 = 18, leaving sfrate 100.
                If tmpSerisCalculation = "IS" And stp_GSTcompositionSystem = "N" Or tmpSerisCalculation = "IS" And stp_GSTcompositionSystem = "Y" And MyMdisType <> "S" Then
                    tmpRateMRP = Round(tmpRateMRP - Round(tmpRateMRP * (tmpSgstP + tmpCgstP) / (100 + (tmpSgstP + tmpCgstP)), stp_deci), stp_deci, MidpointRounding.AwayFromZero)
                    dr("sfrate") = tmpRateMRP
                Else
                    tmpRateMRP = tmpRATE
                    dr("sfrate") = tmpRateMRP
                End If

                ' Tax-on-margin replaces the net rate with the row's raw rate minus lprate. This
                ' ignores the per-unit and excise adjustments made above.
                If stp_TaxOnMargin = "Y" Then
                    tmpRateMRP = dr("rate") - dr("lprate")
                    dr("sfrate") = tmpRateMRP
                End If
                ' tmpValue is built on the net or margin rate and tmpValueqty_rate on the gross
                ' rate. Discounts use one or the other depending on stp_DiscAfter.
                tmpValue = tmpRateMRP * tmpQTY
                tmpValueqty_rate = tmpRATE * tmpQTY

                If Mid(dr("misc5"), 1, 1) = "A" AndAlso tmpSerisCalculation = "ES" Then
                    tmpValue = Math.Round(dr("rate_qty"), stp_deci)
                    tmpValueqty_rate = Math.Round(dr("rate_qty"), stp_deci)

                End If
                '----Calculation of Item Wise Discount---
                If stp_VolumeDisAB = "B" Then
                    ' "U" multiplies the volume discount by quantity and "L" takes it as a lump
                    ' sum; e.g. 2 per unit on qty 10 gives 20. Any other code gives 0.
                    If dr("vdisT1") & String.Empty = "U" Then
                        TmpVDis1 = tmpQTY * tmpvdisT1
                    ElseIf dr("vdisT1") & String.Empty = "L" Then
                        TmpVDis1 = tmpvdisT1
                    Else
                        TmpVDis1 = 0
                    End If
                    If dr("vdisT2") & String.Empty = "U" Then
                        TmpVDis2 = tmpQTY * tmpvdisT2
                    ElseIf dr("vdisT2") & String.Empty = "L" Then
                        TmpVDis2 = tmpvdisT2
                    Else
                        TmpVDis2 = 0
                    End If

                    ' In mode "B" the volume discount is known before the percentage discounts, so
                    ' they apply to the value minus this amount.
                    tmpAfterDisAmo = TmpVDis1 + TmpVDis2
                Else
                    TmpVDis1 = 0
                    TmpVDis2 = 0
                    tmpAfterDisAmo = TmpVDis1 + TmpVDis2
                End If

                '----Calculation of Item Wise Discount---
                If stp_DiscAfter = "B" Then
                    ' stp_DiscAfter "B" bases discount 1 on the net value tmpValue. The inclusive
                    ' option treats the percent as included: on 1000 at 10%, inclusive gives
                    ' 1000*10/110 = 90.91, while plain gives 100.
                    If mydisc1 <> 0 Then
                        If stp_ItemDiscount1AsInclusive = "Y" Then
                            mydisct1 = Math.Round(((tmpValue) - tmpAfterDisAmo) * mydisc1 / (100 + mydisc1), stp_deci, MidpointRounding.AwayFromZero)
                        Else
                            mydisct1 = Math.Round(((tmpValue) - tmpAfterDisAmo) * mydisc1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                        End If
                    Else
                        mydisct1 = 0
                    End If
                ElseIf mydisc1 <> 0 Then
                    If stp_ItemDiscount1AsInclusive = "Y" Then
                        mydisct1 = Math.Round(((tmpValueqty_rate) - tmpAfterDisAmo) * mydisc1 / (100 + mydisc1), stp_deci, MidpointRounding.AwayFromZero)
                    Else
                        mydisct1 = Math.Round(((tmpValueqty_rate) - tmpAfterDisAmo) * mydisc1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                    End If
                Else
                    mydisct1 = 0
                End If
                dr("discamo1") = mydisct1

                If stp_DiscAfter = "B" Then
                    If mydisc2 <> 0 Then
                        ' Discount 2 compounds on what remains after discount 1 and has no
                        ' inclusive form. Example: 1000 minus 100 at 5% gives 45.
                        mydisct2 = Math.Round(((tmpValue) - tmpAfterDisAmo - mydisct1) * mydisc2 / 100, stp_deci, MidpointRounding.AwayFromZero)
                    Else
                        mydisct2 = 0
                    End If
                ElseIf mydisc2 <> 0 Then
                    mydisct2 = Math.Round(((tmpValueqty_rate) - tmpAfterDisAmo - mydisct1) * mydisc2 / 100, stp_deci, MidpointRounding.AwayFromZero)
                Else
                    mydisct2 = 0
                End If
                dr("discamo2") = mydisct2

                ' In mode "A" the volume discount is worked out only after both percentage
                ' discounts, so those percents were taken on the undiscounted value. Here
                ' tmpAfterDisAmo was zero until this point.
                If stp_VolumeDisAB = "A" Then
                    If dr("vdisT1") & String.Empty = "U" Then
                        TmpVDis1 = tmpQTY * tmpvdisT1
                    ElseIf dr("vdisT1") & String.Empty = "L" Then
                        TmpVDis1 = tmpvdisT1
                    Else
                        TmpVDis1 = 0
                    End If
                    If dr("vdisT2") & String.Empty = "U" Then
                        TmpVDis2 = tmpQTY * tmpvdisT2
                    ElseIf dr("vdisT2") & String.Empty = "L" Then
                        TmpVDis2 = tmpvdisT2
                    Else
                        TmpVDis2 = 0
                    End If
                    tmpAfterDisAmo = TmpVDis1 + TmpVDis2
                End If

                ' addis and bddis are always stored as zero, and myAddDis1 and myBdDis1 are zeroed
                ' per row above, so addisamo and bddisamo end up zero.
                dr("vdisamo") = tmpAfterDisAmo
                dr("addis") = 0
                dr("bddis") = 0
                '-------------------------------************************--------------------------------------------
                If stp_DiscAfter = "B" Then
                    If myAddDis1 <> 0 Then
                        myAddis1 = Math.Round(((tmpValue) - mydisct1 - mydisct2 - tmpAfterDisAmo) * myAddDis1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                        ' A row with flag "5" under MyMdisType "S" or "L" is subtracted from the
                        ' bill-discount subtotals instead of added. The same sign rule is used for
                        ' every total in the second loop.
                        If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                            subTotalForBillDiscount1 = subTotalForBillDiscount1 - (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo)
                        Else
                            subTotalForBillDiscount1 = subTotalForBillDiscount1 + (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo)
                        End If
                    Else
                        myAddis1 = 0
                        If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                            subTotalForBillDiscount1 = subTotalForBillDiscount1 - (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo)
                        Else
                            subTotalForBillDiscount1 = subTotalForBillDiscount1 + (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo)
                        End If
                    End If
                ElseIf myAddDis1 <> 0 Then
                    myAddis1 = Math.Round(((tmpValueqty_rate) - mydisct1 - mydisct2 - tmpAfterDisAmo) * myAddDis1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                    If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                        subTotalForBillDiscount1 = subTotalForBillDiscount1 - (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo)
                    Else
                        subTotalForBillDiscount1 = subTotalForBillDiscount1 + (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo)
                    End If
                Else
                    myAddis1 = 0
                    If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                        subTotalForBillDiscount1 = subTotalForBillDiscount1 - (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo)
                    Else
                        subTotalForBillDiscount1 = subTotalForBillDiscount1 + (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo)
                    End If
                End If
                dr("addisamo") = myAddis1

                '-------------------------------------------------------
                If stp_DiscAfter = "B" Then
                    If myBdDis1 <> 0 Then
                        ' Subtotal 2 is the line value after the discounts above and after the
                        ' additional discount, taken on the same net or gross base as subtotal 1.
                        myBdis1 = Math.Round(((tmpValue) - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1) * myBdDis1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                        If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                            subTotalForBillDiscount2 = subTotalForBillDiscount2 - (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                        Else
                            subTotalForBillDiscount2 = subTotalForBillDiscount2 + (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                        End If
                    Else
                        myBdis1 = 0
                        If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                            subTotalForBillDiscount2 = subTotalForBillDiscount2 - (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                        Else
                            subTotalForBillDiscount2 = subTotalForBillDiscount2 + (tmpValue - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                        End If
                    End If
                ElseIf myBdDis1 <> 0 Then
                    myBdis1 = Math.Round(((tmpValueqty_rate) - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1) * myBdDis1 / 100, stp_deci, MidpointRounding.AwayFromZero)
                    If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                        subTotalForBillDiscount2 = subTotalForBillDiscount2 - (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                    Else
                        subTotalForBillDiscount2 = subTotalForBillDiscount2 + (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                    End If
                Else
                    myBdis1 = 0
                    If ((MyMdisType = "S" And dr("flag") = "5") Or (MyMdisType = "L" And dr("flag") = "5")) Then
                        subTotalForBillDiscount2 = subTotalForBillDiscount2 - (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                    Else
                        subTotalForBillDiscount2 = subTotalForBillDiscount2 + (tmpValueqty_rate - mydisct1 - mydisct2 - tmpAfterDisAmo - myAddis1)
                    End If
                End If
                dr("bddisamo") = myBdis1
                dr("rate_qty") = Math.Round(tmpValueqty_rate, stp_deci)
                ' tmpAfterDisAmoQty gathers every line deduction, and rate_qty_dis is the gross
                ' value minus that sum. The tax branches and both total loops rely on this.
                tmpAfterDisAmoQty = mydisct1 + mydisct2 + myAddis1 + myBdis1 + tmpAfterDisAmo
                dr("rate_qty_dis") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty

                ' Item-wise excise rows with bedyn "NO" have all duty fields cleared. The shared
                ' myExcise* amount fields are zeroed as well, so their values don't carry into
                ' later rows.
                If Trim(dr("bedyn") & String.Empty) = "NO" And stp_ExciseItemWise = "Y" Then
                    myExciseMRP = 0
                    myExciseAssVal = 0
                    myExise = 0
                    myExciseBEDA = 0
                    myExciseECA = 0
                    myExciseHECA = 0
                    dr("bedonp") = myExciseMRP
                    dr("assval") = myExciseAssVal
                    If stp_ExciseItemWise = "N" Then
                        dr("bedp") = myExciseBED
                    End If
                    dr("beda") = myExciseBEDA
                    dr("ecessp") = myExciseEC
                    dr("ecessa") = myExciseECA
                    dr("hecessp") = myExciseHEC
                    dr("hecessa") = myExciseHECA
                    dr("exiamo") = myExise
                ElseIf stp_Excise = "Y" Then
                    ' Under stp_Excise, MyMdisType "L" with stp_TaxInOthIssue "N" clears the duty
                    ' amounts but still stores the form-level rate percentages on the row.
                    If MyMdisType = "L" And stp_TaxInOthIssue = "N" Then
                        myExciseMRP = 0
                        myExciseAssVal = 0
                        myExise = 0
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
                        dr("exiamo") = myExise

                    Else

                        If stp_ExciseItemWise = "Y" Then
                            If dr("bedyn") = "YES" Then
                                myExciseBED = Val(dr("bedp"))
                            Else
                                myExciseBED = 0
                            End If
                        End If
                        ' The assessable value is the discounted value less the myExciseMRP
                        ' percent (service mode), or MRP times qty less that percent (mode "M"),
                        ' or else just the discounted value.
                        If stp_ExciseAsService = "Y" Then
                            myExciseAssVal = Math.Round(tmpValueqty_rate - tmpAfterDisAmoQty - ((tmpValueqty_rate - tmpAfterDisAmoQty) * myExciseMRP / 100), stp_deci)
                        Else
                            If stp_ExciseOnMrpOrRate = "M" Then
                                ' Example: MRP 100 on qty 10 with myExciseMRP 30 gives 1000 - 300
                                ' = 700.
                                myExciseAssVal = Math.Round((tmpMRP * tmpQTY) - ((tmpMRP * tmpQTY) * myExciseMRP / 100), stp_deci)
                            Else
                                myExciseAssVal = Math.Round(tmpValueqty_rate - tmpAfterDisAmoQty, stp_deci)
                            End If

                        End If

                        ' BED is a percent of the assessable value. Each cess is a percent of that
                        ' same value when its gross flag is "Y", otherwise of BED. With value
                        ' 1000, BED 10% and EC 2%, EC is 20 on gross or 2 on BED.
                        myExciseBEDA = Math.Round(myExciseAssVal * myExciseBED / 100, stp_deci)
                        If stp_EcessOnGross = "Y" Then
                            myExciseECA = Math.Round(myExciseAssVal * myExciseEC / 100, stp_deci)
                        Else
                            myExciseECA = Math.Round(myExciseBEDA * myExciseEC / 100, stp_deci)
                        End If
                        If stp_HEcessOnGross = "Y" Then
                            myExciseHECA = Math.Round(myExciseAssVal * myExciseHEC / 100, stp_deci)
                        Else
                            myExciseHECA = Math.Round(myExciseBEDA * myExciseHEC / 100, stp_deci)
                        End If

                        myExise = myExciseBEDA + myExciseECA + myExciseHECA
                        dr("bedonp") = myExciseMRP
                        dr("assval") = myExciseAssVal
                        ' In item-wise mode a row without bedyn "YES" keeps its stored bedp and
                        ' gets zero beda, even though exiamo still gets the total worked out
                        ' above.
                        If stp_ExciseItemWise = "Y" Then
                            If dr("bedyn") = "YES" Then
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
                        dr("exiamo") = myExise
                    End If
                Else
                    ' With excise off, amounts are zero but the form-level rate percentages are
                    ' still written to the row.
                    myExciseMRP = 0
                    myExciseAssVal = 0
                    myExise = 0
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
                    dr("exiamo") = myExise
                End If

                If stp_ExtraChargeTax = "B" Then
                    tmpEXTRA = tmpExtras
                End If
                ' For "ES" keys of class T or P, tax is added on top. SGST and CGST are percents
                ' of tmpValue plus extras minus deductions, and amount is the gross value minus
                ' deductions plus both taxes and extras.
                If tmpsal & tmpSerisCalculation = "TES" Or tmpsal & tmpSerisCalculation = "PES" Then
                    SgstAmount = Math.Round(((tmpValue + tmpEXTRA - tmpAfterDisAmoQty) * tmpSgstP) / 100, stp_deci, MidpointRounding.AwayFromZero)
                    CgstAmount = Math.Round(((tmpValue + tmpEXTRA - tmpAfterDisAmoQty) * tmpCgstP) / 100, stp_deci, MidpointRounding.AwayFromZero)
                    dr("sstaamo") = 0
                    dr("amount") = (Math.Round(tmpValueqty_rate, stp_deci)) - tmpAfterDisAmoQty + SgstAmount + CgstAmount + tmpEXTRA
                    ' ammmount holds the pre-tax value. In margin mode it starts from tmpValue,
                    ' the margin times qty, rather than from the full rate.
                    If stp_TaxOnMargin = "Y" Then
                        dr("ammmount") = (Math.Round(tmpValue, stp_deci)) - tmpAfterDisAmoQty + tmpEXTRA
                    Else
                        dr("ammmount") = (Math.Round(tmpValueqty_rate, stp_deci)) - tmpAfterDisAmoQty + tmpEXTRA
                    End If
                    dr("igstt") = 0
                    dr("sgstt") = SgstAmount
                    dr("cgstt") = CgstAmount
                ElseIf tmpsal & tmpSerisCalculation = "TIS" Or tmpsal & tmpSerisCalculation = "PIS" Then
                    ' For "IS" keys, mode "B" already has a tax-free tmpValue, so tax is charged
                    ' forward on it. Other modes first take the combined tax out of the gross
                    ' value.
                    If stp_DiscAfter = "B" Then
                        SgstAmount = Math.Round((tmpValue - tmpAfterDisAmoQty) * tmpSgstP / 100, stp_deci, MidpointRounding.AwayFromZero)
                        CgstAmount = Math.Round((tmpValue - tmpAfterDisAmoQty) * tmpCgstP / 100, stp_deci, MidpointRounding.AwayFromZero)

                    Else
                        ' Example: 1180 gross with 9%+9% gives a combined 180, then SGST =
                        ' (1180-180)*9/100 = 90, and CGST is the same.
                        myExciseTaxTotal = Math.Round((tmpValueqty_rate - tmpAfterDisAmoQty) * (tmpSgstP + tmpCgstP) / (100 + (tmpSgstP + tmpCgstP)), stp_deci, MidpointRounding.AwayFromZero)
                        SgstAmount = Math.Round((tmpValueqty_rate - tmpAfterDisAmoQty - myExciseTaxTotal) * tmpSgstP / 100, stp_deci, MidpointRounding.AwayFromZero)
                        CgstAmount = Math.Round((tmpValueqty_rate - tmpAfterDisAmoQty - myExciseTaxTotal) * tmpCgstP / 100, stp_deci, MidpointRounding.AwayFromZero)
                    End If
                    dr("sstaamo") = 0
                    ' Because the rate includes tax, amount stays at the discounted gross value,
                    ' and ammmount, outside margin mode, is that value minus both GST amounts.
                    dr("amount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    If stp_TaxOnMargin = "Y" Then
                        dr("ammmount") = Math.Round(tmpValue - tmpAfterDisAmoQty, stp_deci, MidpointRounding.AwayFromZero)
                    Else
                        dr("ammmount") = Math.Round(tmpValueqty_rate - tmpAfterDisAmoQty - (SgstAmount + CgstAmount), stp_deci, MidpointRounding.AwayFromZero)
                    End If
                    dr("igstt") = 0
                    dr("sgstt") = SgstAmount
                    dr("cgstt") = CgstAmount
                ElseIf tmpsal & tmpSerisCalculation = "TEM" Or tmpsal & tmpSerisCalculation = "PEM" Then
                    ' The "EM" branch charges ssta on MRP times quantity including free units.
                    ' Example: MRP 50, qty 10, free 2, 5% gives 50*12*5/100 = 30, which is added
                    ' to amount.
                    sstam = Math.Round(tmpMRP * (tmpQTY + tmpFREE) * tmpSSTA / 100, stp_deci, MidpointRounding.AwayFromZero)
                    dr("sstaamo") = sstam
                    dr("amount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty + sstam
                    dr("ammmount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                ElseIf tmpsal & tmpSerisCalculation = "TIM" Or tmpsal & tmpSerisCalculation = "PIM" Then
                    ' The "IM" branch takes the ssta share out of the same base instead:
                    ' 50*12*5/105 = 28.57. It is stored but not added to amount.
                    sstam = Math.Round(tmpMRP * (tmpQTY + tmpFREE) * tmpSSTA / (100 + tmpSSTA), stp_deci, MidpointRounding.AwayFromZero)
                    dr("sstaamo") = sstam
                    dr("amount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    dr("ammmount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                ElseIf tmpsal & tmpSerisCalculation = "EIM" Or tmpsal & tmpSerisCalculation = "EEM" Or tmpsal & tmpSerisCalculation = "EIS" Or tmpsal & tmpSerisCalculation = "EES" Then
                    dr("sstaamo") = 0
                    dr("amount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    dr("ammmount") = Math.Round(tmpValueqty_rate, stp_deci) - tmpAfterDisAmoQty
                    dr("igstt") = 0
                    dr("sgstt") = 0
                    dr("cgstt") = 0
                End If

                ' LBT is a percent of the final amount, e.g. 1000 at 2% gives 20. Only lbta on the
                ' row is used later; myLbta is reset for each row.
                If stp_LBT = "Y" Then
                    dr("lbta") = (dr("amount") * myLbtp) / 100
                    myLbta = myLbta + Val(dr("lbta"))
                End If

                ' The creator and time are stored encrypted on every recalculation, and the
                ' modifier fields are overwritten with an encrypted empty value.
                dr("ceby") = EncryptData(currentuserNAME)
                dr("cedt") = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                dr("cmby") = EncryptData("")
                dr("cmdt") = EncryptData("")
                ' sfrateqty uses tmpRateMRP, which may be tax-stripped or margin-based, so it can
                ' differ from rate_qty.
                dr("sfrateqty") = tmpRateMRP * tmpQTY
            Next

            ' Every bill total is reset before summing, so it reflects only the rows currently on
            ' the bill.
            totalTAXABLE = 0
            totalTAXPAID = 0
            totalEXEMPTED = 0
            totalLBT = 0
            totalExtraSSex = 0

            totalSgstAmount = 0
            totalCgstAmount = 0
            totalIgstAmount = 0

            ' This loop rebuilds the series code exactly as the first loop did, so each row lands
            ' in the same category that set its tax columns.
            For Each drr In MyDtDisDGV.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                tmpsal = Mid(drr("tax"), 1, 1)
                If MySerisCalculation = "P" Then
                    tmpSerisCalculation = Mid(drr("tax"), 2, 2)
                ElseIf MySerisCalculation = "I" Then
                    tmpSerisCalculation = "IS"
                ElseIf MySerisCalculation = "E" Then
                    tmpSerisCalculation = "ES"
                Else
                    tmpSerisCalculation = Mid(drr("tax"), 2, 2)
                End If
                ' Flag "5" rows under MyMdisType "S" or "L" count negatively in every category,
                ' matching the bill-discount subtotals.
                If MyMdisType = "S" And drr("flag") = "5" Or MyMdisType = "L" And drr("flag") = "5" Then
                    If tmpsal & tmpSerisCalculation = "TES" Or tmpsal & tmpSerisCalculation = "TEM" Then
                        ' Tax-exclusive taxable rows also include the ssex extra charge when
                        ' extras are taxed before GST (mode "B"), because that charge was part of
                        ' the taxed base.
                        totalTAXABLE = totalTAXABLE - drr("rate_qty_dis") - If(stp_ExtraChargeTax = "B", Val(drr("ssex") & String.Empty), 0.0)
                    End If
                    If tmpsal & tmpSerisCalculation = "TIS" Then
                        ' "TIS" and "PIS" rows hold GST inside rate_qty_dis, so both GST amounts
                        ' are taken off to leave the taxable base. DataRow column names ignore
                        ' case, so "Sgstt" reads sgstt.
                        totalTAXABLE = totalTAXABLE - (drr("rate_qty_dis") - drr("Sgstt") - drr("cgstt"))
                    End If
                    If tmpsal & tmpSerisCalculation = "TIM" Then
                        totalTAXABLE = totalTAXABLE - drr("rate_qty_dis")
                    End If
                    If tmpsal & tmpSerisCalculation = "PES" Or tmpsal & tmpSerisCalculation = "PEM" Then
                        totalTAXPAID = totalTAXPAID - drr("rate_qty_dis")
                    End If
                    If tmpsal & tmpSerisCalculation = "PIS" Then
                        totalTAXPAID = totalTAXPAID - (drr("rate_qty_dis") - drr("sgstt") - drr("cgstt"))
                    End If
                    If tmpsal & tmpSerisCalculation = "PIM" Then
                        totalTAXPAID = totalTAXPAID - drr("rate_qty_dis")
                    End If
                    If tmpsal & tmpSerisCalculation = "EES" Or tmpsal & tmpSerisCalculation = "EEM" Or tmpsal & tmpSerisCalculation = "EIM" Or tmpsal & tmpSerisCalculation = "EIS" Then
                        totalEXEMPTED = totalEXEMPTED - drr("rate_qty_dis")
                    End If

                    ' In mode "A" extra charges are kept as a separate total instead of being
                    ' added into the taxable base.
                    If stp_ExtraChargeTax = "A" Then
                        totalExtraSSex = totalExtraSSex - Val(drr("ssex") & String.Empty)
                    End If

                    ' GST totals add up every active row's stored amounts, including rows of
                    ' classes that set them to zero.
                    totalSgstAmount = totalSgstAmount - drr("sgstt")
                    totalCgstAmount = totalCgstAmount - drr("cgstt")
                    totalIgstAmount = totalIgstAmount - drr("igstt")
                Else
                    If tmpsal & tmpSerisCalculation = "TES" Or tmpsal & tmpSerisCalculation = "TEM" Then
                        totalTAXABLE = totalTAXABLE + drr("rate_qty_dis") + If(stp_ExtraChargeTax = "B", Val(drr("ssex") & String.Empty), 0.0)
                    End If
                    If tmpsal & tmpSerisCalculation = "TIS" Then
                        totalTAXABLE = totalTAXABLE + (drr("rate_qty_dis") - drr("Sgstt") - drr("cgstt"))
                    End If
                    If tmpsal & tmpSerisCalculation = "TIM" Then
                        totalTAXABLE = totalTAXABLE + (drr("rate_qty_dis"))
                    End If
                    If tmpsal & tmpSerisCalculation = "PES" Or tmpsal & tmpSerisCalculation = "PEM" Then
                        totalTAXPAID = totalTAXPAID + (drr("rate_qty_dis"))
                    End If
                    If tmpsal & tmpSerisCalculation = "PIS" Then
                        totalTAXPAID = totalTAXPAID + (drr("rate_qty_dis") - drr("sgstt") - drr("cgstt"))
                    End If
                    If tmpsal & tmpSerisCalculation = "PIM" Then
                        totalTAXPAID = totalTAXPAID + (drr("rate_qty_dis"))
                    End If
                    If tmpsal & tmpSerisCalculation = "EES" Or tmpsal & tmpSerisCalculation = "EEM" Or tmpsal & tmpSerisCalculation = "EIM" Or tmpsal & tmpSerisCalculation = "EIS" Then
                        totalEXEMPTED = totalEXEMPTED + (drr("rate_qty_dis"))
                    End If

                    If stp_ExtraChargeTax = "A" Then
                        totalExtraSSex = totalExtraSSex + drr("ssex")
                    End If

                    totalSgstAmount = totalSgstAmount + drr("sgstt")
                    totalCgstAmount = totalCgstAmount + drr("cgstt")
                    totalIgstAmount = totalIgstAmount + drr("igstt")
                End If
                ' LBT is summed for every active row without the flag "5" sign rule, and a missing
                ' lbta counts as zero.
                totalLBT = totalLBT + Val(drr("lbta") & String.Empty)

            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
