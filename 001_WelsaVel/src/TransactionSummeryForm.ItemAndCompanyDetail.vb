' Builds and fills two summary grids on the form, one that totals transaction lines per item and
' one that totals them per parent group. Each Column_ method rebuilds its grid's columns, sizes
' them from matching labels and hides the discount columns that Setting switches off; each
' LoadDetail method calls its Column_ method itself before adding rows. The loaders sort the
' incoming table so lines that share the same key fields sit next to each other, then fold each
' run into one grid row holding a line count and summed quantities and amounts. Hidden columns
' keep the raw rate and discount values beside the formatted visible ones. The group loader works
' on a copy kept in compDt, fills in group code and name from itemDt and dtSupportAll, and both
' loaders paint rows red for some combinations of myMdistype and the line's flg.
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

#Region "ITEM DETAIL"
    Private Sub Column_DGV_ITEM()
        'DGV DETAIL
        DGV_item.Columns.Clear()
        ' Columns are added by name with empty headers, and every later line addresses cells by
        ' these names, so renaming one here means changing LoadDetail_Item too.
        DGV_item.Columns.Add("sno", "")
        DGV_item.Columns.Add("cnt", "")
        DGV_item.Columns.Add("name", "")
        DGV_item.Columns.Add("qtyconv", "")
        DGV_item.Columns.Add("qty", "")
        DGV_item.Columns.Add("rate", "")
        DGV_item.Columns.Add("amount", "")
        DGV_item.Columns.Add("dis1", "")
        DGV_item.Columns.Add("dis2", "")
        DGV_item.Columns.Add("Vdis1", "")
        DGV_item.Columns.Add("VTdis1", "")
        DGV_item.Columns.Add("Vdis2", "")
        DGV_item.Columns.Add("VTdis2", "")
        DGV_item.Columns.Add("code", "")
        DGV_item.Columns.Add("Orate", "")
        DGV_item.Columns.Add("Odis1", "")
        DGV_item.Columns.Add("Odis2", "")
        DGV_item.Columns.Add("OVdis1", "")
        DGV_item.Columns.Add("OVdis2", "")

        ' These hidden columns carry the item code and the unformatted rate and discounts, so the
        ' visible cells can hold formatted text while the raw figures stay on the row.
        DGV_item.Columns("code").Visible = False
        DGV_item.Columns("Orate").Visible = False
        DGV_item.Columns("Odis1").Visible = False
        DGV_item.Columns("Odis2").Visible = False
        DGV_item.Columns("OVdis1").Visible = False
        DGV_item.Columns("OVdis2").Visible = False

        ' Each width is copied from the matching label so the grid columns line up with it; only
        ' qtyconv is held to at least the column's MinimumWidth.
        DGV_item.Columns("sno").Width = lblItemSno.Width : DGV_item.Columns("sno").Visible = True
        DGV_item.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("cnt").Width = lblItemCount.Width : DGV_item.Columns("cnt").Visible = True
        DGV_item.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("name").Width = lblItemName.Width : DGV_item.Columns("name").Visible = True
        DGV_item.Columns("qtyconv").Width = Math.Max(lblItemQtyConv.Width, DGV_item.Columns("qtyconv").MinimumWidth) : DGV_item.Columns("qtyconv").Visible = True
        DGV_item.Columns("qtyconv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("qty").Width = lblItemQty.Width : DGV_item.Columns("qty").Visible = True
        DGV_item.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("rate").Width = lblRate.Width : DGV_item.Columns("rate").Visible = True
        DGV_item.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("amount").Width = lblItemAmount.Width : DGV_item.Columns("amount").Visible = True
        DGV_item.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_item.Columns("dis1").Width = lblItemDis1.Width : DGV_item.Columns("dis1").Visible = True
        DGV_item.Columns("dis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The second discount column shows only when ItemDisc is exactly "2"; any other value
        ' hides it.
        If Setting.ItemDisc <> "2" Then
            DGV_item.Columns("dis2").Visible = False
        Else
            DGV_item.Columns("dis2").Width = lblItemDis2.Width
            DGV_item.Columns("dis2").Visible = True
            DGV_item.Columns("dis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' Any value other than "N" shows the volume discount. The value column takes the label
        ' width less 18 and the type column takes 18, so together they span the label: a 90 wide
        ' label gives 72 plus 18.
        If Setting.VolumeDis1 = "N" Then
            DGV_item.Columns("Vdis1").Visible = False
            DGV_item.Columns("VTdis1").Visible = False
        Else
            DGV_item.Columns("Vdis1").Width = lblItemVdis1.Width - 18
            DGV_item.Columns("Vdis1").Visible = True
            DGV_item.Columns("Vdis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_item.Columns("VTdis1").Width = 18
            DGV_item.Columns("VTdis1").Visible = True
        End If

        If Setting.VolumeDis2 = "N" Then
            DGV_item.Columns("Vdis2").Visible = False
            DGV_item.Columns("VTdis2").Visible = False
        Else
            DGV_item.Columns("Vdis2").Width = lblItemVdis2.Width - 18
            DGV_item.Columns("Vdis2").Visible = True
            DGV_item.Columns("Vdis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_item.Columns("VTdis2").Width = 18
            DGV_item.Columns("VTdis2").Visible = True
        End If
        ' RowTemplate affects rows added afterwards, so it has to be set before LoadDetail_Item
        ' adds its rows.
        DGV_item.RowTemplate.Height = 24
    End Sub
    Public Sub LoadDetail_Item(ByVal dtDis As DataTable)
        Column_DGV_ITEM()
        Dim cnt1 As Integer = 0
        Dim abc As String = String.Empty

        ' An empty filter returns every row, sorted on all the fields that make up the merge key.
        ' Because each row is compared only with the one before it, this sort is what brings lines
        ' that belong together into one run.
        For Each DRow As DataRow In dtDis.Select("", "billname,code,rate,disc1,disc2,vdisT1,svdis,vdisT2,svdis1,flg")
            ' The current row's key fields are joined into one string and compared with the
            ' previous row's key held in abc. A different key starts a new grid row.
            If abc <> DRow.Item("billname") & DRow.Item("code") & DRow.Item("flg") & DRow.Item("disc1") & DRow.Item("disc2") & DRow.Item("rate") & DRow.Item("vdisT1") & DRow.Item("svdis") & DRow.Item("vdisT2") & DRow.Item("svdis1") Then
                cnt1 += 1
                DGV_item.Rows.Add()
                With DGV_item.Rows(DGV_item.Rows.Count - 1)
                    .Cells("code").Value = DRow.Item("code")
                    ' sno numbers the grid rows 1, 2, 3 in sorted order, while cnt counts how many
                    ' source lines were folded into this row.
                    .Cells("sno").Value = cnt1
                    .Cells("cnt").Value = 1
                    .Cells("name").Value = DRow.Item("billname")
                    ' Converted quantity is (qty + free) / pack, for example qty 10, free 2, pack
                    ' 6 gives 2. A zero or non-numeric pack gives 0 instead of dividing.
                    If Val(DRow.Item("pack")) > 0 Then
                        .Cells("qtyconv").Value = (Val(DRow.Item("qty") + DRow.Item("free"))) / Val(DRow.Item("pack"))
                    Else
                        .Cells("qtyconv").Value = 0
                    End If
                    .Cells("qty").Value = DRow.Item("qty")
                    .Cells("rate").Value = DRow.Item("rate")
                    .Cells("amount").Value = DRow.Item("rate_qty")
                    ' Visible discounts are stored as text with three decimals and volume
                    ' discounts with two, while the O columns below keep the raw values.
                    .Cells("dis1").Value = Format((DRow.Item("disc1")), "0.000")
                    .Cells("dis2").Value = Format((DRow.Item("disc2")), "0.000")
                    .Cells("Vdis1").Value = Format((DRow.Item("svdis")), "0.00")
                    .Cells("Vdis2").Value = Format((DRow.Item("svdis1")), "0.00")
                    .Cells("VTdis1").Value = DRow.Item("vdisT1")
                    .Cells("VTdis2").Value = DRow.Item("vdisT2")
                    .Cells("Orate").Value = DRow.Item("rate")
                    .Cells("Odis1").Value = DRow.Item("disc1")
                    .Cells("Odis2").Value = DRow.Item("disc2")
                    .Cells("OVdis1").Value = DRow.Item("svdis")
                    .Cells("OVdis2").Value = DRow.Item("svdis1")
                End With
            Else
                ' Same key as the previous line, so the line is added into the last grid row. Rate
                ' and discounts are left as they are because they are part of the key. Appending
                ' String.Empty lets Val read an empty cell as 0, so a qty of 5 plus a line of 3
                ' gives 8, and cnt 1 becomes 2.
                With DGV_item.Rows(DGV_item.Rows.Count - 1)
                    .Cells("cnt").Value = Val(.Cells("cnt").Value & String.Empty) + 1
                    ' A line with no usable pack still adds its qty and amount but adds nothing to
                    ' the converted quantity.
                    If Val(DRow.Item("pack")) > 0 Then
                        .Cells("qtyconv").Value = Val(.Cells("qtyconv").Value & String.Empty) + (Val(DRow.Item("qty") + DRow.Item("free"))) / Val(DRow.Item("pack"))
                    End If
                    .Cells("qty").Value = Val(.Cells("qty").Value & String.Empty) + Val(DRow.Item("qty"))
                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(DRow.Item("rate_qty"))
                End With
            End If
            ' And binds tighter than Or, so the row turns red for S or L with flag R or W, and for
            ' P or D with flag Q or B. flg is part of the key, so every line in a run gives the
            ' same result.
            If (myMdistype = "S" Or myMdistype = "L") And (DRow.Item("flg") = "R" Or DRow.Item("flg") = "W") Or (myMdistype = "P" Or myMdistype = "D") And (DRow.Item("flg") = "Q" Or DRow.Item("flg") = "B") Then : DGV_item.Rows(DGV_item.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red : End If
            ' Remembered for comparison with the next sorted line.
            abc = DRow.Item("billname") & DRow.Item("code") & DRow.Item("flg") & DRow.Item("disc1") & DRow.Item("disc2") & DRow.Item("rate") & DRow.Item("vdisT1") & DRow.Item("svdis") & DRow.Item("vdisT2") & DRow.Item("svdis1")
        Next
    End Sub
#End Region

#Region "COMP DETAIL"
    ''' <summary>
    ''' Builds the same layout as the item grid but has no rate or Orate column and adds a hidden
    ''' gcode column for the group.
    ''' </summary>
    Private Sub Column_DGV_COMP()
        'DGV DETAIL
        DGV_comp.Columns.Clear()
        DGV_comp.Columns.Add("sno", "")
        DGV_comp.Columns.Add("cnt", "")
        DGV_comp.Columns.Add("name", "")
        DGV_comp.Columns.Add("qtyconv", "")
        DGV_comp.Columns.Add("qty", "")
        DGV_comp.Columns.Add("amount", "")
        DGV_comp.Columns.Add("dis1", "")
        DGV_comp.Columns.Add("dis2", "")
        DGV_comp.Columns.Add("Vdis1", "")
        DGV_comp.Columns.Add("VTdis1", "")
        DGV_comp.Columns.Add("Vdis2", "")
        DGV_comp.Columns.Add("VTdis2", "")
        DGV_comp.Columns.Add("gcode", "")
        DGV_comp.Columns.Add("code", "")
        DGV_comp.Columns.Add("Odis1", "")
        DGV_comp.Columns.Add("Odis2", "")
        DGV_comp.Columns.Add("OVdis1", "")
        DGV_comp.Columns.Add("OVdis2", "")

        ' The group code, item code and raw discount columns are kept on the row but not shown.
        DGV_comp.Columns("gcode").Visible = False
        DGV_comp.Columns("code").Visible = False
        DGV_comp.Columns("Odis1").Visible = False
        DGV_comp.Columns("Odis2").Visible = False
        DGV_comp.Columns("OVdis1").Visible = False
        DGV_comp.Columns("OVdis2").Visible = False

        DGV_comp.Columns("sno").Width = lblCompSno.Width : DGV_comp.Columns("sno").Visible = True
        DGV_comp.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_comp.Columns("cnt").Width = lblCompCount.Width : DGV_comp.Columns("cnt").Visible = True
        DGV_comp.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_comp.Columns("name").Width = lblCompName.Width : DGV_comp.Columns("name").Visible = True
        ' As in the item grid, qtyconv is never narrower than its MinimumWidth.
        DGV_comp.Columns("qtyconv").Width = Math.Max(lblCompQtyConv.Width, DGV_comp.Columns("qtyconv").MinimumWidth) : DGV_comp.Columns("qtyconv").Visible = True
        DGV_comp.Columns("qtyconv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_comp.Columns("qty").Width = lblCompQty.Width : DGV_comp.Columns("qty").Visible = True
        DGV_comp.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_comp.Columns("amount").Width = lblCompAmount.Width : DGV_comp.Columns("amount").Visible = True
        DGV_comp.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_comp.Columns("dis1").Width = lblCompDis1.Width : DGV_comp.Columns("dis1").Visible = True
        DGV_comp.Columns("dis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        If Setting.ItemDisc <> "2" Then
            DGV_comp.Columns("dis2").Visible = False
        Else
            DGV_comp.Columns("dis2").Width = lblCompDis2.Width
            DGV_comp.Columns("dis2").Visible = True
            DGV_comp.Columns("dis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        If Setting.VolumeDis1 = "N" Then
            DGV_comp.Columns("Vdis1").Visible = False
            DGV_comp.Columns("VTdis1").Visible = False
        Else
            ' Same 18 wide split between the value and its type as in the item grid.
            DGV_comp.Columns("Vdis1").Width = lblCompVdis1.Width - 18
            DGV_comp.Columns("Vdis1").Visible = True
            DGV_comp.Columns("Vdis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_comp.Columns("VTdis1").Width = 18
            DGV_comp.Columns("VTdis1").Visible = True
        End If

        If Setting.VolumeDis2 = "N" Then
            DGV_comp.Columns("Vdis2").Visible = False
            DGV_comp.Columns("VTdis2").Visible = False
        Else
            DGV_comp.Columns("Vdis2").Width = lblCompVdis2.Width - 18
            DGV_comp.Columns("Vdis2").Visible = True
            DGV_comp.Columns("Vdis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_comp.Columns("VTdis2").Width = 18
            DGV_comp.Columns("VTdis2").Visible = True
        End If
        DGV_comp.RowTemplate.Height = 24
    End Sub
    ''' <summary>
    ''' Totals the transaction lines per parent group instead of per item, using the same
    ''' run-merging method as LoadDetail_Item.
    ''' </summary>
    Public Sub LoadDetail_COMP(ByVal dtDis1 As DataTable)
        Column_DGV_COMP()
        compDt = New DataTable
        ' Working on a copy lets gname be added and gcode be overwritten without changing the
        ' caller's table. The result stays in compDt.
        compDt = dtDis1.Copy
        Dim cnt1 As Integer = 0
        Dim abc As String = String.Empty
        ' The new gname column starts with no value for every row, and only the lookup below fills
        ' it.
        compDt.Columns.Add("gname")
        For Each rows As DataRow In compDt.Rows
            'Finding Parent Code and Parent Name
            For Each rw As DataRow In itemDt.Select("code=" & rows("code"))
                For Each rw2 As DataRow In dtSupportAll.Select("code='" & rw("gcode") & "' and sgcode='GROUP'")
                    rows("gcode") = rw2("code")
                    rows("gname") = rw2("parnam")
                Next
            Next
        Next

        ' The group key leaves out rate, so items in one group that were sold at different rates
        ' still merge, and their rate_qty amounts are summed.
        For Each DRow As DataRow In compDt.Select("", "gname,gcode,disc1,disc2,vdisT1,svdis,vdisT2,svdis1,flg")
            If abc <> DRow.Item("gname") & DRow.Item("gcode") & DRow.Item("flg") & DRow.Item("disc1") & DRow.Item("disc2") & DRow.Item("vdisT1") & DRow.Item("svdis") & DRow.Item("vdisT2") & DRow.Item("svdis1") Then
                cnt1 += 1
                DGV_comp.Rows.Add()
                With DGV_comp.Rows(DGV_comp.Rows.Count - 1)
                    ' Only the group code is stored in this row. The hidden code column is left
                    ' empty because one row may cover many items.
                    .Cells("gcode").Value = DRow.Item("gcode")
                    .Cells("sno").Value = cnt1
                    .Cells("cnt").Value = 1
                    .Cells("name").Value = DRow.Item("gname")
                    If Val(DRow.Item("pack")) > 0 Then
                        .Cells("qtyconv").Value = (Val(DRow.Item("qty") + DRow.Item("free"))) / Val(DRow.Item("pack"))
                    Else
                        .Cells("qtyconv").Value = 0
                    End If
                    .Cells("qty").Value = DRow.Item("qty")
                    .Cells("amount").Value = DRow.Item("rate_qty")
                    .Cells("dis1").Value = Format((DRow.Item("disc1")), "0.000")
                    .Cells("dis2").Value = Format((DRow.Item("disc2")), "0.000")
                    .Cells("Vdis1").Value = Format((DRow.Item("svdis")), "0.00")
                    .Cells("Vdis2").Value = Format((DRow.Item("svdis1")), "0.00")
                    .Cells("VTdis1").Value = DRow.Item("vdisT1")
                    .Cells("VTdis2").Value = DRow.Item("vdisT2")
                    .Cells("Odis1").Value = DRow.Item("disc1")
                    .Cells("Odis2").Value = DRow.Item("disc2")
                    .Cells("OVdis1").Value = DRow.Item("svdis")
                    .Cells("OVdis2").Value = DRow.Item("svdis1")
                End With
            Else
                ' Adds the line into the current group row in the same way as the item grid.
                With DGV_comp.Rows(DGV_comp.Rows.Count - 1)
                    .Cells("cnt").Value = Val(.Cells("cnt").Value & String.Empty) + 1
                    If Val(DRow.Item("pack")) > 0 Then
                        .Cells("qtyconv").Value = Val(.Cells("qtyconv").Value & String.Empty) + (Val(DRow.Item("qty") + DRow.Item("free"))) / Val(DRow.Item("pack"))
                    End If
                    .Cells("qty").Value = Val(.Cells("qty").Value & String.Empty) + Val(DRow.Item("qty"))
                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(DRow.Item("rate_qty"))
                End With
            End If
            ' Same red-row rule as the item grid. flg is part of the group key too, so the colour
            ' is the same for every line in a run.
            If (myMdistype = "S" Or myMdistype = "L") And (DRow.Item("flg") = "R" Or DRow.Item("flg") = "W") Or (myMdistype = "P" Or myMdistype = "D") And (DRow.Item("flg") = "Q" Or DRow.Item("flg") = "B") Then : DGV_comp.Rows(DGV_comp.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
            End If
            ' Remembered for comparison with the next sorted line.
            abc = DRow.Item("gname") & DRow.Item("gcode") & DRow.Item("flg") & DRow.Item("disc1") & DRow.Item("disc2") & DRow.Item("vdisT1") & DRow.Item("svdis") & DRow.Item("vdisT2") & DRow.Item("svdis1")
        Next
    End Sub
#End Region

End Class
