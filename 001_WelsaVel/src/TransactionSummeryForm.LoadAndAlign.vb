' Sizes and arranges the transaction summary window, which shows items, companies and taxes on
' three tab pages, each with a strip of header labels above a grid. AlignMe runs from the Load
' handler. It fits the form to global screen measurements, then lays out each header strip from
' its right edge leftward, so columns switched off in Setting shrink to zero width and the name
' label takes the space that is left. Column_DGV_TAX builds the tax grid's columns from those
' label widths so grid cells line up under their headers, which means it depends on AlignMe having
' run first.
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layout runs once on Load, before the form is first shown.
    ''' </summary>
    Private Sub TransactionSummeryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub
    Private Sub AlignMe()
        ' The size comes from globals set elsewhere and is 50 pixels smaller than them. Left
        ' centers against mainwidth and Top against mainheight, while the height comes from
        ' mainheight2. For mainwidth 1366 the width is 1316 and Left is (1366 - 1316) / 2 = 25.
        ' "/" yields a Double, which is rounded when stored in the Integer property.
        Me.Width = mainwidth - 50
        Me.Height = mainheight2 - 50
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        Me.BackColor = Color.White
        lblTitle.BackColor = Color.Black
        lblTitle.Height = 25
        ' The search panel is pinned to the bottom edge at full width and keeps its designer
        ' height. panelMain's height is derived from its Top, so the search panel must be placed
        ' first.
        panelSearch.Left = 0
        panelSearch.Width = Me.Width
        panelSearch.Top = Me.Height - panelSearch.Height
        lblSearch.Text = ""

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        ' panelMain fills the gap between the title and the search panel; the +1 makes it overlap
        ' the search panel by one pixel.
        panelMain.Height = panelSearch.Top - panelMain.Top + 1
        panelMain.Width = Me.Width

        ' The tab control is shifted up and left and made 10 pixels larger than panelMain, so its
        ' outer edges fall outside the panel's visible area.
        tabControl1.Left = -5
        tabControl1.Top = -2
        tabControl1.Height = panelMain.Height + 10
        tabControl1.Width = panelMain.Width + 10
        tpItemDis.BackColor = Me.BackColor
        tpCompany.BackColor = Me.BackColor
        tpTax.BackColor = Me.BackColor
        ' Item header: fixed labels are chained left to right from x = 5, and the remaining labels
        ' are chained right to left from the panel's right edge.
        panelHeadItem.Left = 0
        panelHeadItem.Top = -2
        panelHeadItem.Width = panelMain.Width
        lblItemSno.Left = 5
        lblItemCount.Left = lblItemSno.Left + lblItemSno.Width
        lblItemName.Left = lblItemCount.Left + lblItemCount.Width
        ' A switched-off column keeps its place in the chain but with width 0, so the next label's
        ' Left equals this one's. With panel width 1316 and lblItemVdis2 80 wide, Left is 1316 -
        ' 80 - 5 = 1231. With VolumeDis2 "N" it is 1311, and lblItemVdis1 ends there.
        If Setting.VolumeDis2 = "N" Then
            lblItemVdis2.Width = 0
            lblItemVdis2.Visible = False
        End If
        lblItemVdis2.Left = panelHeadItem.Width - lblItemVdis2.Width - 5
        If Setting.VolumeDis1 = "N" Then
            lblItemVdis1.Width = 0
            lblItemVdis1.Visible = False
        End If
        lblItemVdis1.Left = lblItemVdis2.Left - lblItemVdis1.Width
        ' The second item discount shows only when ItemDisc is exactly "2"; lblItemDis1 is not
        ' hidden in any case.
        If Setting.ItemDisc <> "2" Then
            lblItemDis2.Width = 0
            lblItemDis2.Visible = False
        End If
        lblItemDis2.Left = lblItemVdis1.Left - lblItemDis2.Width
        lblItemDis1.Left = lblItemDis2.Left - lblItemDis1.Width
        lblItemAmount.Left = lblItemDis1.Left - lblItemAmount.Width
        lblRate.Left = lblItemAmount.Left - lblRate.Width
        lblItemQty.Left = lblRate.Left - lblItemQty.Width
        ' When shown, the converted-quantity label uses the second unit's name as its caption.
        ' Otherwise it gets width 0, so the name label stretches up to lblItemQty.
        If Setting.ShowStockInSecondUnitIfConv = "Y" Then
            lblItemQtyConv.Visible = True
            lblItemQtyConv.Left = lblItemQty.Left - lblItemQtyConv.Width
            lblItemQtyConv.Text = Setting.Head2unit
        Else
            lblItemQtyConv.Width = 0
            lblItemQtyConv.Left = lblItemQty.Left - lblItemQtyConv.Width
        End If
        ' The name label absorbs all width between the count label and the first right-chained
        ' label, so it grows or shrinks with the enabled columns.
        lblItemName.Width = lblItemQtyConv.Left - lblItemName.Left


        ' Editor text boxes sit over their header labels and start hidden, with Left 2 pixels
        ' inside the label. The discount boxes copy the label widths, so a hidden discount label
        ' also yields a zero-width box.
        txtRate.Width = lblRate.Width
        txtRate.Left = lblRate.Left
        txtRate.Visible = False
        txtDis1.Width = lblItemDis1.Width
        txtDis2.Width = lblItemDis2.Width
        txtDis1.Left = lblItemDis1.Left + 2
        txtDis2.Left = lblItemDis2.Left + 2
        txtDis1.BackColor = Color.DimGray
        txtDis2.BackColor = Color.DimGray
        txtDis1.Visible = False
        txtDis2.Visible = False

        ' Each volume discount has a value box with its type box placed directly to its right.
        txtVDis1.Left = lblItemVdis1.Left + 2
        txtVTDis1.Left = txtVDis1.Left + txtVDis1.Width
        txtVDis2.Left = lblItemVdis2.Left + 2
        txtVTDis2.Left = txtVDis2.Left + txtVDis2.Width
        txtVDis1.BackColor = Color.DimGray
        txtVTDis1.BackColor = Color.DimGray
        txtVDis2.BackColor = Color.DimGray
        txtVTDis2.BackColor = Color.DimGray
        txtVDis1.Visible = False
        txtVTDis1.Visible = False
        txtVDis2.Visible = False
        txtVTDis2.Visible = False
        ' The company header follows the same right-to-left chain as the item header, but it has
        ' no rate label, so lblCompQty sits directly left of the amount.
        panelHeadComp.Left = 0
        panelHeadComp.Top = -2
        panelHeadComp.Width = panelMain.Width
        lblCompSno.Left = 5
        lblCompCount.Left = lblCompSno.Left + lblCompSno.Width
        lblCompName.Left = lblCompCount.Left + lblCompCount.Width
        If Setting.VolumeDis2 = "N" Then
            lblCompVdis2.Width = 0
            lblCompVdis2.Visible = False
        End If
        lblCompVdis2.Left = panelHeadComp.Width - lblCompVdis2.Width - 5
        If Setting.VolumeDis1 = "N" Then
            lblCompVdis1.Width = 0
            lblCompVdis1.Visible = False
        End If
        lblCompVdis1.Left = lblCompVdis2.Left - lblCompVdis1.Width
        If Setting.ItemDisc <> "2" Then
            lblCompDis2.Width = 0
            lblCompDis2.Visible = False
        End If
        lblCompDis2.Left = lblCompVdis1.Left - lblCompDis2.Width
        lblCompDis1.Left = lblCompDis2.Left - lblCompDis1.Width
        lblCompAmount.Left = lblCompDis1.Left - lblCompAmount.Width
        lblCompQty.Left = lblCompAmount.Left - lblCompQty.Width
        If Setting.ShowStockInSecondUnitIfConv = "Y" Then
            lblCompQtyConv.Visible = True
            lblCompQtyConv.Left = lblCompQty.Left - lblCompQtyConv.Width
            lblCompQtyConv.Text = Setting.Head2unit
        Else
            lblCompQtyConv.Width = 0
            lblCompQtyConv.Left = lblCompQty.Left - lblCompQtyConv.Width
        End If
        lblCompName.Width = lblCompQtyConv.Left - lblCompName.Left
        panelHeadTax.Left = 0
        panelHeadTax.Top = -2
        panelHeadTax.Width = panelMain.Width
        lblTaxSno.Left = 5
        lblTaxCount.Left = lblTaxSno.Left + lblTaxSno.Width
        ' In GST mode the tax header is relabelled, and its tax percent and tax amount labels are
        ' widened to 160 and 200 before any position is computed, so the chain below uses those
        ' widths.
        If meAsGST = "yes" Then
            lblTaxType.Text = "HSN/SAC"
            lblTaxTax.Text = "GST %"
            lblTaxTax.Width = 160
            lblTAxTaxAmo.Text = "GST Amt."
            lblTAxTaxAmo.Width = 200
        End If
        lblTaxType.Left = lblTaxCount.Left + lblTaxCount.Width
        If Setting.VolumeDis2 = "N" Then
            lblTaxVdis2.Width = 0
            lblTaxVdis2.Visible = False
        End If
        lblTaxVdis2.Left = panelHeadTax.Width - lblTaxVdis2.Width - 5
        If Setting.VolumeDis1 = "N" Then
            lblTaxVdis1.Width = 0
            lblTaxVdis1.Visible = False
        End If
        lblTaxVdis1.Left = lblTaxVdis2.Left - lblTaxVdis1.Width
        If Setting.ItemDisc <> "2" Then
            lblTaxDis2.Width = 0
            lblTaxDis2.Visible = False
        End If
        lblTaxDis2.Left = lblTaxVdis1.Left - lblTaxDis2.Width
        lblTaxDis1.Left = lblTaxDis2.Left - lblTaxDis1.Width
        ' Unlike the other tabs, the tax amount label sits between the first discount and the
        ' taxable amount.
        lblTAxTaxAmo.Left = lblTaxDis1.Left - lblTAxTaxAmo.Width
        lblTaxAmount.Left = lblTAxTaxAmo.Left - lblTaxAmount.Width
        lblTaxQty.Left = lblTaxAmount.Left - lblTaxQty.Width
        If Setting.ShowStockInSecondUnitIfConv = "Y" Then
            lblTaxQtyConv.Visible = True
            lblTaxQtyConv.Left = lblTaxQty.Left - lblTaxQtyConv.Width
            lblTaxQtyConv.Text = Setting.Head2unit
        Else
            lblTaxQtyConv.Width = 0
            lblTaxQtyConv.Left = lblTaxQty.Left - lblTaxQtyConv.Width
        End If
        ' Tax percent sits left of the converted-quantity label, and the tax type label then fills
        ' the span back to the count label.
        lblTaxTax.Left = lblTaxQtyConv.Left - lblTaxTax.Width
        lblTaxType.Width = lblTaxTax.Left - lblTaxType.Left


        ' All three grids take the form's background. Alternate rows are 10 lower on each channel,
        ' so on white (255, 255, 255) they become (245, 245, 245), built with RGB and read back
        ' through ColorTranslator.FromOle.
        SharedFunctions.FormatDataGridView(DGV_item, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DimGray, Color.White, 4)
        DGV_item.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        SharedFunctions.FormatDataGridView(DGV_comp, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DimGray, Color.White, 4)
        DGV_comp.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        SharedFunctions.FormatDataGridView(DGV_tax, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DimGray, Color.White, 2)
        DGV_tax.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        ' Each grid starts 5 pixels from the left and 5 pixels below its header strip.
        DGV_item.Left = 5
        DGV_item.Top = panelHeadItem.Height + 5
        DGV_comp.Left = 5

        DGV_comp.Top = panelHeadComp.Height + 5
        DGV_tax.Left = 5
        DGV_tax.Top = panelHeadTax.Height + 5
        ' The volume discount panel starts hidden and is centered horizontally only; its Top stays
        ' as designed.
        panelVolumeDis.Visible = False

        panelVolumeDis.Left = (Me.Width - panelVolumeDis.Width) / 2
        ' Captions are filled only when VolumeDisAsk is "Y". "L" shows LumSum, "U" shows UnitWise,
        ' and any other enabled code shows No.
        If Setting.VolumeDisAsk = "Y" Then
            If Setting.VolumeDis1 <> "N" Then
                lblVDis1Hed.Visible = True
                txtVTDis1.Text = IIf(Setting.VolumeDis1 = "L", "LumSum", IIf(Setting.VolumeDis1 = "U", "UnitWise", "No"))
            Else
                txtVDis1.Visible = False
                lblVDis1Hed.Visible = False
                txtVTDis1.Visible = False
            End If
            If Setting.VolumeDis2 <> "N" Then
                lblVDis2Hed.Visible = True
                txtVTDis2.Text = IIf(Setting.VolumeDis2 = "L", "LumSum", IIf(Setting.VolumeDis2 = "U", "UnitWise", "No"))
            Else
                lblVDis2Hed.Visible = False
            End If
        End If
        ' The save panel and the shadow panel start hidden, and the save panel is centered both
        ' ways on the form.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds the tax grid's columns from scratch. Columns are added in the same left-to-right
    ''' order as the tax header labels, with empty header text because the label strip acts as the
    ''' column header. Widths are read from labels that AlignMe sizes, so calling this before
    ''' AlignMe would use designer widths.
    ''' </summary>
    Private Sub Column_DGV_TAX()
        DGV_tax.Columns.Clear()
        DGV_tax.Columns.Add("sno", "")
        DGV_tax.Columns.Add("cnt", "")
        DGV_tax.Columns.Add("name", "")
        DGV_tax.Columns.Add("taxtype", "")
        DGV_tax.Columns.Add("taxp", "")
        DGV_tax.Columns.Add("taxp1", "")
        DGV_tax.Columns.Add("qtyconv", "")
        DGV_tax.Columns.Add("qty", "")
        DGV_tax.Columns.Add("amount", "")
        DGV_tax.Columns.Add("tax", "")
        DGV_tax.Columns.Add("tax1", "")
        DGV_tax.Columns.Add("dis1", "")
        DGV_tax.Columns.Add("dis2", "")
        DGV_tax.Columns.Add("Vdis1", "")
        DGV_tax.Columns.Add("VTdis1", "")
        DGV_tax.Columns.Add("Vdis2", "")
        DGV_tax.Columns.Add("VTdis2", "")
        DGV_tax.Columns.Add("otax", "")
        DGV_tax.Columns.Add("ossta", "")
        DGV_tax.Columns.Add("Odis1", "")
        DGV_tax.Columns.Add("Odis2", "")
        DGV_tax.Columns.Add("OVdis1", "")
        DGV_tax.Columns.Add("OVdis2", "")
        ' These columns stay hidden unless shown below. taxtype, taxp1 and tax1 can appear only in
        ' GST mode, while otax, ossta and the O-prefixed columns are never shown, so the values
        ' they carry are not displayed.
        DGV_tax.Columns("taxtype").Visible = False
        DGV_tax.Columns("taxp1").Visible = False
        DGV_tax.Columns("tax1").Visible = False
        DGV_tax.Columns("otax").Visible = False
        DGV_tax.Columns("ossta").Visible = False
        DGV_tax.Columns("Odis1").Visible = False
        DGV_tax.Columns("Odis2").Visible = False
        DGV_tax.Columns("OVdis1").Visible = False
        DGV_tax.Columns("OVdis2").Visible = False
        DGV_tax.Columns("sno").Width = lblTaxSno.Width
        DGV_tax.Columns("sno").Visible = True
        DGV_tax.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_tax.Columns("cnt").Width = lblTaxCount.Width
        DGV_tax.Columns("cnt").Visible = True
        DGV_tax.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' In GST mode the HSN/SAC label spans two columns. name gets 100 pixels less and taxtype
        ' takes those 100, so together they match lblTaxType.
        If meAsGST = "yes" Then
            DGV_tax.Columns("name").Width = lblTaxType.Width - 100
            DGV_tax.Columns("name").Visible = True
            DGV_tax.Columns("taxtype").Width = 100
            DGV_tax.Columns("taxtype").Visible = True
        Else
            DGV_tax.Columns("name").Width = lblTaxType.Width
            DGV_tax.Columns("name").Visible = True
        End If
        ' For the LOCAL GST type, tax percent and tax amount are each split into two equal columns
        ' under one label. With AlignMe's widths that is 80 + 80 under the 160-pixel label and 100
        ' + 100 under the 200-pixel label. Otherwise only the first column shows, at full width.
        If meAsGST = "yes" And meAsGSTtype = "LOCAL" Then
            DGV_tax.Columns("taxp").Width = lblTaxTax.Width / 2
            DGV_tax.Columns("taxp").Visible = True
            DGV_tax.Columns("taxp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_tax.Columns("taxp1").Width = lblTaxTax.Width / 2
            DGV_tax.Columns("taxp1").Visible = True
            DGV_tax.Columns("taxp1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            DGV_tax.Columns("taxp").Width = lblTaxTax.Width
            DGV_tax.Columns("taxp").Visible = True
            DGV_tax.Columns("taxp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' The label can be 0 wide when the second unit is off, and a grid column cannot be
        ' narrower than its MinimumWidth, so the larger value is used. The column stays visible in
        ' both cases.
        DGV_tax.Columns("qtyconv").Width = Math.Max(lblTaxQtyConv.Width, DGV_tax.Columns("qtyconv").MinimumWidth)
        DGV_tax.Columns("qtyconv").Visible = True
        DGV_tax.Columns("qtyconv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_tax.Columns("qty").Width = lblTaxQty.Width
        DGV_tax.Columns("qty").Visible = True
        DGV_tax.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_tax.Columns("amount").Width = lblTaxAmount.Width
        DGV_tax.Columns("amount").Visible = True
        DGV_tax.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        If meAsGST = "yes" And meAsGSTtype = "LOCAL" Then
            DGV_tax.Columns("tax").Width = lblTAxTaxAmo.Width / 2
            DGV_tax.Columns("tax").Visible = True
            DGV_tax.Columns("tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_tax.Columns("tax1").Width = lblTAxTaxAmo.Width / 2
            DGV_tax.Columns("tax1").Visible = True
            DGV_tax.Columns("tax1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            DGV_tax.Columns("tax").Width = lblTAxTaxAmo.Width
            DGV_tax.Columns("tax").Visible = True
            DGV_tax.Columns("tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        DGV_tax.Columns("dis1").Width = lblTaxDis1.Width
        DGV_tax.Columns("dis1").Visible = True
        DGV_tax.Columns("dis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Disabled discount columns are hidden without touching their width, so their label's zero
        ' width is never assigned to a column.
        If Setting.ItemDisc <> "2" Then
            DGV_tax.Columns("dis2").Visible = False
        Else
            DGV_tax.Columns("dis2").Width = lblTaxDis2.Width
            DGV_tax.Columns("dis2").Visible = True
            DGV_tax.Columns("dis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' Each enabled volume discount uses its label's width minus 18 for the value and 18 for
        ' the type column beside it, mirroring the value and type text box pair over the header.
        If Setting.VolumeDis1 = "N" Then
            DGV_tax.Columns("Vdis1").Visible = False
            DGV_tax.Columns("VTdis1").Visible = False
        Else
            DGV_tax.Columns("Vdis1").Width = lblTaxVdis1.Width - 18
            DGV_tax.Columns("Vdis1").Visible = True
            DGV_tax.Columns("Vdis1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_tax.Columns("VTdis1").Width = 18
            DGV_tax.Columns("VTdis1").Visible = True
        End If
        If Setting.VolumeDis2 = "N" Then
            DGV_tax.Columns("Vdis2").Visible = False
            DGV_tax.Columns("VTdis2").Visible = False
        Else
            DGV_tax.Columns("Vdis2").Width = lblTaxVdis2.Width - 18
            DGV_tax.Columns("Vdis2").Visible = True
            DGV_tax.Columns("Vdis2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_tax.Columns("VTdis2").Width = 18
            DGV_tax.Columns("VTdis2").Visible = True
        End If
        ' Applies to rows added after this point; rows already present keep their height.
        DGV_tax.RowTemplate.Height = 24
    End Sub
End Class
