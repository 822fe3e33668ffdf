' Switches the shared register form to a GST reverse-charge book layout. It sets header captions
' and widths and chains the headers leftward from the form's right edge. It then lines up the
' column panels under those headers and sizes the grid to whole rows. Finally it rebuilds the
' grid's columns so each visible column is as wide as the header above it. Rows must be loaded
' after this runs, because the named columns they fill are created here.
Imports System.ComponentModel
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ' Class level variables for color values


    Sub Align_DGV_GST_RCMBook()
        Me.lblTitle.Text = "GST- RCM BOOK"
        ' Removing every column first lets the method rebuild the grid from nothing on each call,
        ' so the names added below never collide with columns from an earlier layout.
        DGVN.Columns.Clear()
        ' var is the display position of the next visible column; it is raised after each one, so
        ' DisplayIndex runs from 0 to 12 in the order the columns are added.
        Dim var As Integer
        var = 0
        ' Panel6 is pinned to the top-left and spans the form's width; its Height is used further
        ' down to place the grid.
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' Every info label and panel is made visible here, whatever its earlier state, so this
        ' view never depends on what was shown before.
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
        ' lblMonth takes the Name header's top and then acts as the reference row for every other
        ' header.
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
        ' The account header stacks three captions on separate lines, so it gets a smaller font
        ' than the other headers.
        lblInfo7.Text = "To Account" & vbCrLf & "Hsn/Sac" & vbCrLf & "Description"
        lblInfo7.Width = 130
        lblInfo7.TextAlign = ContentAlignment.MiddleLeft
        lblInfo7.Font = New Font("Calibri", 8, FontStyle.Regular)

        ' Label names do not match their captions: lblTaxVal shows I-GST, lblRAssVal S-GST,
        ' lblRTaxVal C-GST, lblNVal TOTAL GST and lblNTaxVal CESS. The grid columns below follow
        ' the same pairing.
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


        ' Headers are chained from right to left, each Left being its right neighbour's Left minus
        ' its own width, starting 10 px from the form's right edge. With a form 1600 wide, CESS
        ' sits at 1480, TOTAL GST at 1370 and C-GST at 1270, and so on down to GSTIN at 190.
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
        ' The Name header fills the space from x=10 to GSTIN's left edge, which works out to the
        ' form width minus 1420. At 1600 that is 180, and a form narrower than 1420 gives it zero
        ' or negative width.
        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Each value panel takes a header's Left plus 3, and panelName takes the taxable header's
        ' Left. The info panels sit exactly on their own headers' left edges.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left + 0

        panelInfo1.Left = lblInfo1.Left + 0
        panelInfo2.Left = lblInfo2.Left + 0
        panelInfo3.Left = lblInfo3.Left + 0
        panelInfo4.Left = lblInfo4.Left + 0
        panelInfo5.Left = lblInfo5.Left + 0
        panelInfo6.Left = lblInfo6.Left + 0
        panelInfo7.Left = lblInfo7.Left + 0


        ' All column panels start at panelHeader's top, so they line up as one band.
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


        ' The footer is kept 30 px above the form's bottom, and every panel stretches from the
        ' header top down to the footer's top.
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


        ' Grid height is rounded down to a multiple of 25, the row template height, so only whole
        ' rows show. For example, 437 px available gives Int(17.48)*25 = 425.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25
        DGVN.Left = 10
        ' The space left over from rounding is split above and below the grid: in the 437 example,
        ' 12 px are left and the grid moves down 6.
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2


        DGVN.BackgroundColor = colorMybaseBack
        Call FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' The alternating row colour is the base colour 10 darker in each channel. RGB builds an
        ' OLE colour, which is why ColorTranslator.FromOle converts it back.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25
        ' DisplayedCells sizing lets rows with wrapped text grow past the 25 px template height.
        DGVN.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells


        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = var
        ' Math.Max keeps the width at least MinimumWidth, so a narrow or negative Name header
        ' width still gives a usable column.
        DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth)
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        var = var + 1
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = var
        ' Each visible column copies the width of its header label, and DGVN.Left equals the Name
        ' header's Left of 10, so the columns fall under their headers.
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        var = var + 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = var
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        var = var + 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = var
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        var = var + 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = var
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").DisplayIndex = var
        DGVN.Columns("doctype").Width = lblInfo5.Width
        DGVN.Columns("doctype").Visible = True
        DGVN.Columns("doctype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        var = var + 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = var
        DGVN.Columns("rate").Width = lblInfo6.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("account", "account")
        DGVN.Columns("account").DisplayIndex = var
        DGVN.Columns("account").Width = lblInfo7.Width
        DGVN.Columns("account").Visible = True
        DGVN.Columns("account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The account column wraps its text so that account, HSN/SAC and description can stack
        ' like the three-line header above it.
        DGVN.Columns("account").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        var = var + 1



        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = var
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = var
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = var
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = var
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = var
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        var = var + 1

        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = var
        ' The CESS column is 2 px wider than its header label.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The hidden columns get no DisplayIndex and are added after the visible ones, so they
        ' hold per-row values that code can read by column name without shifting the visible
        ' order.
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
        ' This grid-wide wrap setting applies to every column, not only the account column.
        DGVN.DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

End Class
