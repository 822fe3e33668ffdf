' Sets up the form's GSTR-1 B2CL view by laying out the header labels and value panels, then
' rebuilding the grid columns to match. Labels are placed right to left from the form's right
' edge, and each one's width decides the next one's position. Panels are placed from the labels,
' and the grid's visible columns take their widths from the same labels, so headings, panels and
' columns stay in line. Hidden columns are added last to carry extra per-row values.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Align_DGV_NewFormat_GSTR1_b2cl()
        lblTitle.Text = "GSTR-1   (B 2 C L)"

        ' Clearing first lets each call rebuild the column set, so the name lookups below find
        ' only the columns added in this call.
        DGVN.Columns.Clear()
        ' Running display position for the visible columns, raised after each one is added.
        Dim i As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Width
        lblInfo1.Visible = True : lblInfo2.Visible = True
        lblInfo3.Visible = True : lblInfo4.Visible = True : lblInfo5.Visible = True : lblInfo6.Visible = False
        lblInfo7.Visible = False

        panelInfo1.Visible = False : panelInfo2.Visible = True
        panelInfo3.Visible = True : panelInfo4.Visible = True : panelInfo5.Visible = True : panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelRvalue.Visible = False
        panelAssValue.Visible = False
        panelTaxValue.Visible = False

        lblParticularsHed.Text = "Particulars"

        lblMonth.Top = lblParticularsHed.Top

        ' Labels given width 0 (lblInfo1, lblAssVal, lblTaxVal, lblRAssVal) take no room, so their
        ' neighbours in the right-to-left chain end up touching.
        lblInfo1.Text = "" : lblInfo1.Width = 0 : lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "Inv.No." : lblInfo2.Width = 110 : lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Inv.Date" : lblInfo3.Width = 120 : lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "Bill Amount" : lblInfo4.Width = 130
        lblInfo5.Text = "State" : lblInfo5.Width = 130 : lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "" : lblAssVal.Width = 0
        lblTaxVal.Text = "" : lblTaxVal.Width = 0

        lblRAssVal.Text = "" : lblRAssVal.Width = 0
        lblRTaxVal.Text = "Rate" : lblRTaxVal.Width = 70

        lblNVal.Text = "Taxable Value" : lblNVal.Width = 110
        lblNTaxVal.Text = "CESS" : lblNTaxVal.Width = 100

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

        ' Each label's Left is the previous label's Left minus its own width. With Width 1000:
        ' CESS 890, Taxable Value 780, Rate 710, the three zero-width labels also 710, State 580,
        ' Bill Amount 450, Inv.Date 330, Inv.No. 220, lblInfo1 220.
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
        ' Particulars fills whatever is left between x=10 and the leftmost label, which is 210 in
        ' the example above, so it shrinks as the form narrows.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Each value panel starts 3 pixels right of the Left of the label it is paired with here.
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

        ' Every panel gets the form's full height, so it runs from the header down past the grid.
        panelNValue.Height = Height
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

        ' The space under Panel6 is rounded down to a whole number of 25-pixel rows, which matches
        ' RowTemplate.Height below, so no row is cut off. For example, 613 available gives
        ' Int(24.52)=24 rows, which is 600 pixels.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25)
        DGVN.Left = 10
        ' Half of the leftover space goes above the grid to centre it. With 13 left over, that is
        ' 6.5, which CInt rounds to 6 by banker's rounding.
        DGVN.Top = CInt(Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top) - DGVN.Height) / 2)
        DGVN.BackgroundColor = colorMybaseBack

        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows use the base back colour with 10 taken off each of its red, green and
        ' blue values.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' The grid starts at x=10, the same as lblParticularsHed. Since each visible column takes
        ' the width of the label above it, the column edges fall under the heading edges.
        DGVN.Columns.Add("NAME", "NAME") : DGVN.Columns("NAME").DisplayIndex = i : DGVN.Columns("NAME").Width = lblParticularsHed.Width : DGVN.Columns("NAME").Visible = True : DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i += 1
        DGVN.Columns.Add("invno", "invno") : DGVN.Columns("invno").DisplayIndex = i : DGVN.Columns("invno").Width = lblInfo2.Width : DGVN.Columns("invno").Visible = True
        i += 1
        DGVN.Columns.Add("invdate", "invdate") : DGVN.Columns("invdate").DisplayIndex = i : DGVN.Columns("invdate").Width = lblInfo3.Width : DGVN.Columns("invdate").Visible = True
        i += 1
        DGVN.Columns.Add("amount", "amount") : DGVN.Columns("amount").DisplayIndex = i : DGVN.Columns("amount").Width = lblInfo4.Width : DGVN.Columns("amount").Visible = True : DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        DGVN.Columns.Add("states", "states") : DGVN.Columns("states").DisplayIndex = i : DGVN.Columns("states").Width = lblInfo5.Width : DGVN.Columns("states").Visible = True
        i += 1
        ' The rtax column sits under the "Rate" heading and is shown in dark blue.
        DGVN.Columns.Add("rtax", "rtax") : DGVN.Columns("rtax").DisplayIndex = i : DGVN.Columns("rtax").Width = lblRTaxVal.Width : DGVN.Columns("rtax").Visible = True : DGVN.Columns("rtax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : DGVN.Columns("rtax").DefaultCellStyle.ForeColor = Color.DarkBlue
        i += 1
        DGVN.Columns.Add("namount", "namount") : DGVN.Columns("namount").DisplayIndex = i : DGVN.Columns("namount").Width = lblNVal.Width : DGVN.Columns("namount").Visible = True : DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i += 1
        ' The last visible column is 2 pixels wider than the CESS label.
        DGVN.Columns.Add("ntax", "ntax") : DGVN.Columns("ntax").DisplayIndex = i : DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2 : DGVN.Columns("ntax").Visible = True : DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These columns are hidden and given no DisplayIndex, so they keep per-row values out of
        ' view, such as an order number, group, type, month, year and egstin, for code that reads
        ' the grid.
        DGVN.Columns.Add("ORDNO", "ORDNO") : DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("grpName", "grpName") : DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("typ", "typ") : DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth") : DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr") : DGVN.Columns("yr").Visible = False
        DGVN.Columns.Add("egstin", "egstin") : DGVN.Columns("egstin").Visible = False

    End Sub

End Class
