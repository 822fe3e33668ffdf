' Loads one line of the transaction grid back into the item-entry controls so the user can edit
' it. The row is chosen by the shared RowIndex, and the GST percentage fields read DGV.CurrentRow
' instead. Settings flags, the document type held in mdistype(TFindex), meAsGst and txtType decide
' which columns are read and how many decimals each shows. getItemDetail and getBatchAvailable are
' called part-way through, so anything they set is in place before the quantity, rate and tax
' fields are filled. The method also leaves form-level state behind: myListModify, amountEnter,
' disType1/disType2 and many myItem* fields.
Imports System.Runtime.InteropServices.WindowsRuntime
Imports System.Configuration
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Data.Common
Imports System.Math
Imports System.Drawing.Printing
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports TaxProEWB.API
Imports System.IO.Compression
Imports System.Globalization.DateTimeFormatInfo
Imports System.Security.Cryptography
Imports Ionic.Zip

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the entry controls from DGV row RowIndex. Rows whose qty is null, or whose rate column
    ''' holds "DELETE" or "CANCEL", get zeroed quantities, rates and discounts. Fields outside that
    ''' branch, such as tax, MRP and remarks, are still copied for every row.
    ''' </summary>
    Public Sub list_midify(ByRef srno As Double)

        ' Marks the form as editing an existing line rather than adding a new one; the flag stays
        ' set after this method returns.
        myListModify = True

        ' Appending String.Empty turns a DBNull cell into "" instead of failing the assignment.
        txtItemCode.Text = DGV.Item("name", RowIndex).Value & String.Empty


        MyItemCode = DGV.Item("code", RowIndex).Value
        ' getItemDetail runs before the myItemCodeName test below, so that test sees whatever
        ' state this call leaves.
        getItemDetail(DGV.Item("code", RowIndex).Value)
        ' The store column is read back only when Setting.StoreAsk is "E".
        If Setting.StoreAsk = "E" Then
            myStoreFrom = DGV.Item("godwon", RowIndex).Value
        End If

        ' With Itmcode "A", the code box shows the row's name, and a null cell is not padded to ""
        ' here.
        If Trim(Setting.Itmcode) = "A" Then
            txtItemCode.Text = DGV.Item("name", RowIndex).Value
        End If

        ' For an item whose code name starts with "@@@" or "###", the editable name comes from
        ' rem1. For any other item the name box is locked and shows billname.
        If Mid(myItemCodeName & String.Empty, 1, 3) = "@@@" Or Mid(myItemCodeName & String.Empty, 1, 3) = "###" Then
            txtItemName.Text = DGV.Item("rem1", RowIndex).Value & ""
            txtItemName.ReadOnly = False
        Else
            txtItemName.ReadOnly = True
            txtItemName.Text = DGV.Item("billname", RowIndex).Value & ""
        End If

        ' Batch is read whenever Askbatch is "Y". Optical companies also get the lens columns sph,
        ' cyl, axis and addd.
        If Trim(Setting.Askbatch) = "Y" And InStr(CompanyModule.comptype, "OPTICALS") > 0 Then
            txtItemBatch.Text = DGV.Item("batch", RowIndex).Value
            txtSph.Text = DGV.Item("sph", RowIndex).Value
            txtCyl.Text = DGV.Item("cyl", RowIndex).Value
            txtAxis.Text = DGV.Item("axis", RowIndex).Value
            txtAdd.Text = DGV.Item("addd", RowIndex).Value
        ElseIf Trim(Setting.Askbatch) = "Y" Then
            txtItemBatch.Text = DGV.Item("batch", RowIndex).Value
        End If
        ' Timber merchants with batch on get the width, height, length and pieces columns.
        If Trim(Setting.Askbatch) = "Y" And CompanyModule.comptype = "TIMBER MERCHANT" Then
            txtWidth.Text = DGV.Item("wtQty", RowIndex).Value
            txtHeight.Text = DGV.Item("htQty", RowIndex).Value
            txtLength.Text = DGV.Item("lnQty", RowIndex).Value
            txtPcs.Text = DGV.Item("pcsQty", RowIndex).Value
        End If

        txtItemPacking.Text = DGV.Item("packing", RowIndex).Value & String.Empty
        ' Val of the padded string gives 0 for an empty or non-numeric pack, and the multi-unit
        ' branches below test this for > 0.
        MyItemPack = Val(DGV.Item("pack", RowIndex).Value & String.Empty)


        If Setting.Askbatch = "Y" Then
            ' Refreshes batch stock after the batch and item code are loaded.
            getBatchAvailable()
        End If


        If IsDBNull(DGV.Item("qty", RowIndex).Value) = False And DGV.Item("rate", RowIndex).Value.ToString <> "DELETE" And DGV.Item("rate", RowIndex).Value.ToString <> "CANCEL" Then

            ' myItemDecimal "Yes" means quantities are shown with Setting.DeciStock decimals.
            ' Otherwise the raw cell value is copied.
            myItemDecimal = DGV.Item("decimal", RowIndex).Value


            ' In multi-unit billing the second-unit box is reset to "0" and the whole quantity
            ' goes into txtItemQty.
            If Trim(Setting.MultiUnitBill) = "Y" Then

                If myItemDecimal = "Yes" Then
                    txtItemQty1.Text = "0"
                    If Val(DGV.Item("pack", RowIndex).Value & String.Empty) > 0 AndAlso Setting.StockInUnit = "M" Then
                        ' Stock in unit "M" with a positive pack folds packs into loose units:
                        ' qty1 2, pack 12, qty 5 gives 2*12+5 = 29, shown as "29.00" when
                        ' DeciStock is 2. With "B", or no pack, only qty is shown.
                        txtItemQty.Text = Format(Val(Val(DGV.Item("qty1", RowIndex).Value & String.Empty) * DGV.Item("pack", RowIndex).Value) + Val(DGV.Item("qty", RowIndex).Value), "0." & StrDup(Setting.DeciStock, "0"))
                    ElseIf Val(DGV.Item("pack", RowIndex).Value & String.Empty) > 0 AndAlso Setting.StockInUnit = "B" Then
                        txtItemQty.Text = Format(Val(DGV.Item("qty", RowIndex).Value), "0." & StrDup(Setting.DeciStock, "0"))
                    Else
                        txtItemQty.Text = Format(Val(DGV.Item("qty", RowIndex).Value), "0." & StrDup(Setting.DeciStock, "0"))
                    End If
                Else
                    txtItemQty1.Text = "0"
                    If Val(DGV.Item("pack", RowIndex).Value & String.Empty) > 0 AndAlso Setting.StockInUnit = "M" Then
                        ' The same folding as above, but without formatting, so 29 stays "29".
                        txtItemQty.Text = Val(DGV.Item("qty1", RowIndex).Value & String.Empty) * DGV.Item("pack", RowIndex).Value + Val(DGV.Item("qty", RowIndex).Value)
                    ElseIf Val(DGV.Item("pack", RowIndex).Value & String.Empty) > 0 AndAlso Setting.StockInUnit = "B" Then
                        txtItemQty.Text = DGV.Item("qty", RowIndex).Value
                    Else
                        txtItemQty.Text = DGV.Item("qty", RowIndex).Value
                    End If
                End If
            Else

                If myItemDecimal = "Yes" Then
                    ' Single-unit billing shows qty alone, formatted only for decimal items.
                    txtItemQty.Text = Format(Val(DGV.Item("qty", RowIndex).Value), "0." & StrDup(Setting.DeciStock, "0"))
                Else
                    txtItemQty.Text = DGV.Item("qty", RowIndex).Value
                End If

            End If
            txtItemQtyFree.Text = Format(Val(DGV.Item("free", RowIndex).Value), "0." & StrDup(Setting.DeciStock, "0"))


            ' The rate's decimal count depends on the document type. S uses DecimalSales, P uses
            ' DecimalPurchase, B/Q/O/L/V use DecimalIssues, and R/W/C/D/X use DecimalReceives. Any
            ' other letter leaves the rate box unchanged. Only sales also shows lprate as cost.
            If mdistype(TFindex) = "S" Then 'sales invoice
                txtItemRate.Text = Format(DGV.Item("rate", RowIndex).Value, "0." & StrDup(CInt(Val(Setting.DecimalSales)), "0"))
                txtItemCost.Text = Format(DGV.Item("lprate", RowIndex).Value, "0." & StrDup(CInt(Val(Setting.DecimalSales)), "0"))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(DGV.Item("rate", RowIndex).Value, "0." & StrDup(CInt(Val(Setting.DecimalPurchase)), "0"))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(DGV.Item("rate", RowIndex).Value, "0." & StrDup(CInt(Val(Setting.DecimalIssues)), "0"))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(DGV.Item("rate", RowIndex).Value, "0." & StrDup(CInt(Val(Setting.DecimalReceives)), "0"))
            End If

            ' The unformatted rate and last-purchase rate are kept alongside the display text.
            MyItemSrate = Val(DGV.Item("rate", RowIndex).Value)
            myItemLPRate = Val(DGV.Item("lprate", RowIndex).Value & String.Empty)

            ' Item discount percentages always show three decimals here. The value discounts use
            ' Setting.Deci.
            txtItemDis1.Text = Format(DGV.Item("disc1", RowIndex).Value, "0." & StrDup(3, "0"))
            txtItemDis2.Text = Format(DGV.Item("disc2", RowIndex).Value, "0." & StrDup(3, "0"))
            txtVDis1.Text = Format(DGV.Item("svdis", RowIndex).Value, "0." & StrDup(Setting.Deci, "0"))
            txtVDis2.Text = Format(DGV.Item("svdis1", RowIndex).Value, "0." & StrDup(Setting.Deci, "0"))

            ' Stored code L becomes "LumSum", U becomes "UnitWise", and anything else becomes
            ' "No".
            txtVDisType1.Text = IIf(DGV.Item("vdisT1", RowIndex).Value = "L", "LumSum", IIf(DGV.Item("vdisT1", RowIndex).Value = "U", "UnitWise", "No"))
            txtVDisType2.Text = IIf(DGV.Item("vdisT2", RowIndex).Value = "L", "LumSum", IIf(DGV.Item("vdisT2", RowIndex).Value = "U", "UnitWise", "No"))

            ' othexp holds up to four ";"-terminated segments of "no,type,amount". Only the first
            ' three are shown. A value without any ";" is ignored.
            If Setting.ItemWiseExpensesAsk <> "N" Then
                If Trim(DGV.Item("othexp", RowIndex).Value & String.Empty).Length > 0 Then
                    If InStr(DGV.Item("othexp", RowIndex).Value, ";") > 0 Then
                        Dim k As Integer = 0
                        Dim MyOthExp(3) As String
                        Dim MyGetOthExp As String = Trim(DGV.Item("othexp", RowIndex).Value & String.Empty)
                        ' Each pass cuts the text before the first ";" into the next slot and
                        ' removes that segment with its ";". Passes after the last ";" do nothing.
                        ' Example: "1,L,50;2,U,3;" gives slot 0 "1,L,50" and slot 1 "2,U,3".
                        For i As Integer = 0 To MyGetOthExp.Length
                            If InStr(MyGetOthExp, ";") > 0 Then
                                MyOthExp(k) = Split(MyGetOthExp, ";")(0)
                                MyGetOthExp = Replace(MyGetOthExp, MyOthExp(k) & ";", "")
                                k += 1
                            End If
                        Next
                        ' Field 1 is the type code and field 2 the amount. "1,L,50" shows "LumSum"
                        ' and 50.00 when Deci is 2. Field 0 is read but not displayed.
                        If Trim(MyOthExp(0) & String.Empty).Length > 0 Then
                            If InStr(MyOthExp(0), ",") > 0 Then
                                Dim MyOthExpNo1 As String = Split(MyOthExp(0), ",")(0)
                                Dim MyOthExpType1 As String = Split(MyOthExp(0), ",")(1)
                                Dim MyOthExpAmt1 As Double = Split(MyOthExp(0), ",")(2)
                                txtExpensesItemType1.Text = IIf(MyOthExpType1 = "L", "LumSum", IIf(MyOthExpType1 = "U", "UnitWise", "No"))
                                txtExpensesItem1.Text = Format(MyOthExpAmt1, "0." & StrDup(Setting.Deci, "0"))
                            End If
                        End If
                        If Trim(MyOthExp(1) & String.Empty).Length > 0 Then
                            If InStr(MyOthExp(1), ",") > 0 Then
                                Dim MyOthExpNo2 As String = Split(MyOthExp(1), ",")(0)
                                Dim MyOthExpType2 As String = Split(MyOthExp(1), ",")(1)
                                Dim MyOthExpAmt2 As Double = Split(MyOthExp(1), ",")(2)
                                txtExpensesItemType2.Text = IIf(MyOthExpType2 = "L", "LumSum", IIf(MyOthExpType2 = "U", "UnitWise", "No"))
                                txtExpensesItem2.Text = Format(MyOthExpAmt2, "0." & StrDup(Setting.Deci, "0"))
                            End If
                        End If
                        If Trim(MyOthExp(2) & String.Empty).Length > 0 Then
                            If InStr(MyOthExp(2), ",") > 0 Then
                                Dim MyOthExpNo3 As String = Split(MyOthExp(2), ",")(0)
                                Dim MyOthExpType3 As String = Split(MyOthExp(2), ",")(1)
                                Dim MyOthExpAmt3 As Double = Split(MyOthExp(2), ",")(2)
                                txtExpensesItemType3.Text = IIf(MyOthExpType3 = "L", "LumSum", IIf(MyOthExpType3 = "U", "UnitWise", "No"))
                                txtExpensesItem3.Text = Format(MyOthExpAmt3, "0." & StrDup(Setting.Deci, "0"))
                            End If
                        End If
                    End If
                End If
            End If


            ' rate_qty_dis holds the line amount that is redisplayed.
            txtItemAmount.Text = Format(DGV.Item("rate_qty_dis", RowIndex).Value, "0." & StrDup(Setting.Deci, "0"))

            ' The schedule and narcotic flags are kept in form fields, not in controls.
            myItemSchH = DGV.Item("schh", RowIndex).Value
            myItemNarco = DGV.Item("narco", RowIndex).Value
            myItemSchH1 = DGV.Item("schh1", RowIndex).Value

            ' Item-wise salesman applies to both document types for "B", to sales only for "I" and
            ' to purchases only for "R". A blank mr code clears the name and sets "NO".
            If Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                MyPartyMr = DGV.Item("mr", RowIndex).Value & String.Empty
                If MyPartyMr <> "" Then
                    txtSalesMan.Text = GetMrName(MyPartyMr)
                    lblItemWiseSalManName.Text = txtSalesMan.Text
                    txtItemWiseSalMan.Text = "YES"
                Else
                    txtSalesMan.Text = ""
                    lblItemWiseSalManName.Text = ""
                    txtItemWiseSalMan.Text = "NO"
                End If
            End If

            ' Unit, rack, alternate names, section and group codes are stored in form fields for
            ' later use. Only unit and rackno are copied without null padding.
            myItemUnit = DGV.Item("unit", RowIndex).Value
            myItemUnit2 = DGV.Item("unit2", RowIndex).Value & String.Empty
            myItemRackno = DGV.Item("rackno", RowIndex).Value
            myItemSecondName = DGV.Item("secondName", RowIndex).Value & String.Empty
            myItemSec1 = DGV.Item("sec1", RowIndex).Value & String.Empty
            myItemSec2 = DGV.Item("sec2", RowIndex).Value & String.Empty
            myItemSec3 = DGV.Item("sec3", RowIndex).Value & String.Empty
            myItemSec4 = DGV.Item("sec4", RowIndex).Value & String.Empty
            myItemSec5 = DGV.Item("sec5", RowIndex).Value & String.Empty
            myItemSec6 = DGV.Item("sec6", RowIndex).Value & String.Empty
            myItemSec7 = DGV.Item("sec7", RowIndex).Value & String.Empty
            myItemSec8 = DGV.Item("sec8", RowIndex).Value & String.Empty
            myItemGcode = DGV.Item("gcode", RowIndex).Value & String.Empty
            myItemGcode2 = DGV.Item("gcode2", RowIndex).Value & String.Empty
            myItemGcode3 = DGV.Item("gcode3", RowIndex).Value & String.Empty

        Else
            ' Zero values still follow the same decimal rules as loaded values.
            txtItemQty1.Text = Format(Val(0), "0." & StrDup(Setting.DeciStock, "0"))
            txtItemQty.Text = Format(Val(0), "0." & StrDup(Setting.DeciStock, "0"))
            txtItemQtyFree.Text = Format(Val(0), "0." & StrDup(Setting.DeciStock, "0"))
            If mdistype(TFindex) = "S" Then 'sales invoice
                txtItemRate.Text = Format(Val(0), "0." & StrDup(CInt(Val(Setting.DecimalSales)), "0"))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(Val(0), "0." & StrDup(CInt(Val(Setting.DecimalPurchase)), "0"))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(Val(0), "0." & StrDup(CInt(Val(Setting.DecimalIssues)), "0"))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(Val(0), "0." & StrDup(CInt(Val(Setting.DecimalReceives)), "0"))
            End If
            myItemLPRate = Val(0)
            txtItemDis1.Text = Format(Val(0), "0." & StrDup(2, "0"))
            txtItemDis2.Text = Format(Val(0), "0." & StrDup(2, "0"))
            txtVDis1.Text = Format(Val(0), "0." & StrDup(Setting.Deci, "0"))
            txtVDis2.Text = Format(Val(0), "0." & StrDup(Setting.Deci, "0"))
            txtItemAmount.Text = Format(Val(0), "0." & StrDup(Setting.Deci, "0"))
            ' Clears the item-wise salesman under the same setting test used for loaded rows.
            If Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                MyPartyMr = ""
                txtSalesMan.Text = ""
                lblItemWiseSalManName.Text = ""
                txtItemWiseSalMan.Text = "NO"
            End If
        End If


        ' The discount-type flags are copied for every row, whether it is deleted or not.
        disType1(TFindex) = DGV.Item("flg", RowIndex).Value
        disType2(TFindex) = DGV.Item("flag", RowIndex).Value
        ' A null box-number cell becomes "".
        MyItemBoxNo = IIf(IsDBNull(DGV.Item("sed", RowIndex).Value) = True, "", DGV.Item("sed", RowIndex).Value)


        ' GST percentages are used only when meAsGst is "yes" and the type is LOCAL or CENTRAL.
        ' LOCAL fills SGST and CGST, CENTRAL fills one IGST box, and in every other case the ssta
        ' percentage goes into the tax box with two decimals.
        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then

            If txtType.Text = "LOCAL" Then
                txtItemDetaiSGST.Text = Format(DGV.Item("sgstp", DGV.CurrentRow.Index).Value, "0." & StrDup(CInt(Val(Setting.DecimalGSTper)), "0"))
                txtItemDetaiCGST.Text = Format(DGV.Item("cgstp", DGV.CurrentRow.Index).Value, "0." & StrDup(CInt(Val(Setting.DecimalGSTper)), "0"))

            ElseIf txtType.Text = "CENTRAL" Then

                txtItemDetailTax.Text = Format(DGV.Item("igstp", DGV.CurrentRow.Index).Value, "0." & StrDup(CInt(Val(Setting.DecimalGSTper)), "0"))

            End If

        Else
            txtItemDetailTax.Text = Format(DGV.Item("ssta", DGV.CurrentRow.Index).Value, "0.00")
        End If

        ' The tax code is split by position: for a value "ABC", the type is "A" and the
        ' inclusive/exclusive part is "BC".
        txtItemDetailTaxType.Text = Mid(DGV.Item("tax", RowIndex).Value, 1, 1)
        txtItemDetailTaxInEx.Text = Mid(DGV.Item("tax", RowIndex).Value, 2, 2)


        ' MRP uses the general Deci setting. The LBT percentage and claim fields are fixed at two
        ' decimals.
        txtItemDetailMrp.Text = Format(DGV.Item("mrp", RowIndex).Value, "0." & StrDup(Setting.Deci, "0"))


        txtItemDetailLBT.Text = Format(DGV.Item("lbtp", RowIndex).Value, "0.00")
        txtItemDetailClaimAmt.Text = Format(Val(DGV.Item("clmamt", RowIndex).Value & String.Empty), "0.00")
        txtItemDetailClaimQty.Text = Format(Val(DGV.Item("clmqty", RowIndex).Value & String.Empty), "0.00")

        ' An nera value starting with "P" means the extra charge was stored as a total for the
        ' line, so it is shown per unit.
        If Mid(Trim(DGV.Item("nera", RowIndex).Value & String.Empty), 1, 1) = "P" Then
            Dim myExtraQty As Double = Val(DGV.Item("qty", RowIndex).Value & String.Empty)
            ' The total is divided by quantity, with 0 treated as 1 to avoid dividing by zero.
            ' Example: ssex 100 and qty 4 show 25.00.
            txtExtraCharge.Text = Format(Val(DGV.Item("ssex", RowIndex).Value & String.Empty) / If(myExtraQty = 0, 1, myExtraQty), "0.00")
            txtExtraOnUnit.Text = "PerUnit"
        Else
            txtExtraCharge.Text = Format(Val(DGV.Item("ssex", RowIndex).Value & String.Empty), "0.00")
            txtExtraOnUnit.Text = "LumSum"
        End If

        ' All eight remark columns are copied with nulls turned into "".
        txtItemDetailRemark1.Text = DGV.Item("rem1", RowIndex).Value & String.Empty
        txtItemDetailRemark2.Text = DGV.Item("rem2", RowIndex).Value & String.Empty
        txtItemDetailRemark3.Text = DGV.Item("rem3", RowIndex).Value & String.Empty
        txtItemDetailRemark4.Text = DGV.Item("rem4", RowIndex).Value & String.Empty
        txtItemDetailRemark5.Text = DGV.Item("rem5", RowIndex).Value & String.Empty
        txtItemDetailRemark6.Text = DGV.Item("rem6", RowIndex).Value & String.Empty
        txtItemDetailRemark7.Text = DGV.Item("rem7", RowIndex).Value & String.Empty
        txtItemDetailRemark8.Text = DGV.Item("rem8", RowIndex).Value & String.Empty

        ' Focus goes to the code box only when Itmcode is "Y", which is not the "A" setting tested
        ' above.
        If Trim(Setting.Itmcode) = "Y" Then
            Me.txtItemCode.Focus()
        Else
            Me.txtItemName.Focus()
        End If

        ' A misc5 value starting with "A" marks an amount-entered line. Its second character
        ' chooses which input is cleared so the amount drives it again.
        If Mid(DGV.Item("misc5", RowIndex).Value & String.Empty, 1, 1) = "A" Then
            amountEnter = True

            If Mid(DGV.Item("misc5", RowIndex).Value & String.Empty, 2, 1) = "Q" Then

                ' "Q" blanks the quantity to zero with DeciStock decimals.
                txtItemQty.Text = Format(0, "0." & StrDup(Setting.DeciStock, "0"))
                Exit Sub

            ElseIf Mid(DGV.Item("misc5", RowIndex).Value & String.Empty, 2, 1) = "R" Then
                ' "R" blanks the rate, using Deci rather than the per-document rate decimals.
                txtItemRate.Text = Format(0, "0." & StrDup(Setting.Deci, "0"))

                Exit Sub
            End If
        Else
            amountEnter = False
        End If


    End Sub


End Class
