' Refreshes the transaction form's side panels each time the selection in the DGV grid moves. When
' the current row has a positive misc1 value it is treated as an item line: its batch, expiry,
' tax, discount, extra-charge and remark columns are copied into labels and text boxes, stock and
' store names are read from the database, and item attributes are kept in form-level variables.
' Otherwise, and whenever the grid holds one row or fewer, the panels show bill-wide figures
' instead: quantity totals, a tax breakup grouped by rate from a copy of dtDis, and the
' MyTranTotals summary. The handler only reads the running totals such as totalQty and
' MyTranTotals and never recalculates them, so they must already be current when the selection
' changes.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports CaldaTro
Imports System.Net.Mail
Imports System.Web
Imports System.Text.RegularExpressions
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole body sits in a Try whose Catch is empty. Any exception, such as a failed query, a
    ''' bad cast or a padded amount wider than its field, stops the refresh at that point. The
    ''' controls written so far keep their new values, the rest keep their old ones, and no message
    ''' is shown.
    ''' </summary>
    Public Sub DGV_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            ' More than one row is needed before any item view is tried. The summary text counts
            ' items as Rows.Count - 1, leaving the last grid row out of the count. A grid holding
            ' only that row goes straight to the bill summary in the final branch.
            If DGV.Rows.Count > 1 Then
                ' Val gives 0 for empty or non-numeric text, so a row whose misc1 is blank or zero
                ' falls into the bill-summary branch instead of the item view. Example: misc1 "3"
                ' gives 3 and shows item details, while misc1 "0" shows the totals.
                If DGV.CurrentRow IsNot Nothing AndAlso Val(DGV("misc1", DGV.CurrentRow.Index).Value) > 0 Then
                    ' The GST table panel is hidden while an item row is shown. The summary
                    ' branches call GST_TABLE_Message instead when GST applies.
                    DGV_GSTS.Visible = False
                    lblInfo1.Text = DGV("billname", DGV.CurrentRow.Index).Value
                    ' InStr matches OPTICAL anywhere inside comptype, while the timber test below
                    ' needs comptype to equal TIMBER MERCHANT exactly. The general batch, expiry
                    ' and manufacture block runs only when neither test matches.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        lblSph.Text = DGV("sph", DGV.CurrentRow.Index).Value
                        lblCyl.Text = DGV("cyl", DGV.CurrentRow.Index).Value
                        lblAxis.Text = ""
                        ' Axis and batch share one label, separated by three spaces. Example: axis
                        ' 90 and batch B12 display as "90   B12". The batch also goes on its own
                        ' to txtItemBatch.
                        lblAxis.Text = DGV("axis", DGV.CurrentRow.Index).Value
                        lblAxis.Text = lblAxis.Text & "   " & DGV("batch", DGV.CurrentRow.Index).Value
                        lblAdd.Text = DGV("addd", DGV.CurrentRow.Index).Value
                        txtItemBatch.Text = DGV("batch", DGV.CurrentRow.Index).Value
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        lblWidth.Text = DGV("wtQty", DGV.CurrentRow.Index).Value
                        lblHeight.Text = DGV("htQty", DGV.CurrentRow.Index).Value
                        lblLength.Text = DGV("lnQty", DGV.CurrentRow.Index).Value
                        lblPcs.Text = DGV("pcsQty", DGV.CurrentRow.Index).Value
                        ' qtyOnUnit is read one position at a time. Its first character picks feet
                        ' or inches for the height caption, and its second character does the same
                        ' for the length caption. Example: "FI" gives Hgt/Ft and Ln/In. Any
                        ' character other than F, including one missing from a shorter value,
                        ' means inches.
                        If Mid(DGV("qtyOnUnit", DGV.CurrentRow.Index).Value, 1, 1) = "F" Then
                            lblHeightHed.Text = "Hgt/Ft:"
                        Else
                            lblHeightHed.Text = "Hgt/In:"
                        End If
                        If Mid(DGV("qtyOnUnit", DGV.CurrentRow.Index).Value, 2, 1) = "F" Then
                            lblLengthHed.Text = "Ln/Ft:"
                        Else
                            lblLengthHed.Text = "Ln/In:"
                        End If

                    Else
                        ' The batch is shown only when batch entry is switched on and the cell
                        ' holds a value. Otherwise lblInfo2 is blanked, so a previous row's batch
                        ' does not remain.
                        If Setting.Askbatch = "Y" And IsDBNull(DGV("batch", DGV.CurrentRow.Index).Value) = False Then
                            lblInfo2.Text = DGV("batch", DGV.CurrentRow.Index).Value
                        Else
                            lblInfo2.Text = ""
                        End If
                        ' Expiry is formatted only when the cell is not DBNull and IsDate accepts
                        ' it. With ExpiryInDateFormat "Y" the label gets day, month name and year,
                        ' and the text box gets dd-MM-yyyy. Otherwise both show month and year
                        ' only. A non-date value blanks both. When AskExp is not "Y", neither
                        ' control is touched and both keep their earlier contents.
                        If Setting.AskExp = "Y" Then
                            If IsDBNull(DGV("exp", DGV.CurrentRow.Index).Value) = False AndAlso IsDate(DGV("exp", DGV.CurrentRow.Index).Value) Then
                                If Setting.ExpiryInDateFormat = "Y" Then
                                    lblInfo3.Text = Format(DGV("exp", DGV.CurrentRow.Index).Value, "dd-MMM-yyyy")
                                    txtItemExpMonth.Text = Format(DGV("exp", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                                Else
                                    lblInfo3.Text = Format(DGV("exp", DGV.CurrentRow.Index).Value, "MMM.-yyyy")
                                    txtItemExpMonth.Text = Format(DGV("exp", DGV.CurrentRow.Index).Value, "MM-yyyy")
                                End If
                            Else
                                lblInfo3.Text = String.Empty
                                txtItemExpMonth.Text = String.Empty
                            End If
                        End If
                        ' The manufacture date follows the same pattern as expiry, with one
                        ' difference: txtItemMfgMonth gets month and year (MM-yyyy) in both format
                        ' modes. Only lblInfo4 switches between the full date and month-year.
                        If Setting.AskMfd = "Y" Then
                            If IsDBNull(DGV("mfd", DGV.CurrentRow.Index).Value) = False AndAlso IsDate(DGV("mfd", DGV.CurrentRow.Index).Value) Then
                                If Setting.MfdInDateFormat = "Y" Then
                                    lblInfo4.Text = Format(DGV("mfd", DGV.CurrentRow.Index).Value, "dd-MMM-yyyy")
                                    txtItemMfgMonth.Text = Format(DGV("mfd", DGV.CurrentRow.Index).Value, "MM-yyyy")
                                Else
                                    lblInfo4.Text = Format(DGV("mfd", DGV.CurrentRow.Index).Value, "MMM.-yyyy")
                                    txtItemMfgMonth.Text = Format(DGV("mfd", DGV.CurrentRow.Index).Value, "MM-yyyy")
                                End If
                            Else
                                lblInfo4.Text = String.Empty
                                txtItemMfgMonth.Text = String.Empty
                            End If
                        End If
                    End If

                    ' The format pattern is built from Setting.Deci zeros after "0.". With Deci 2
                    ' the pattern is "0.00", so an mrp of 45.5 shows as 45.50. Val turns a blank
                    ' mrp into 0.
                    lblInfo5.Text = Format(Val(DGV("mrp", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    ' The challan value fills both lblInfo6 and lblInfo7. Further down, lblInfo6
                    ' is overwritten by the stock balance, or blanked when DataFrom is
                    ' onlineserver. Once the handler finishes, lblInfo7 is the one that holds the
                    ' challan.
                    If Not IsDBNull(DGV("challan", DGV.CurrentRow.Index).Value) Then
                        lblInfo6.Text = DGV("challan", DGV.CurrentRow.Index).Value
                        lblInfo7.Text = DGV("challan", DGV.CurrentRow.Index).Value
                    Else
                        lblInfo6.Text = ""
                        lblInfo7.Text = ""
                    End If

                    ' cdate is shown as a day-month-two-digit-year date. Convert.ToDateTime throws
                    ' on text it cannot parse, and that exception ends the handler through the
                    ' empty Catch.
                    If Not IsDBNull(DGV("cdate", DGV.CurrentRow.Index).Value) Then
                        lblInfo8.Text = Format(Convert.ToDateTime(DGV("cdate", DGV.CurrentRow.Index).Value), "dd-MM-yy")
                    Else
                        lblInfo8.Text = ""
                    End If
                    ' For wine stores lblItemTaxDetail starts with the pack value plus a space,
                    ' and for other types it starts empty. Remarks 1 to 7 are appended to it
                    ' further down, so this assignment has to come before those appends.
                    If InStr(comptype, "WINE STORE") > 0 Then
                        lblItemTaxDetail.Text = DGV("pack", DGV.CurrentRow.Index).Value & " "
                    Else
                        lblItemTaxDetail.Text = ""
                    End If
                    ' GST percentages are shown only when meAsGst is "yes" and the bill type is
                    ' LOCAL or CENTRAL: SGST and CGST for LOCAL, IGST for CENTRAL. Every other
                    ' case puts the ssta rate, with a fixed two decimals, into txtItemDetailTax.
                    ' The GST percentages use DecimalGSTper decimals.
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            txtItemDetaiSGST.Text = Format(DGV("sgstp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                            txtItemDetaiCGST.Text = Format(DGV("cgstp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                        ElseIf txtType.Text = "CENTRAL" Then
                            txtItemDetailTax.Text = Format(DGV("igstp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                        End If
                    Else
                        txtItemDetailTax.Text = Format(DGV("ssta", DGV.CurrentRow.Index).Value, "0.00")
                    End If
                    ' These two lines run for every item row, after the branch above. As a result
                    ' the SGST and CGST boxes show the row's percentages on CENTRAL and non-GST
                    ' bills too.
                    txtItemDetaiSGST.Text = Format(DGV("sgstp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                    txtItemDetaiCGST.Text = Format(DGV("cgstp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.DecimalGSTper))

                    ' The tax column is split by position. Its first character goes to the
                    ' tax-type box and the next two characters go to txtItemDetailTaxInEx.
                    ' Example: a tax value "XYZ" gives "X" and "YZ".
                    txtItemDetailTaxType.Text = Mid(DGV("tax", DGV.CurrentRow.Index).Value, 1, 1)
                    txtItemDetailTaxInEx.Text = Mid(DGV("tax", DGV.CurrentRow.Index).Value, 2, 2)
                    ' MRP is written to the batch and detail boxes with the same Deci-based
                    ' pattern used for lblInfo5. Here the cell value is formatted directly,
                    ' without passing through Val first.
                    txtItemBatchMRP.Text = Format(DGV("mrp", DGV.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci))

                    txtItemDetailMrp.Text = Format(DGV("mrp", DGV.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci))
                    txtItemDetailLBT.Text = Format(DGV("lbtp", DGV.CurrentRow.Index).Value, "0.00")
                    ' Concatenating String.Empty turns a DBNull cell into an empty string before
                    ' Val is applied. Missing claim values therefore show as 0.00 instead of
                    ' raising an error. The same guard is used on most of the optional columns
                    ' below.
                    txtItemDetailClaimAmt.Text = Format(Val(DGV("clmamt", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                    txtItemDetailClaimQty.Text = Format(Val(DGV("clmqty", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                    ' The first non-blank character of nera decides how the extra charge is
                    ' presented. With "P", the stored ssex total is divided back into a per-unit
                    ' amount, and 1 is used as the divisor when qty is 0. Example: ssex 50 and qty
                    ' 4 give 12.50 PerUnit, while ssex 50 and qty 0 give 50.00 PerUnit. Any other
                    ' value shows ssex unchanged, marked LumSum.
                    If Mid(Trim(DGV("nera", DGV.CurrentRow.Index).Value & String.Empty), 1, 1) = "P" Then
                        Dim myExtraQty As Double = Val(DGV("qty", DGV.CurrentRow.Index).Value & String.Empty)
                        TxtExtraCharge.Text = Format(Val(DGV("ssex", DGV.CurrentRow.Index).Value & String.Empty) / If(myExtraQty = 0, 1, myExtraQty), "0.00")
                        txtExtraOnUnit.Text = "PerUnit"

                    Else
                        TxtExtraCharge.Text = Format(Val(DGV("ssex", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                        txtExtraOnUnit.Text = "LumSum"
                    End If
                    ' bedyn is copied as text, and bedp is shown as a two-decimal rate, in the
                    ' item-wise excise boxes.
                    txtExciseItemWise.Text = DGV("bedyn", DGV.CurrentRow.Index).Value & String.Empty
                    txtExciseItemWiseRate.Text = Format(Val(DGV("bedp", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                    ' misc5 is padded with 100 spaces so that Mid can always read positions 3, 4
                    ' and 5, even when the cell is short or empty. Position 3 = Y sets tax on free
                    ' to YES. Position 4 = V picks V over G. Position 5 = Q picks QUINTAL over
                    ' QTY. Example: misc5 "ABY" gives YES, G and QTY, because positions 4 and 5
                    ' are padding spaces.
                    If Mid(DGV("misc5", DGV.CurrentRow.Index).Value & Space(100), 3, 1) = "Y" Then
                        txtTaxOnFree.Text = "YES"
                    Else
                        txtTaxOnFree.Text = "NO"
                    End If
                    If Mid(DGV("misc5", DGV.CurrentRow.Index).Value & Space(100), 4, 1) = "V" Then
                        TxtVatGst.Text = "V"
                    Else
                        TxtVatGst.Text = "G"
                    End If
                    If Mid(DGV("misc5", DGV.CurrentRow.Index).Value & Space(100), 5, 1) = "Q" Then
                        TxtRateOnBases.Text = "QUINTAL"
                    Else
                        TxtRateOnBases.Text = "QTY"
                    End If

                    ' All eight remarks fill their text boxes. Only remarks 1 to 7 are also
                    ' appended to lblItemTaxDetail, each followed by a space, so empty remarks
                    ' still add a space there. rem8 appears only in its own box.
                    txtItemDetailRemark1.Text = DGV("rem1", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark2.Text = DGV("rem2", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark3.Text = DGV("rem3", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark4.Text = DGV("rem4", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark5.Text = DGV("rem5", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark6.Text = DGV("rem6", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark7.Text = DGV("rem7", DGV.CurrentRow.Index).Value & String.Empty
                    txtItemDetailRemark8.Text = DGV("rem8", DGV.CurrentRow.Index).Value & String.Empty
                    lblItemTaxDetail.Text += DGV("rem1", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem2", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem3", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem4", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem5", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem6", DGV.CurrentRow.Index).Value & " "
                    lblItemTaxDetail.Text += DGV("rem7", DGV.CurrentRow.Index).Value & " "

                    ' The selected item's units, rack number, second name, sec1 to sec8 and group
                    ' codes go into form-level variables rather than controls. Those values
                    ' outlast this handler and stay set until another item row is selected. The
                    ' summary branches do not reset them.
                    myItemUnit = DGV("unit", DGV.CurrentRow.Index).Value
                    myItemUnit2 = DGV("unit2", DGV.CurrentRow.Index).Value
                    myItemRackno = DGV("rackno", DGV.CurrentRow.Index).Value
                    myItemSecondName = Trim(DGV("secondName", DGV.CurrentRow.Index).Value & String.Empty)
                    myItemSec1 = DGV("sec1", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec2 = DGV("sec2", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec3 = DGV("sec3", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec4 = DGV("sec4", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec5 = DGV("sec5", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec6 = DGV("sec6", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec7 = DGV("sec7", DGV.CurrentRow.Index).Value & String.Empty
                    myItemSec8 = DGV("sec8", DGV.CurrentRow.Index).Value & String.Empty
                    myItemGcode = DGV("gcode", DGV.CurrentRow.Index).Value & String.Empty
                    myItemGcode2 = DGV("gcode2", DGV.CurrentRow.Index).Value & String.Empty
                    myItemGcode3 = DGV("gcode3", DGV.CurrentRow.Index).Value & String.Empty

                    ' discitem adds up only the discount amounts that are actually displayed
                    ' below. The R*Q-D line therefore subtracts exactly the discount lines listed
                    ' above it.
                    Dim discitem As Double = 0
                    lblCentre.Text = ""
                    ' Each lblCentre line is a six-character caption followed by the amount
                    ' right-aligned in a ten-character field. Space(10 - Len(text)) supplies the
                    ' left padding. Example: 1234.5 formats as "1234.50", which is 7 characters,
                    ' so 3 spaces are inserted. If a formatted amount is longer than ten
                    ' characters, Space receives a negative count and throws, which ends the
                    ' handler. Each line ends with vbCrLf so the label reads as a column.
                    lblCentre.Text = lblCentre.Text & "R*Qt.:" & Space(10 - Len(Format(Val(DGV("rate_qty", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("rate_qty", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                    ' ItemDisc sets how many item-discount lines appear. "1" shows discamo1 only,
                    ' and "2" shows discamo1 and discamo2. Any other value shows none and adds
                    ' nothing to discitem.
                    If setupmodule.Setting.ItemDisc = "1" Then
                        lblCentre.Text = lblCentre.Text & "Dis.1:" & Space(10 - Len(Format(Val(DGV("discamo1", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("discamo1", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        discitem += Val(DGV("discamo1", DGV.CurrentRow.Index).Value & String.Empty)
                    ElseIf setupmodule.Setting.ItemDisc = "2" Then
                        lblCentre.Text = lblCentre.Text & "Dis.1:" & Space(10 - Len(Format(Val(DGV("discamo1", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("discamo1", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        lblCentre.Text = lblCentre.Text & "Dis.2:" & Space(10 - Len(Format(Val(DGV("discamo2", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("discamo2", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        discitem += Val(DGV("discamo1", DGV.CurrentRow.Index).Value & String.Empty)
                        discitem += Val(DGV("discamo2", DGV.CurrentRow.Index).Value & String.Empty)
                    End If
                    ' The volume discount line is shown unless VolumeDisAsk is exactly "N". An
                    ' empty or unexpected setting therefore still shows it and still adds vdisamo
                    ' to discitem.
                    If Not setupmodule.Setting.VolumeDisAsk = "N" Then
                        lblCentre.Text = lblCentre.Text & "VDis.:" & Space(10 - Len(Format(Val(DGV("vdisamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("vdisamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        discitem += Val(DGV("vdisamo", DGV.CurrentRow.Index).Value & String.Empty)
                    End If
                    ' BillDisHowMany works like ItemDisc, but for the bill-level amounts addisamo
                    ' and bddisamo.
                    If setupmodule.Setting.BillDisHowMany = "1" Then
                        lblCentre.Text = lblCentre.Text & "BDs.1:" & Space(10 - Len(Format(Val(DGV("addisamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("addisamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        discitem += Val(DGV("addisamo", DGV.CurrentRow.Index).Value & String.Empty)
                    ElseIf setupmodule.Setting.BillDisHowMany = "2" Then
                        lblCentre.Text = lblCentre.Text & "BDs.1:" & Space(10 - Len(Format(Val(DGV("addisamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("addisamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        lblCentre.Text = lblCentre.Text & "BDs.2:" & Space(10 - Len(Format(Val(DGV("bddisamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("bddisamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        discitem += Val(DGV("addisamo", DGV.CurrentRow.Index).Value & String.Empty)
                        discitem += Val(DGV("bddisamo", DGV.CurrentRow.Index).Value & String.Empty)
                    End If
                    ' The net line is added only when some discount was listed and totals above
                    ' zero. Example: rate_qty 1000, discamo1 50 and vdisamo 20 give discitem 70
                    ' and R*Q-D 930.00.
                    If discitem > 0 Then
                        lblCentre.Text = lblCentre.Text & "R*Q-D:" & Space(10 - Len(Format(Val(DGV("rate_qty", DGV.CurrentRow.Index).Value) - discitem, "0.00"))) & Format(Val(DGV("rate_qty", DGV.CurrentRow.Index).Value) - discitem, "0.00") & vbCrLf
                    End If
                    ' Ex/Ad shows ssex as its stored total, even when the nera "P" mode above
                    ' showed a per-unit figure in TxtExtraCharge.
                    If setupmodule.Setting.ExtraChargeTax = "B" Or setupmodule.Setting.ExtraChargeTax = "A" Then

                        lblCentre.Text = lblCentre.Text & "Ex/Ad:" & Space(10 - Len(Format(Val(DGV("ssex", DGV.CurrentRow.Index).Value & String.Empty), "0.00"))) & Format(Val(DGV("ssex", DGV.CurrentRow.Index).Value & String.Empty), "0.00") & vbCrLf
                    End If
                    ' Excise lines need both the form's excise text "Yes" and the Excise setting
                    ' "Y". In item-wise excise mode only beda is shown, under the caption CESS.
                    ' Otherwise BED shows beda, the two cess amounts appear only when non-zero,
                    ' and Excis shows exiamo.
                    If txtExciseOn.Text = "Yes" And setupmodule.Setting.Excise = "Y" Then
                        lblCentre.Text = lblCentre.Text & "Assv.:" & Space(10 - Len(Format(Val(DGV("assval", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("assval", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        If setupmodule.Setting.ExciseItemWise = "Y" Then
                            lblCentre.Text = lblCentre.Text & "CESS :" & Space(10 - Len(Format(Val(DGV("beda", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("beda", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        Else
                            lblCentre.Text = lblCentre.Text & "BED  :" & Space(10 - Len(Format(Val(DGV("beda", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("beda", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                            If Val(DGV("ecessa", DGV.CurrentRow.Index).Value) <> 0 Then
                                lblCentre.Text = lblCentre.Text & "CESS :" & Space(10 - Len(Format(Val(DGV("ecessa", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("ecessa", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                            End If

                            If Val(DGV("hecessa", DGV.CurrentRow.Index).Value) <> 0 Then
                                lblCentre.Text = lblCentre.Text & "H.Cs :" & Space(10 - Len(Format(Val(DGV("hecessa", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("hecessa", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                            End If

                            lblCentre.Text = lblCentre.Text & "Excis:" & Space(10 - Len(Format(Val(DGV("exiamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("exiamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        End If
                    End If
                    ' The tax amount lines follow the same choice as the rate boxes. SGST and CGST
                    ' amounts are shown for LOCAL and IGST for CENTRAL. The VAT amount sstaamo is
                    ' shown in every other case, including non-GST bills.
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            lblCentre.Text = lblCentre.Text & "S-GST:" & Space(10 - Len(Format(Val(DGV("sgstt", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("sgstt", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                            lblCentre.Text = lblCentre.Text & "C-GST:" & Space(10 - Len(Format(Val(DGV("cgstt", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("cgstt", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf

                        ElseIf txtType.Text = "CENTRAL" Then
                            lblCentre.Text = lblCentre.Text & "I-GST:" & Space(10 - Len(Format(Val(DGV("igstt", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("igstt", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                        End If
                    Else
                        lblCentre.Text = lblCentre.Text & "VAT A:" & Space(10 - Len(Format(Val(DGV("sstaamo", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("sstaamo", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf

                    End If
                    If setupmodule.Setting.LBT = "Y" Then
                        lblCentre.Text = lblCentre.Text & "L.B.T:" & Space(10 - Len(Format(Val(DGV("lbta", DGV.CurrentRow.Index).Value), "0.00"))) & Format(Val(DGV("lbta", DGV.CurrentRow.Index).Value), "0.00") & vbCrLf
                    End If

                    ' Current stock is read from the items table through connectionString. This
                    ' block is skipped when DataFrom is onlineserver, and lblInfo6 is blanked
                    ' instead. The connection is opened and closed around a single Fill into ds1.
                    If Module1.DataFrom <> "onlineserver" Then
                        Dim cn As New OleDb.OleDbConnection
                        cn.ConnectionString = connectionString
                        cn.Open()
                        Dim cm As New OleDb.OleDbCommand
                        cm.Connection = cn
                        ' OleDb binds ? placeholders by position, so the name @code only labels
                        ' the parameter. The grid row's code supplies the single value.
                        cm.CommandText = "select balance,unit,B_D,O_D from items where code=?"
                        cm.Parameters.AddWithValue("@code", DGV("code", DGV.CurrentRow.Index).Value)
                        Dim da As New OleDb.OleDbDataAdapter(cm)
                        Dim ds1 As New DataSet
                        da.Fill(ds1, "det")
                        cn.Close()
                        ' Stock is shown as balance + B_D - O_D, formatted to DeciStock decimals
                        ' and followed by a space and the unit. Example: balance 100, B_D 5, O_D
                        ' 12 and DeciStock 2 give "93.00" and the unit. If several rows match the
                        ' code, the last one wins. If none match, lblInfo6 keeps the challan text
                        ' set earlier.
                        If ds1.Tables("det").Rows.Count > 0 Then
                            For Each dr As DataRow In ds1.Tables("det").Rows
                                lblInfo6.Text = Format(Val(dr("balance").ToString) + Val(dr("B_D").ToString) - Val(dr("O_D").ToString), "0." & New String("0", setupmodule.Setting.DeciStock)) & " " & dr("unit").ToString
                            Next
                        End If
                    Else
                        lblInfo6.Text = ""
                    End If

                    ' The earlier-dealings grid is reloaded only for rows with a non-empty code.
                    ' The code passes through Val, so a non-numeric code is sent as 0, along with
                    ' MyPartyCode.
                    If DGV("code", DGV.CurrentRow.Index).Value & "" <> "" Then
                        OldDeal_DGV_LOAD(MyPartyCode, Val(DGV("code", DGV.CurrentRow.Index).Value & ""))
                    End If

                    ' Whether the row's salesman is shown depends on SalManItemWise and
                    ' mdistype(TFindex). "B" always applies, "I" applies only when the type is
                    ' "S", and "R" applies only when it is "P". When none of these holds,
                    ' txtSalesMan is left unchanged. A blank mr column clears it.
                    If setupmodule.Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" And setupmodule.Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And setupmodule.Setting.SalManItemWise = "R") Then
                        If DGV("mr", DGV.CurrentRow.Index).Value & "" <> "" Then
                            Dim B_AGENT As String
                            B_AGENT = GetMrName(DGV("mr", DGV.CurrentRow.Index).Value)
                            txtSalesMan.Text = B_AGENT
                        Else
                            txtSalesMan.Text = ""
                        End If
                    End If

                    ' With StoreAsk "E", the row's godwon code is looked up in SUPPORTALL with
                    ' sgcode GODWON to show the store name. If nothing matches, lblStoreItemWise
                    ' is not updated and keeps the previous row's store.
                    If setupmodule.Setting.StoreAsk = "E" Then
                        Dim cn80 As New OleDb.OleDbConnection
                        cn80.ConnectionString = connectionString
                        cn80.Open()
                        Dim cm80 As New OleDb.OleDbCommand
                        cm80.Connection = cn80
                        cm80.CommandText = "select parnam from SUPPORTALL where scode=? and sgcode='GODWON' "
                        cm80.Parameters.AddWithValue("@scode", DGV("godwon", DGV.CurrentRow.Index).Value & String.Empty)
                        Dim da80 As New OleDb.OleDbDataAdapter(cm80)
                        Dim ds80 As New DataSet
                        da80.Fill(ds80, "godwon")
                        cn80.Close()
                        If ds80.Tables("godwon").Rows.Count > 0 Then
                            For Each dr As DataRow In ds80.Tables("godwon").Rows
                                lblStoreItemWise.Text = "Store : " & dr("parnam") & String.Empty
                            Next
                        End If
                    End If





                    ' DGV_QTY is cleared and rebuilt on every selection, so rows never accumulate.
                    ' The figures are bill-wide form-level totals, so the same values appear
                    ' whichever item is selected. Multi-unit bills show totalQty1 under Head2unit
                    ' and totalQty2 under Head1unit. Other bills show one Qty row holding the paid
                    ' quantity totalQty - totalQtyFree. Example: totalQty 12 with totalQtyFree 2
                    ' shows Qty 10, plus Free 2 when FreeQty is "A".
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        Me.DGV_QTY.Rows.Clear()
                        With Me.DGV_QTY


                            ' Rows.Add appends one blank row. Addressing Rows(Count - 1)
                            ' immediately afterwards fills that new row's caption, colon and value
                            ' cells.
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = Setting.Head2unit
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQty1

                            End With
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = Setting.Head1unit
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQty2

                            End With

                            If setupmodule.Setting.FreeQty = "A" Then
                                DGV_QTY.Rows.Add()
                                With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                    .Cells("colHead").Value = "Free"
                                    .Cells("colColon").Value = ":"
                                    .Cells("colValue").Value = totalQtyFree

                                End With
                            End If

                        End With
                    Else
                        Me.DGV_QTY.Rows.Clear()

                        With Me.DGV_QTY


                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Qty"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQty - totalQtyFree

                            End With

                            If setupmodule.Setting.FreeQty = "A" Then
                                DGV_QTY.Rows.Add()
                                With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                    .Cells("colHead").Value = "Free"
                                    .Cells("colColon").Value = ":"
                                    .Cells("colValue").Value = totalQtyFree

                                End With
                            End If

                        End With

                    End If


                    ' The second-unit and bulk-litre rows are appended after the rows just built.
                    ' Here bulkLtr is shown for every comptype whenever it is positive, whereas
                    ' the summary branch below shows it only for wine stores.
                    If setupmodule.Setting.ShowStockInSecondUnitIfConv = "Y" Then

                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = Setting.Head2unit
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = totalQtySecond

                        End With

                    End If
                    If bulkLtr > 0 Then
                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = "Bulk Ltr"
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = bulkLtr

                        End With
                    End If

                    ' The status bar lists the item-view shortcuts, with F4 as the item ledger and
                    ' Ctrl+D included. The summary branches list F4 as the party ledger instead.
                    MainMdi.ssCommand.Text = "F2=NEW, F3=MODIFY, F4=ITEM LEDGER, F6=GoP, F10=SUMMERY, Ctrl+L=Load Pending, Ctrl+O=Calcul, Ctrl+T=Other, Ctrl+D=Detail"
                Else

                    ' This summary view is reached when no row is current or the current row's
                    ' misc1 is not positive. The GST table message appears only when GST is
                    ' applied in setup and meAsGst is "yes".
                    If setupmodule.Setting.GstApply = "Y" And meAsGst = "yes" Then
                        GST_TABLE_Message()
                    End If
                    OldDeal_DGV.Visible = False
                    lblInformation.Text = ""

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' The multi-unit quantity text ends with the item count in brackets,
                        ' Rows.Count - 1. Example: totalQty1 3, Head2unit BOX, totalQty2 5,
                        ' Head1unit PCS, totalQtyFree 2 and 6 grid rows give " Qty:3 BOX,5
                        ' PCS,Free 2 PCS(5)". With no free quantity the Free part is empty, but
                        ' the comma before it stays.
                        lblItemTaxDetail.Text = " Qty:" & totalQty1 & " " & Setting.Head2unit & "," & totalQty2 & " " & Setting.Head1unit & "," & IIf(Not totalQtyFree = 0, "Free " & totalQtyFree & " " & Setting.Head1unit, "") & "(" & DGV.Rows.Count - 1 & ")"

                        Me.DGV_QTY.Rows.Clear()

                        With Me.DGV_QTY


                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = Setting.Head2unit
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQty1

                            End With
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = Setting.Head1unit
                                .Cells("colColon").Value = ":"
                                ' Unlike the item branch, this branch rounds the Head1unit total
                                ' to DeciStock decimals before showing it.
                                .Cells("colValue").Value = Math.Round(totalQty2, CInt(setupmodule.Setting.DeciStock))

                            End With

                            If setupmodule.Setting.FreeQty = "A" Then
                                DGV_QTY.Rows.Add()
                                With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                    .Cells("colHead").Value = "Free"
                                    .Cells("colColon").Value = ":"
                                    .Cells("colValue").Value = totalQtyFree

                                End With
                            End If

                        End With
                    Else

                        ' The single-unit quantity text adds a <paid+free> split only when free
                        ' quantity exists. Example: totalQty 12, totalQtyFree 2 and 4 grid rows
                        ' give " Qty:12<10+2>(3)".
                        lblItemTaxDetail.Text = " Qty:" & totalQty & IIf(Not totalQtyFree = 0, "<" & totalQty - totalQtyFree & "+" & totalQtyFree & ">", "") & "(" & DGV.Rows.Count - 1 & ")"
                        Me.DGV_QTY.Rows.Clear()

                        With Me.DGV_QTY


                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Qty"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQty - totalQtyFree

                            End With

                            If setupmodule.Setting.FreeQty = "A" Then
                                DGV_QTY.Rows.Add()
                                With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                    .Cells("colHead").Value = "Free"
                                    .Cells("colColon").Value = ":"
                                    .Cells("colValue").Value = totalQtyFree

                                End With
                            End If

                        End With

                    End If
                    If setupmodule.Setting.ShowStockInSecondUnitIfConv = "Y" Then

                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = Setting.Head2unit
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = totalQtySecond

                        End With

                    End If
                    ' Wine stores get extra quantity rows. A Case row joins totalQtySecond and
                    ' totalQtySecondLoose with " : " when either is positive. A Bulk Ltr row
                    ' appears when bulkLtr is positive. Then one row is added for each
                    ' bulkLtrArray entry 0 to 5 whose column 1 value is positive, captioned with
                    ' that entry's column 2 text.
                    If InStr(comptype, "WINE STORE") > 0 Then
                        If Val(totalQtySecond) > 0 Or Val(totalQtySecondLoose) > 0 Then
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Case:"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQtySecond & " : " & totalQtySecondLoose

                            End With
                        End If
                        If bulkLtr > 0 Then
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Bulk Ltr"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = bulkLtr

                            End With
                        End If
                        For i As Integer = 0 To 5
                            If Val(bulkLtrArray(i, 1)) > 0 Then
                                DGV_QTY.Rows.Add()
                                With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                    .Cells("colHead").Value = bulkLtrArray(i, 2)
                                    .Cells("colColon").Value = ":"
                                    .Cells("colValue").Value = bulkLtrArray(i, 1)

                                End With
                            End If
                        Next
                    End If
                    ' The tax breakup works on a copy of dtDis, so the sign changes below never
                    ' touch the bill's own table. Rows flagged "5" on S or L types, and rows
                    ' flagged "9" on P or D types, have their amounts negated. The grouping then
                    ' nets them against ordinary rows: a 300 line and a flagged 50 line at the
                    ' same rate and code group to 250.
                    Dim amt As String = String.Empty
                    Dim dtDisCopy As DataTable = New DataTable
                    dtDisCopy = dtDis.Copy
                    For Each dr As DataRow In dtDisCopy.Rows
                        If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                            dr("ammmount") = dr("ammmount") * (-1)
                            ' Only the tax columns that the later grouping sums are negated: sgstt
                            ' and cgstt for LOCAL, igstt for CENTRAL, and sstaamo otherwise.
                            If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                                If txtType.Text = "LOCAL" Then
                                    dr("sgstt") = dr("sgstt") * (-1)
                                    dr("cgstt") = dr("cgstt") * (-1)
                                ElseIf txtType.Text = "CENTRAL" Then
                                    dr("igstt") = dr("igstt") * (-1)
                                End If
                            Else
                                dr("sstaamo") = dr("SSTAAMO") * (-1)
                            End If
                        End If
                    Next
                    Dim amt2 As IEnumerable(Of System.Data.DataRow)
                    amt2 = dtDisCopy.AsEnumerable()
                    ' Rows are grouped by rate and tax code, summing ammmount and the tax amounts.
                    ' Field(Of Double) throws on a DBNull value, which ends the handler. Names
                    ' such as detail.TAX and detail.SGSTP resolve to the anonymous type's tax and
                    ' sgstp because Visual Basic ignores case. Example with Deci 2: code G18 at 9%
                    ' and 9%, amounts 100 and 200, SGST 9 and 18 give " S-GST :300.00*9.00% =27.00
                    ' C-GST :300.00*9.00% =27.00 G18".
                    If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                        If txtType.Text = "LOCAL" Then
                            Dim a = (From ammount In amt2
                                    Group By sgstp = ammount.Field(Of Double)("sgstp"), cgstp = ammount.Field(Of Double)("cgstp"), tax = (ammount.Field(Of String)("tax")) Into g = Group
                                    Select sgstp, cgstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")))

                            For Each detail In a
                                ' A tax code starting with E prints only "GST :", the code and the
                                ' subtotal, with no rate or tax amount.
                                If Mid(detail.TAX, 1, 1) = "E" Then
                                    amt = amt & " GST :" & detail.TAX & " " & Format(detail.subtotal, "0." & New String("0", Setting.Deci))
                                Else
                                    amt = amt & " S-GST :" & Format(detail.subtotal, "0." & New String("0", Setting.Deci)) & "*" & Format(detail.SGSTP, "0.00") & "% =" & Format(detail.SGSTT, "0." & New String("0", Setting.Deci)) & " C-GST :" & Format(detail.subtotal, "0." & New String("0", Setting.Deci)) & "*" & Format(detail.CGSTP, "0.00") & "% =" & Format(detail.CGSTT, "0." & New String("0", Setting.Deci)) & " " & detail.TAX
                                End If
                            Next
                        ElseIf txtType.Text = "CENTRAL" Then
                            ' For CENTRAL, rows are grouped on igstp with the tax code, and one
                            ' I-GST entry is printed per group in the same layout.
                            Dim a = (From ammount In amt2
                                  Group By igstp = ammount.Field(Of Double)("igstp"), tax = (ammount.Field(Of String)("tax")) Into g = Group
                                  Select igstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")))
                            For Each detail In a
                                If Mid(detail.TAX, 1, 1) = "E" Then
                                    amt = amt & " GST :" & detail.TAX & " " & Format(detail.subtotal, "0." & New String("0", Setting.Deci))
                                Else
                                    amt = amt & " I-GST :" & Format(detail.subtotal, "0." & New String("0", Setting.Deci)) & "*" & Format(detail.IGSTP, "0.00") & "% =" & Format(detail.IGSTT, "0." & New String("0", Setting.Deci)) & " " & detail.TAX
                                End If
                            Next
                        End If
                    Else
                        ' Non-GST bills, and GST bills of any type other than LOCAL or CENTRAL,
                        ' are grouped on the ssta rate and tax code. Codes starting with E show
                        ' only the code and subtotal.
                        Dim amt3 = (From amtbill In amt2
                                Group By ssta = amtbill.Field(Of Double)("ssta"), tax = (amtbill.Field(Of String)("tax")) Into g = Group
                                Select ssta, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), taxamount = g.Sum(Function(p) p.Field(Of Double)("sstaamo")))
                        For Each detail In amt3
                            If Mid(detail.TAX, 1, 1) = "E" Then
                                amt = amt & " " & detail.TAX & " " & Format(detail.subtotal, "0." & New String("0", Setting.Deci))
                            Else
                                amt = amt & " " & detail.TAX & " " & Format(detail.subtotal, "0." & New String("0", Setting.Deci)) & "*" & Format(detail.SSTA, "0.00") & "% =" & Format(detail.taxamount, "0." & New String("0", Setting.Deci))
                            End If
                        Next
                    End If
                    ' The breakup is joined to the quantity text with a comma. Trim removes the
                    ' leading space that each group entry starts with.
                    lblItemTaxDetail.Text += "," & Trim(amt)

                    ' The item-specific labels and month boxes are cleared, so no figures from a
                    ' previously selected item remain while totals are shown.
                    lblInfo1.Text = ""
                    lblInfo2.Text = ""
                    lblInfo3.Text = ""
                    lblInfo4.Text = ""
                    lblInfo5.Text = ""
                    lblInfo6.Text = ""
                    lblInfo7.Text = ""
                    lblInfo8.Text = ""
                    lblSph.Text = ""
                    lblCyl.Text = ""
                    lblAxis.Text = ""
                    lblAdd.Text = ""
                    lblWidth.Text = ""
                    lblHeight.Text = ""
                    lblLength.Text = ""
                    lblPcs.Text = ""
                    txtItemExpMonth.Text = ""
                    txtItemMfgMonth.Text = ""

                    lblCentre.Text = ""

                    ' UpTo shows the subtotal minus the three excise totals. Example: Subtotal
                    ' 1180 with BED 100, EC 2 and HEC 1 gives 1077.00. The final branch shows
                    ' Subtotal without this deduction.
                    lblCentre.Text = lblCentre.Text & "UpTo.:" & Space(10 - Len(Format((MyTranTotals.Subtotal - (myExciseBEDTot + myExciseECTot + myExciseHECTot)), "0.00"))) & Format((MyTranTotals.Subtotal - (myExciseBEDTot + myExciseECTot + myExciseHECTot)), "0.00") & vbCrLf
                    ' Disc. adds the item discounts and both bill discounts from MyTranTotals into
                    ' one line.
                    lblCentre.Text = lblCentre.Text & "Disc.:" & Space(10 - Len(Format((MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2), "0.00"))) & Format((MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2), "0.00") & vbCrLf
                    ' In this branch the CESS and H.Cs lines appear only when their totals are
                    ' non-zero. The final branch prints them even when they are zero.
                    If txtExciseOn.Text = "Yes" And setupmodule.Setting.Excise = "Y" Then
                        lblCentre.Text = lblCentre.Text & "Assv.:" & Space(10 - Len(Format(myExciseAssTot, "0.00"))) & Format(myExciseAssTot, "0.00") & vbCrLf
                        lblCentre.Text = lblCentre.Text & "BED  :" & Space(10 - Len(Format(myExciseBEDTot, "0.00"))) & Format(myExciseBEDTot, "0.00") & vbCrLf
                        If myExciseECTot <> 0 Then
                            lblCentre.Text = lblCentre.Text & "CESS :" & Space(10 - Len(Format(myExciseECTot, "0.00"))) & Format(myExciseECTot, "0.00") & vbCrLf
                        End If
                        If myExciseHECTot <> 0 Then
                            lblCentre.Text = lblCentre.Text & "H.Cs :" & Space(10 - Len(Format(myExciseHECTot, "0.00"))) & Format(myExciseHECTot, "0.00") & vbCrLf
                        End If
                        lblCentre.Text = lblCentre.Text & "Excis:" & Space(10 - Len(Format(myExciseBEDTot + myExciseECTot + myExciseHECTot, "0.00"))) & Format(myExciseBEDTot + myExciseECTot + myExciseHECTot, "0.00") & vbCrLf
                    End If
                    ' myOtherAmtExtraTotalString must contain ";;". The part before it is the
                    ' grand total, and the part after it is a "::"-separated list of "head:value"
                    ' pairs. Only the first four pairs are shown, captioned ExFee, CoAmt, TCS and
                    ' Srchg by position. The head text is read but not used, and further pairs are
                    ' skipped. Example: "1500.5;;a:10::b:20::c:3::d:1" shows 10.00, 20.00, 3.00,
                    ' 1.00 and Total 1500.50.
                    If InStr(comptype, "WINE STORE") > 0 Then
                        Dim getOtherAmtExtraDivideArray As String()
                        getOtherAmtExtraDivideArray = Split(Split(myOtherAmtExtraTotalString, ";;")(1), "::")
                        For i As Int32 = 0 To getOtherAmtExtraDivideArray.Count - 1
                            Dim myheadOtherAmt As String = String.Empty
                            Dim myvalueOtherAmt As Double = 0
                            myheadOtherAmt = Split(getOtherAmtExtraDivideArray(i), ":")(0)
                            ' The value after the colon is converted to Double. A pair without a
                            ' colon, or with non-numeric text, throws and ends the handler.
                            myvalueOtherAmt = Split(getOtherAmtExtraDivideArray(i), ":")(1)
                            If i = 0 Then
                                lblCentre.Text = lblCentre.Text & "----------------" & vbCrLf
                                lblCentre.Text = lblCentre.Text & "ExFee:" & Space(10 - Len(Format(myvalueOtherAmt, "0.00"))) & Format(myvalueOtherAmt, "0.00") & vbCrLf

                            ElseIf i = 1 Then
                                lblCentre.Text = lblCentre.Text & "CoAmt:" & Space(10 - Len(Format(myvalueOtherAmt, "0.00"))) & Format(myvalueOtherAmt, "0.00") & vbCrLf
                            ElseIf i = 2 Then
                                lblCentre.Text = lblCentre.Text & "TCS  :" & Space(10 - Len(Format(myvalueOtherAmt, "0.00"))) & Format(myvalueOtherAmt, "0.00") & vbCrLf
                            ElseIf i = 3 Then
                                lblCentre.Text = lblCentre.Text & "Srchg:" & Space(10 - Len(Format(myvalueOtherAmt, "0.00"))) & Format(myvalueOtherAmt, "0.00") & vbCrLf

                            End If
                        Next

                        lblCentre.Text = lblCentre.Text & "----------------" & vbCrLf
                        lblCentre.Text = lblCentre.Text & "Total:" & Space(10 - Len(Format(Val(Split(myOtherAmtExtraTotalString, ";;")(0)), "0.00"))) & Format(Val(Split(myOtherAmtExtraTotalString, ";;")(0)), "0.00") & vbCrLf


                    Else
                        ' Non-wine bills show the taxable, exempted and tax-paid totals, followed
                        ' by GST totals for LOCAL or CENTRAL GST bills. No VAT total line is
                        ' printed here.
                        lblCentre.Text = lblCentre.Text & "Taxbl:" & Space(10 - Len(Format(MyTranTotals.TotalTAXABLE, "0.00"))) & Format(MyTranTotals.TotalTAXABLE, "0.00") & vbCrLf
                        lblCentre.Text = lblCentre.Text & "Exmpt:" & Space(10 - Len(Format(MyTranTotals.TotalEXEMPTED, "0.00"))) & Format(MyTranTotals.TotalEXEMPTED, "0.00") & vbCrLf
                        lblCentre.Text = lblCentre.Text & "TxPad:" & Space(10 - Len(Format(MyTranTotals.TotalTAXPAID, "0.00"))) & Format(MyTranTotals.TotalTAXPAID, "0.00") & vbCrLf
                        If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            If txtType.Text = "LOCAL" Then
                                lblCentre.Text = lblCentre.Text & "S-GST:" & Space(10 - Len(Format(MyTranTotals.TotalSgstAmount, "0.00"))) & Format(MyTranTotals.TotalSgstAmount, "0.00") & vbCrLf
                                lblCentre.Text = lblCentre.Text & "C-GST:" & Space(10 - Len(Format(MyTranTotals.TotalCgstAmount, "0.00"))) & Format(MyTranTotals.TotalCgstAmount, "0.00") & vbCrLf

                            ElseIf txtType.Text = "CENTRAL" Then
                                lblCentre.Text = lblCentre.Text & "I-GST:" & Space(10 - Len(Format(MyTranTotals.TotalIgstAmount, "0.00"))) & Format(MyTranTotals.TotalIgstAmount, "0.00") & vbCrLf

                            End If
                        End If
                    End If
                    If setupmodule.Setting.LBT = "Y" Then
                        lblCentre.Text = lblCentre.Text & "L.B.T:" & Space(10 - Len(Format(MyTranTotals.TotalLBT, "0.00"))) & Format(MyTranTotals.TotalLBT, "0.00") & vbCrLf
                    End If


                    ' In summary view the status bar lists F4 as the party ledger and leaves out
                    ' Ctrl+D.
                    MainMdi.ssCommand.Text = "F2=NEW, F3=MODIFY, F4=PARTY LEDGER, F6=GoP, F10=SUMMERY, Ctrl+L=Load Pending, Ctrl+O=Calcul, Ctrl+T=Other"
                End If
            Else

                ' This branch runs when the grid holds at most one row, so no item can be current.
                ' It builds the bill summary like the branch above, with these differences: the
                ' bulk-litre row appears for every comptype, and the wine-store rows and totals
                ' are absent. The tax breakup always groups by ssta, UpTo is the plain Subtotal,
                ' and every excise line is printed even when it is zero. A change made to one
                ' summary does not carry over to the other.
                If setupmodule.Setting.GstApply = "Y" And meAsGst = "yes" Then
                    GST_TABLE_Message()
                End If
                OldDeal_DGV.Visible = False
                lblInformation.Text = ""

                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    ' With a single grid row the count in brackets is 0.
                    lblItemTaxDetail.Text = " Qty:" & totalQty1 & " " & Setting.Head2unit & "," & totalQty2 & " " & Setting.Head1unit & "," & IIf(Not totalQtyFree = 0, "Free " & totalQtyFree & " " & Setting.Head1unit, "") & "(" & DGV.Rows.Count - 1 & ")"

                    Me.DGV_QTY.Rows.Clear()

                    With Me.DGV_QTY


                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = Setting.Head2unit
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = totalQty1

                        End With
                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = Setting.Head1unit
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = totalQty2

                        End With

                        If setupmodule.Setting.FreeQty = "A" Then
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Free"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQtyFree

                            End With
                        End If

                    End With
                Else

                    lblItemTaxDetail.Text = " Qty:" & totalQty & IIf(Not totalQtyFree = 0, "<" & totalQty - totalQtyFree & "+" & totalQtyFree & ">", "") & "(" & DGV.Rows.Count - 1 & ")"
                    Me.DGV_QTY.Rows.Clear()

                    With Me.DGV_QTY


                        DGV_QTY.Rows.Add()
                        With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                            .Cells("colHead").Value = "Qty"
                            .Cells("colColon").Value = ":"
                            .Cells("colValue").Value = totalQty - totalQtyFree

                        End With

                        If setupmodule.Setting.FreeQty = "A" Then
                            DGV_QTY.Rows.Add()
                            With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                                .Cells("colHead").Value = "Free"
                                .Cells("colColon").Value = ":"
                                .Cells("colValue").Value = totalQtyFree

                            End With
                        End If

                    End With

                End If
                If setupmodule.Setting.ShowStockInSecondUnitIfConv = "Y" Then

                    DGV_QTY.Rows.Add()
                    With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                        .Cells("colHead").Value = Setting.Head2unit
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = totalQtySecond

                    End With

                End If
                ' Here the Bulk Ltr row is added for any comptype whenever bulkLtr is positive.
                If bulkLtr > 0 Then
                    DGV_QTY.Rows.Add()
                    With DGV_QTY.Rows(DGV_QTY.Rows.Count - 1)
                        .Cells("colHead").Value = "Bulk Ltr"
                        .Cells("colColon").Value = ":"
                        .Cells("colValue").Value = bulkLtr

                    End With
                End If
                ' In this branch only ammmount and sstaamo are negated for flagged rows. Rows are
                ' always grouped by ssta and tax code, with no special case for codes starting
                ' with E. GST bills therefore get the same rate-and-VAT layout as other bills.
                Dim amt As String = String.Empty
                Dim dtDisCopy As DataTable = New DataTable
                dtDisCopy = dtDis.Copy
                For Each dr As DataRow In dtDisCopy.Rows
                    If (mdistype(TFindex) = "S" And dr("flag") = "5") Or (mdistype(TFindex) = "L" And dr("flag") = "5") Or (mdistype(TFindex) = "P" And dr("flag") = "9") Or (mdistype(TFindex) = "D" And dr("flag") = "9") Then
                        dr("ammmount") = dr("ammmount") * (-1)
                        dr("sstaamo") = dr("SSTAAMO") * (-1)
                    End If
                Next
                Dim amt2 As System.Data.EnumerableRowCollection(Of System.Data.DataRow)
                amt2 = dtDisCopy.AsEnumerable()
                Dim amt3 = (From amtbill In amt2
                               Group By ssta = amtbill.Field(Of Double)("ssta"), tax = (amtbill.Field(Of String)("tax")) Into g = Group
                               Select ssta, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), taxamount = g.Sum(Function(p) p.Field(Of Double)("sstaamo")))
                For Each detail In amt3
                    amt = amt & " " & detail.TAX & " " & Format(detail.subtotal, "0." & New String("0", Setting.Deci)) & "*" & Format(detail.SSTA, "0.00") & "% =" & Format(detail.taxamount, "0." & New String("0", Setting.Deci))
                Next
                ' No comma is inserted here, so the breakup text follows the bracketed count
                ' directly.
                lblItemTaxDetail.Text += Trim(amt)
                lblInfo1.Text = ""
                lblInfo2.Text = ""
                lblInfo3.Text = ""
                lblInfo4.Text = ""
                lblInfo5.Text = ""
                lblInfo6.Text = ""
                lblInfo7.Text = ""
                lblInfo8.Text = ""
                lblSph.Text = ""
                lblCyl.Text = ""
                lblAxis.Text = ""
                lblAdd.Text = ""
                lblWidth.Text = ""
                lblHeight.Text = ""
                lblLength.Text = ""
                lblPcs.Text = ""
                txtItemExpMonth.Text = ""
                txtItemMfgMonth.Text = ""

                lblCentre.Text = ""
                ' UpTo is the plain Subtotal here and is not reduced by the excise totals.
                lblCentre.Text = lblCentre.Text & "UpTo.:" & Space(10 - Len(Format(MyTranTotals.Subtotal, "0.00"))) & Format(MyTranTotals.Subtotal, "0.00") & vbCrLf
                lblCentre.Text = lblCentre.Text & "Disc.:" & Space(10 - Len(Format((MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2), "0.00"))) & Format((MyTranTotals.Totalitemdisc + MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2), "0.00") & vbCrLf
                ' All five excise lines are printed whenever excise is on, including zero cess
                ' amounts.
                If txtExciseOn.Text = "Yes" And setupmodule.Setting.Excise = "Y" Then
                    lblCentre.Text = lblCentre.Text & "Assv.:" & Space(10 - Len(Format(myExciseAssTot, "0.00"))) & Format(myExciseAssTot, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "BED  :" & Space(10 - Len(Format(myExciseBEDTot, "0.00"))) & Format(myExciseBEDTot, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "CESS :" & Space(10 - Len(Format(myExciseECTot, "0.00"))) & Format(myExciseECTot, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "H.Cs :" & Space(10 - Len(Format(myExciseHECTot, "0.00"))) & Format(myExciseHECTot, "0.00") & vbCrLf
                    lblCentre.Text = lblCentre.Text & "Excis:" & Space(10 - Len(Format(myExciseBEDTot + myExciseECTot + myExciseHECTot, "0.00"))) & Format(myExciseBEDTot + myExciseECTot + myExciseHECTot, "0.00") & vbCrLf
                End If
                ' The taxable, exempted and tax-paid totals are printed without any GST total
                ' lines in this branch.
                lblCentre.Text = lblCentre.Text & "Taxbl:" & Space(10 - Len(Format(MyTranTotals.TotalTAXABLE, "0.00"))) & Format(MyTranTotals.TotalTAXABLE, "0.00") & vbCrLf
                lblCentre.Text = lblCentre.Text & "Exmpt:" & Space(10 - Len(Format(MyTranTotals.TotalEXEMPTED, "0.00"))) & Format(MyTranTotals.TotalEXEMPTED, "0.00") & vbCrLf
                lblCentre.Text = lblCentre.Text & "TxPad:" & Space(10 - Len(Format(MyTranTotals.TotalTAXPAID, "0.00"))) & Format(MyTranTotals.TotalTAXPAID, "0.00") & vbCrLf
                If setupmodule.Setting.LBT = "Y" Then
                    lblCentre.Text = lblCentre.Text & "L.B.T:" & Space(10 - Len(Format(MyTranTotals.TotalLBT, "0.00"))) & Format(MyTranTotals.TotalLBT, "0.00") & vbCrLf
                End If

                ' This is the same summary status text as in the branch above, with F4 as the
                ' party ledger.
                MainMdi.ssCommand.Text = "F2=NEW, F3=MODIFY, F4=PARTY LEDGER, F6=GoP, F10=SUMMERY, Ctrl+L=Load Pending, Ctrl+O=Calcul, Ctrl+T=Other"
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
