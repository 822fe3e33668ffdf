' Recalculates a transaction's running totals from the line rows in dtDis and writes them to the
' form's total fields and a right-aligned summary in lblCentre. A single pass over the live rows
' subtracts or adds each row's amounts, taxes, discounts, excise and quantities into form-level
' totals and MyTranTotals. Whether a row subtracts or adds depends on its flag and the current
' mdistype. The grand total comes from GetTotalBillValue, which runs only after the subtotal,
' discount and VAT fields are written. A store type containing "WINE STORE" also collects
' per-group bulk litres and case/loose counts and prints the extra amounts held in
' myOtherAmtExtraTotalString.
Imports WelsaVel.ExceptionLogger
Imports System.Net.Http
Imports CaldaTro.Models
Imports System.Security.Cryptography
Imports WelsaVel.DAL
Imports Wave_Retail
Imports WelsaVel.Permissions
Imports TaxProEInvoice.API
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports TaxProEWB.API
Imports CyvaVio
Imports WavesWhatsApp
Imports WaveModels
Imports System.Security.Policy
Imports System.Web
Imports System.Web.Script.Serialization
Imports CaldaTro.DAUOperations
Imports CaldaTro
Imports System.ComponentModel.Design

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every total is rebuilt from zero on each call, so it can be called after any row edit
    ''' without double counting.
    ''' </summary>
    Public Sub Update_Netamounts()
        ' Runs before the reset below, so the totals cleared in this method are not yet zero while
        ' it executes.
        GetWineStoreCalculation_InPurchase()

        'Update The net Amount
        Try
            ' All accumulators are cleared first because the loop only adds to or subtracts from
            ' them.
            myExciseAssTot = 0 : myExciseBEDTot = 0 : myExciseECTot = 0 : myExciseHECTot = 0
            MyTranTotals.Netbillamount = 0 : MyTranTotals.Subtotal = 0
            MyTranTotals.Totalitemdisc = 0
            MyTranTotals.Totalbilldiscount = 0
            MyTranTotals.Totalbilldiscount2 = 0
            MyTranTotals.Totalvat = 0 : totalIgst = 0 : totalSgst = 0 : totalCgst = 0 : totalQty = 0 : totalQty1 = 0
            totalQty2 = 0
            totalQtyFree = 0
            totalQtySecond = 0 : totalQtySecondLoose = 0
            bulkLtr = 0
            ' Clears the gcode, litre and name columns of slots 0 to 4 so groups from an earlier
            ' call cannot match this call's rows.
            bulkLtrArray(0, 0) = String.Empty
            bulkLtrArray(1, 0) = String.Empty
            bulkLtrArray(2, 0) = String.Empty
            bulkLtrArray(3, 0) = String.Empty
            bulkLtrArray(4, 0) = String.Empty
            bulkLtrArray(4, 0) = String.Empty
            bulkLtrArray(0, 1) = String.Empty
            bulkLtrArray(1, 1) = String.Empty
            bulkLtrArray(2, 1) = String.Empty
            bulkLtrArray(3, 1) = String.Empty
            bulkLtrArray(4, 1) = String.Empty
            bulkLtrArray(4, 1) = String.Empty
            bulkLtrArray(0, 2) = String.Empty
            bulkLtrArray(1, 2) = String.Empty
            bulkLtrArray(2, 2) = String.Empty
            bulkLtrArray(3, 2) = String.Empty
            bulkLtrArray(4, 2) = String.Empty
            bulkLtrArray(4, 2) = String.Empty


            ' ExtraCharge collects the ssex amounts only when setting.ExtraChargeTax is not "B";
            ' it is applied to the net amount after the loop when the setting is "A".
            Dim ExtraCharge As Double = 0
            Dim TaxAmount As Double = 0

            BarVatTotal = 0 : BarVatCessTotal = 0


            ' sel is the next free slot in bulkLtrArray, so the check sel <= 4 stops filling after
            ' five slots (0 to 4).
            Dim sel As Integer = 0
            If InStr(comptype, "WINE STORE") > 0 Then
                ' Rows are read in gcode order, and each distinct gcode gets one slot. Column 0
                ' holds the gcode, column 1 the litres (starting at 0) and column 2 the sname from
                ' the matching GROUP support row.
                For Each DRr As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'", "gcode")
                    Dim skipEntry As Boolean = False
                    ' Skips a gcode that already has a slot, so repeated rows of one group share a
                    ' single litre counter.
                    For K As Integer = 0 To 5
                        If bulkLtrArray(K, 0) = DRr("gcode") Then
                            skipEntry = True
                        End If
                    Next
                    If skipEntry = False And sel <= 4 Then
                        ' A gcode with no GROUP row in dtSupportAll gets no slot, so its litres
                        ' still count toward bulkLtr but not toward any group.
                        Dim drSkgCode As DataRow() = dtSupportAll.Select("sgcode='GROUP' and code='" & DRr("gcode") & "'")
                        For Each row As DataRow In drSkgCode
                            bulkLtrArray(sel, 0) = DRr("gcode")
                            bulkLtrArray(sel, 1) = 0
                            bulkLtrArray(sel, 2) = row("sname")
                            sel = sel + 1
                        Next
                    End If
                Next
            End If
            ' Rows marked DELETE or CANCEL in mfritem are left out of every total.
            For Each DR As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                ' Rows are subtracted when mdistype is "S" or "L" and the flag is "5", or when
                ' mdistype is "P" or "D" and the flag is "9". Every other live row goes to the
                ' Else branch, which adds the same amounts.
                If (mdistype(TFindex) = "S" And DR("flag") = "5") Or (mdistype(TFindex) = "P" And DR("flag") = "9") Or (mdistype(TFindex) = "L" And DR("flag") = "5") Or (mdistype(TFindex) = "D" And DR("flag") = "9") Then
                    ' GST columns are used only when meAsGst is "yes" and the type is LOCAL or
                    ' CENTRAL. Otherwise the tax comes from sstaamo.
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            ' Appending String.Empty turns a DBNull column into an empty string,
                            ' which Val reads as 0.
                            TaxAmount = Val(DR!sgstt & String.Empty) + Val(DR!cgstt & String.Empty)
                            ' A "V" in the fourth character of misc5 sends the sgstt and cgstt
                            ' amounts to BarVatCessTotal and BarVatTotal instead of the SGST and
                            ' CGST totals. TaxAmount still includes both amounts either way.
                            If Mid(DR!misc5 & String.Empty, 4, 1) = "V" Then
                                BarVatCessTotal = BarVatCessTotal - Val(DR!sgstt & String.Empty)
                                BarVatTotal = BarVatTotal - Val(DR!cgstt & String.Empty)
                            Else
                                totalSgst = totalSgst - Val(DR!sgstt & String.Empty)
                                totalCgst = totalCgst - Val(DR!cgstt & String.Empty)
                            End If
                        ElseIf txtType.Text = "CENTRAL" Then
                            TaxAmount = Val(DR!igstt & String.Empty)
                            totalIgst = totalIgst - Val(DR!igstt & String.Empty)
                        End If
                    Else
                        TaxAmount = Val(DR!sstaamo)

                    End If

                    ' rate_qty is treated as tax-inclusive for "I", or for "P" when tax characters
                    ' 2 to 3 are "IS". For example, a rate_qty of 118 with a tax of 18 moves the
                    ' subtotal by 100. For "E", and for "P" otherwise, the full rate_qty is used.
                    ' Any other calculation value leaves the subtotal untouched.
                    If txtCalculation.Text = "P" Then
                        If Mid(DR!tax, 2, 2) = "IS" Then
                            MyTranTotals.Subtotal = MyTranTotals.Subtotal - (Val(DR!rate_qty) - TaxAmount)
                        Else
                            MyTranTotals.Subtotal = MyTranTotals.Subtotal - (Val(DR!rate_qty))
                        End If
                    ElseIf txtCalculation.Text = "I" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal - (Val(DR!rate_qty) - TaxAmount)
                    ElseIf txtCalculation.Text = "E" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal - (Val(DR!rate_qty))
                    End If
                    ' With "B", the row's extra charge becomes part of the subtotal. Any other
                    ' setting keeps it in ExtraCharge.
                    If setting.ExtraChargeTax = "B" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal - (Val(DR!ssex & String.Empty))
                    Else
                        ExtraCharge = ExtraCharge - (Val(DR!ssex & String.Empty))
                    End If


                    ' The item discount is the sum of discamo1, discamo2 and vdisamo, so the three
                    ' row discounts are shown as one figure.
                    MyTranTotals.Totalitemdisc = MyTranTotals.Totalitemdisc - (Val(DR!discamo1) + Val(DR!discamo2) + Val(DR!vdisamo))
                    MyTranTotals.Totalbilldiscount = MyTranTotals.Totalbilldiscount - (Val(DR!addisamo))
                    MyTranTotals.Totalbilldiscount2 = MyTranTotals.Totalbilldiscount2 - (Val(DR!bddisamo))
                    MyTranTotals.Totalvat = MyTranTotals.Totalvat - TaxAmount
                    ' The net amount is recomputed from the running totals on each row, so after
                    ' the loop it reflects all rows. Excise and the "A" extra charge are added
                    ' later.
                    MyTranTotals.Netbillamount = Val(MyTranTotals.Subtotal - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + MyTranTotals.Totalvat)

                    ' Each excise amount is rounded to setting.Deci places before it is summed, so
                    ' the totals match the rounded row values.
                    myExciseAssTot = myExciseAssTot - Math.Round(DR!assval, setting.Deci)
                    myExciseBEDTot = myExciseBEDTot - Math.Round(DR!beda, setting.Deci)
                    myExciseECTot = myExciseECTot - Math.Round(DR!ecessa, setting.Deci)
                    myExciseHECTot = myExciseHECTot - Math.Round(DR!hecessa, setting.Deci)

                    ' Rows whose billname starts with "$$$" still count toward amounts and excise
                    ' but not toward any quantity total.
                    If Mid(DR!billname, 1, 3) <> "$$$" Then
                        ' Outside a wine store, totalQtySecond holds qty times pack. In a wine
                        ' store, it holds whole cases instead.
                        If setting.ShowStockInSecondUnitIfConv = "Y" Then
                            If InStr(comptype, "WINE STORE") = 0 Then
                                If Val(DR!pack) > 0 Then totalQtySecond = totalQtySecond - (DR!qty * DR!PACK)
                            End If

                        End If
                        ' Splits qty into cases and loose units by packing. For example, 27 units
                        ' with a packing of 12 gives 2 cases and 3 loose units.
                        If InStr(comptype, "WINE STORE") > 0 Then
                            Dim myCases As Double = 0
                            Dim myLoose As Double = 0
                            If Val(DR!packing) > 0 Then
                                myCases = DR!qty \ DR!PACKing
                                myLoose = DR!qty - myCases * DR!packing
                                totalQtySecond -= myCases
                                totalQtySecondLoose -= myLoose
                            End If
                            ' qty times pack divided by 1000 gives litres. For example, 6 units
                            ' with a pack of 750 gives 4.5, added to bulkLtr and to the matching
                            ' group slot.
                            If Val(DR!pack) > 0 Then
                                bulkLtr -= (DR!qty * DR!PACK / 1000)
                                For K As Integer = 0 To 5
                                    If bulkLtrArray(K, 0) = DR!gcode Then
                                        bulkLtrArray(K, 1) = Val(bulkLtrArray(K, 1)) - (DR!qty * DR!PACK / 1000)
                                    End If
                                Next
                            End If
                        End If
                        ' When ConversionBase is "N", the If below is false, so its Else branch
                        ' still updates totalQty and totalQtyFree for these rows.
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "N" Then
                            totalQty1 = totalQty1 - Val(DR!rem5)
                            totalQty2 = totalQty2 - DR!qty
                        End If
                        ' Splits qty into whole packs and the remainder. For example, a qty of 25
                        ' with a pack of 12 adds 2 to totalQty1 and 1 to totalQty2. totalQty
                        ' always includes the free quantity.
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" And Val(DR!pack) > 0 Then
                            totalQty1 = totalQty1 - Int(DR!qty / DR!pack)
                            totalQty2 = totalQty2 - (DR!qty - (Int(DR!qty / DR!pack) * DR!PACK))
                            totalQty = totalQty - (DR!qty + DR!free)
                            totalQtyFree = totalQtyFree - DR!free
                        Else
                            totalQty = totalQty - (DR!qty + DR!free)
                            totalQtyFree = totalQtyFree - DR!free
                        End If
                    End If

                Else
                    ' Mirrors the branch above with additions, so the two branches must change
                    ' together to keep a subtracted row cancelling an identical added row.
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            TaxAmount = Val(DR!sgstt & String.Empty) + Val(DR!cgstt & String.Empty)
                            If Mid(DR!misc5 & String.Empty, 4, 1) = "V" Then
                                BarVatCessTotal = BarVatCessTotal + Val(DR!sgstt & String.Empty)
                                BarVatTotal = BarVatTotal + Val(DR!cgstt & String.Empty)
                            Else
                                totalSgst = totalSgst + Val(DR!sgstt & String.Empty)
                                totalCgst = totalCgst + Val(DR!cgstt & String.Empty)
                            End If
                        ElseIf txtType.Text = "CENTRAL" Then
                            TaxAmount = Val(DR!igstt & String.Empty)

                            totalIgst = totalIgst + Val(DR!igstt & String.Empty)
                        End If
                    Else
                        TaxAmount = Val(DR!sstaamo)
                    End If

                    If txtCalculation.Text = "P" Then
                        If Mid(DR!tax, 2, 2) = "IS" Then
                            MyTranTotals.Subtotal = MyTranTotals.Subtotal + (Val(DR!rate_qty) - TaxAmount)
                        Else
                            MyTranTotals.Subtotal = MyTranTotals.Subtotal + Val(DR!rate_qty)
                        End If
                    ElseIf txtCalculation.Text = "I" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal + (Val(DR!rate_qty) - TaxAmount)
                    ElseIf txtCalculation.Text = "E" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal + (Val(DR!rate_qty))
                    End If
                    If setting.ExtraChargeTax = "B" Then
                        MyTranTotals.Subtotal = MyTranTotals.Subtotal + (Val(DR!ssex & String.Empty))
                    Else
                        ExtraCharge = ExtraCharge + (Val(DR!ssex & String.Empty))
                    End If


                    MyTranTotals.Totalitemdisc = MyTranTotals.Totalitemdisc + (Val(DR!discamo1) + Val(DR!discamo2) + Val(DR!vdisamo))
                    MyTranTotals.Totalbilldiscount = MyTranTotals.Totalbilldiscount + Val(DR!addisamo)
                    MyTranTotals.Totalbilldiscount2 = MyTranTotals.Totalbilldiscount2 + Val(DR!bddisamo)
                    MyTranTotals.Totalvat = MyTranTotals.Totalvat + TaxAmount
                    ' Same formula as the subtracting branch, written in a different term order.
                    MyTranTotals.Netbillamount = Val(MyTranTotals.Subtotal - MyTranTotals.Totalitemdisc + MyTranTotals.Totalvat - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2)

                    myExciseAssTot = myExciseAssTot + Math.Round(DR!assval, setting.Deci)
                    myExciseBEDTot = myExciseBEDTot + Math.Round(DR!beda, setting.Deci)
                    myExciseECTot = myExciseECTot + Math.Round(DR!ecessa, setting.Deci)
                    myExciseHECTot = myExciseHECTot + Math.Round(DR!hecessa, setting.Deci)
                    If Mid(DR!billname, 1, 3) <> "$$$" Then
                        If setting.ShowStockInSecondUnitIfConv = "Y" Then
                            If InStr(comptype, "WINE STORE") = 0 Then
                                If Val(DR!pack) > 0 Then totalQtySecond = totalQtySecond + (DR!qty * DR!PACK)
                            End If

                        End If
                        If InStr(comptype, "WINE STORE") > 0 Then
                            Dim myCases As Double = 0
                            Dim myLoose As Double = 0
                            If Val(DR!packing) > 0 Then
                                ' Integer division (\) gives whole cases. The remainder becomes
                                ' loose units.
                                myCases = DR!qty \ Val(DR!PACKing)
                                myLoose = DR!qty - (myCases * Val(DR!packing))
                                totalQtySecond += myCases
                                totalQtySecondLoose += myLoose
                            End If
                            If Val(DR!pack) > 0 Then
                                bulkLtr += (DR!qty * DR!PACK / 1000)
                                For K As Integer = 0 To 5
                                    If bulkLtrArray(K, 0) = DR!gcode Then
                                        bulkLtrArray(K, 1) = Val(bulkLtrArray(K, 1)) + (DR!qty * DR!PACK / 1000)
                                        ' Stops at the first slot with the matching gcode. One
                                        ' gcode can fill more than one slot only if dtSupportAll
                                        ' has several GROUP rows for it.
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "N" Then
                            totalQty1 = totalQty1 + Val(DR!rem5)
                            totalQty2 = totalQty2 + DR!qty
                        End If
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" And Val(DR!pack) > 0 Then
                            totalQty1 = totalQty1 + Int(DR!qty / DR!pack)
                            totalQty2 = totalQty2 + (DR!qty - (Int(DR!qty / DR!pack) * DR!PACK))
                            totalQty = totalQty + (DR!qty + DR!free)
                            totalQtyFree = totalQtyFree + DR!free
                        Else
                            totalQty = totalQty + (DR!qty + DR!free)
                            totalQtyFree = totalQtyFree + DR!free
                        End If
                    End If
                End If
            Next
            ' Only the BED total is rounded to a whole number. Cess totals keep their decimals.
            If setting.ExciseRound = "Y" Then
                myExciseBEDTot = Math.Round(myExciseBEDTot, 0)
            End If
            ' Excise is added to both the subtotal and the net amount after the loop, so it is
            ' counted once rather than on each row.
            If setting.Excise = "Y" Then
                MyTranTotals.Subtotal += (myExciseBEDTot + myExciseECTot + myExciseHECTot)
                MyTranTotals.Netbillamount += (myExciseBEDTot + myExciseECTot + myExciseHECTot)
            End If
            ' Adds the extra charges collected in ExtraCharge to the net amount. With any setting
            ' other than "A" or "B", they appear in no total.
            If setting.ExtraChargeTax = "A" Then ' A=add charge to net bill amount 
                MyTranTotals.Netbillamount = MyTranTotals.Netbillamount + ExtraCharge
            End If
            ' Builds a format such as "0.00" when setting.Deci is 2, so every total field shows
            ' the configured number of decimals.
            lblTotalSub.Text = Format(MyTranTotals.Subtotal, "0." &
                                          New String("0", setting.Deci))
            lblTotalItemDiscount.Text = Format(MyTranTotals.Totalitemdisc, "0." &
                                                   New String("0", setting.Deci))
            txtBillDis1Amount.Text = Format(MyTranTotals.Totalbilldiscount, "0." &
                                             New String("0", setting.Deci))
            txtBillDis2Amount.Text = Format(MyTranTotals.Totalbilldiscount2, "0." &
                                            New String("0", setting.Deci))
            txtTotalVat.Text = Format(MyTranTotals.Totalvat, "0." &
                                        New String("0", setting.Deci))

            ' A negative item discount means the row discounts added to the bill in total, so the
            ' heading changes to show this.
            If Val(lblTotalItemDiscount.Text) < 0 Then
                lblItemDisTotalHed.Text = "ITEM DISC.ADD  :"
            Else
                lblItemDisTotalHed.Text = "ITEM DISCOUNT  :"
            End If

            ' Called after the total fields are written, so it sees this call's subtotal, discount
            ' and VAT values.
            GetTotalBillValue()

            ' Each summary line is a six-character caption followed by the amount right-aligned in
            ' ten characters. For example, "1234.50" gets three leading spaces.
            lblCentre.Text = ""
            ' Any error while building the summary is discarded here. lblCentre keeps the lines
            ' appended before the error, and the totals above stay set.
            Try
                lblCentre.Text = lblCentre.Text & "UpTo.:" & Space(10 - Len(Format(MyTranTotals.Subtotal, "0.00"))) & Format(MyTranTotals.Subtotal, "0.00") & vbCrLf
                ' The discount line shows item, bill and second bill discounts combined.
                lblCentre.Text = lblCentre.Text & "Disc.:" & Space(10 - Len(Format(MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2, "0.00"))) & Format(MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2, "0.00") & vbCrLf
                ' The excise block appears only when the form's excise field says "Yes" and excise
                ' is enabled in settings. The cess lines are omitted when their totals are zero.
                If txtExciseOn.Text = "Yes" And setting.Excise = "Y" Then
                    lblCentre.Text = lblCentre.Text & "Assv.:" & Space(10 - Len(Format(myExciseAssTot, "0.00"))) & Format(myExciseAssTot, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "BED  :" & Space(10 - Len(Format(myExciseBEDTot, "0.00"))) & Format(myExciseBEDTot, "0.00") & vbCrLf
                    If (myExciseECTot) <> 0 Then lblCentre.Text = lblCentre.Text & "CESS :" & Space(10 - Len(Format(myExciseECTot, "0.00"))) & Format(myExciseECTot, "0.00") & vbCrLf
                    If (myExciseHECTot) <> 0 Then lblCentre.Text = lblCentre.Text & "H.Cs :" & Space(10 - Len(Format(myExciseHECTot, "0.00"))) & Format(myExciseHECTot, "0.00") & vbCrLf
                    ' The excise total line repeats the same sum that was added to the subtotal
                    ' when setting.Excise is "Y".
                    lblCentre.Text = lblCentre.Text & "Excis:" & Space(10 - Len(Format((myExciseBEDTot + myExciseECTot + myExciseHECTot), "0.00"))) & Format((myExciseBEDTot + myExciseECTot + myExciseHECTot), "0.00") & vbCrLf
                End If
                If InStr(comptype, "WINE STORE") > 0 Then
                    ' myOtherAmtExtraTotalString is read as a total, then ";;", then entries
                    ' joined by "::". Each entry has a caption and an amount split by ":".
                    Dim ArrMyExtraCalculation() As String = Split(Split(myOtherAmtExtraTotalString, ";;")(1), "::")
                    For extra As Integer = 0 To ArrMyExtraCalculation.Count - 1
                        Dim myLineTop As String = String.Empty
                        Dim myLineAmount As Double = 0
                        myLineTop = Split(ArrMyExtraCalculation(extra), ":")(0)
                        ' Only the amount after the first ":" is shown. The captions come from the
                        ' entry's position, not from its text.
                        myLineAmount = Split(ArrMyExtraCalculation(extra), ":")(1)
                        ' Positions 0 to 3 map to ExFee, CoAmt, TCS and Srchg. Entries past
                        ' position 3 are read but not printed.
                        If extra = 0 Then
                            lblCentre.Text = lblCentre.Text & "----------------" & vbCrLf
                            lblCentre.Text = lblCentre.Text & "ExFee:" & Space(10 - Len(Format(myLineAmount, "0.00"))) & Format(myLineAmount, "0.00") & vbCrLf
                        ElseIf extra = 1 Then
                            lblCentre.Text = lblCentre.Text & "CoAmt:" & Space(10 - Len(Format(myLineAmount, "0.00"))) & Format(myLineAmount, "0.00") & vbCrLf
                        ElseIf extra = 2 Then
                            lblCentre.Text = lblCentre.Text & "TCS  :" & Space(10 - Len(Format(myLineAmount, "0.00"))) & Format(myLineAmount, "0.00") & vbCrLf
                        ElseIf extra = 3 Then
                            lblCentre.Text = lblCentre.Text & "Srchg:" & Space(10 - Len(Format(myLineAmount, "0.00"))) & Format(myLineAmount, "0.00") & vbCrLf
                        End If
                    Next
                    lblCentre.Text = lblCentre.Text & "----------------" & vbCrLf
                    ' The total printed is the part before ";;", not a sum of the listed entries.
                    lblCentre.Text = lblCentre.Text & "Total:" & Space(10 - Len((Format(Val(Split(myOtherAmtExtraTotalString, ";;")(0)), "0.00")))) & Format(Val(Split(myOtherAmtExtraTotalString, ";;")(0)), "0.00") & vbCrLf
                Else

                    ' Outside a wine store, the summary shows the taxable, exempted and tax-paid
                    ' totals, which this method does not compute.
                    lblCentre.Text = lblCentre.Text & "Taxbl:" & Space(10 - Len(Format(MyTranTotals.TotalTAXABLE, "0.00"))) & Format(MyTranTotals.TotalTAXABLE, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "Exmpt:" & Space(10 - Len(Format(MyTranTotals.TotalEXEMPTED, "0.00"))) & Format(MyTranTotals.TotalEXEMPTED, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "TxPad:" & Space(10 - Len(Format(MyTranTotals.TotalTAXPAID, "0.00"))) & Format(MyTranTotals.TotalTAXPAID, "0.00") & vbCrLf
                End If
                ' The LBT line is added only when setting.LBT is "Y".
                If setting.LBT = "Y" Then lblCentre.Text = lblCentre.Text & "L.B.T:" & Space(10 - Len(Format(MyTranTotals.TotalLBT, "0.00"))) & Format(MyTranTotals.TotalLBT, "0.00") & vbCrLf

            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Any failure in the calculation shows the error form with the message. Totals may
            ' already be partly reset or accumulated at that point.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Updating Net Bill Amount" & vbCrLf & ex.Message

            ErrorInfoForm.ShowDialog()
        End Try
    End Sub

End Class
