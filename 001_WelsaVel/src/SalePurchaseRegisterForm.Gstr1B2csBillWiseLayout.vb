' Builds the on-screen layout for a bill-wise B2CS GST register, adding no rows itself. Header
' labels are titled, sized and chained leftward from the form's right edge, column panels are
' placed from those label positions, and the DGVN grid is rebuilt with one visible column per
' header. Each visible column copies its width from its header label, so the label geometry has to
' be settled before the columns are added. Eight hidden columns are appended last, for row values
' that are not displayed.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Align_DGV_Fill_GstR1_Sales_B2CS_BillWiseDetails()
        lblTitle.Text = "GST- B2CS REGISTER"
        ' Dropping every column from any earlier layout means name lookups such as Columns("NAME")
        ' below resolve to the columns this method adds.
        DGVN.Columns.Clear()
        ' colNo sets DisplayIndex for the visible columns only, running from 0 for NAME to 10 for
        ' ntax.
        Dim colNo As Integer = 0
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        ' Only five info slots are used here, so slots 6 and 7 and their panels are hidden.
        lblInfo6.Visible = False
        lblInfo7.Visible = False

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "Name"
        ' Every header label is later aligned to lblMonth's top, which first takes the top of the
        ' Name header so all headings share one row.
        lblMonth.Top = lblParticularsHed.Top
        lblInfo1.Text = "GSTIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = "Inv.No."
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Inv.Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Bill Amount"
        lblInfo4.Width = 130

        lblInfo5.Text = "Rate"
        lblInfo5.Width = 50
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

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
        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' Each label's Left is the Left of the label to its right minus its own width, so the
        ' labels sit edge to edge. The eleven widths add up to 1220 px, and with the 10 px right
        ' margin lblInfo1.Left is Me.Width - 1230. For a form 1400 wide, CESS starts at 1280,
        ' TOTAL GST at 1170, C-GST at 1070, S-GST at 970, I-GST at 870, Taxable Value at 750, and
        ' GSTIN at 170.
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width

        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width

        lblInfo5.Left = lblAssVal.Left - lblInfo5.Width
        lblInfo4.Left = lblInfo5.Left - lblInfo4.Width
        lblInfo3.Left = lblInfo4.Left - lblInfo3.Width
        lblInfo2.Left = lblInfo3.Left - lblInfo2.Width
        lblInfo1.Left = lblInfo2.Left - lblInfo1.Width

        lblParticularsHed.Left = 10
        ' The Name header fills the gap from x = 10 up to the GSTIN label, so it is the only width
        ' that follows the form size. A 1400 px form gives 170 - 10 = 160, and a narrower form
        ' shrinks it.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' The value panels start 3 px right of a label, one label to the left of what their names
        ' suggest. panelNValue sits under CESS, panelRTax under TOTAL GST, and panelRvalue,
        ' panelTaxValue and panelAssValue under C-GST, S-GST and I-GST. panelName lines up exactly
        ' with Taxable Value.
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

        ' All panels take the full form height from the header's top, so they run down behind the
        ' whole grid area.
        panelNValue.Height = Me.Height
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

        ' The space below Panel6 is cut down to a whole number of 25 px rows, matching
        ' RowTemplate.Height. For example, 437 px available gives Int(17.48) = 17 rows, so the
        ' grid is 425 px tall.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25)
        DGVN.Left = 10
        ' The leftover space is split evenly above and below the grid. In the 437 px case, (437 -
        ' 425) / 2 = 6, so the grid starts 6 px below Panel6.
        DGVN.Top = CInt(Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)
        DGVN.BackgroundColor = colorMybaseBack

        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana",
                ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' These two settings come after the shared formatting call, so they are the values left in
        ' place. Alternate rows are drawn 10 units darker in each RGB channel than the base
        ' background.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' Each visible column copies the width of the header above it so cells line up under their
        ' headings. The mapping is igst to lblTaxVal, sgst to lblRAssVal, cgst to lblRTaxVal,
        ' namount to TOTAL GST and ntax to CESS.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colNo
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colNo = colNo + 1

        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = colNo
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        colNo = colNo + 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = colNo
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        colNo = colNo + 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = colNo
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        colNo = colNo + 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = colNo
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = colNo
        DGVN.Columns("rate").Width = lblInfo5.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = colNo
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = colNo
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = colNo
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = colNo
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' C-GST amounts stand out because cgst is the only column drawn in dark blue.
        DGVN.Columns("cgst").DefaultCellStyle.ForeColor = Color.DarkBlue
        colNo = colNo + 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = colNo
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colNo = colNo + 1

        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = colNo
        ' The last visible column is 2 px wider than its CESS header.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The hidden columns get no DisplayIndex, so they keep the order they were added in, after
        ' ntax. They can hold a value per row without taking any screen width.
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

    End Sub
End Class
