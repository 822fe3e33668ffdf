' Builds the GST purchase-register layout on this form. It sets header label text and widths, then
' places the labels right to left from the form's right edge, so each label's position depends on
' the one placed before it. Background panels are then lined up under the labels and stretched
' down to the footer. Last, the grid is rebuilt so each visible column takes its width from the
' matching label, and hidden columns are added to hold per-row values that are not displayed.
Imports Newtonsoft.Json
Imports WelsaVel.APIMySQL
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions come from Me.Width, Me.Height, panelMain.Height and Panel6.Height, so this should
    ''' run once those sizes are final; calling it again rebuilds the layout from scratch.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR2()
        lblTitle.Text = "GST-PURCHASE REGISTER"
        ' Clearing first means repeated calls produce only this layout's columns instead of adding
        ' to earlier ones.
        DGVN.Columns.Clear()

        ' VB names are case-insensitive, so Colindex and ColIndex below are the same counter; it
        ' assigns display order to the visible columns.
        Dim Colindex As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        ' This layout uses five info columns, so the sixth and seventh labels and their panels are
        ' hidden.
        lblInfo6.Visible = False
        lblInfo7.Visible = False

        lblNVal.Visible = True
        lblNTaxVal.Visible = True

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelNValue.Visible = True
        panelRTax.Visible = True
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblParticularsHed.Text = "Name"
        ' Every header label below copies lblMonth's Top, so the whole header row shares one
        ' baseline.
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
        lblInfo4.Width = 130             ' for Invoice Amount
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

        ' Each Left is the previous label's Left minus its own width, so this order must be kept.
        ' With Me.Width 1300: CESS 1180, TOTAL GST 1070, C-GST 970, S-GST 870, I-GST 770, Taxable
        ' 650, Rate 600, Bill Amount 470, Inv.Date 370, Inv.No. 240, GSTIN 70.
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
        ' The Name header takes the space left of GSTIN; in the 1300 example that is 70 - 10 = 60,
        ' and it shrinks as the form narrows.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Value panels sit 3 px right of a label's left edge, but each uses the label one step to
        ' its left. panelNValue follows the CESS label, panelRTax follows TOTAL GST, and so on,
        ' and panelName takes the Taxable Value label's Left.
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

        ' All panels share the header panel's Top so their bands start level.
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

        ' The footer is held 30 px above the form's bottom, and every panel is stretched from its
        ' Top down to the footer's Top.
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

        ' The free height is floored to a multiple of 25 to match RowTemplate.Height, so no
        ' partial row shows. For example, panelMain 700, Panel6 80 at Top 0 and footer 50 leave
        ' 570; Int(570 / 25) = 22, giving 550.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25)
        DGVN.Left = 10
        ' The leftover space is split top and bottom to centre the grid; in the example above, Top
        ' = 80 + (570 - 550) / 2 = 90.
        DGVN.Top = CInt(Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2))
        '----------  DESIGN GRID -------------------
        DGVN.BackgroundColor = colorMybaseBack
        ' The shared formatter runs first, so the alternating row colour and row height set
        ' afterwards take precedence.
        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows use the base background darkened by 10 in each RGB channel. RGB builds an
        ' OLE colour value, which FromOle converts back to a Color.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' This 25 px row height is the unit used to size the grid above.
        DGVN.RowTemplate.Height = 25

        ' Each visible column copies its width from the header label placed above it, so cells
        ' line up under the headers without further measuring.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = ColIndex
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = ColIndex
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = ColIndex
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = ColIndex
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = ColIndex
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = ColIndex
        DGVN.Columns("rate").Width = lblInfo5.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = ColIndex
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = ColIndex
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = ColIndex
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = ColIndex
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Only the cgst column gets a dark blue foreground.
        DGVN.Columns("cgst").DefaultCellStyle.ForeColor = Color.DarkBlue
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = ColIndex
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ColIndex = ColIndex + 1

        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = ColIndex
        ' The last visible column is 2 px wider than its label.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The columns from here on are hidden and get no DisplayIndex, so they come after the
        ' visible ones. They carry order, group, type, month and year values for each row.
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


        ' The voucher, voucher type and unid columns are hidden too, keeping per-row identifiers
        ' in the grid without displaying them.
        DGVN.Columns.Add("voucher", "voucher")
        DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType")
        DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid")
        DGVN.Columns("unid").Visible = False
    End Sub

End Class
