' Builds the screen layout for a GST input book report: it titles the form, shows a fixed set of
' header labels, stacks them leftward from the form's right edge, then sizes the column panels and
' grid columns from those labels so everything lines up. Label widths and positions must be set
' first, because the panels and the DataGridView columns copy their Left and Width values from the
' labels. The grid is cleared and rebuilt on each call, with thirteen visible columns in header
' order followed by hidden columns that carry extra row values. Grid height is snapped to the
' 25-pixel row height so only whole rows show.
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    'GST INPUT BOOK
    Public Sub Align_DGV_GST_InputBook()
        lblTitle.Text = "GST- INPUT BOOK"

        ' Clearing first lets the method run again without piling a second set of columns onto the
        ' grid; Ind then counts display positions from zero.
        DGVN.Columns.Clear()
        Dim Ind As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' Visibility is set explicitly so this layout does not depend on whatever state the form's
        ' labels and panels were last left in.
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = True
        lblInfo7.Visible = True

        lblNVal.Visible = True
        lblNTaxVal.Visible = True

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = True
        panelInfo7.Visible = True

        panelNValue.Visible = True
        panelRTax.Visible = True
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "Name"

        ' Every header label below takes lblMonth's Top, so the whole header row shares the
        ' vertical position of the Name header.
        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = "Number"
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Amount"
        lblInfo4.Width = 130

        lblInfo5.Text = "Doc. Type"
        lblInfo5.Width = 50

        lblInfo6.Text = "Rate"
        lblInfo6.Width = 50
        lblInfo6.TextAlign = ContentAlignment.MiddleLeft

        ' Three header captions are stacked on separate lines, with a smaller font so all three
        ' fit in the label's height.
        lblInfo7.Text = "To Account" + vbCrLf + "Hsn/Sac" + vbCrLf + "Description"
        lblInfo7.Width = 130
        lblInfo7.TextAlign = ContentAlignment.MiddleLeft
        lblInfo7.Font = New Font("Calibri", 8, FontStyle.Regular)

        lblAssVal.Text = "Taxable Value"
        lblAssVal.Width = 120

        lblTaxVal.Text = "I-GST"
        lblTaxVal.Width = 100

        lblRAssVal.Text = "S-GST"
        lblRAssVal.Width = 100

        lblRTaxVal.Text = "C-GST"
        lblRTaxVal.Width = 100

        lblNVal.Text = "TOTAL GST"
        lblNVal.Width = 110

        lblNTaxVal.Text = "CESS"
        lblNTaxVal.Width = 110

        lblNTaxVal.Top = lblMonth.Top
        lblNVal.Top = lblMonth.Top
        lblRTaxVal.Top = lblMonth.Top
        lblRAssVal.Top = lblMonth.Top
        lblTaxVal.Top = lblMonth.Top
        lblAssVal.Top = lblMonth.Top

        lblInfo6.Top = lblMonth.Top
        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' Labels are chained right to left, each one's Left being its right-hand neighbour's Left
        ' minus its own width. The thirteen widths add up to 1400, so on an 1800-pixel form the
        ' CESS label starts at 1680, TOTAL GST at 1570, and GSTIN ends up at 1800 - 10 - 1400 =
        ' 390.
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width
        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width
        lblInfo7.Left = lblAssVal.Left - lblInfo7.Width
        lblInfo6.Left = lblInfo7.Left - lblInfo6.Width
        lblInfo5.Left = lblInfo6.Left - lblInfo5.Width
        lblInfo4.Left = lblInfo5.Left - lblInfo4.Width
        lblInfo3.Left = lblInfo4.Left - lblInfo3.Width
        lblInfo2.Left = lblInfo3.Left - lblInfo2.Width
        lblInfo1.Left = lblInfo2.Left - lblInfo1.Width
        ' The Name header takes whatever space is left between x = 10 and the GSTIN label; in the
        ' 1800-pixel example it is 380 pixels wide.
        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Each value panel starts 3 pixels right of a header label: panelNValue under CESS,
        ' panelRTax under TOTAL GST, panelRvalue under C-GST, panelTaxValue under S-GST and
        ' panelAssValue under I-GST.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3

        panelName.Left = lblAssVal.Left
        panelInfo1.Left = lblInfo1.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left
        panelInfo6.Left = lblInfo6.Left
        panelInfo7.Left = lblInfo7.Left

        ' All panels start at panelHeader's Top, so they share one top edge beneath the header.
        panelNValue.Top = panelHeader.Top
        panelRTax.Top = panelNValue.Top
        panelRvalue.Top = panelNValue.Top
        panelTaxValue.Top = panelNValue.Top
        panelAssValue.Top = panelNValue.Top
        panelName.Top = panelNValue.Top
        panelInfo1.Top = panelNValue.Top
        panelInfo2.Top = panelNValue.Top
        panelInfo3.Top = panelNValue.Top
        panelInfo4.Top = panelNValue.Top
        panelInfo5.Top = panelNValue.Top
        panelInfo6.Top = panelNValue.Top
        panelInfo7.Top = panelNValue.Top

        ' The footer is pinned 30 pixels above the form's bottom edge, and each panel then
        ' stretches down to meet the footer's top.
        PanelFooter.Top = Me.Height - PanelFooter.Height - 30

        panelNValue.Height = PanelFooter.Top - panelNValue.Top
        panelRTax.Height = panelNValue.Height
        panelRvalue.Height = panelNValue.Height
        panelTaxValue.Height = panelNValue.Height
        panelAssValue.Height = panelNValue.Height
        panelName.Height = panelNValue.Height
        panelInfo1.Height = panelNValue.Height
        panelInfo2.Height = panelNValue.Height
        panelInfo3.Height = panelNValue.Height
        panelInfo4.Height = panelNValue.Height
        panelInfo5.Height = panelNValue.Height
        panelInfo6.Height = panelNValue.Height
        panelInfo7.Height = panelNValue.Height

        ' Int floors the available height to whole 25-pixel rows, matching RowTemplate.Height
        ' below. For example, 612 pixels of space gives Int(24.48) = 24 rows, so the grid is 600
        ' high. The next line centres the grid in the leftover space: Panel6.Height + (612 - 600)
        ' / 2 = Panel6.Height + 6.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25)
        DGVN.Left = 10
        DGVN.Top = CInt(Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2))

        DGVN.BackgroundColor = colorMybaseBack

        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows use the base colour darkened by 10 on each channel; RGB packs the
        ' channels in OLE order, which FromOle converts back to a Color.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25
        ' DisplayedCells lets rows that contain wrapped text grow taller than the 25-pixel
        ' template.
        DGVN.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells

        ' Each visible column copies its width from the header label above it and takes the next
        ' DisplayIndex, so the grid stays aligned with the header row and appears in the same
        ' order.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = Ind
        ' Math.Max keeps the Name column at least as wide as the column's MinimumWidth, even when
        ' little room is left for the Name header.
        DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth)
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Ind += 1

        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = Ind
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        Ind += 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = Ind
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        Ind += 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = Ind
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        Ind += 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = Ind
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").DisplayIndex = Ind
        DGVN.Columns("doctype").Width = lblInfo5.Width
        DGVN.Columns("doctype").Visible = True
        DGVN.Columns("doctype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Ind += 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = Ind
        DGVN.Columns("rate").Width = lblInfo6.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("account", "account")
        DGVN.Columns("account").DisplayIndex = Ind
        DGVN.Columns("account").Width = lblInfo7.Width
        DGVN.Columns("account").Visible = True
        DGVN.Columns("account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The account column wraps so the three-line To Account / Hsn/Sac / Description content
        ' fits within its 130-pixel width.
        DGVN.Columns("account").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Ind += 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = Ind
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = Ind
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = Ind
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = Ind
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = Ind
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Ind += 1

        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = Ind
        ' The last visible column gets 2 extra pixels beyond its label's width, and Ind is not
        ' advanced after it because no further visible column follows.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The columns from here on are hidden and get no DisplayIndex, so they come after the
        ' visible ones. They hold per-row values without taking up screen space.
        DGVN.Columns.Add("acname", "acname")
        DGVN.Columns("acname").Visible = False

        DGVN.Columns.Add("hsnsac", "hsnsac")
        DGVN.Columns("hsnsac").Visible = False

        DGVN.Columns.Add("hsndesc", "hsndesc")
        DGVN.Columns("hsndesc").Visible = False

        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False
        DGVN.Columns.Add("voucher", "voucher")
        DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType")
        DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid")
        DGVN.Columns("unid").Visible = False

        ' Wrapping is turned on for every cell, which together with DisplayedCells auto-sizing
        ' lets any long value make its row taller.
        DGVN.DefaultCellStyle.WrapMode = DataGridViewTriState.True

    End Sub


End Class
