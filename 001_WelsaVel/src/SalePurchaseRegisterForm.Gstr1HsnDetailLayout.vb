' Sets up the form to show GSTR-1 detail for one HSN code: header captions, visible info panels,
' column guide panels and an empty DGVN grid. Header labels are sized first and then chained
' leftwards from the form's right edge. The guide panels and the grid columns then copy those
' lefts and widths, so cells line up under their captions. The steps must keep this order, because
' each Left reads a neighbour's already-set Left and Width. Six hidden key columns follow the ten
' visible ones.
Imports Newtonsoft.Json

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    Public Sub Align_DGV_NewFormat_GSTR1_HSN_Detail()
        ' myHsnCode must already hold the code before this runs, since the title is built from it.
        lblTitle.Text = "GSTR-1 (DETAIL of " & myHsnCode & ")"
        ' Clearing first means the Columns.Add calls below cannot collide with columns left by an
        ' earlier layout of the same grid.
        DGVN.Columns.Clear()
        ' defaultRow is a running DisplayIndex for the visible columns, not a row number.
        Dim defaultRow As Integer

        defaultRow = 0
        Panel6.Left = 0 : Panel6.Top = 0 : Panel6.Width = Me.Width
        ' Only info columns 3 to 5 are shown in this layout; 1 and 2 are hidden here and given
        ' zero width below so they take no space.
        lblInfo1.Visible = False : lblInfo2.Visible = False : lblInfo3.Visible = True : lblInfo4.Visible = True : lblInfo5.Visible = True : lblInfo6.Visible = False : lblInfo7.Visible = False
        panelInfo1.Visible = False : panelInfo2.Visible = False : panelInfo3.Visible = True : panelInfo4.Visible = True : panelInfo5.Visible = True : panelInfo6.Visible = False : panelInfo7.Visible = False
        panelRvalue.Visible = True : panelAssValue.Visible = True : panelTaxValue.Visible = True
        ' lblMonth is moved to the particulars row because every header label below copies
        ' lblMonth.Top.
        lblParticularsHed.Text = "DETAIL " : lblMonth.Top = lblParticularsHed.Top

        ' A width of 0 makes lblInfo2 and lblInfo1 sit at the same Left as lblInfo3, so the
        ' leftward chain still ends at Description.
        lblInfo1.Text = "" : lblInfo1.Width = 0 : lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "" : lblInfo2.Width = 0 : lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Description" : lblInfo3.Width = 120 : lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "UQC" : lblInfo4.Width = 60 : lblInfo4.TextAlign = ContentAlignment.MiddleLeft
        lblInfo5.Text = "Total Quantity" : lblInfo5.Width = 130 : lblInfo5.TextAlign = ContentAlignment.MiddleLeft
        lblAssVal.Text = "Total Value" : lblAssVal.Width = 150
        lblTaxVal.Text = "Taxable Value" : lblTaxVal.Width = 140
        lblRAssVal.Text = "I-GST" : lblRAssVal.Width = 130
        lblRTaxVal.Text = "C-GST" : lblRTaxVal.Width = 130
        lblNVal.Text = "S-GST" : lblNVal.Width = 130
        lblNTaxVal.Text = "CESS" : lblNTaxVal.Width = 150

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

        ' Worked example with Me.Width = 1200: CESS 1040, S-GST 910, C-GST 780, I-GST 650, Taxable
        ' 510, Total Value 360, Total Quantity 230, UQC 170, Description 50, Info2 and Info1 also
        ' 50.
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
        ' Particulars gets whatever is left of the first info label; in the 1200 example that is
        ' 50 - 10 = 40 pixels. Narrower forms shrink it further.
        lblParticularsHed.Left = 10 : lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left


        ' Panel names do not match the captions above them (panelNValue sits under CESS,
        ' panelAssValue under Taxable Value), so go by these Left assignments. The +3 nudges each
        ' guide inside its column.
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

        ' All guide panels start at panelHeader's top and take the form's full height, so they run
        ' behind the whole grid.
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

        ' Height is rounded down to whole 25-pixel rows, matching RowTemplate.Height, so no
        ' partial row shows. For 610 pixels free this gives 24 rows, or 600 pixels.
        DGVN.Height = CInt(Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25)
        ' Top centres the leftover space below Panel6; with 610 free and a 600 grid, the grid
        ' starts 5 pixels below Panel6.
        DGVN.Left = 10 : DGVN.Top = CInt(Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)
        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternating rows are 10 units darker per colour channel than the base background.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25


        ' Each visible column takes its width from the header label it sits under, in the same
        ' left-to-right order as the label chain, so captions and cells align.
        DGVN.Columns.Add("NAME", "NAME") : DGVN.Columns("NAME").DisplayIndex = defaultRow : DGVN.Columns("NAME").Width = lblParticularsHed.Width : DGVN.Columns("NAME").Visible = True : DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("desc", "desc") : DGVN.Columns("desc").DisplayIndex = defaultRow : DGVN.Columns("desc").Width = lblInfo3.Width : DGVN.Columns("desc").Visible = True
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("uqc", "uqc") : DGVN.Columns("uqc").DisplayIndex = defaultRow : DGVN.Columns("uqc").Width = lblInfo4.Width : DGVN.Columns("uqc").Visible = True
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("tqty", "tqty") : DGVN.Columns("tqty").DisplayIndex = defaultRow : DGVN.Columns("tqty").Width = lblInfo5.Width : DGVN.Columns("tqty").Visible = True : DGVN.Columns("tqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("amount", "amount") : DGVN.Columns("amount").DisplayIndex = defaultRow : DGVN.Columns("amount").Width = lblAssVal.Width : DGVN.Columns("amount").Visible = True : DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("taxable", "taxable") : DGVN.Columns("taxable").DisplayIndex = defaultRow : DGVN.Columns("taxable").Width = lblTaxVal.Width : DGVN.Columns("taxable").Visible = True : DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("igst", "igst") : DGVN.Columns("igst").DisplayIndex = defaultRow : DGVN.Columns("igst").Width = lblRAssVal.Width : DGVN.Columns("igst").Visible = True : DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("cgst", "cgst") : DGVN.Columns("cgst").DisplayIndex = defaultRow : DGVN.Columns("cgst").Width = lblRTaxVal.Width : DGVN.Columns("cgst").Visible = True : DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        DGVN.Columns.Add("sgst", "sgst") : DGVN.Columns("sgst").DisplayIndex = defaultRow : DGVN.Columns("sgst").Width = lblNVal.Width : DGVN.Columns("sgst").Visible = True : DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        defaultRow = defaultRow + 1
        ' CESS is 2 pixels wider than its label.
        DGVN.Columns.Add("cess", "cess") : DGVN.Columns("cess").DisplayIndex = defaultRow : DGVN.Columns("cess").Width = lblNTaxVal.Width + 2 : DGVN.Columns("cess").Visible = True : DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These columns get no DisplayIndex or width. They stay hidden, so their values can be
        ' read by name from a row without being displayed.
        DGVN.Columns.Add("ORDNO", "ORDNO") : DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("grpName", "grpName") : DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("code", "code") : DGVN.Columns("code").Visible = False
        DGVN.Columns.Add("typ", "typ") : DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth") : DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr") : DGVN.Columns("yr").Visible = False

    End Sub

End Class
