' Fills the transaction grid DGV from the item rows in dtDis and builds a parallel
' CustomerDisplayItemClass list for an external customer display. list1_refresh either rebuilds
' every grid row or rewrites the single row at RowIndex. For each item it copies the stored
' columns and picks the quantity, rate and amount display from the first three characters of the
' name and from mfritem. It then adds optional italic remark rows. The grid position is tracked
' through the shared RowIndex field, which callers must set before a single-row refresh. When done
' it restores the current cell, fires the selection handler and, for type "S" bills, sends the
' item list as JSON to MyCustomerDisplayForm.
Imports System.Web.Script.Serialization
Partial Class transactionform
    Inherits Form

    ''' <summary>
    ''' loadType "1" rewrites only the grid row at RowIndex, taking its data from the dtDis row
    ''' whose misc1 equals RowIndex + 1. Any other value clears the grid and the display list and
    ''' rebuilds both from every dtDis row.
    ''' </summary>
    Public Sub list1_refresh(Optional ByVal loadType As String = "1")
        ' Progress marker shown by the error dialog. It is set to 1 to 6 as a row passes each
        ' stage, so a failure reports how far the code got.
        Dim rid As Integer = 0
        Dim idno As Integer = 0
        Dim bt As Double = 0
        ' norecords counts the dtDis rows started so far. currentrecord counts the remark rows
        ' inserted so far and keeps RowIndex in step with them.
        Dim norecords As Integer = 0
        Dim currentrecord As Integer = 0
        Try
            ' Update_Netamounts runs before any grid or list change in both modes.
            Update_Netamounts()
            If loadType <> "1" Then
                CustomerDisplayItemList = New List(Of item_module.CustomerDisplayItemClass)
                DGV.Rows.Clear()
                ' Starting at -1 makes the first RowIndex += 1 in the loop land on grid row 0.
                RowIndex = -1
            End If
            rid = 0
            currentrecord = 0
            idno = 0
            ' In single-row mode the filter keeps rows whose misc1 is RowIndex + 1, for example
            ' misc1=4 for RowIndex 3. The empty filter in full mode makes Select return every row.
            For Each dtrow As DataRow In dtDis.Select(IIf(loadType = "1", "misc1=" & RowIndex + 1, ""))
                Dim isRowAddInDgv As Boolean = True
                Dim customerDisplayItemObj As New item_module.CustomerDisplayItemClass
                ' A single-row refresh updates the existing display object at RowIndex in place
                ' instead of appending a duplicate. If that index is missing, the exception is
                ' swallowed and a new object is appended at the end.
                If (loadType = "1" And CustomerDisplayItemList.Count > 0) Then
                    Try
                        customerDisplayItemObj = CustomerDisplayItemList(RowIndex)
                        isRowAddInDgv = False
                    Catch ex As Exception
                    End Try
                End If
                rid = 1
                ' Used only in the error report, as the second number of "rid/norecords".
                norecords = norecords + 1
                If loadType <> "1" Then
                    ' A full rebuild adds one grid row per item. A single-row refresh writes into
                    ' the row that already exists.
                    DGV.Rows.Add(1)
                    RowIndex += 1
                End If
                ' RowIndex is pulled back after the remark rows, so this skips over those already
                ' added. With two remark rows under item 0, currentrecord is 2 and RowIndex
                ' returns to 0. The next item then gives RowIndex 0 + 1 + 2 = 3, the row just
                ' added.
                RowIndex += currentrecord
                ' Rows flagged "U" in uncheck are drawn in dark red. Later flag and scheme
                ' colouring can override this.
                If dtrow("uncheck") & String.Empty = "U" Then
                    DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.DarkRed
                End If
                DGV.Item("uncheck", RowIndex).Value = dtrow("uncheck") & String.Empty
                DGV.Item("misc1", RowIndex).Value = dtrow("misc1")
                DGV.Item("misc2", RowIndex).Value = dtrow("misc2")
                ' Rows whose name begins with "###" get italic text and no serial number. The
                ' branches below give every other row a serial number.
                If Mid(dtrow("name") & String.Empty, 1, 3) = "###" Then
                    DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Italic)
                ElseIf loadType = "1" Then
                    ' For a single-row refresh, serial numbers are rebuilt over all of dtDis so
                    ' the refreshed row gets the same number a full rebuild would give. Rows whose
                    ' name or billname begins with "###" get a blank serial and do not advance the
                    ' count.
                    Dim dt As New DataTable
                    Dim dtnewdr As DataRow
                    dt.Columns.Add("srno", GetType(String))
                    dt.Columns.Add("misc1", GetType(Double))
                    Dim srno As Double = 1
                    For Each dr As DataRow In dtDis.Rows   ' database
                        dt.Rows.Add()
                        dtnewdr = dt.Rows(dt.Rows.Count - 1)

                        ' For rows A, ###B and C the serials come out as 1, "", 2.
                        If Mid(dr("name") & String.Empty, 1, 3) = "###" Or Mid(dr("billname") & String.Empty, 1, 3) = "###" Then
                            dtnewdr("srno") = ""
                            dtnewdr("misc1") = dr("misc1")
                        Else
                            dtnewdr("srno") = srno
                            dtnewdr("misc1") = dr("misc1")
                            srno += 1
                        End If
                        dtnewdr = Nothing
                    Next
                    ' This indexes the temporary table by grid row, which assumes grid row
                    ' RowIndex matches the RowIndex-th dtDis row.
                    Dim drr As DataRow = dt.Rows(RowIndex)
                    DGV.Item("sno", RowIndex).Value = drr("srno")
                Else
                    ' In full mode idno counts only rows whose name does not begin with "###".
                    ' Unlike the single-row table, billname is not checked here.
                    idno = idno + 1
                    DGV.Item("sno", RowIndex).Value = idno
                End If


                ' The margin column applies to types "P" and "D" when MarginColumnInReceive is on,
                ' and to "S" and "L" when MarginColumnInSales is on.
                If setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                    If setting.MarginColumnFormula = "A" Then
                        ' Formula A is the margin on MRP against the rate. With mrp 100 and rate
                        ' 80 it shows "20.00". A zero mrp shows "-" instead of dividing by zero.
                        DGV.Item("mrgin", RowIndex).Value = If(Val(dtrow("mrp") & String.Empty) = 0, "-", Format(((dtrow("mrp") - dtrow("rate")) / dtrow("mrp")) * 100, "0.00"))
                    ElseIf setting.MarginColumnFormula = "B" Then
                        ' Formula B measures the same margin against lprate instead of rate.
                        DGV.Item("mrgin", RowIndex).Value = If(Val(dtrow("mrp") & String.Empty) = 0, "-", Format(((dtrow("mrp") - dtrow("lprate")) / dtrow("mrp")) * 100, "0.00"))
                    End If
                ElseIf setting.MarginColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                    If setting.MarginColumnFormula = "A" Then
                        Dim packUnit As Double = 1
                        ' When rates are per pack (RateOnUnit "2"), the quantity is turned into
                        ' packs before the unit price is derived.
                        If Val(dtrow("pack") & String.Empty) > 0 And setting.RateOnUnit = "2" Then packUnit = Val(dtrow("pack") & String.Empty)
                        ' The sold price per unit is rate_qty_dis divided by the quantity in rate
                        ' units, then compared with lprate. For rate_qty_dis 600, qty 10, pack 1
                        ' and lprate 50 this gives 60 per unit and "20.00". A zero lprate shows
                        ' "-".
                        DGV.Item("mrgin", RowIndex).Value = If(Val(dtrow("lprate") & String.Empty) = 0, "-", Format((((Val(dtrow("rate_qty_dis")) / (dtrow("qty") / packUnit)) - dtrow("lprate")) / dtrow("lprate")) * 100, "0.00"))
                    End If
                End If


                DGV.Item("code", RowIndex).Value = dtrow("code")
                DGV.Item("name", RowIndex).Value = dtrow("name")
                customerDisplayItemObj.ItemCode = dtrow("code")
                ' If either myItemCodeName or the row name begins with "@@@" or "###", the
                ' description comes from rem1 rather than billname, both in the grid and on the
                ' customer display.
                If Mid(myItemCodeName & String.Empty, 1, 3) = "@@@" Or Mid(dtrow("name") & String.Empty, 1, 3) = "@@@" Or (Mid(myItemCodeName & String.Empty, 1, 3) = "###" Or Mid(dtrow("name") & String.Empty, 1, 3) = "###") Then
                    DGV.Item("billname", RowIndex).Value = dtrow("rem1")
                    customerDisplayItemObj.ProductName = dtrow("rem1")
                Else
                    DGV.Item("billname", RowIndex).Value = dtrow("billname")
                    customerDisplayItemObj.ProductName = dtrow("billname")
                End If


                DGV.Item("batch", RowIndex).Value = dtrow("batch")
                customerDisplayItemObj.ItemSize = dtrow("batch")


                ' The packing value is filled only for the voucher types listed for each setting.
                ' Otherwise the cell keeps whatever it held before.
                If (setting.PackingColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (setting.PackingColumnInPurchase = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")) Then
                    DGV.Item("packing", RowIndex).Value = dtrow("packing")
                End If


                ' The margin header is placed at the right edge when the margin column applies and
                ' collapsed to zero width otherwise. It depends only on settings and voucher type,
                ' so every row sets it the same way.
                If (setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Or (setting.MarginColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L")) Then
                    lblItemMarginHead.Left = Me.Width - lblItemMarginHead.Width - 5
                Else
                    lblItemMarginHead.Width = 0
                    lblItemMarginHead.Left = Me.Width - lblItemMarginHead.Width
                End If


                ' Under GST, LOCAL bills show the combined state and central rate and CENTRAL
                ' bills show the integrated rate. Otherwise the ssta percentage is used.
                If meAsGst = "yes" And (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                    If txtType.Text = "LOCAL" Then
                        ' + binds tighter than &, so the two rates are added before being joined.
                        ' A tax code with sgstp 9 and cgstp 9 shows as the code, a space and
                        ' "18%".
                        DGV.Item("sstatax", RowIndex).Value = dtrow("tax") & " " & Val(dtrow("sgstp") & String.Empty) + Val(dtrow("cgstp") & String.Empty) & "%"
                    ElseIf txtType.Text = "CENTRAL" Then
                        DGV.Item("sstatax", RowIndex).Value = dtrow("tax") & " " & Val(dtrow("igstp") & String.Empty) & "%"
                    End If
                Else
                    DGV.Item("sstatax", RowIndex).Value = dtrow("tax") & " " & dtrow("ssta") & "%"
                End If
                ' Tax labels longer than seven characters switch to a smaller font so they fit the
                ' cell.
                If Len(DGV.Item("sstatax", RowIndex).Value & String.Empty) > 7 Then DGV.Rows(RowIndex).Cells("sstatax").Style.Font = New Font("Calibri", 9, FontStyle.Regular)

                DGV.Item("sed", RowIndex).Value = dtrow("sed")
                DGV.Item("ssex", RowIndex).Value = dtrow("ssex")
                DGV.Item("nera", RowIndex).Value = dtrow("nera")
                DGV.Item("lprate", RowIndex).Value = dtrow("lprate")
                DGV.Item("mrp", RowIndex).Value = dtrow("mrp")
                DGV.Item("exp", RowIndex).Value = dtrow("exp")
                DGV.Item("mfd", RowIndex).Value = dtrow("mfd")
                DGV.Item("codep", RowIndex).Value = dtrow("codep")
                DGV.Item("flg", RowIndex).Value = dtrow("flg")
                DGV.Item("flag", RowIndex).Value = dtrow("flag")
                DGV.Item("godwon", RowIndex).Value = dtrow("godwon")
                DGV.Item("pack", RowIndex).Value = dtrow("pack")
                DGV.Item("discamo1", RowIndex).Value = dtrow("discamo1")
                DGV.Item("discamo2", RowIndex).Value = dtrow("discamo2")
                DGV.Item("vdisamo", RowIndex).Value = dtrow("vdisamo")
                DGV.Item("vdisT1", RowIndex).Value = dtrow("vdisT1")
                DGV.Item("vdisT2", RowIndex).Value = dtrow("vdisT2")
                DGV.Item("othexp", RowIndex).Value = dtrow("othexp")
                DGV.Item("addisamo", RowIndex).Value = dtrow("addisamo")
                DGV.Item("bddisamo", RowIndex).Value = dtrow("bddisamo")
                DGV.Item("ssta", RowIndex).Value = dtrow("ssta")
                DGV.Item("tax", RowIndex).Value = dtrow("tax")
                DGV.Item("sstaamo", RowIndex).Value = dtrow("sstaamo")
                ' Val turns blank or null GST values into 0 before they reach the grid.
                If meAsGst = "yes" Then
                    DGV.Item("igstp", RowIndex).Value = Val(dtrow("igstp") & String.Empty)
                    DGV.Item("sgstp", RowIndex).Value = Val(dtrow("sgstp") & String.Empty)
                    DGV.Item("cgstp", RowIndex).Value = Val(dtrow("cgstp") & String.Empty)
                    DGV.Item("igstt", RowIndex).Value = Val(dtrow("igstt") & String.Empty)
                    DGV.Item("sgstt", RowIndex).Value = Val(dtrow("sgstt") & String.Empty)
                    DGV.Item("cgstt", RowIndex).Value = Val(dtrow("cgstt") & String.Empty)
                End If

                ' The lbt columns are copied through Val like the GST ones, so blanks become 0
                ' there too.
                DGV.Item("lbta", RowIndex).Value = Val(dtrow("lbta") & String.Empty)
                DGV.Item("lbtp", RowIndex).Value = Val(dtrow("lbtp") & String.Empty)
                DGV.Item("rout", RowIndex).Value = dtrow("rout")
                DGV.Item("area", RowIndex).Value = dtrow("area")
                DGV.Item("mr", RowIndex).Value = dtrow("mr")
                DGV.Item("asm", RowIndex).Value = dtrow("asm")
                DGV.Item("rsm", RowIndex).Value = dtrow("rsm")
                DGV.Item("misc4", RowIndex).Value = dtrow("misc4")
                DGV.Item("misc5", RowIndex).Value = dtrow("misc5")
                DGV.Item("challan", RowIndex).Value = dtrow("challan")
                DGV.Item("cdate", RowIndex).Value = dtrow("cdate")
                DGV.Item("clmamt", RowIndex).Value = dtrow("clmamt")
                DGV.Item("clmqty", RowIndex).Value = dtrow("clmqty")
                DGV.Item("rem1", RowIndex).Value = dtrow("rem1")
                DGV.Item("rem2", RowIndex).Value = dtrow("rem2")
                DGV.Item("rem3", RowIndex).Value = dtrow("rem3")
                DGV.Item("rem4", RowIndex).Value = dtrow("rem4")
                DGV.Item("rem5", RowIndex).Value = dtrow("rem5")
                DGV.Item("rem6", RowIndex).Value = dtrow("rem6")
                DGV.Item("rem7", RowIndex).Value = dtrow("rem7")
                DGV.Item("rem8", RowIndex).Value = dtrow("rem8")
                DGV.Item("schh", RowIndex).Value = dtrow("schh")
                DGV.Item("narco", RowIndex).Value = dtrow("narco")
                DGV.Item("schh1", RowIndex).Value = dtrow("schh1")
                DGV.Item("decimal", RowIndex).Value = dtrow("decimal")
                DGV.Item("unit", RowIndex).Value = dtrow("unit") & String.Empty
                DGV.Item("unit2", RowIndex).Value = dtrow("unit2") & String.Empty
                DGV.Item("rackno", RowIndex).Value = dtrow("rackno")
                DGV.Item("secondName", RowIndex).Value = dtrow("secondName")
                DGV.Item("sec1", RowIndex).Value = dtrow("sec1")
                DGV.Item("sec2", RowIndex).Value = dtrow("sec2")
                DGV.Item("sec3", RowIndex).Value = dtrow("sec3")
                DGV.Item("sec4", RowIndex).Value = dtrow("sec4")
                DGV.Item("sec5", RowIndex).Value = dtrow("sec5")
                DGV.Item("sec6", RowIndex).Value = dtrow("sec6")
                DGV.Item("sec7", RowIndex).Value = dtrow("sec7")
                DGV.Item("sec8", RowIndex).Value = dtrow("sec8")
                DGV.Item("gcode", RowIndex).Value = dtrow("gcode")
                DGV.Item("gcode2", RowIndex).Value = dtrow("gcode2")
                DGV.Item("gcode3", RowIndex).Value = dtrow("gcode3")


                rid = 2
                DGV.Item("wtQty", RowIndex).Value = dtrow("wtQty")
                DGV.Item("htQty", RowIndex).Value = dtrow("htQty")
                DGV.Item("lnQty", RowIndex).Value = dtrow("lnQty")
                DGV.Item("pcsQty", RowIndex).Value = dtrow("pcsQty")
                ' Note that qtyOnUnit is stored with 200 trailing spaces appended.
                DGV.Item("qtyOnUnit", RowIndex).Value = dtrow("qtyOnUnit") & Space(200)
                DGV.Item("sph", RowIndex).Value = dtrow("sph")
                DGV.Item("cyl", RowIndex).Value = dtrow("cyl")
                DGV.Item("axis", RowIndex).Value = dtrow("axis")
                DGV.Item("addd", RowIndex).Value = dtrow("addd")
                DGV.Item("assval", RowIndex).Value = dtrow("assval")
                DGV.Item("bedp", RowIndex).Value = dtrow("bedp")
                DGV.Item("bedyn", RowIndex).Value = dtrow("bedyn")
                DGV.Item("beda", RowIndex).Value = dtrow("beda")
                DGV.Item("ecessa", RowIndex).Value = dtrow("ecessa")
                DGV.Item("hecessa", RowIndex).Value = dtrow("hecessa")
                DGV.Item("exiamo", RowIndex).Value = dtrow("exiamo")
                DGV.Item("ammmount", RowIndex).Value = dtrow("ammmount")
                DGV.Item("rate_qty", RowIndex).Value = dtrow("rate_qty")
                DGV.Item("rate_qty_dis", RowIndex).Value = dtrow("rate_qty_dis")
                ' Names starting with "$$$" or "###" are non-stock lines. "$$$" rows show
                ' quantity, rate and a signed amount. "###" rows show only their text and blank
                ' the rest.
                If Mid(dtrow("name") & String.Empty, 1, 3) = "$$$" Or Mid(dtrow("name") & String.Empty, 1, 3) = "###" Then
                    rid = 3
                    ' In GP mode the combined quantity plus free column is filled for these lines
                    ' as well.
                    If meAsGP Then
                        DGV.Item("qtyfree", RowIndex).Value = (dtrow("qty") + dtrow("free"))
                    End If
                    If Mid(dtrow("name") & String.Empty, 1, 3) = "$$$" Then

                        ' An indented "Add : " or "Less : " prefix comes from the sign of
                        ' rate_qty. A value of 0 gets only the indent.
                        DGV.Item("billname", RowIndex).Value = IIf(Val(dtrow("rate_qty")) > 0, Space(5) & "Add : " & dtrow("billname"), IIf(Val(dtrow("rate_qty")) < 0, Space(5) & "Less : " & dtrow("billname"), Space(5) & dtrow("billname")))

                        ' In multi-unit conversion mode the pack quantity column is blanked and
                        ' the full quantity goes in qty.
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" Then
                            DGV.Item("qty1", RowIndex).Value = ""
                            DGV.Item("qty", RowIndex).Value = dtrow("qty")
                            customerDisplayItemObj.ItemQty = dtrow("qty")
                        Else
                            DGV.Item("qty", RowIndex).Value = dtrow("qty")
                            customerDisplayItemObj.ItemQty = dtrow("qty")
                        End If


                        DGV.Item("rate", RowIndex).Value = dtrow("rate")
                        customerDisplayItemObj.ItemRate = dtrow("rate")
                        ' The amount shown depends on AmtWithItem. "RQD+T" is amount plus exiamo
                        ' plus ssex, "R * Q" is rate_qty, and "R*Q-D" is rate_qty_dis. For any
                        ' other code bt keeps its previous value: 0 before the first row,
                        ' otherwise the value left by an earlier row.
                        If setting.AmtWithItem = "RQD+T" Then
                            bt = dtrow("amount") + dtrow("exiamo") + Val(dtrow("ssex") & String.Empty)
                        ElseIf setting.AmtWithItem = "R * Q" Then
                            bt = dtrow("rate_qty")
                        ElseIf setting.AmtWithItem = "R*Q-D" Then
                            bt = dtrow("rate_qty_dis")
                        End If
                        ' For sales, flg "R" and "W" lines are shown as negative amounts with sign
                        ' R or W, in red or maroon. The display object takes rate_qty_dis with the
                        ' same sign.
                        If mdistype(TFindex) = "S" Then
                            If dtrow("flg") = "R" Or dtrow("flg") = "W" Then
                                customerDisplayItemObj.ItemAmount = dtrow("rate_qty_dis") * -1
                                DGV.Item("amount", RowIndex).Value = bt * -1
                                DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "R", "R", "W")
                                DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "R", Color.Red, Color.Maroon)
                            Else
                                customerDisplayItemObj.ItemAmount = dtrow("rate_qty_dis")
                                DGV.Item("amount", RowIndex).Value = bt
                                ' Flag "O" lines on a sale are marked "P" and drawn in blue, and
                                ' their amount stays positive.
                                If dtrow("flg") = "O" Then
                                    DGV.Item("sign", RowIndex).Value = "P"
                                    DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                                End If
                            End If
                        ElseIf mdistype(TFindex) = "L" Then
                            ' Type "L" uses the same sign and colour rules as "S" but does not set
                            ' ItemAmount on the display object.
                            If dtrow("flg") = "R" Or dtrow("flg") = "W" Then

                                DGV.Item("amount", RowIndex).Value = bt * -1
                                DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "R", "R", "W")
                                DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "R", Color.Red, Color.Maroon)
                            Else
                                DGV.Item("amount", RowIndex).Value = bt
                                If dtrow("flg") = "O" Then
                                    DGV.Item("sign", RowIndex).Value = "P"
                                    DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                                End If
                            End If
                        ElseIf mdistype(TFindex) = "P" Then
                            ' On purchases the flags are "B" and "Q". They show as R and W with
                            ' negative amounts.
                            If dtrow("flg") = "B" Or dtrow("flg") = "Q" Then

                                DGV.Item("amount", RowIndex).Value = bt * -1
                                DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "B", "R", "W")
                                DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "B", Color.Red, Color.Maroon)

                            Else
                                DGV.Item("amount", RowIndex).Value = bt
                            End If
                        Else
                            DGV.Item("amount", RowIndex).Value = bt
                        End If


                    Else
                        ' "###" rows blank quantity and rate. Rate reads "DELETE" if the line is
                        ' marked deleted, so the mark stays visible.
                        If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" Then
                            DGV.Item("qty1", RowIndex).Value = ""
                            DGV.Item("qty", RowIndex).Value = ""
                        Else
                            DGV.Item("qty", RowIndex).Value = ""
                        End If
                        If dtrow("mfritem").ToString = "DELETE" Then
                            DGV.Item("rate", RowIndex).Value = "DELETE"
                        Else
                            DGV.Item("rate", RowIndex).Value = ""
                        End If
                        DGV.Item("sstatax", RowIndex).Value = ""
                    End If
                    ' Free, discount and sign columns never apply to "$$$" or "###" rows, so they
                    ' are cleared.
                    DGV.Item("fSign", RowIndex).Value = ""
                    DGV.Item("free", RowIndex).Value = ""
                    DGV.Item("disc1", RowIndex).Value = ""
                    DGV.Item("disc2", RowIndex).Value = ""
                    DGV.Item("svdis", RowIndex).Value = ""
                    DGV.Item("svdis1", RowIndex).Value = ""

                    ' This recomputes bt with the same AmtWithItem rules. For "$$$" rows the
                    ' amount cell was already written above.
                    If setting.AmtWithItem = "RQD+T" Then
                        bt = dtrow("amount") + dtrow("exiamo") + Val(dtrow("ssex") & String.Empty)
                    ElseIf setting.AmtWithItem = "R * Q" Then
                        bt = dtrow("rate_qty")
                    ElseIf setting.AmtWithItem = "R*Q-D" Then
                        bt = dtrow("rate_qty_dis")
                    End If
                ElseIf dtrow("mfritem").ToString = "DELETE" Then
                    ' Deleted lines stay in the grid with every figure blanked and "DELETE" in the
                    ' rate column. The display object is flagged rather than left out.
                    customerDisplayItemObj.IsDeleted = True
                    rid = 3

                    If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" Then
                        DGV.Item("qty1", RowIndex).Value = ""
                        DGV.Item("qty", RowIndex).Value = ""
                    Else
                        DGV.Item("qty", RowIndex).Value = ""
                    End If
                    DGV.Item("fSign", RowIndex).Value = ""
                    DGV.Item("free", RowIndex).Value = ""
                    DGV.Item("disc1", RowIndex).Value = ""
                    DGV.Item("disc2", RowIndex).Value = ""
                    DGV.Item("svdis", RowIndex).Value = ""
                    DGV.Item("svdis1", RowIndex).Value = ""
                    DGV.Item("amount", RowIndex).Value = ""
                    DGV.Item("rate", RowIndex).Value = "DELETE"

                ElseIf dtrow("mfritem").ToString = "CANCEL" Then
                    ' Cancelled lines get the same treatment, showing "CANCEL" in the rate column.
                    customerDisplayItemObj.IsCanceled = True
                    rid = 4

                    If setting.MultiUnitBill = "Y" And setting.MultiQuantityOnConversionBase = "Y" Then
                        DGV.Item("qty1", RowIndex).Value = ""
                        DGV.Item("qty", RowIndex).Value = ""
                    Else
                        DGV.Item("qty", RowIndex).Value = ""
                    End If
                    DGV.Item("fSign", RowIndex).Value = ""
                    DGV.Item("free", RowIndex).Value = ""
                    DGV.Item("disc1", RowIndex).Value = ""
                    DGV.Item("disc2", RowIndex).Value = ""
                    DGV.Item("svdis", RowIndex).Value = ""
                    DGV.Item("svdis1", RowIndex).Value = ""
                    DGV.Item("amount", RowIndex).Value = ""
                    DGV.Item("rate", RowIndex).Value = "CANCEL"
                Else

                    ' An ordinary stock line: quantities, rate, discounts and signed amount are
                    ' shown.
                    rid = 5

                    ' Without conversion, the second-unit quantity is shown as stored in rem5.
                    If setting.MultiQuantityOnConversionBase = "N" And setting.MultiUnitBill = "Y" Then
                        DGV.Item("qty1", RowIndex).Value = dtrow("rem5")
                    End If

                    ' With conversion, qty is split against pack, unless GP mode is on, which uses
                    ' the combined column instead.
                    If setting.MultiUnitBill = "Y" And meAsGP = False And setting.MultiQuantityOnConversionBase = "Y" Then
                        If setting.StockInUnit = "B" Then
                            ' StockInUnit "B" shows the quantity as fractional packs, for example
                            ' 6 / 12 = 0.5, and keeps the full quantity in qty.
                            DGV.Item("qty1", RowIndex).Value = dtrow("qty") / dtrow("pack")
                            DGV.Item("qty", RowIndex).Value = IIf(dtrow("decimal") = "Yes", Format(Val(dtrow("qty")), "0." & New String("0", setting.DeciStock)), dtrow("qty"))
                        Else
                            ' Otherwise qty1 holds whole packs and qty holds the remainder. With
                            ' qty 25 and pack 12, qty1 is 2 and qty is 25 - 24 = 1.
                            DGV.Item("qty1", RowIndex).Value = Int(dtrow("qty") / dtrow("pack"))
                            DGV.Item("qty", RowIndex).Value = IIf(dtrow("decimal") = "Yes", Format(Val(dtrow("qty") - (Int(dtrow("qty") / dtrow("pack")) * dtrow("PACK"))), "0." & New String("0", setting.DeciStock)), (dtrow("qty") - (Int(dtrow("qty") / dtrow("pack")) * dtrow("PACK"))))
                        End If
                    Else
                        ' Items marked decimal are formatted with DeciStock places. A DeciStock of
                        ' 3 gives the pattern "0.000".
                        If meAsGP Then DGV.Item("qtyfree", RowIndex).Value = IIf(dtrow("decimal") = "Yes", Format(Val((dtrow("qty") + dtrow("free"))), "0." & New String("0", setting.DeciStock)), (dtrow("qty") + dtrow("free")))
                        DGV.Item("qty", RowIndex).Value = IIf(dtrow("decimal") = "Yes", Format(Val(dtrow("qty")), "0." & New String("0", setting.DeciStock)), dtrow("qty"))
                    End If
                    customerDisplayItemObj.ItemQty = dtrow("qty")
                    DGV.Item("fSign", RowIndex).Value = "+"
                    ' The free quantity uses the same decimal rule as qty.
                    DGV.Item("free", RowIndex).Value = IIf(dtrow("decimal") = "Yes", Format(Val(dtrow("free")), "0." & New String("0", setting.DeciStock)), dtrow("free"))
                    DGV.Item("rate", RowIndex).Value = dtrow("rate")
                    customerDisplayItemObj.ItemRate = dtrow("rate")
                    DGV.Item("disc1", RowIndex).Value = dtrow("disc1")
                    DGV.Item("disc2", RowIndex).Value = dtrow("disc2")
                    DGV.Item("svdis", RowIndex).Value = dtrow("svdis")
                    DGV.Item("svdis1", RowIndex).Value = dtrow("svdis1")
                    ' The same AmtWithItem choice as for "$$$" rows decides which stored total is
                    ' shown.
                    If setting.AmtWithItem = "RQD+T" Then
                        bt = dtrow("amount") + dtrow("exiamo") + Val(dtrow("ssex") & String.Empty)
                    ElseIf setting.AmtWithItem = "R * Q" Then
                        bt = dtrow("rate_qty")
                    ElseIf setting.AmtWithItem = "R*Q-D" Then
                        bt = dtrow("rate_qty_dis")
                    End If


                    ' Sign and colour rules match the "$$$" branch: "R"/"W" on S and L, "B"/"Q" on
                    ' P, and "O" shown as P in blue.
                    If mdistype(TFindex) = "S" Then
                        If dtrow("flg") = "R" Or dtrow("flg") = "W" Then
                            customerDisplayItemObj.ItemAmount = dtrow("rate_qty_dis") * -1
                            DGV.Item("amount", RowIndex).Value = bt * -1
                            DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "R", "R", "W")
                            DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "R", Color.Red, Color.Maroon)
                        Else
                            customerDisplayItemObj.ItemAmount = dtrow("rate_qty_dis")
                            DGV.Item("amount", RowIndex).Value = bt
                            If dtrow("flg") = "O" Then
                                DGV.Item("sign", RowIndex).Value = "P"
                                DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                            End If

                        End If
                    ElseIf mdistype(TFindex) = "L" Then
                        If dtrow("flg") = "R" Or dtrow("flg") = "W" Then

                            DGV.Item("amount", RowIndex).Value = bt * -1
                            DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "R", "R", "W")
                            DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "R", Color.Red, Color.Maroon)

                        Else
                            DGV.Item("amount", RowIndex).Value = bt
                            If dtrow("flg") = "O" Then
                                DGV.Item("sign", RowIndex).Value = "P"
                                DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                            End If
                        End If
                    ElseIf mdistype(TFindex) = "P" Then
                        If dtrow("flg") = "B" Or dtrow("flg") = "Q" Then

                            DGV.Item("amount", RowIndex).Value = bt * -1
                            DGV.Item("sign", RowIndex).Value = IIf(dtrow("flg") = "B", "R", "W")
                            DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = IIf(dtrow("flg") = "B", Color.Red, Color.Maroon)
                        Else
                            DGV.Item("amount", RowIndex).Value = bt
                        End If
                    Else
                        DGV.Item("amount", RowIndex).Value = bt
                    End If

                    ' GP mode replaces the amount with the gross-profit percentage. It also fills
                    ' the lprate, avrate and gp columns.
                    If meAsGP Then
                        Dim dblLPRATE As Double = 0
                        ' The landed rate is made per unit by dividing by pack when rates are per
                        ' pack and pack is positive. For example, 120 / 12 = 10.
                        If Val(dtrow("pack") & String.Empty) > 0 And setting.RateOnUnit = "2" Then dblLPRATE = dtrow("lprate") / dtrow("pack") Else dblLPRATE = (dtrow("lprate"))
                        Dim packedrate As Double = 0
                        ' When the second and third characters of the tax code are "IS", sstaamo
                        ' is removed from the line total before profit is measured.
                        If Mid(dtrow("tax") & String.Empty, 2, 2) = "IS" Then packedrate = dtrow("rate_qty_dis") - dtrow("sstaamo") Else packedrate = dtrow("rate_qty_dis")
                        DGV.Item("lprate", RowIndex).Value = dblLPRATE
                        ' Average realised rate per unit, counting free goods. For example, 1100 /
                        ' (100 + 0) = 11 with Deci places.
                        DGV.Item("avrate", RowIndex).Value = Format(Val(packedrate / (dtrow("qty") + dtrow("free"))), "0." & New String("0", setting.Deci))
                        ' Gross profit is the net line value minus landed cost for paid and free
                        ' units. 1100 - 10 × 100 gives 100.
                        DGV.Item("gp", RowIndex).Value = (packedrate - (dblLPRATE * (dtrow("qty") + dtrow("free"))))
                        ' A zero landed rate has no cost base, so "-" is shown instead of a
                        ' percentage.
                        If dblLPRATE = 0 Then
                            DGV.Item("amount", RowIndex).Value = "-"
                        Else
                            ' The profit is taken as a share of cost. The example above gives 100
                            ' / 1000 × 100 = "10.00%".
                            DGV.Item("amount", RowIndex).Value = Format((((packedrate - (dblLPRATE * (dtrow("qty") + dtrow("free")))) / (dblLPRATE * (dtrow("qty") + dtrow("free")))) * 100), "0.00") & "%"
                        End If

                    End If

                    ' Scheme items are drawn in red. This is set last, so it overrides the flag
                    ' colours set above.
                    If dtrow("schh") = "Yes" Or dtrow("schh1") = "Yes" Then
                        DGV.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If

                ' When remark lines are enabled, each non-blank remark under a non-"###" item gets
                ' its own italic row below the item. Each such row increases both RowIndex and
                ' currentrecord.
                If remLineAdd = "yes" And Not (Mid(dtrow("name") & String.Empty, 1, 3) = "###") Then
                    If Trim(dtrow("rem1") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        ' misc1 = -1 marks a remark row, so it never matches a misc1 line-number
                        ' filter.
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem1")
                    End If

                    If Trim(dtrow("rem2") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem2")
                    End If

                    If Trim(dtrow("rem3") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem3")
                    End If

                    If Trim(dtrow("rem4") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem4")
                    End If

                    ' rem5 becomes a remark row only in conversion mode. Otherwise it has already
                    ' been shown as qty1.
                    If Trim(dtrow("rem5") & String.Empty).Length > 0 And setting.MultiQuantityOnConversionBase = "Y" Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem5")
                    End If

                    If Trim(dtrow("rem6") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem6")
                    End If

                    If Trim(dtrow("rem7") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem7")
                    End If

                    If Trim(dtrow("rem8") & String.Empty).Length > 0 Then
                        currentrecord = currentrecord + 1
                        DGV.Rows.Add(1)
                        RowIndex += 1
                        DGV.Rows(RowIndex).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Italic)
                        DGV.Rows(RowIndex).Height = 15
                        DGV.Item("misc1", RowIndex).Value = -1
                        DGV.Item("billname", RowIndex).Value = dtrow("rem8")
                    End If
                    ' RowIndex returns to the item row. The accumulated currentrecord is added
                    ' back at the next item, after RowIndex += 1.
                    RowIndex -= currentrecord
                End If

                ' Only new display objects are added. A reused one has already been changed in
                ' place.
                If isRowAddInDgv Then CustomerDisplayItemList.Add(customerDisplayItemObj)
            Next


            rid = 6
            ' Unless the list is being modified, a trailing empty row is added after the items.
            If Not myListModify Then
                DGV.Rows.Add(1)
            End If
            Try
                ' The caret moves to the row after RowIndex, in the column named by
                ' myDgvCurrentCellName. If that name is not a valid column, it falls back to the
                ' rate column.
                DGV.CurrentCell = DGV.Rows(RowIndex + 1).Cells(myDgvCurrentCellName)
            Catch ex As Exception
                DGV.CurrentCell = DGV.Rows(RowIndex + 1).Cells("rate")
            End Try


            DGV.Enabled = True
            ' The selection handler is called directly so whatever it updates matches the newly
            ' set current cell.
            DGV_SelectionChanged(DGV, New EventArgs())
            DGV.Focus()

            Call disabletext()
            ' Only sales that are not challans and have the customer display turned on send
            ' updates.
            If mdistype(TFindex) = "S" AndAlso Not MeAsChallan AndAlso CustomerDisplay Then
                Dim serializer = New JavaScriptSerializer
                ' The item list is sent as JSON with the net amount parsed from the label once
                ' commas are removed, so "1,234.50" is sent as 1234.5.
                MyCustomerDisplayForm.UpdateItems(serializer.Serialize(CustomerDisplayItemList), Val(Replace(lblNetAmount.Text, ",", "")))
            End If
        Catch ex As Exception
            ' Shows the stage and row count, for example "5/3" for a failure in the ordinary-item
            ' stage of the third row, before the exception message.
            ErrorInfoForm.lblLineNo.Text = rid & "/" & norecords
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "List Refreshing" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub
End Class
