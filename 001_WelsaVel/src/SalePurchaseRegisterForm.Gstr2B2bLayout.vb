' Lays out the sale/purchase register form for the GSTR-2 B2B view: it titles the form, shows five
' info columns, and relabels the value headings. The headings are positioned right to left from
' the form's right edge, and the supplier-name heading takes whatever width is left. The separator
' panels are then lined up on the heading edges. Finally the grid DGVN is rebuilt with columns
' whose order and widths copy those headings, so the cells sit under them. Hidden columns are
' appended last to carry extra per-row values.
Imports WelsaVel.SharedFunctions

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Sub Align_DGV_NewFormat_GSTR2_b2b()
        lblTitle.Text = "GST-R2  (B 2 B)"
        ' Dropping earlier columns leaves the grid holding only this layout's columns, so the name
        ' lookups below find the columns added here.
        DGVN.Columns.Clear()

        ' Running display position, incremented after each visible column so the grid order
        ' follows the heading order left to right.
        Dim colPosn As Integer = 0


        ' Panel6 spans the top of the form, and its height later sets how far down the grid
        ' starts.
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' This layout uses info slots 1 to 5; slots 6 and 7 and their panels are hidden so they
        ' leave no gap.
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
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

        ' Every heading is later aligned to lblMonth's top, so this puts the whole heading row on
        ' the supplier-name heading's line.
        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN"
        Me.lblInfo1.Width = 170
        Me.lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblParticularsHed.Text = "Supplier Name"

        lblInfo2.Text = "Inv.No."
        Me.lblInfo2.Width = 130
        Me.lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Inv.Date"
        Me.lblInfo3.Width = 100
        Me.lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Bill Amount"
        Me.lblInfo4.Width = 130

        lblInfo5.Text = "State"
        Me.lblInfo5.Width = 130
        Me.lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        ' The value labels take B2B headings here, and their widths drive both the heading
        ' positions and the matching grid column widths.
        lblAssVal.Text = "Reverse Charge"
        Me.lblAssVal.Width = 50

        lblTaxVal.Text = "Inv. Type"
        Me.lblTaxVal.Width = 50

        lblRAssVal.Text = "e-Commerce GSTIN"
        Me.lblRAssVal.Width = 140

        lblRTaxVal.Text = "Rate"
        Me.lblRTaxVal.Width = 70

        lblNVal.Text = "Taxable Value"
        Me.lblNVal.Width = 110

        lblNTaxVal.Text = "CESS"
        Me.lblNTaxVal.Width = 100

        ' All headings share one top so they read as a single row.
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
        ' Positions are chained leftwards from a 10-pixel right margin; for a 1400-wide form: CESS
        ' 1290, Taxable 1180, Rate 1110, e-Commerce 970, Inv. Type 920, Reverse 870, State 740,
        ' Bill Amount 610, Inv.Date 510, Inv.No. 380.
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
        ' GSTIN is pinned at the left margin, and the supplier name fills the gap up to Inv.No.;
        ' in the 1400 example that is Left 180, Width 200, and it shrinks as the form narrows.
        lblInfo1.Left = 10
        lblParticularsHed.Left = lblInfo1.Left + lblInfo1.Width
        lblParticularsHed.Width = lblInfo2.Left - lblParticularsHed.Left

        ' The numeric separators sit 3 pixels inside each heading's left edge, while panelName
        ' marks the Reverse Charge edge and panelInfo1 marks the boundary between GSTIN and the
        ' name.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3

        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3

        panelName.Left = lblAssVal.Left
        panelInfo1.Left = lblParticularsHed.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left

        ' The separators start at the header panel and take the form's full height, so they run
        ' down through the grid area.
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

        ' The height is rounded down to a whole number of 25-pixel rows; for panelMain 700 and
        ' Panel6 height 80 at top 0, 620/25 floors to 24 rows, giving 600.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        ' The leftover space is split evenly above and below the grid; in the same example, 80 +
        ' (620 - 600)/2 places it at 90.
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2
        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' Alternate rows are shaded 10 units darker in each colour channel than the base
        ' background.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' Matches the 25-pixel unit used to size the grid, so only whole rows are shown.
        DGVN.RowTemplate.Height = 25

        ' Each visible column copies its heading's width; the grid's left of 10 matches GSTIN's
        ' left, so the columns line up under the headings.
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = colPosn
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colPosn
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colPosn = colPosn + 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = colPosn
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = colPosn
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = colPosn
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colPosn = colPosn + 1

        DGVN.Columns.Add("states", "states")
        DGVN.Columns("states").DisplayIndex = colPosn
        DGVN.Columns("states").Width = lblInfo5.Width
        DGVN.Columns("states").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("reverse", "reverse")
        DGVN.Columns("reverse").DisplayIndex = colPosn
        DGVN.Columns("reverse").Width = lblAssVal.Width
        DGVN.Columns("reverse").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("invtype", "invtype")
        DGVN.Columns("invtype").DisplayIndex = colPosn
        DGVN.Columns("invtype").Width = lblTaxVal.Width
        DGVN.Columns("invtype").Visible = True
        colPosn = colPosn + 1

        DGVN.Columns.Add("egstin", "egstin")
        DGVN.Columns("egstin").DisplayIndex = colPosn
        DGVN.Columns("egstin").Width = lblRAssVal.Width
        DGVN.Columns("egstin").Visible = True
        DGVN.Columns("egstin").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colPosn = colPosn + 1

        DGVN.Columns.Add("rtax", "rtax")
        DGVN.Columns("rtax").DisplayIndex = colPosn
        DGVN.Columns("rtax").Width = lblRTaxVal.Width
        DGVN.Columns("rtax").Visible = True
        DGVN.Columns("rtax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("rtax").DefaultCellStyle.ForeColor = Color.DarkBlue
        colPosn = colPosn + 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = colPosn
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colPosn = colPosn + 1

        ' CESS is the last visible column, so its position is not advanced; the 2 extra pixels
        ' widen it slightly past its heading.
        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = colPosn
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These columns are added with no display index, so they follow the visible ones; hiding
        ' them keeps their per-row values out of view.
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
