' Lays out the bill-wise GSTR-2 detail view for one HSN code and rebuilds the DGVN grid to match
' it. Header labels are set up first and placed right to left from the form's right edge. Vertical
' panels then take their positions from those labels, and grid columns take their widths from
' them, so the three must stay in step. Columns are cleared and re-added on every call, and the
' hidden columns are appended after the visible ones.
Imports WelsaVel.ColorMenuModule
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads myHsnCode for the title and derives all sizes from Me.Width, Me.Height and
    ''' panelMain.Height, so those should be final before the call.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR2_HSN_Detail_BillWise()
        Dim myCount As Integer
        lblTitle.Text = "GSTR-2 (DETAIL of " & myHsnCode & ")"
        ' Clearing first means a repeated call rebuilds the same column set instead of appending a
        ' second copy.
        DGVN.Columns.Clear()
        myCount = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        ' Only info labels 3 to 5 are shown here. Labels 1, 2, 6 and 7, with their matching
        ' panels, are hidden.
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
        ' A width of 0 keeps lblInfo1 and lblInfo2 from taking space in the right-to-left chain
        ' below, so both end up with the same Left as lblInfo3.
        lblInfo1.Width = 0
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = ""
        lblInfo2.Width = 0
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Date"
        lblInfo3.Width = 120
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Rate"
        lblInfo4.Width = 80
        lblInfo4.TextAlign = ContentAlignment.MiddleRight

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
        ' Every header label shares lblMonth's Top, which was just aligned to lblParticularsHed,
        ' so the header reads as one row.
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

        ' Each label's Left is the previous label's Left minus its own width. For example, with
        ' Me.Width = 1400: 1240, 1110, 980, 850, 710, 560, 430, 350, 230, 230, 230. The
        ' particulars header then gets whatever is left, here 230 - 10 = 220.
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
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' Each value panel sits 3 px right of a label's left edge to mark a column boundary.
        ' panelName and the info panels use the label edge with no offset.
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


        ' All panels start at panelHeader.Top and are given the form's full height, so they run
        ' from the header down past the grid.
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

        ' Int floors the free height to a whole number of 25 px rows, matching RowTemplate.Height.
        ' For example, with panelMain.Height 700, Panel6.Height 80 and Top 0: 620 / 25 = 24.8,
        ' which floors to 24, giving a height of 600.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25)
        DGVN.Left = 10
        ' Half of the leftover space is added below Panel6 to centre the grid. In the example, 80
        ' + (620 - 600) / 2 = 90.
        DGVN.Top = CInt(Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2))

        DGVN.BackgroundColor = colorMybaseBack
        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' Alternating rows are 10 units darker in each channel than the base colour. RGB builds an
        ' OLE colour value, which FromOle turns back into a Color.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' myCount gives each visible column the next DisplayIndex, so on-screen order follows the
        ' order of the Add calls. Each column's width is copied from the header label at that
        ' position, so the cells line up under the headers.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = myCount
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        myCount += 1

        ' The desc column takes lblInfo3's width and has no explicit alignment, so it keeps the
        ' grid's default cell alignment.
        DGVN.Columns.Add("desc", "desc")
        DGVN.Columns("desc").DisplayIndex = myCount
        DGVN.Columns("desc").Width = lblInfo3.Width
        DGVN.Columns("desc").Visible = True
        myCount += 1

        DGVN.Columns.Add("uqc", "uqc")
        DGVN.Columns("uqc").DisplayIndex = myCount
        DGVN.Columns("uqc").Width = lblInfo4.Width
        DGVN.Columns("uqc").Visible = True
        DGVN.Columns("uqc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("tqty", "tqty")
        DGVN.Columns("tqty").DisplayIndex = myCount
        DGVN.Columns("tqty").Width = lblInfo5.Width
        DGVN.Columns("tqty").Visible = True
        DGVN.Columns("tqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = myCount
        DGVN.Columns("amount").Width = lblAssVal.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = myCount
        DGVN.Columns("taxable").Width = lblTaxVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = myCount
        DGVN.Columns("igst").Width = lblRAssVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = myCount
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = myCount
        DGVN.Columns("sgst").Width = lblNVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myCount += 1

        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = myCount
        ' The last visible column is 2 px wider than its label, and myCount is not advanced after
        ' it because no later column sets a DisplayIndex.
        DGVN.Columns("cess").Width = lblNTaxVal.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' These columns are hidden and get no DisplayIndex, so they fall after the visible ones.
        ' They are still reachable by name from the row cells.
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
        DGVN.Columns.Add("voucher", "voucher")
        DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType")
        DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid")
        DGVN.Columns("unid").Visible = False

    End Sub

End Class
