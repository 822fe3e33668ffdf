' Arranges the sale/purchase register form for a GSTR-2 detail view of one HSN code. It sets the
' title, shows only the description, UQC and quantity info labels and panels, and chains the
' header labels leftward from the form's right edge so the particulars header takes whatever width
' is left. It then rebuilds the DGVN grid so each visible column copies the width of the header
' label above it. The label widths must therefore be set before the columns are created. Hidden
' trailing columns hold extra per-row values that the grid does not display.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears all existing grid columns first, so calling it again rebuilds the layout rather than
    ''' appending to it.
    ''' </summary>
    Public Sub Align_DGV_NewFormat_GSTR2_HSN_Detail()

        ' The title is built from myHsnCode, so that field must hold the selected code before this
        ' runs.
        lblTitle.Text = "GSTR-2 (DETAIL of " & myHsnCode & ")"

        DGVN.Columns.Clear()
        ' Running display index; it is increased before each visible column so the columns appear
        ' in the order they are added.
        Dim cx As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' Only info slots 3 to 5 carry headers in this layout; slots 1 and 2 stay hidden and are
        ' shrunk to zero width below.
        lblInfo1.Visible = False
        lblInfo2.Visible = False
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = False
        lblInfo7.Visible = False


        panelInfo1.Visible = False
        panelInfo2.Visible = False
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "DETAIL "

        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = ""
        ' A zero width for lblInfo1 and lblInfo2 makes their Left equal lblInfo3.Left in the
        ' right-to-left chain, so they take up no space and the particulars header extends up to
        ' the Description header.
        lblInfo1.Width = 0
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = ""
        lblInfo2.Width = 0
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Description"
        lblInfo3.Width = 120
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "UQC"
        lblInfo4.Width = 60
        lblInfo4.TextAlign = ContentAlignment.MiddleLeft

        lblInfo5.Text = "Total Quantity"
        lblInfo5.Width = 130
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Total Value"
        lblAssVal.Width = 150

        lblTaxVal.Text = "Taxable Value"
        lblTaxVal.Width = 140

        lblRAssVal.Text = "I-GST"
        lblRAssVal.Width = 130

        lblRTaxVal.Text = "C-GST"
        lblRTaxVal.Width = 130

        lblNVal.Text = "S-GST"
        lblNVal.Width = 130

        lblNTaxVal.Text = "CESS"
        lblNTaxVal.Width = 150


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

        ' Headers are placed right to left, each ending where the next begins. With a form width
        ' of 1400: CESS at 1240, S-GST 1110, C-GST 980, I-GST 850, Taxable 710, Total Value 560,
        ' Quantity 430, UQC 370, Description and the two empty slots 250.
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
        ' In that example the particulars header runs from 10 to 250, a width of 240, and the NAME
        ' column reuses this width.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Each panel is placed by a neighbouring header label rather than by its own name: for
        ' example, panelNValue follows the CESS label and panelAssValue follows the Taxable label,
        ' shifted 3 px right.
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

        ' Every panel is given the full form height, measured down from the header top.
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

        ' Rounds the grid height down to whole 25 px rows, matching RowTemplate.Height, so no
        ' partial row shows. With panelMain 700, Panel6 80 and top 0: 620/25 = 24.8, truncated to
        ' 24, giving a height of 600.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25)
        DGVN.Left = 10
        ' Centres the leftover space below Panel6. In the same example, 80 + (620 - 600)/2 gives a
        ' top of 90.
        DGVN.Top = CInt(Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)

        DGVN.BackgroundColor = colorMybaseBack

        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' Alternating rows are 10 units darker per colour channel than the base back colour; RGB
        ' packs the value in the OLE order that FromOle expects.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25

        ' DGVN.Left and lblParticularsHed.Left are both 10, so with equal widths each grid column
        ' lines up under its header.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = cx
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        cx = cx + 1
        ' No alignment is set for desc or uqc, so they use the grid's default cell alignment.
        DGVN.Columns.Add("desc", "desc")
        DGVN.Columns("desc").DisplayIndex = cx
        DGVN.Columns("desc").Width = lblInfo3.Width
        DGVN.Columns("desc").Visible = True

        cx = cx + 1
        DGVN.Columns.Add("uqc", "uqc")
        DGVN.Columns("uqc").DisplayIndex = cx
        DGVN.Columns("uqc").Width = lblInfo4.Width
        DGVN.Columns("uqc").Visible = True

        cx = cx + 1
        DGVN.Columns.Add("tqty", "tqty")
        DGVN.Columns("tqty").DisplayIndex = cx
        DGVN.Columns("tqty").Width = lblInfo5.Width
        DGVN.Columns("tqty").Visible = True
        DGVN.Columns("tqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = cx
        DGVN.Columns("amount").Width = lblAssVal.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = cx
        DGVN.Columns("taxable").Width = lblTaxVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = cx
        DGVN.Columns("igst").Width = lblRAssVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = cx
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = cx
        DGVN.Columns("sgst").Width = lblNVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        cx = cx + 1
        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = cx
        ' The CESS column is 2 px wider than its header label.
        DGVN.Columns("cess").Width = lblNTaxVal.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' These columns are added after the visible ones without a display index and are hidden,
        ' so they hold row values without affecting the header alignment.
        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False

        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("code", "code")
        DGVN.Columns("code").Visible = False

        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False

        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False

        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False

    End Sub


End Class
