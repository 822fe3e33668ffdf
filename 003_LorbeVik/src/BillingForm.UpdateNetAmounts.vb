' Recomputes the bill's running totals from the grid rows in MyDtDisDGV, skipping rows whose
' mfritem is DELETE or CANCEL. Each remaining row is folded into the shared class-level totals:
' amounts, discounts, GST, excise and quantities. Rows with flag "5" under MyMdisType S or L are
' subtracted, and all other rows are added. After the loop, excise and extra charges are applied,
' the labels are formatted, and GetTotalBillValue runs last on the finished totals.
Imports System.Reflection.Emit.OpCodes
Imports LorbeVik.UTILITES
Imports WavesCommonLibrary
Imports WavesCommonLibrary.CommonLibrary
Imports System.Math
Imports System.Web.Script
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports NCalc


Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every total is a shared field and is reset to zero first, so repeated calls rebuild the
    ''' totals from the rows rather than adding to old values.
    ''' </summary>
    Public Sub Update_Netamounts()
        Try
            myExciseAssTot = 0
            myExciseBEDTot = 0
            myExciseECTot = 0
            myExciseHECTot = 0
            netbillamount = 0
            subtotal = 0
            totalitemdisc = 0
            totalbilldiscount = 0
            totalbilldiscount2 = 0
            totalvat = 0
            totalIgst = 0
            totalSgst = 0
            totalCgst = 0
            totalQty = 0
            totalQty1 = 0
            totalQty2 = 0
            totalQtyFree = 0
            totalQtySecond = 0
            bulkLtr = 0
            Dim Drg As DataRow
            ' Holds the ssex extra charge when it is kept out of the subtotal. It is applied to
            ' the net amount only after the loop.
            Dim expadison As Double = 0

            Dim totaGst As Double = 0

            For Each Drg In MyDtDisDGV.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' With flag "5" under mode S or L, the row reverses every total. For example,
                ' under "E", a normal row with rate_qty 100 plus a flag-5 row with rate_qty 30
                ' leaves a subtotal of 70.
                If (MyMdisType = "S" And Drg("flag") = "5") Or (MyMdisType = "L" And Drg("flag") = "5") Then
                    ' totaGst is overwritten for each row. Appending String.Empty turns a DBNull
                    ' into "", which Val reads as 0.
                    totaGst = Val(Drg("sgstt") & String.Empty) + Val(Drg("cgstt") & String.Empty)

                    totalSgst -= Val(Drg("sgstt") & String.Empty)
                    totalCgst -= Val(Drg("cgstt") & String.Empty)

                    ' MySerisCalculation decides whether rate_qty already contains GST. "I" always
                    ' removes GST, "P" removes it only when characters 2 and 3 of the tax code are
                    ' "IS", and "E" keeps rate_qty unchanged. For example, under "I", rate_qty 118
                    ' with GST 18 adds 100 to the subtotal. Any other mode leaves the subtotal
                    ' untouched for the row.
                    If MySerisCalculation = "P" Then
                        If Mid(Drg("tax"), 2, 2) = "IS" Then
                            subtotal -= Val(Drg("rate_qty")) - totaGst
                        Else
                            subtotal -= Val(Drg("rate_qty"))

                        End If

                    ElseIf MySerisCalculation = "I" Then
                        subtotal -= Val(Drg("rate_qty")) - totaGst
                    ElseIf MySerisCalculation = "E" Then
                        subtotal -= Val(Drg("rate_qty"))
                    End If
                    ' When the setting is "B", the extra charge joins the subtotal. Otherwise it
                    ' goes to expadison.
                    If stp_ExtraChargeTax = "B" Then
                        subtotal -= Val(Drg("ssex") & String.Empty)
                    Else
                        expadison -= Val(Drg("ssex") & String.Empty)
                    End If

                    totalitemdisc -= Val(Drg("discamo1")) + Val(Drg("discamo2")) + Val(Drg("vdisamo"))
                    totalbilldiscount -= Val(Drg("addisamo"))
                    totalbilldiscount2 -= Val(Drg("bddisamo"))

                    totalvat -= totaGst


                    ' The net amount is rebuilt from the running totals on every row, so after the
                    ' last row it covers all rows. For example, subtotal 100, item discount 5,
                    ' bill discounts 2 and 3, and GST 18 give 108.
                    netbillamount = Val(subtotal - totalitemdisc - totalbilldiscount - totalbilldiscount2 + totalvat)
                    ' Each excise component is rounded to stp_deci places per row, before it is
                    ' summed.
                    myExciseAssTot -= Math.Round(Drg("assval"), stp_deci)
                    myExciseBEDTot -= Math.Round(Drg("beda"), stp_deci)
                    myExciseECTot -= Math.Round(Drg("ecessa"), stp_deci)
                    myExciseHECTot -= Math.Round(Drg("hecessa"), stp_deci)
                    ' Rows whose billname starts with "$$$" still affect amounts but add nothing
                    ' to quantities.
                    If (Mid(Drg("billname"), 1, 3) <> "$$$") Then
                        If stp_ShowStockInSecondUnitIfConv = "Y" Then
                            ' For a WINE STORE company type, the second unit is qty/packing and
                            ' bulk litres are qty*pack/1000. For example, qty 24, packing 12 and
                            ' pack 750 give 2 and 18. Other company types use qty*pack.
                            If InStr(comptype, "WINE STORE") > 0 Then
                                If Val(Drg("packing")) > 0 Then
                                    totalQtySecond -= (Drg("qty") / Drg("PACKing"))
                                End If
                                If Val(Drg("pack")) > 0 Then
                                    bulkLtr -= (Drg("qty") * Drg("PACK")) / 1000
                                End If

                            Else
                                If Val(Drg("pack")) > 0 Then
                                    totalQtySecond -= Drg("qty") * Drg("PACK")
                                End If
                            End If
                        End If

                        ' Without conversion, the first-unit quantity comes from the rem5 column
                        ' and the second-unit quantity is the raw qty.
                        If stp_MultiUnitBill = "Y" And stp_MultiQuantityOnConversionBase = "N" Then
                            totalQty1 -= Val(Drg("rem5"))
                            totalQty2 -= Drg("qty")
                        End If

                        ' With conversion, qty is split into whole packs and a remainder. For
                        ' example, qty 25 with pack 12 gives 2 and 1. The pack > 0 check avoids
                        ' dividing by zero.
                        If stp_MultiUnitBill = "Y" And stp_MultiQuantityOnConversionBase = "Y" Then
                            If Val(Drg("pack") & String.Empty) > 0 Then
                                totalQty1 -= Int(Drg("qty") / Drg("pack"))
                                totalQty2 -= Drg("qty") - (Int(Drg("qty") / Drg("pack")) * Drg("PACK"))
                            End If
                            ' totalQty counts both paid and free quantity, and the free part is
                            ' also tracked separately.
                            totalQty -= (Drg("qty") + Drg("free"))
                            totalQtyFree -= Drg("free")
                        Else
                            totalQty -= (Drg("qty") + Drg("free"))
                            totalQtyFree -= Drg("free")
                        End If
                    End If
                Else

                    ' This branch mirrors the reversed one above but adds each value.
                    totaGst = Val(Drg("sgstt") & String.Empty) + Val(Drg("cgstt") & String.Empty)
                    totalSgst += Val(Drg("sgstt") & String.Empty)
                    totalCgst += Val(Drg("cgstt") & String.Empty)

                    If MySerisCalculation = "P" Then
                        If Mid(Drg("tax"), 2, 2) = "IS" Then
                            subtotal = subtotal + Val(Drg("rate_qty")) - totaGst
                        Else
                            subtotal += Val(Drg("rate_qty"))
                        End If

                    ElseIf MySerisCalculation = "I" Then
                        subtotal = subtotal + Val(Drg("rate_qty")) - totaGst
                    ElseIf MySerisCalculation = "E" Then
                        subtotal += Val(Drg("rate_qty"))
                    End If
                    If stp_ExtraChargeTax = "B" Then
                        subtotal += Val(Drg("ssex") & String.Empty)
                    Else
                        expadison += Val(Drg("ssex") & String.Empty)
                    End If

                    totalitemdisc = totalitemdisc + Val(Drg("discamo1")) + Val(Drg("discamo2")) + Val(Drg("vdisamo"))
                    totalbilldiscount = totalbilldiscount + Val(Drg("addisamo"))
                    totalbilldiscount2 = totalbilldiscount2 + Val(Drg("bddisamo"))

                    totalvat += totaGst


                    ' Same net formula as the reversed branch, with the terms in a different
                    ' order.
                    netbillamount = Val(subtotal - totalitemdisc + totalvat - totalbilldiscount - totalbilldiscount2)
                    myExciseAssTot = myExciseAssTot + Math.Round(Drg("assval"), stp_deci)
                    myExciseBEDTot = myExciseBEDTot + Math.Round(Drg("beda"), stp_deci)
                    myExciseECTot = myExciseECTot + Math.Round(Drg("ecessa"), stp_deci)
                    myExciseHECTot = myExciseHECTot + Math.Round(Drg("hecessa"), stp_deci)

                    ' As above, "$$$" rows skip all quantity totals.
                    If (Mid(Drg("billname"), 1, 3) <> "$$$") Then
                        If stp_ShowStockInSecondUnitIfConv = "Y" Then
                            If InStr(comptype, "WINE STORE") > 0 Then
                                If Val(Drg("packing")) > 0 Then
                                    totalQtySecond += (Drg("qty") / Drg("PACKing"))
                                End If
                                If Val(Drg("pack")) > 0 Then
                                    bulkLtr += (Drg("qty") * Drg("PACK")) / 1000
                                End If

                            Else
                                If Val(Drg("pack")) > 0 Then
                                    totalQtySecond += Drg("qty") * Drg("PACK")
                                End If
                            End If
                        End If

                        If stp_MultiUnitBill = "Y" And stp_MultiQuantityOnConversionBase = "N" Then
                            totalQty1 += Val(Drg("rem5"))
                            totalQty2 += Drg("qty")
                        End If
                        If stp_MultiUnitBill = "Y" And stp_MultiQuantityOnConversionBase = "Y" Then
                            If Val(Drg("pack") & String.Empty) > 0 Then
                                ' Int truncates qty/pack to whole packs. The remainder is whatever
                                ' qty is left after those packs.
                                totalQty1 += Int(Drg("qty") / Drg("pack"))
                                totalQty2 += Drg("qty") - (Int(Drg("qty") / Drg("pack")) * Drg("PACK"))
                            End If
                            totalQty += (Drg("qty") + Drg("free"))
                            totalQtyFree += Drg("free")
                        Else
                            totalQty += (Drg("qty") + Drg("free"))
                            totalQtyFree += Drg("free")
                        End If
                    End If
                End If
            Next

            ' Only the basic excise total is rounded to a whole number, and only after summation.
            ' The EC and HEC totals keep stp_deci places.
            If stp_ExciseRound = "Y" Then
                myExciseBEDTot = Math.Round(myExciseBEDTot, 0)
            End If


            ' Excise is added to both the subtotal and the net amount, so the net amount includes
            ' it once.
            If stp_Excise = "Y" Then
                subtotal += myExciseBEDTot + myExciseECTot + myExciseHECTot
                netbillamount += myExciseBEDTot + myExciseECTot + myExciseHECTot
            End If


            ' expadison reaches the net amount only under setting "A". For values other than "A"
            ' and "B", it is accumulated but not added.
            If stp_ExtraChargeTax = "A" Then
                netbillamount += expadison
            End If
            ' The format pattern is "0." followed by stp_deci zeros. For example, stp_deci 2 gives
            ' "0.00", so 12.5 shows as 12.50.
            lblTotalSub.Text = Format(subtotal, "0." & New String("0"c, stp_deci))
            lblTotalItemDiscount.Text = Format(totalitemdisc, "0." & New String("0"c, stp_deci))

            txtTotalVat.Text = Format(totalvat, "0." & New String("0"c, stp_deci))

            ' This call comes last, after every total in this method is final.
            GetTotalBillValue()
        Catch ex As Exception
        End Try
    End Sub


End Class
