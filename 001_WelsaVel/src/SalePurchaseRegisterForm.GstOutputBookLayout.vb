' Sets up the sale/purchase register form for the GST output book view. It sets the title, shows
' the info and value labels and their column panels, and places the header labels in a chain
' leftward from the form's right edge. It then stretches the panels down to the footer and
' rebuilds the grid's columns. Each visible grid column copies the width of its heading label, so
' cells line up under the headings. The columns are cleared and re-added on every call, so rows
' can only be filled after this runs, using the column names added here.
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.UI.WebControls.WebParts
Imports Ionic.Zip
Imports WelsaVel.BackColor
Imports WelsaVel.ColorMenuModule
Imports WelsaVel.SharedFunctions
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    'GST - OUTPUT BOOK

    Sub Align_DGV_GST_OutputBook()

        lblTitle.Text = "GST- OUTPUT BOOK"
        ' Clearing the columns resets the grid before the layout is built. Pos then counts the
        ' visible columns so each one gets the next DisplayIndex in the order it is added.
        DGVN.Columns.Clear()
        Dim Pos = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' Every info label and column panel is shown because this layout uses all seven info
        ' columns plus the five value columns and the CESS column.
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
        ' lblMonth takes the heading's Top, and every value and info label below copies
        ' lblMonth.Top, so the whole header row sits on one line.
        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN" : lblInfo1.Width = 170 : lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "Number" : lblInfo2.Width = 130 : lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Date" : lblInfo3.Width = 100 : lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "Amount" : lblInfo4.Width = 130
        lblInfo5.Text = "Doc. Type" : lblInfo5.Width = 50
        lblInfo6.Text = "Rate" : lblInfo6.Width = 50 : lblInfo6.TextAlign = ContentAlignment.MiddleLeft
        ' This heading spans three lines, so it gets a smaller font to fit the header height.
        lblInfo7.Text = "To Account" & vbCrLf & "Hsn/Sac" & vbCrLf & "Description" : lblInfo7.Width = 130 : lblInfo7.TextAlign = ContentAlignment.MiddleLeft : lblInfo7.Font = New Font("Calibri", 8, FontStyle.Regular)
        lblAssVal.Text = "Taxable Value" : lblAssVal.Width = 120
        lblTaxVal.Text = "I-GST" : lblTaxVal.Width = 100
        lblRAssVal.Text = "S-GST" : lblRAssVal.Width = 100
        lblRTaxVal.Text = "C-GST" : lblRTaxVal.Width = 100
        lblNVal.Text = "TOTAL GST" : lblNVal.Width = 110
        lblNTaxVal.Text = "CESS" : lblNTaxVal.Width = 110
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

        ' Labels are placed right to left, each one ending where the next begins. The fixed widths
        ' add up to 1400, plus a 10 px right margin. Example with Me.Width = 1600: CESS Left =
        ' 1600-110-10 = 1480, and the chain ends with lblInfo1.Left = 190. The Name heading then
        ' gets 190-10 = 180, so the Name heading takes whatever width is left over.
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
        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Value panels sit 3 px right of the label Left they copy, while the name and info panels
        ' copy their label Left exactly. Each panel takes the label named on its own line.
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

        ' All column panels start at panelHeader's Top, so they line up as one band under the
        ' header.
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
        ' The footer is kept 30 px above the form's bottom edge, and every column panel is
        ' stretched to end exactly at the footer's top.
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


        ' The space left between the header area and the footer is rounded down to a multiple of
        ' the 25 px row height, so only whole rows show. Example: 612 px of space gives
        ' Int(612/25)*25 = 600.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25
        DGVN.Left = 10
        ' Half of the rounded-off remainder is added above the grid to centre it. In the 612
        ' example, Top = Panel6.Height + (612-600)/2 = Panel6.Height + 6.
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2
        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternating rows use the base colour made 10 units darker in each RGB channel.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' The 25 px template height matches the rounding used for DGVN.Height. DisplayedCells
        ' sizing lets rows with wrapped text grow taller than that.
        DGVN.RowTemplate.Height = 25
        DGVN.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells

        ' Name is the only width taken from the leftover space, and Math.Max keeps it no narrower
        ' than the column's MinimumWidth. The other visible columns copy the width of their
        ' matching header label.
        DGVN.Columns.Add("NAME", "NAME") : DGVN.Columns("NAME").DisplayIndex = Pos : DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth) : DGVN.Columns("NAME").Visible = True : DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : Pos += 1
        DGVN.Columns.Add("gstin", "gstin") : DGVN.Columns("gstin").DisplayIndex = Pos : DGVN.Columns("gstin").Width = lblInfo1.Width : DGVN.Columns("gstin").Visible = True : Pos += 1
        DGVN.Columns.Add("invno", "invno") : DGVN.Columns("invno").DisplayIndex = Pos : DGVN.Columns("invno").Width = lblInfo2.Width : DGVN.Columns("invno").Visible = True : Pos += 1
        DGVN.Columns.Add("invdate", "invdate") : DGVN.Columns("invdate").DisplayIndex = Pos : DGVN.Columns("invdate").Width = lblInfo3.Width : DGVN.Columns("invdate").Visible = True : Pos += 1
        DGVN.Columns.Add("amount", "amount") : DGVN.Columns("amount").DisplayIndex = Pos : DGVN.Columns("amount").Width = lblInfo4.Width : DGVN.Columns("amount").Visible = True : DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        DGVN.Columns.Add("doctype", "doctype") : DGVN.Columns("doctype").DisplayIndex = Pos : DGVN.Columns("doctype").Width = lblInfo5.Width : DGVN.Columns("doctype").Visible = True : DGVN.Columns("doctype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : Pos += 1
        DGVN.Columns.Add("rate", "rate") : DGVN.Columns("rate").DisplayIndex = Pos : DGVN.Columns("rate").Width = lblInfo6.Width : DGVN.Columns("rate").Visible = True : DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        ' The account column wraps its text, matching the three-line To Account / Hsn/Sac /
        ' Description heading above it.
        DGVN.Columns.Add("account", "account") : DGVN.Columns("account").DisplayIndex = Pos : DGVN.Columns("account").Width = lblInfo7.Width : DGVN.Columns("account").Visible = True : DGVN.Columns("account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : DGVN.Columns("account").DefaultCellStyle.WrapMode = DataGridViewTriState.True : Pos += 1
        DGVN.Columns.Add("taxable", "taxable") : DGVN.Columns("taxable").DisplayIndex = Pos : DGVN.Columns("taxable").Width = lblAssVal.Width : DGVN.Columns("taxable").Visible = True : DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        DGVN.Columns.Add("igst", "igst") : DGVN.Columns("igst").DisplayIndex = Pos : DGVN.Columns("igst").Width = lblTaxVal.Width : DGVN.Columns("igst").Visible = True : DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        DGVN.Columns.Add("sgst", "sgst") : DGVN.Columns("sgst").DisplayIndex = Pos : DGVN.Columns("sgst").Width = lblRAssVal.Width : DGVN.Columns("sgst").Visible = True : DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        DGVN.Columns.Add("cgst", "cgst") : DGVN.Columns("cgst").DisplayIndex = Pos : DGVN.Columns("cgst").Width = lblRTaxVal.Width : DGVN.Columns("cgst").Visible = True : DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        DGVN.Columns.Add("namount", "namount") : DGVN.Columns("namount").DisplayIndex = Pos : DGVN.Columns("namount").Width = lblNVal.Width : DGVN.Columns("namount").Visible = True : DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : Pos += 1
        ' CESS is the last visible column, so Pos is not advanced. It gets 2 extra pixels over its
        ' label width.
        DGVN.Columns.Add("ntax", "ntax") : DGVN.Columns("ntax").DisplayIndex = Pos : DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2 : DGVN.Columns("ntax").Visible = True : DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The columns from here on are hidden and get no explicit DisplayIndex. Their DisplayIndex
        ' from Add follows the visible ones, so they carry row values without taking screen space.
        DGVN.Columns.Add("acname", "acname") : DGVN.Columns("acname").Visible = False
        DGVN.Columns.Add("hsnsac", "hsnsac") : DGVN.Columns("hsnsac").Visible = False
        DGVN.Columns.Add("hsndesc", "hsndesc") : DGVN.Columns("hsndesc").Visible = False
        DGVN.Columns.Add("ORDNO", "ORDNO") : DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("grpName", "grpName") : DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("typ", "typ") : DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth") : DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr") : DGVN.Columns("yr").Visible = False
        DGVN.Columns.Add("voucher", "voucher") : DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType") : DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid") : DGVN.Columns("unid").Visible = False
        ' Wrapping is switched on for the whole grid, so with DisplayedCells sizing any long cell
        ' text makes its row taller.
        DGVN.DefaultCellStyle.WrapMode = DataGridViewTriState.True


    End Sub


End Class
