' Lays out the bill-wise detail view of one HSN code for the GSTR-1 report by rebuilding the DGVN
' grid and placing header labels and full-height panels so they line up with its columns. Header
' labels are placed right to left from the form's right edge, each label's left edge derived from
' the label to its right. The panels and the grid column widths then copy those label positions
' and widths. Visible grid columns are added left to right in the same order as the labels, so
' changing one order without the other breaks the alignment.
Imports WavesControlsLib

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears every existing grid column, so it has to run before any rows are loaded. The title
    ''' shows the current value of myHsnCode.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_HSN_Detail_BillWise()

        lblTitle.Text = "GSTR-1 (DETAIL of " & myHsnCode & ")"

        DGVN.Columns.Clear()
        ' Display position for the next visible column. It runs from 0 for NAME to 9 for cess.
        Dim myFromIndex As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        ' Panel6 spans the top of the form, and its height decides where the grid starts further
        ' down.
        Panel6.Width = Me.Width
        '================================
        lblInfo1.Visible = False
        lblInfo2.Visible = False
        ' Only info slots 3 to 5 are used in this layout. Their labels and panels are shown, and
        ' slots 1, 2, 6 and 7 are hidden.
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
        ' A width of 0 for lblInfo1 and lblInfo2 means they take no space in the right-to-left
        ' chain. lblParticularsHed then reaches all the way to lblInfo3.
        lblInfo1.Width = 0
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        '----------
        lblInfo2.Text = ""
        lblInfo2.Width = 0
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        '--------------
        lblInfo3.Text = "Date"
        lblInfo3.Width = 120
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        '--------
        lblInfo4.Text = "Rate"
        lblInfo4.Width = 80
        lblInfo4.TextAlign = ContentAlignment.MiddleRight
        '-----------
        lblInfo5.Text = "Total Quantity"
        lblInfo5.Width = 130
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft
        '-------------
        lblAssVal.Text = "Total Value"
        lblAssVal.Width = 150
        ''--------------
        lblTaxVal.Text = "Taxable Value"
        lblTaxVal.Width = 140
        '------------
        lblRAssVal.Text = "I-GST"
        lblRAssVal.Width = 130
        '------------
        lblRTaxVal.Text = "C-GST"
        lblRTaxVal.Width = 130
        '------------
        lblNVal.Text = "S-GST"
        lblNVal.Width = 130
        '--------------
        lblNTaxVal.Text = "CESS"
        lblNTaxVal.Width = 150

        ''''--------------------------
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
        '----------------------------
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
        ''''-------------------------------
        lblParticularsHed.Left = 10
        ' With the example above, the particulars header spans 10 to 230, so its width is 220. The
        ' NAME column later copies this width.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left
        '---------------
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

        ' The panels are as tall as the form, so they run down past the header through the grid
        ' area.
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

        ' The grid height is rounded down to a multiple of 25, the row template height, so only
        ' whole rows show. Example: panelMain 710 and Panel6 100 at top 0 give Int(610/25)*25 =
        ' 600.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        ' The leftover space is split evenly above and below the grid. In the example, Top = 100 +
        ' (610-600)/2 = 105.
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)

        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternating rows are 10 units darker in each colour channel than the base back colour.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' The grid's Left of 10 matches lblParticularsHed.Left. Each column width equals its
        ' label's width, so column edges fall under the label edges.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = myFromIndex
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("desc", "desc")
        DGVN.Columns("desc").DisplayIndex = myFromIndex
        ' The desc, uqc and tqty columns take the widths of the Date, Rate and Total Quantity
        ' labels.
        DGVN.Columns("desc").Width = lblInfo3.Width
        DGVN.Columns("desc").Visible = True

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("uqc", "uqc")
        DGVN.Columns("uqc").DisplayIndex = myFromIndex
        DGVN.Columns("uqc").Width = lblInfo4.Width
        DGVN.Columns("uqc").Visible = True
        DGVN.Columns("uqc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("tqty", "tqty")
        DGVN.Columns("tqty").DisplayIndex = myFromIndex
        DGVN.Columns("tqty").Width = lblInfo5.Width
        DGVN.Columns("tqty").Visible = True
        DGVN.Columns("tqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = myFromIndex
        DGVN.Columns("amount").Width = lblAssVal.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = myFromIndex
        DGVN.Columns("taxable").Width = lblTaxVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = myFromIndex
        DGVN.Columns("igst").Width = lblRAssVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = myFromIndex
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        myFromIndex = myFromIndex + 1
        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = myFromIndex
        DGVN.Columns("sgst").Width = lblNVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myFromIndex = myFromIndex + 1

        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = myFromIndex
        ' The last visible column is 2 pixels wider than its label.
        DGVN.Columns("cess").Width = lblNTaxVal.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        '''''''''''''''''''''''''''''''''''''''''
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
