' Builds the GST reversal book view by relabelling and positioning the header labels and the
' panels under them, then rebuilding the DGVN grid columns to match. Header labels are laid out
' right to left from the form's right edge, and the name header takes whatever width is left. Each
' visible grid column copies the width of its header label, and display order follows the headers
' from left to right, so rows line up under the captions. Hidden columns added last carry extra
' row data without being shown. Because the widths are read from the labels, the label layout has
' to be done before the columns are added.
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub Align_DGV_GST_ReversalBook()

        lblTitle.Text = "GST- REVERSAL BOOK"

        ' Clearing first means each call starts from an empty column set, so every name lookup
        ' below finds the column just added rather than one left from a previous layout.
        DGVN.Columns.Clear()

        Dim i As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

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
        ' lblMonth is moved level with the name header, and every other header label then copies
        ' lblMonth.Top, so all captions sit on one row.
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

        ' The seventh header stacks three captions on separate lines, so it uses a smaller font
        ' below to fit the header height; its grid column wraps text to match.
        lblInfo7.Text = "To Account" & vbCrLf & "Hsn/Sac" & vbCrLf & "Description"


        lblInfo7.Width = 130
        lblInfo7.TextAlign = ContentAlignment.MiddleLeft
        lblInfo7.Font = New Drawing.Font("Calibri", 8, FontStyle.Regular)



        lblAssVal.Text = "Taxable Value"
        lblAssVal.Width = 120
        'Tax Value
        lblTaxVal.Text = "I-GST"
        lblTaxVal.Width = 100
        'RAssVal
        lblRAssVal.Text = "S-GST"
        lblRAssVal.Width = 100
        'RTax
        lblRTaxVal.Text = "C-GST"
        lblRTaxVal.Width = 100
        'Primary column for Net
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

        ' Headers are chained right to left, each Left being its right-hand neighbour's Left minus
        ' its own width. With Me.Width = 1600, CESS starts at 1480, TOTAL GST at 1370, C-GST 1270,
        ' S-GST 1170, I-GST 1070, Taxable Value 950, lblInfo7 820, Rate 770, Doc. Type 720, Amount
        ' 590, Date 490, Number 360 and GSTIN 190.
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
        ' The name header starts at 10 and runs up to the GSTIN header; in the 1600-wide example
        ' it is 190 - 10 = 180 wide.
        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Each numeric panel starts 3 pixels right of a header's left edge: panelNValue under
        ' CESS, panelRTax under TOTAL GST, panelRvalue under C-GST, panelTaxValue under S-GST and
        ' panelAssValue under I-GST.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3

        ' panelName and the info panels are set flush with their header's left edge, with no
        ' 3-pixel offset.
        panelName.Left = lblAssVal.Left
        panelInfo1.Left = lblInfo1.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left
        panelInfo6.Left = lblInfo6.Left
        panelInfo7.Left = lblInfo7.Left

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

        ' The footer is pinned 30 pixels above the form's bottom edge, and every column panel is
        ' then stretched from panelHeader.Top down to the footer's top.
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


        ' The height is rounded down to a whole multiple of 25, the row template height set below.
        ' For example, with panelMain 700 high, Panel6 80 high at Top 0 and a footer of 60, the
        ' space is 560; 560 / 25 = 22.4 truncates to 22 rows, giving 550.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25
        DGVN.Left = 10
        ' The leftover space is split evenly above and below the grid; in the example, Top = 80 +
        ' (560 - 550) / 2 = 85.
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2

        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows use the base colour with 10 taken off each of red, green and blue, a
        ' slightly darker shade of the same colour.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25
        ' Rows start at 25 pixels but may grow to fit wrapped text in the displayed cells.
        DGVN.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells

        ' Columns are added in the same left-to-right order as the header labels, and i advances
        ' after each one so DisplayIndex keeps that order.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = i
        ' Math.Max stops the name column from going below the column's MinimumWidth if the
        ' leftover header width is very small.
        DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth)
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1

        ' Each following column takes its width from its header label, so changing a label width
        ' above also resizes the matching column.
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = i
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True


        i = i + 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = i
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True

        i = i + 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = i
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True


        i = i + 1


        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = i
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1

        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").DisplayIndex = i
        DGVN.Columns("doctype").Width = lblInfo5.Width
        DGVN.Columns("doctype").Visible = True
        DGVN.Columns("doctype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = i
        DGVN.Columns("rate").Width = lblInfo6.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1

        ' The wrapped account column pairs with the three-line lblInfo7 header, and DisplayedCells
        ' row sizing lets its rows grow taller.
        DGVN.Columns.Add("account", "account")
        DGVN.Columns("account").DisplayIndex = i
        DGVN.Columns("account").Width = lblInfo7.Width
        DGVN.Columns("account").Visible = True
        DGVN.Columns("account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGVN.Columns("account").DefaultCellStyle.WrapMode = DataGridViewTriState.True

        i = i + 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = i
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        i = i + 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = i
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = i
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = i
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = i
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = i
        ' This last visible column is 2 pixels wider than the CESS header.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' From here on i is not advanced and no DisplayIndex is set. These hidden columns are
        ' appended after the visible ones and hold values per row that are never displayed.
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

        ' Wrapping is turned on for every cell, not only the account column, so any long value can
        ' increase a displayed row's height.
        DGVN.DefaultCellStyle.WrapMode = DataGridViewTriState.True


    End Sub

End Class
