' Computes one line item of a voucher from the form's item-entry fields and writes it into the
' in-memory table dtDis, keyed by the line's serial number in column misc1. The single method
' first settles free quantity, store and unit rate. It then derives a tax-exclusive rate, excise,
' volume and percentage discounts, and GST or single-rate tax amounts, all rounded to Setting.Deci
' places. Next it either overwrites every dtDis row already carrying that serial number or appends
' a new row. A background worker is started with a copy of dtDis once before the row is written
' and once after, flagged by _Chk False and True. Form fields amountEnter and amountEnterQtyRate
' are read here and reset at the end, so the caller must set them just before each call.
Imports System.Data.SqlClient
Imports EPPlus = OfficeOpenXml 'here using equivalent to each other
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Web
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesService
Imports System.Data.Services.Client
Imports System.Linq
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Configuration
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports TaxProEInvoice.API
Imports WelsaVel.Ewaybill.Ewaybill
Imports Ionic.Zip
Imports WelsaVel.EwayUsingEinvoice.EwayUsingEinvoice
Imports System.ComponentModel
Imports WelsaVel.EInvoiceGoodWill.EInvoiceGoodWill
Imports System.DirectoryServices
Imports System.Security.Principal
Imports System.Speech.Synthesis
Imports WelsaVel.ProfitLossModule
Imports TaxProEWB.API
Imports WavesWhatsApp

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds or refreshes the dtDis row for line srno from the arguments, form text boxes and item
    ''' and party fields. Most parameters are ByRef, but only fqty and itmmrp are written back: fqty
    ''' may be scaled by MyItemPack and itmmrp is replaced by the MRP text box. The voucher type
    ''' comes from mdistype(TFindex), so TFindex must point at the active voucher before the call.
    ''' Any exception is shown in ErrorInfoForm and not rethrown, so the caller cannot tell whether
    ''' the row was written.
    ''' </summary>
    Public Sub Sales_updatetemplist(ByRef distype As String, ByRef disType2 As String, ByRef billno As String, ByRef billdt As Date, ByRef customercode As String, ByRef ch_cr As String, ByRef itmcode As Double, ByRef batchno As String, ByRef exp As Date, ByVal mfg As Date, ByRef qty As Double, ByRef fqty As Double, ByRef srate As Double, ByRef disc1 As Double, ByRef disc2 As Double, ByVal VDis1 As Double, ByVal VDis2 As Double, ByRef itmmrp As Double, ByRef itmpack As Double, ByRef srno As Short, ByRef addis As Double, ByRef bddis As Double, ByVal boxno As Integer)

        Try

            ' These stay zero unless the GST branch below fills them: gstper and SgstT hold the
            ' two local split amounts and IGST the central amount.
            Dim gstper As Double = 0
            Dim ACGSTT As Double = 0
            Dim ASGSTT As Double = 0
            Dim IGSTT As Double = 0
            Dim IGST As Double = 0
            Dim SgstT As Double = 0

            ' VB's And binds tighter than Or, so this outer test reads (type S/R/W/O/L or purchase
            ' multi-unit setting "Y", with MultiUnitBill "Y") Or (type B/Q/C/D with MultiUnitBill
            ' "Y" and purchase setting "N"). Free quantity is only rescaled when that whole test
            ' is false.
            If Not ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or setupmodule.Setting.MultiUnitBillingIn_Purchase = "Y") And setupmodule.Setting.MultiUnitBill = "Y" Or (mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.MultiUnitBillingIn_Purchase = "N") Then
                ' Example: type "P" with MultiUnitBill "Y" and purchase setting "N" fails the
                ' outer test and passes this one. So 2 free units with MyItemPack 10 become fqty
                ' 20, which the caller also sees through ByRef.
                If (mdistype(TFindex) = "P" And setupmodule.Setting.MultiUnitBill = "Y" And (setupmodule.Setting.MultiUnitBillingIn_Purchase = "N" Or setupmodule.Setting.MultiUnitBillingIn_Purchase = "A")) Or (mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.MultiUnitBillingIn_Purchase = "A" Then
                    fqty = fqty * MyItemPack
                Else
                    fqty = fqty
                End If
            End If

            ' Store fallback order: keep an existing myStoreFrom, else the user's own store unless
            ' it is "Z", else "A".
            If myStoreFrom = Nothing Or Trim(myStoreFrom & String.Empty).Length = 0 Then
                myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
            End If
            ' For sales type "S" with item-wise automatic store selection, the store found for
            ' this item and batch replaces whatever was chosen above.
            If setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "E" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y" And mdistype(TFindex) = "S" Then
                myStoreFrom = getStore_PurchaseBases(itmcode, batchno)
            End If
            ' The lookup above may return nothing, so "A" is the last resort and the godwon column
            ' never receives an empty store.
            If myStoreFrom = Nothing Or Trim(myStoreFrom & String.Empty).Length = 0 Then

                myStoreFrom = "A"
            End If
            truefalse = False

            ' netrate is the per-unit rate used for the line amount. Only with multi-unit billing
            ' on and the rate given per outer unit ("2") is it divided by the pack, e.g. srate 120
            ' with itmpack 12 gives 10.
            If setupmodule.Setting.MultiUnitBill = "Y" Then
                If setupmodule.Setting.RateOnUnit = "2" Then

                    If MyItemPack <> 0 Then
                        netrate = srate / itmpack
                    Else
                        netrate = srate
                    End If
                Else
                    netrate = srate


                End If

            Else
                netrate = srate
            End If

            ' The gross amount excludes free quantity, e.g. netrate 100 and qty 10 give 1000. When
            ' the user typed the line amount instead (amountEnter), that value replaces it and the
            ' rate is not recomputed here.
            Dim bamount As Double = netrate * qty
            If amountEnter = True Then
                bamount = Val(txtItemAmount.Text)
            End If

            ' TAx and IGSTT both read the same tax box; the CGST and SGST percentages come from
            ' their own boxes.
            Dim TAx As Double = Val(txtItemDetailTax.Text)
            Dim gsttyp As String = Trim(txtItemDetailTaxType.Text) & Trim(txtItemDetailTaxInEx.Text)
            Dim gstie As String = txtItemDetailTaxInEx.Text
            ' itmmrp is ByRef, so the caller's MRP is overwritten with the text-box value before
            ' excise and MRP-based tax use it.
            itmmrp = Val(txtItemDetailMrp.Text)
            IGSTT = Val(txtItemDetailTax.Text)
            ACGSTT = Val(txtItemDetaiCGST.Text)
            ASGSTT = Val(txtItemDetaiSGST.Text)
            Dim ssec As Double

            Dim nera As String
            ' The extra charge goes to ssex and its basis letter to the first character of nera. A
            ' lump sum is taken as entered, and a per-unit charge is multiplied by qty (5 per unit
            ' x 10 = 50). Any other unit gives 0 with basis "L".
            If txtExtraOnUnit.Text = "LumSum" Then
                ssec = Val(txtExtraCharge.Text)
                nera = "L"
            ElseIf txtExtraOnUnit.Text = "PerUnit" Then
                ssec = Val(txtExtraCharge.Text) * qty
                nera = "P"
            Else
                ssec = 0
                nera = "L"
            End If


            Dim abc As Double
            ' abc is the unit rate without tax, stored as sfRate and sfrateqty. Only tax-inclusive
            ' sale-value lines ("IS") need the tax backed out; all others use netrate as is.
            If gstie = "IS" Then
                If meAsGst = "yes" And setupmodule.Setting.GstApply = "Y" Then


                    If txtType.Text = "LOCAL" Then
                        ' Local lines back out CGST plus SGST: netrate 118 with 9% and 9% removes
                        ' 118 x 18 / 118 = 18, leaving 100. The inner round fixes the tax part and
                        ' the outer round the result, both to Setting.Deci places with halves
                        ' rounded away from zero.
                        abc = Math.Round(netrate - (Math.Round((netrate * (ACGSTT + ASGSTT)) / (100 + (ACGSTT + ASGSTT)), Setting.Deci, MidpointRounding.AwayFromZero)), Setting.Deci, MidpointRounding.AwayFromZero)
                    ElseIf txtType.Text = "CENTRAL" Then

                        ' Central lines back out IGST the same way, e.g. 112 at 12% gives 112 - 12
                        ' = 100.
                        abc = Math.Round(netrate - (Math.Round((netrate * IGSTT) / (100 + (IGSTT)), Setting.Deci, MidpointRounding.AwayFromZero)), Setting.Deci, MidpointRounding.AwayFromZero)
                    Else
                        ' In GST mode with a supply type other than LOCAL or CENTRAL, the single
                        ' rate TAx is backed out.
                        abc = Math.Round(netrate - (Math.Round((netrate * TAx) / (100 + TAx), Setting.Deci, MidpointRounding.AwayFromZero)), Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                Else

                    ' Outside GST mode, the single rate TAx is backed out the same way.
                    abc = Math.Round(netrate - (Math.Round((netrate * TAx) / (100 + TAx), Setting.Deci, MidpointRounding.AwayFromZero)), Setting.Deci, MidpointRounding.AwayFromZero)
                End If
            Else
                abc = netrate
            End If

            Dim ExciseDuty As Double
            ' Excise is only computed when enabled in setup and marked item-wise on the form.
            ' Otherwise the shared excise amount fields are zeroed so the row stores zero amounts,
            ' but myExciseBED, myExciseEC and myExciseHEC keep their values.
            If setupmodule.Setting.Excise = "Y" And txtExciseOn.Text = "Yes" And txtExciseItemWise.Text = "YES" Then

                ' Assessable value is MRP x qty less the abatement percentage: MRP 100, qty 10 and
                ' abatement 35 give 650. Basic duty at 12% gives 78, cess at 2% of that gives
                ' 1.56, and higher cess at 1% gives 0.78, for a total of 80.34. None of these
                ' amounts is rounded.
                myExciseAssVal = itmmrp * qty - (itmmrp * qty * myExciseMRP / 100)
                myExciseBEDA = myExciseAssVal * myExciseBED / 100
                myExciseECA = myExciseBEDA * myExciseEC / 100
                myExciseHECA = myExciseBEDA * myExciseHEC / 100

                ExciseDuty = myExciseBEDA + myExciseECA + myExciseHECA
            Else
                myExciseMRP = 0
                myExciseAssVal = 0
                ExciseDuty = 0
                myExciseBEDA = 0
                myExciseECA = 0
                myExciseHECA = 0
            End If

            Dim vdis1a As Double
            Dim vdis2a As Double
            Dim vdisa As Double

            ' With setting "B" the volume discount is worked out before the percentage discounts
            ' and lowers their base. The first letter of each type box selects per unit ("U", qty
            ' x value, e.g. 10 x 2 = 20) or lump sum ("L"); any other letter gives 0.
            If setupmodule.Setting.VolumeDisAB = "B" Then
                If Mid(txtVDisType1.Text, 1, 1) = "U" Then
                    vdis1a = qty * VDis1

                ElseIf Mid(txtVDisType1.Text, 1, 1) = "L" Then
                    vdis1a = VDis1
                Else
                    vdis1a = 0
                End If
                If Mid(txtVDisType2.Text, 1, 1) = "U" Then
                    vdis2a = qty * VDis2
                ElseIf Mid(txtVDisType2.Text, 1, 1) = "L" Then
                    vdis2a = VDis2
                Else
                    vdis2a = 0
                End If
                vdisa = vdis1a + vdis2a
            Else
                vdis1a = 0
                vdis2a = 0
                vdisa = vdis1a + vdis2a
            End If

            Dim discamo1 As Double
            ' Cascade example: bamount 1000 with no volume discount and disc1 10% gives 100. disc2
            ' 5% of 900 gives 45, and addis 2% of 855 gives 17.1. bddis 1% of 837.9 gives 8.379,
            ' rounded to 8.38 with two decimals. Each step is rounded before the next uses it, and
            ' a zero or negative percentage gives no discount.
            If disc1 > 0 Then
                discamo1 = Math.Round(((bamount - vdisa) * disc1) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
            Else
                discamo1 = 0
            End If

            Dim discamo2 As Double
            If disc2 > 0 Then
                discamo2 = Math.Round(((bamount - vdisa - discamo1) * disc2) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
            Else
                discamo2 = 0
            End If
            ' With setting "A" the volume discount is computed only now. So disc1 and disc2 above
            ' were taken on the full amount, but it still lowers the base for addis and bddis
            ' below. Under any setting other than "A" or "B", vdisa stays 0.
            If setupmodule.Setting.VolumeDisAB = "A" Then
                If Mid(txtVDisType1.Text, 1, 1) = "U" Then
                    vdis1a = qty * VDis1

                ElseIf Mid(txtVDisType1.Text, 1, 1) = "L" Then
                    vdis1a = VDis1
                Else
                    vdis1a = 0
                End If
                If Mid(txtVDisType2.Text, 1, 1) = "U" Then
                    vdis2a = qty * VDis2
                ElseIf Mid(txtVDisType2.Text, 1, 1) = "L" Then
                    vdis2a = VDis2
                Else
                    vdis2a = 0
                End If
                vdisa = vdis1a + vdis2a
            End If

            Dim addisamo As Double
            If addis > 0 Then
                addisamo = Math.Round(((bamount - discamo1 - discamo2 - vdisa) * addis) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
            Else
                addisamo = 0
            End If


            Dim bddisamo As Double
            If bddis > 0 Then
                bddisamo = Math.Round(((bamount - discamo1 - discamo2 - vdisa - addisamo) * bddis) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
            Else
                bddisamo = 0
            End If

            ' staamo totals the four percentage discounts only; the volume discount is stored in
            ' vdisamo and is not subtracted from stafra. With the example above, stafra is 1000 -
            ' 170.48 = 829.52, the base for tax and the row totals.
            Dim stafr As Double = bamount
            Dim staamo As Double = discamo1 + discamo2 + addisamo + bddisamo
            Dim stafra As Double = bamount - staamo


            Dim ssta As Double
            ' The GST split is only done in GST mode with supply type LOCAL or CENTRAL. In that
            ' branch ssta stays 0, so both amount columns below equal stafra.
            If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                If txtType.Text = "LOCAL" Then
                    If gsttyp = "TES" Or gsttyp = "PES" Then
                        ' Exclusive codes add tax on top: 829.52 at 9% gives 74.66 for each half
                        ' of a 9+9 local split.
                        gstper = Math.Round((bamount - staamo) * ACGSTT / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        SgstT = Math.Round((bamount - staamo) * ASGSTT / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    ElseIf gsttyp = "TIS" Or gsttyp = "PIS" Then
                        ' Inclusive codes extract tax by dividing by 100 plus the combined local
                        ' rate, e.g. 1180 at 9+9 gives 1180 x 9 / 118 = 90 for each half.
                        gstper = Math.Round((bamount - staamo) * ACGSTT / (100 + ACGSTT + ASGSTT), Setting.Deci, MidpointRounding.AwayFromZero)
                        SgstT = Math.Round((bamount - staamo) * ASGSTT / (100 + ACGSTT + ASGSTT), Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                ElseIf txtType.Text = "CENTRAL" Then
                    If gsttyp = "TES" Or gsttyp = "PES" Then
                        IGST = Math.Round((bamount - staamo) * IGSTT / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    ElseIf gsttyp = "TIS" Or gsttyp = "PIS" Then
                        ' For example, 1120 inclusive at 12% IGST gives 120.
                        IGST = Math.Round((bamount - staamo) * IGSTT / (100 + IGSTT), Setting.Deci, MidpointRounding.AwayFromZero)
                    End If

                End If
            Else


                ' Outside the GST split, one tax amount ssta is computed from TAx. Sale-value
                ' codes use the discounted amount, and inclusive ones divide by 100 + TAx.
                If gsttyp = "TES" Or gsttyp = "PES" Then

                    ssta = Math.Round(((bamount - staamo) * TAx) / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                End If
                If gsttyp = "TIS" Or gsttyp = "PIS" Then

                    ssta = Math.Round(((bamount - staamo) * TAx) / (100 + TAx), Setting.Deci, MidpointRounding.AwayFromZero)
                End If
                ' MRP-based codes tax MRP times paid plus free quantity, ignoring discounts: MRP
                ' 50, qty 10, free 2 and tax 5% give 50 x 12 x 5 / 100 = 30.
                If gsttyp = "TEM" Or gsttyp = "PEM" Then

                    ssta = Math.Round(((itmmrp * (qty + fqty) * TAx) / 100), Setting.Deci, MidpointRounding.AwayFromZero)
                End If
                If gsttyp = "TIM" Or gsttyp = "PIM" Then

                    ssta = Math.Round(((itmmrp * (qty + fqty) * TAx) / (100 + TAx)), Setting.Deci, MidpointRounding.AwayFromZero)
                End If

            End If

            ' Codes starting with "E" store no tax amount, whichever branch ran above.
            If gsttyp = "EIM" Or gsttyp = "EEM" Or gsttyp = "EIS" Or gsttyp = "EES" Then
                ssta = 0
            End If
            Dim y As Integer = 0

            ' y counts the existing rows for this serial number. It decides between updating them
            ' in place and appending a new row.
            Dim dr() As DataRow
            dr = dtDis.Select("misc1=" & Val(srno))
            For Each row As DataRow In dr
                y = y + 1

            Next

            ' The worker gets a DataTable.Copy snapshot taken before this line changes, with _Chk
            ' False, so it works on its own table while the code below edits dtDis.
            Dim ArgData As New ArgumentType
            ArgData._DisDt = dtDis.Copy
            ArgData._Chk = False
            ArgData._Misc1 = srno
            ' RunWorkerAsync returns at once; nothing here waits for the worker or handles its
            ' completion.
            Dim BGWorker As New System.ComponentModel.BackgroundWorker
            AddHandler BGWorker.DoWork, AddressOf BgUpdateStockTemp_DoWork
            BGWorker.RunWorkerAsync(ArgData)
            ' Every matching row is rewritten, and the inner test re-checks misc1 against the
            ' numeric serial number.
            If y > 0 Then
                dr = dtDis.Select("misc1=" & srno)
                For Each RW As DataRow In dr
                    If (RW("misc1") = Val(srno)) Then

                        RW("name") = Trim(txtItemCode.Text)
                        RW("billname") = Trim(myItemName)
                        RW("packing") = Trim(txtItemPacking.Text)
                        RW("flg") = Trim(distype)
                        RW("flag") = Trim(disType2)
                        RW("vcn") = Trim(billno)
                        ' For types P, C and D with stock-receive dating on, the row date comes
                        ' from the receive-date box. Convert.ToDateTime throws on text it cannot
                        ' parse, which lands in the Catch below after earlier columns of this row
                        ' are already written.
                        If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.StockReceiveDate = "Y" Then
                            RW("Date") = Convert.ToDateTime(txtStockRecDate.Text)
                        Else
                            RW("Date") = billdt
                        End If
                        RW("voucher") = MyVoucherNo
                        RW("codep") = Trim(MyPartyCode)
                        RW("code") = MyItemCode
                        RW("pack") = itmpack
                        RW("qty") = qty
                        RW("free") = fqty
                        RW("wtQty") = Val(txtWidth.Text)
                        RW("htQty") = Val(txtHeight.Text)
                        RW("lnQty") = Val(txtLength.Text)
                        RW("pcsQty") = Val(txtPcs.Text)

                        Dim c As String = RW("qtyOnUnit") & Space(200)
                        Mid(c, 1, 1) = IIf(lblHeightHed.Text = "Hgt/In:", "I", "F")
                        Mid(c, 2, 1) = IIf(lblLengthHed.Text = "Ln/In:", "I", "F")
                        RW("qtyOnUnit") = Mid(c, 1, 250)

                        RW("decimal") = myItemDecimal
                        RW("sed") = Val(boxno)
                        RW("mrp") = itmmrp
                        RW("Rate") = srate
                        '----------- for ride only showing purchase rate for gp
                        RW("sfRate") = abc

                        ' Under tax-on-margin, the cost typed in txtItemCost is stored as the last
                        ' purchase rate unless meAsGP is set; every other case stores
                        ' myItemLPRate.
                        If setupmodule.Setting.TaxOnMargin = "Y" Then '---to display sate in expert GP
                            If meAsGP = False Then
                                RW("lprate") = Val(txtItemCost.Text)
                            Else

                                RW("lprate") = myItemLPRate
                            End If
                        Else
                            RW("lprate") = myItemLPRate
                        End If

                        RW("disc1") = disc1
                        RW("discamo1") = discamo1
                        RW("disc2") = disc2
                        RW("discamo2") = discamo2

                        RW("vdisT1") = Mid(txtVDisType1.Text, 1, 1)
                        RW("vdisT2") = Mid(txtVDisType2.Text, 1, 1)
                        RW("svdis") = VDis1
                        RW("svdis1") = VDis2
                        RW("vdisamo") = vdisa

                        ' othexp packs three expense slots as "0,<first letter of
                        ' type>,<value>,<slot>;". Value 5 with type letter "P" in slot 1 and empty
                        ' slots elsewhere gives "0,P,5,1;0,,0,2;0,,0,3;".
                        RW("othexp") = "0," & Mid(txtExpensesItemType1.Text, 1, 1) & "," & Val(txtExpensesItem1.Text) & ",1;" & "0," & Mid(txtExpensesItemType2.Text, 1, 1) & "," & Val(txtExpensesItem2.Text) & ",2;" & "0," & Mid(txtExpensesItemType3.Text, 1, 1) & "," & Val(txtExpensesItem3.Text) & ",3;"
                        RW("addis") = addis
                        RW("bddis") = bddis
                        RW("addisamo") = addisamo
                        RW("bddisamo") = bddisamo

                        ' abcsamo repeats staamo, the total of the four percentage discounts.
                        RW("abcsamo") = discamo1 + discamo2 + addisamo + bddisamo

                        RW("batch") = Trim(batchno)

                        ' An unset Date equals Nothing (Date.MinValue), so a missing expiry or
                        ' manufacture date is stored as DBNull instead of year 1.
                        If exp = Nothing Then
                            RW("exp") = DBNull.Value
                        Else
                            RW("exp") = exp
                        End If
                        If mfg = Nothing Then
                            RW("mfd") = DBNull.Value
                        Else
                            RW("mfd") = mfg
                        End If

                        RW("mfrmisc1") = Trim(ch_cr)
                        RW("ssta") = TAx
                        RW("tax") = Trim(gsttyp)
                        RW("sstaamo") = ssta
                        RW("igstp") = IGSTT
                        RW("igstt") = IGST
                        ' sgstp and sgstt receive the rate and amount computed from ACGSTT, while
                        ' cgstp and cgstt get those from ASGSTT. Keep this pairing when changing
                        ' either side.
                        RW("sgstp") = ACGSTT
                        RW("sgstt") = gstper
                        RW("cgstp") = ASGSTT
                        RW("cgstt") = SgstT
                        RW("lbtp") = Val(txtItemDetailLBT.Text)
                        RW("lbta") = 0
                        RW("rate_qty") = bamount
                        RW("rate_qty_dis") = stafra

                        If TxtRateOnBases.Text = "QUINTAL" Then

                            ' This is the per-unit net value over paid plus free quantity, e.g.
                            ' 829.52 over 10 units is 82.952. It is divided again by 100 for
                            ' quintal-based rates. When qty + fqty is 0 the Double division yields
                            ' Infinity or NaN and does not throw.
                            ItemTotalAmount_LossIndication = (stafra / (qty + fqty)) / 100
                        Else
                            ItemTotalAmount_LossIndication = (stafra / (qty + fqty))
                        End If
                        ' amount adds ssta only for exclusive codes, and ammmount subtracts it
                        ' only for inclusive sale-value lines.
                        If gstie = "EM" Or gstie = "ES" Then
                            RW("amount") = stafra + ssta
                        Else
                            RW("amount") = stafra
                        End If
                        If gstie = "IS" Then
                            RW("ammmount") = stafra - ssta
                        Else
                            RW("ammmount") = stafra
                        End If

                        ' misc1 is the serial number the Select lookups match on, and misc2
                        ' records the voucher slot TFindex.
                        RW("misc1") = Val(srno)
                        RW("misc2") = Val(TFindex)

                        RW("misc3") = currentuserID
                        RW("mfritem") = "A"
                        RW("godwon") = myStoreFrom
                        RW("clmamt") = Val(txtItemDetailClaimAmt.Text)
                        RW("clmqty") = Val(txtItemDetailClaimQty.Text)
                        RW("rem1") = txtItemDetailRemark1.Text
                        RW("rem2") = txtItemDetailRemark2.Text
                        RW("rem3") = txtItemDetailRemark3.Text
                        RW("rem4") = txtItemDetailRemark4.Text
                        RW("rem5") = txtItemDetailRemark5.Text
                        RW("rem6") = txtItemDetailRemark6.Text
                        RW("rem7") = txtItemDetailRemark7.Text
                        RW("rem8") = txtItemDetailRemark8.Text

                        RW("sph") = txtSph.Text
                        RW("cyl") = txtCyl.Text
                        RW("axis") = txtAxis.Text
                        RW("addd") = txtAdd.Text
                        RW("bedyn") = txtExciseItemWise.Text
                        RW("bedonp") = myExciseMRP
                        RW("assval") = myExciseAssVal
                        If setupmodule.Setting.ExciseItemWise = "Y" Then
                            RW("bedp") = Val(txtExciseItemWiseRate.Text)
                        Else
                            RW("bedp") = myExciseBED
                        End If
                        RW("beda") = myExciseBEDA
                        RW("ecessp") = myExciseEC
                        RW("ecessa") = myExciseECA
                        RW("hecessp") = myExciseHEC
                        RW("hecessa") = myExciseHECA
                        RW("exiamo") = ExciseDuty
                        RW("mr") = MyPartyMr
                        RW("area") = MyPartyArea
                        RW("rout") = MyPartyRout
                        RW("schh") = myItemSchH
                        RW("narco") = myItemNarco
                        RW("schh1") = myItemSchH1

                        ' uncheck is "U" under setting "I" for types S, B, Q, O and L, under "R"
                        ' for types P, R, W, C and D, and under "B" for every type; otherwise it
                        ' is "N".
                        If setupmodule.Setting.MarkCheckItem <> "N" Then

                            If setupmodule.Setting.MarkCheckItem = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                                RW("uncheck") = "U"
                            ElseIf setupmodule.Setting.MarkCheckItem = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") Then
                                RW("uncheck") = "U"
                            ElseIf setupmodule.Setting.MarkCheckItem = "B" Then
                                RW("uncheck") = "U"
                            Else
                                RW("uncheck") = "N"
                            End If
                        Else
                            RW("uncheck") = "N"
                        End If
                        RW("ssex") = ssec
                        ' Only the first character of nera is replaced; the rest of the existing
                        ' value survives, padded and cut to 250 characters.
                        Dim nda As String = RW("nera") & Space(250)
                        Mid(nda, 1, 1) = nera
                        RW("nera") = Mid(nda, 1, 250)

                        ' misc5 holds positional flags. Position 1 is "A" for a typed amount or
                        ' "R". Position 2 is the first letter of amountEnterQtyRate and position 3
                        ' the first letter of the tax-on-free box. Position 4 is the first letter
                        ' of the VAT/GST box. Position 5 is the rate basis, with "QTY" mapped to
                        ' "P" and others to their first letter, e.g. "QUINTAL" gives "Q".
                        ' Positions after 5 keep their earlier contents.
                        Dim ndaf As String = RW("misc5") & Space(250)
                        Mid(ndaf, 1, 1) = IIf(amountEnter = True, "A", "R")
                        Mid(ndaf, 2, 1) = Mid(amountEnterQtyRate, 1, 1)
                        Mid(ndaf, 3, 1) = Mid(txtTaxOnFree.Text, 1, 1)
                        Mid(ndaf, 4, 1) = TxtVatGST.Text
                        Mid(ndaf, 5, 1) = IIf(TxtRateOnBases.Text = "QTY", "P", Mid(TxtRateOnBases.Text, 1, 1))


                        RW("misc5") = Mid(ndaf, 1, 250)

                        ' sfrateqty uses paid quantity only, e.g. abc 100 x qty 10 = 1000.
                        RW("sfrateqty") = abc * qty

                        RW("unit") = myItemUnit
                        RW("unit2") = myItemUnit2
                        RW("rackno") = myItemRackno
                        RW("secondName") = myItemSecondName
                        RW("sec1") = myItemSec1
                        RW("sec2") = myItemSec2
                        RW("sec3") = myItemSec3
                        RW("sec4") = myItemSec4
                        RW("sec5") = myItemSec5
                        RW("sec6") = myItemSec6
                        RW("sec7") = myItemSec7
                        RW("sec8") = myItemSec8
                        RW("gcode") = myItemGcode
                        RW("gcode2") = myItemGcode2
                        RW("gcode3") = myItemGcode3
                        RW("mtype") = mdistype(TFindex)

                        RW("cardno") = WeldaLioCardno
                        If isWeldaLioInvoice Then
                            RW("isbachat") = "Y"
                        Else
                            RW("isbachat") = "N"
                        End If

                    End If

                Next

            Else
                ' No row exists for this serial number, so a blank row is appended and filled
                ' through the last index. Its columns mirror the update branch.
                dtDis.Rows.Add()
                dtDis.Rows(dtDis.Rows.Count - 1).Item("name") = Trim(txtItemCode.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("billname") = Trim(myItemName)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("packing") = Trim(txtItemPacking.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("flg") = Trim(distype)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("flag") = Trim(disType2)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("vcn") = Trim(billno)
                If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.StockReceiveDate = "Y" Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("Date") = Convert.ToDateTime(txtStockRecDate.Text)
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("Date") = billdt
                End If
                dtDis.Rows(dtDis.Rows.Count - 1).Item("voucher") = MyVoucherNo
                dtDis.Rows(dtDis.Rows.Count - 1).Item("codep") = Trim(MyPartyCode)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("code") = MyItemCode
                dtDis.Rows(dtDis.Rows.Count - 1).Item("pack") = itmpack
                dtDis.Rows(dtDis.Rows.Count - 1).Item("qty") = qty
                dtDis.Rows(dtDis.Rows.Count - 1).Item("free") = fqty
                dtDis.Rows(dtDis.Rows.Count - 1).Item("wtQty") = Val(txtWidth.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("htQty") = Val(txtHeight.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("lnQty") = Val(txtLength.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("pcsQty") = Val(txtPcs.Text)


                ' A new row starts from 250 spaces, so qtyOnUnit, nera and misc5 are blank beyond
                ' the flag positions written here.
                Dim c As String = Space(250)
                Mid(c, 1, 1) = IIf(lblHeightHed.Text = "Hgt/In:", "I", "F")
                Mid(c, 2, 1) = IIf(lblLengthHed.Text = "Ln/In:", "I", "F")

                dtDis.Rows(dtDis.Rows.Count - 1).Item("qtyOnUnit") = c
                dtDis.Rows(dtDis.Rows.Count - 1).Item("decimal") = myItemDecimal
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sed") = Val(boxno)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("mrp") = itmmrp
                dtDis.Rows(dtDis.Rows.Count - 1).Item("Rate") = srate
                '----------- for ride only showing purchase rate for gp
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sfRate") = abc

                If setupmodule.Setting.TaxOnMargin = "Y" Then '---to display sate in expert GP
                    If meAsGP = False Then
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("lpRate") = Val(txtItemCost.Text)
                    Else
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("lpRate") = myItemLPRate
                    End If
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("lpRate") = myItemLPRate
                End If


                dtDis.Rows(dtDis.Rows.Count - 1).Item("disc1") = disc1
                dtDis.Rows(dtDis.Rows.Count - 1).Item("discamo1") = discamo1
                dtDis.Rows(dtDis.Rows.Count - 1).Item("disc2") = disc2
                dtDis.Rows(dtDis.Rows.Count - 1).Item("discamo2") = discamo2

                dtDis.Rows(dtDis.Rows.Count - 1).Item("svdis") = VDis1
                dtDis.Rows(dtDis.Rows.Count - 1).Item("svdis1") = VDis2
                dtDis.Rows(dtDis.Rows.Count - 1).Item("vdisT1") = Mid(txtVDisType1.Text, 1, 1)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("vdisT2") = Mid(txtVDisType2.Text, 1, 1)

                dtDis.Rows(dtDis.Rows.Count - 1).Item("vdisamo") = vdisa
                dtDis.Rows(dtDis.Rows.Count - 1).Item("othexp") = "0," & Mid(txtExpensesItemType1.Text, 1, 1) & "," & Val(txtExpensesItem1.Text) & ",1;" & "0," & Mid(txtExpensesItemType2.Text, 1, 1) & "," & Val(txtExpensesItem2.Text) & ",2;" & "0," & Mid(txtExpensesItemType3.Text, 1, 1) & "," & Val(txtExpensesItem3.Text) & ",3;"

                dtDis.Rows(dtDis.Rows.Count - 1).Item("addis") = addis
                dtDis.Rows(dtDis.Rows.Count - 1).Item("bddis") = bddis
                dtDis.Rows(dtDis.Rows.Count - 1).Item("addisamo") = addisamo
                dtDis.Rows(dtDis.Rows.Count - 1).Item("bddisamo") = bddisamo

                dtDis.Rows(dtDis.Rows.Count - 1).Item("abcsamo") = discamo1 + discamo2 + addisamo + bddisamo

                dtDis.Rows(dtDis.Rows.Count - 1).Item("batch") = Trim(batchno)

                If exp = Nothing Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("exp") = DBNull.Value
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("exp") = exp
                End If
                If mfg = Nothing Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("mfd") = DBNull.Value
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("mfd") = mfg
                End If

                dtDis.Rows(dtDis.Rows.Count - 1).Item("mfrmisc1") = Trim(ch_cr)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("ssta") = TAx
                dtDis.Rows(dtDis.Rows.Count - 1).Item("tax") = Trim(gsttyp)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sstaamo") = ssta

                dtDis.Rows(dtDis.Rows.Count - 1).Item("igstp") = IGSTT
                dtDis.Rows(dtDis.Rows.Count - 1).Item("igstt") = IGST

                dtDis.Rows(dtDis.Rows.Count - 1).Item("sgstp") = ACGSTT
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sgstt") = gstper

                dtDis.Rows(dtDis.Rows.Count - 1).Item("cgstp") = ASGSTT
                dtDis.Rows(dtDis.Rows.Count - 1).Item("cgstt") = SgstT

                dtDis.Rows(dtDis.Rows.Count - 1).Item("lbtp") = Val(txtItemDetailLBT.Text)

                dtDis.Rows(dtDis.Rows.Count - 1).Item("lbta") = 0

                dtDis.Rows(dtDis.Rows.Count - 1).Item("rate_qty") = bamount
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rate_qty_dis") = stafra

                If TxtRateOnBases.Text = "QUINTAL" Then

                    ItemTotalAmount_LossIndication = (stafra / (qty + fqty)) / 100
                Else
                    ItemTotalAmount_LossIndication = (stafra / (qty + fqty))
                End If
                If gstie = "EM" Or gstie = "ES" Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("amount") = stafra + ssta

                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("amount") = stafra

                End If
                If gstie = "IS" Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("ammmount") = stafra - ssta

                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("ammmount") = stafra

                End If
                dtDis.Rows(dtDis.Rows.Count - 1).Item("misc1") = Val(srno)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("misc2") = Val(TFindex)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("misc3") = currentuserID
                dtDis.Rows(dtDis.Rows.Count - 1).Item("mfritem") = "A"
                dtDis.Rows(dtDis.Rows.Count - 1).Item("godwon") = myStoreFrom
                dtDis.Rows(dtDis.Rows.Count - 1).Item("clmamt") = Val(txtItemDetailClaimAmt.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("clmqty") = Val(txtItemDetailClaimQty.Text)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem1") = txtItemDetailRemark1.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem2") = txtItemDetailRemark2.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem3") = txtItemDetailRemark3.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem4") = txtItemDetailRemark4.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem5") = txtItemDetailRemark5.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem6") = txtItemDetailRemark6.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem7") = txtItemDetailRemark7.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rem8") = txtItemDetailRemark8.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sph") = txtSph.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("cyl") = txtCyl.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("axis") = txtAxis.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("addd") = txtAdd.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("bedyn") = txtExciseItemWise.Text
                dtDis.Rows(dtDis.Rows.Count - 1).Item("bedonp") = myExciseMRP
                dtDis.Rows(dtDis.Rows.Count - 1).Item("assval") = myExciseAssVal
                If setupmodule.Setting.ExciseItemWise = "Y" Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("bedp") = Val(txtExciseItemWiseRate.Text)
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("bedp") = myExciseBED
                End If
                dtDis.Rows(dtDis.Rows.Count - 1).Item("beda") = myExciseBEDA
                dtDis.Rows(dtDis.Rows.Count - 1).Item("ecessp") = myExciseEC
                dtDis.Rows(dtDis.Rows.Count - 1).Item("ecessa") = myExciseECA
                dtDis.Rows(dtDis.Rows.Count - 1).Item("hecessp") = myExciseHEC
                dtDis.Rows(dtDis.Rows.Count - 1).Item("hecessa") = myExciseHECA
                dtDis.Rows(dtDis.Rows.Count - 1).Item("exiamo") = ExciseDuty
                dtDis.Rows(dtDis.Rows.Count - 1).Item("mr") = MyPartyMr
                dtDis.Rows(dtDis.Rows.Count - 1).Item("area") = MyPartyArea
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rout") = MyPartyRout
                dtDis.Rows(dtDis.Rows.Count - 1).Item("schh") = myItemSchH
                dtDis.Rows(dtDis.Rows.Count - 1).Item("narco") = myItemNarco
                dtDis.Rows(dtDis.Rows.Count - 1).Item("schh1") = myItemSchH1
                ' challan is cleared only for new rows; the update branch leaves an existing
                ' challan value untouched.
                dtDis.Rows(dtDis.Rows.Count - 1).Item("challan") = ""
                If setupmodule.Setting.MarkCheckItem <> "N" Then

                    If setupmodule.Setting.MarkCheckItem = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("uncheck") = "U"

                    ElseIf setupmodule.Setting.MarkCheckItem = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") Then
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("uncheck") = "U"

                    ElseIf setupmodule.Setting.MarkCheckItem = "B" Then
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("uncheck") = "U"
                    Else
                        dtDis.Rows(dtDis.Rows.Count - 1).Item("uncheck") = "N"
                    End If
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("uncheck") = "N"
                End If

                dtDis.Rows(dtDis.Rows.Count - 1).Item("ssex") = ssec
                Dim nda As String = Space(250)
                Mid(nda, 1, 1) = nera
                dtDis.Rows(dtDis.Rows.Count - 1).Item("nera") = Mid(nda, 1, 250)

                Dim ndaf As String = Space(250)
                Mid(ndaf, 1, 1) = IIf(amountEnter = True, "A", "R")
                Mid(ndaf, 2, 1) = Mid(amountEnterQtyRate, 1, 1)
                Mid(ndaf, 3, 1) = Mid(txtTaxOnFree.Text, 1, 1)
                Mid(ndaf, 4, 1) = TxtVatGST.Text
                Mid(ndaf, 5, 1) = IIf(TxtRateOnBases.Text = "QTY", "P", Mid(TxtRateOnBases.Text, 1, 1))
                dtDis.Rows(dtDis.Rows.Count - 1).Item("misc5") = Mid(ndaf, 1, 250)

                dtDis.Rows(dtDis.Rows.Count - 1).Item("sfrateqty") = abc * qty

                dtDis.Rows(dtDis.Rows.Count - 1).Item("unit") = myItemUnit
                dtDis.Rows(dtDis.Rows.Count - 1).Item("unit2") = myItemUnit2
                dtDis.Rows(dtDis.Rows.Count - 1).Item("rackno") = myItemRackno
                dtDis.Rows(dtDis.Rows.Count - 1).Item("secondName") = myItemSecondName
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec1") = myItemSec1
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec2") = myItemSec2
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec3") = myItemSec3
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec4") = myItemSec4
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec5") = myItemSec5
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec6") = myItemSec6
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec7") = myItemSec7
                dtDis.Rows(dtDis.Rows.Count - 1).Item("sec8") = myItemSec8
                dtDis.Rows(dtDis.Rows.Count - 1).Item("gcode") = myItemGcode
                dtDis.Rows(dtDis.Rows.Count - 1).Item("gcode2") = myItemGcode2
                dtDis.Rows(dtDis.Rows.Count - 1).Item("gcode3") = myItemGcode3
                dtDis.Rows(dtDis.Rows.Count - 1).Item("mtype") = mdistype(TFindex)
                dtDis.Rows(dtDis.Rows.Count - 1).Item("cardno") = WeldaLioCardno
                If isWeldaLioInvoice Then
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("isbachat") = "Y"
                Else
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("isbachat") = "N"
                End If

            End If
            ' These entry-mode fields were consumed at the amount and misc5 steps. Resetting them
            ' makes the next item default to rate-based entry.
            amountEnter = False
            amountEnterQtyRate = "Q"
            ' A second snapshot, now including the written row, goes to a new worker with _Chk
            ' True. If an exception occurred above, this run is skipped.
            ArgData = New ArgumentType
            ArgData._DisDt = dtDis.Copy
            ArgData._Chk = True
            ArgData._Misc1 = srno
            BGWorker = New System.ComponentModel.BackgroundWorker
            AddHandler BGWorker.DoWork, AddressOf BgUpdateStockTemp_DoWork
            BGWorker.RunWorkerAsync(ArgData)
        Catch ex As Exception

            ' Errors appear in a modal dialog with line number "0" and the page name. The method
            ' then returns normally, leaving any partial row edits in dtDis.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Updating TempList" & vbNewLine & ex.Message.ToString
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub


End Class
