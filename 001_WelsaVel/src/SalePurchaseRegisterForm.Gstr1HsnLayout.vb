' Sets up the sale/purchase register form for the GSTR-1 HSN/SAC view. It renames and resizes the
' header labels, then places them in a chain from the form's right edge leftward. Next it lines up
' the column panels under those labels down to the footer. Last it rebuilds the DGVN grid with one
' visible column per heading, each taking its width from its label so cells sit under their
' headings, and adds trailing hidden columns. Label widths must be set before the left-position
' chain, which must run before the grid columns copy widths.
Imports WelsaVel.SharedFunctions
Imports System.Data.OleDb
Imports WelsaVel.DateValidator
Imports WelsaVel.SharedStoredProcedures
Imports WelsaVel.ColorMenuModule

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

#Region "Shared Variables"

#End Region


#Region "Align_DGV_NewFormat_GSTR1_HSN"
    ''' <summary>
    ''' Every call starts from scratch: clearing DGVN's columns also drops any rows it held. All
    ''' positions are computed from the current Me.Width and Me.Height, so the layout only matches
    ''' the form size at the time of the call.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_HSN()
        lblTitle.Text = "GSTR-1   (HSN/SAC)"
        DGVN.Columns.Clear()
        ' Running display index for the visible grid columns, from 0 for NAME up to 10 for cess.
        Dim col = 0
        ' Panel6 is pinned to the top-left and stretched to the form width; its Height and Top
        ' feed the grid height calculation further down.
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width

        'GSTR-1 _hsn lbl  visibility 3,4,5,[4-7]
        lblInfo1.Visible = False
        ' In this layout only the Info2 to Info5 headings are shown, together with the S-GST and
        ' CESS labels; Info1, Info6 and Info7 stay hidden.
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = False
        lblInfo7.Visible = False
        lblNVal.Visible = True
        lblNTaxVal.Visible = True

        'GSTR-1 _hsn Panel1  visibility 3,4,5,[4-7]
        panelInfo1.Visible = False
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


        lblParticularsHed.Text = "HSN/SAC"
        lblMonth.Top = lblParticularsHed.Top

        ' A zero width means lblInfo1 takes no space in the chain below, so lblInfo1.Left equals
        ' lblInfo2.Left and the HSN/SAC heading runs right up to Description.
        lblInfo1.Text = ""
        lblInfo1.Width = 0
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblInfo2.Text = "Description"
        lblInfo2.Width = 120
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "UQC"
        lblInfo3.Width = 60
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Total Quantity"
        lblInfo4.Width = 130
        lblInfo4.TextAlign = ContentAlignment.MiddleLeft

        lblInfo5.Text = "Total Value"
        lblInfo5.Width = 150
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Rate"
        lblAssVal.Width = 80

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

        'GSTR-1 _HSN Value
        lblNTaxVal.Top = lblMonth.Top
        ' Every heading shares lblMonth's Top, which was just set to the HSN/SAC heading's Top, so
        ' all headings sit on one row.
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

        'GSTR-1 _HSN _left , left value Align
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        ' Each label's Left is its right neighbour's Left minus its own width. With Me.Width =
        ' 1400, CESS starts at 1240, then S-GST at 1110, C-GST 980, I-GST 850, Taxable 710, Rate
        ' 630, Total Value 480, Total Quantity 350, UQC 290, Description 170 and lblInfo1 170.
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
        ' The HSN/SAC heading takes whatever width is left from x = 10 up to lblInfo1; in the 1400
        ' example that is 160.
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        'GSTR-1 _HSN _panelLeft
        panelNValue.Left = lblNTaxVal.Left + 3
        ' Each panel starts 3 pixels inside the heading it sits under: panelNValue under CESS,
        ' panelRTax under S-GST, panelRvalue under C-GST, panelTaxValue under I-GST and
        ' panelAssValue under Taxable Value.
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3
        ' panelName sits under the Rate heading with no 3-pixel offset.
        panelName.Left = lblAssVal.Left
        'GSTR-1 _HSN _panelLeft _panelvalue
        panelInfo1.Left = lblInfo1.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left

        'GSTR-1 HSN _rt_top_Column
        panelNValue.Top = panelHeader.Top
        ' All column panels share panelHeader's Top.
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

        'GSTR-1 _HSN _panelHeight
        PanelFooter.Top = Me.Height - PanelFooter.Height - 30
        'GSTR-1 _HSN _panelLeft _panelHeight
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

        'GSTR-1 _HSN _panel Info data grid view location top,Left
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height) / 25) * 25
        DGVN.Left = 10
        ' The leftover space is split evenly above and below the grid: the 12 spare pixels in the
        ' example put the grid 6 pixels below Panel6.
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - PanelFooter.Height - DGVN.Height) / 2)
        DGVN.BackgroundColor = colorMybaseBack

        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows are drawn 10 units darker per RGB channel than the base background.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25

        ' Visible columns are added in heading order, and each copies the width of the label above
        ' it so the grid lines up with the header row.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = col
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        col = col + 1
        DGVN.Columns.Add("desc", "desc")
        DGVN.Columns("desc").DisplayIndex = col
        DGVN.Columns("desc").Width = lblInfo2.Width
        DGVN.Columns("desc").Visible = True

        col = col + 1
        DGVN.Columns.Add("uqc", "uqc")
        DGVN.Columns("uqc").DisplayIndex = col
        DGVN.Columns("uqc").Width = lblInfo3.Width
        DGVN.Columns("uqc").Visible = True

        col = col + 1
        DGVN.Columns.Add("tqty", "tqty")
        DGVN.Columns("tqty").DisplayIndex = col
        DGVN.Columns("tqty").Width = lblInfo4.Width
        DGVN.Columns("tqty").Visible = True
        DGVN.Columns("tqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = col
        DGVN.Columns("amount").Width = lblInfo5.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = col
        DGVN.Columns("rate").Width = lblAssVal.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = col
        DGVN.Columns("taxable").Width = lblTaxVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = col
        DGVN.Columns("igst").Width = lblRAssVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = col
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = col
        DGVN.Columns("sgst").Width = lblNVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        col = col + 1
        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = col
        ' The last visible column is made 2 pixels wider than the CESS heading.
        DGVN.Columns("cess").Width = lblNTaxVal.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These six columns are hidden and get no DisplayIndex or width, so they follow the
        ' visible ones and are only reachable by name.
        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False
        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("hsn", "hsn")
        DGVN.Columns("hsn").Visible = False
        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False
        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False
    End Sub
#End Region

End Class
