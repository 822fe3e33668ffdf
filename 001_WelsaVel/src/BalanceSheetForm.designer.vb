Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.DGV_VERT = New System.Windows.Forms.DataGridView()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.PanelVerticleHeader = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLiabilityHead = New System.Windows.Forms.Label()
        Me.lblAssetHead = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooterTotals = New System.Windows.Forms.Panel()
        Me.lblDiffVert = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLiabilityTotal = New System.Windows.Forms.Label()
        Me.lblAssetTotal = New System.Windows.Forms.Label()
        Me.lblDiffHori = New System.Windows.Forms.Label()
        Me.panelSpliter = New System.Windows.Forms.Panel()
        Me.lblNLamt = New System.Windows.Forms.Label()
        Me.PanelHorizontalHeader = New System.Windows.Forms.Panel()
        Me.lblGLcr = New System.Windows.Forms.Label()
        Me.lblGLpert = New System.Windows.Forms.Label()
        Me.lblGPdr = New System.Windows.Forms.Label()
        Me.lblGPpert = New System.Windows.Forms.Label()
        Me.lblNLhed = New System.Windows.Forms.Label()
        Me.lblNPamt = New System.Windows.Forms.Label()
        Me.DGV_GL = New System.Windows.Forms.DataGridView()
        Me.DGV_GP = New System.Windows.Forms.DataGridView()
        Me.lblNPhed = New System.Windows.Forms.Label()
        Me.PanelVerticcle = New System.Windows.Forms.Panel()
        Me.panelSelectPeriod = New System.Windows.Forms.Panel()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLedger = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.txtPrintOpening = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtPrintFormat = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.txtFiltOpe = New System.Windows.Forms.TextBox()
        Me.txtFiltBal = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.txtFiltTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtFiltFrom = New System.Windows.Forms.MaskedTextBox()
        Me.btnFiltCancel = New System.Windows.Forms.Button()
        Me.btnFiltOk = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblUpto = New System.Windows.Forms.Label()
        Me.PanelHorizontal = New System.Windows.Forms.Panel()
        Me.PanelHorizontalFooter = New System.Windows.Forms.Panel()
        Me.PanelGroupsLedger = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelGroupLedgerFooter = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblGroupLedgerDebit = New System.Windows.Forms.Label()
        Me.LblGroupLedgerCredit = New System.Windows.Forms.Label()
        Me.PanelGroupLedgerHead = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LblGroupLedgerDebitHead = New System.Windows.Forms.Label()
        Me.LblGroupLedgerCreditHead = New System.Windows.Forms.Label()
        CType(Me.DGV_VERT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVerticleHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooterTotals.SuspendLayout()
        Me.PanelHorizontalHeader.SuspendLayout()
        CType(Me.DGV_GL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_GP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelVerticcle.SuspendLayout()
        Me.panelSelectPeriod.SuspendLayout()
        Me.panelPrintControl.SuspendLayout()
        Me.panelFilter.SuspendLayout()
        Me.PanelHorizontal.SuspendLayout()
        Me.PanelHorizontalFooter.SuspendLayout()
        Me.PanelGroupsLedger.SuspendLayout()
        Me.PanelGroupLedgerFooter.SuspendLayout()
        Me.PanelGroupLedgerHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(1141, 438)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(472, 125)
        Me.panelShadow.TabIndex = 6
        Me.panelShadow.Text = "Frame8"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Window
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(1034, 25)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "Label22"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1028, 25)
        Me.lblTitle.TabIndex = 29
        Me.lblTitle.Text = "Label2"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompanyName.BackColor = System.Drawing.Color.Navy
        Me.lblCompanyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompanyName.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyName.ForeColor = System.Drawing.Color.Yellow
        Me.lblCompanyName.Location = New System.Drawing.Point(564, 0)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompanyName.Size = New System.Drawing.Size(463, 25)
        Me.lblCompanyName.TabIndex = 23
        Me.lblCompanyName.Text = "Label8"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_VERT
        '
        Me.DGV_VERT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_VERT.Location = New System.Drawing.Point(7, 40)
        Me.DGV_VERT.Name = "DGV_VERT"
        Me.DGV_VERT.RowHeadersWidth = 51
        Me.DGV_VERT.Size = New System.Drawing.Size(1000, 483)
        Me.DGV_VERT.TabIndex = 44
        '
        'panelCredit
        '
        Me.panelCredit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Location = New System.Drawing.Point(756, -1)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.Size = New System.Drawing.Size(1, 596)
        Me.panelCredit.TabIndex = 40
        '
        'panelDebit
        '
        Me.panelDebit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Location = New System.Drawing.Point(505, -1)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.Size = New System.Drawing.Size(1, 596)
        Me.panelDebit.TabIndex = 39
        '
        'PanelVerticleHeader
        '
        Me.PanelVerticleHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelVerticleHeader.Controls.Add(Me.Label2)
        Me.PanelVerticleHeader.Controls.Add(Me.lblLiabilityHead)
        Me.PanelVerticleHeader.Controls.Add(Me.lblAssetHead)
        Me.PanelVerticleHeader.Location = New System.Drawing.Point(-1, -1)
        Me.PanelVerticleHeader.Name = "PanelVerticleHeader"
        Me.PanelVerticleHeader.Size = New System.Drawing.Size(1016, 35)
        Me.PanelVerticleHeader.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(251, 25)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "PARTICULARS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLiabilityHead
        '
        Me.lblLiabilityHead.BackColor = System.Drawing.Color.Transparent
        Me.lblLiabilityHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLiabilityHead.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiabilityHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLiabilityHead.Location = New System.Drawing.Point(505, 4)
        Me.lblLiabilityHead.Name = "lblLiabilityHead"
        Me.lblLiabilityHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLiabilityHead.Size = New System.Drawing.Size(251, 25)
        Me.lblLiabilityHead.TabIndex = 36
        Me.lblLiabilityHead.Text = "L i a b i l i t i e s"
        Me.lblLiabilityHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAssetHead
        '
        Me.lblAssetHead.BackColor = System.Drawing.Color.Transparent
        Me.lblAssetHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAssetHead.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssetHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAssetHead.Location = New System.Drawing.Point(756, 4)
        Me.lblAssetHead.Name = "lblAssetHead"
        Me.lblAssetHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAssetHead.Size = New System.Drawing.Size(251, 25)
        Me.lblAssetHead.TabIndex = 37
        Me.lblAssetHead.Text = "A s s e t s"
        Me.lblAssetHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(6, 40)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1001, 516)
        Me.DGV.TabIndex = 38
        '
        'panelFooterTotals
        '
        Me.panelFooterTotals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelFooterTotals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooterTotals.Controls.Add(Me.lblDiffVert)
        Me.panelFooterTotals.Controls.Add(Me.Label1)
        Me.panelFooterTotals.Controls.Add(Me.lblLiabilityTotal)
        Me.panelFooterTotals.Controls.Add(Me.lblAssetTotal)
        Me.panelFooterTotals.Location = New System.Drawing.Point(-1, 561)
        Me.panelFooterTotals.Name = "panelFooterTotals"
        Me.panelFooterTotals.Size = New System.Drawing.Size(1016, 35)
        Me.panelFooterTotals.TabIndex = 39
        '
        'lblDiffVert
        '
        Me.lblDiffVert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDiffVert.BackColor = System.Drawing.Color.Transparent
        Me.lblDiffVert.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiffVert.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiffVert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDiffVert.Location = New System.Drawing.Point(3, 8)
        Me.lblDiffVert.Name = "lblDiffVert"
        Me.lblDiffVert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiffVert.Size = New System.Drawing.Size(404, 20)
        Me.lblDiffVert.TabIndex = 39
        Me.lblDiffVert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(381, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 25)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Totals"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLiabilityTotal
        '
        Me.lblLiabilityTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLiabilityTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblLiabilityTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLiabilityTotal.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiabilityTotal.ForeColor = System.Drawing.Color.Black
        Me.lblLiabilityTotal.Location = New System.Drawing.Point(505, 6)
        Me.lblLiabilityTotal.Name = "lblLiabilityTotal"
        Me.lblLiabilityTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLiabilityTotal.Size = New System.Drawing.Size(251, 25)
        Me.lblLiabilityTotal.TabIndex = 36
        Me.lblLiabilityTotal.Text = "Label10"
        Me.lblLiabilityTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAssetTotal
        '
        Me.lblAssetTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAssetTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblAssetTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAssetTotal.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssetTotal.ForeColor = System.Drawing.Color.Black
        Me.lblAssetTotal.Location = New System.Drawing.Point(758, 6)
        Me.lblAssetTotal.Name = "lblAssetTotal"
        Me.lblAssetTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAssetTotal.Size = New System.Drawing.Size(251, 25)
        Me.lblAssetTotal.TabIndex = 37
        Me.lblAssetTotal.Text = "Label21"
        Me.lblAssetTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDiffHori
        '
        Me.lblDiffHori.BackColor = System.Drawing.Color.Transparent
        Me.lblDiffHori.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiffHori.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiffHori.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDiffHori.Location = New System.Drawing.Point(7, 2)
        Me.lblDiffHori.Name = "lblDiffHori"
        Me.lblDiffHori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiffHori.Size = New System.Drawing.Size(394, 25)
        Me.lblDiffHori.TabIndex = 40
        Me.lblDiffHori.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSpliter
        '
        Me.panelSpliter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSpliter.Location = New System.Drawing.Point(512, 1)
        Me.panelSpliter.Name = "panelSpliter"
        Me.panelSpliter.Size = New System.Drawing.Size(1, 553)
        Me.panelSpliter.TabIndex = 7
        '
        'lblNLamt
        '
        Me.lblNLamt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNLamt.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNLamt.Location = New System.Drawing.Point(752, 2)
        Me.lblNLamt.Name = "lblNLamt"
        Me.lblNLamt.Size = New System.Drawing.Size(250, 25)
        Me.lblNLamt.TabIndex = 15
        Me.lblNLamt.Text = "0.00"
        Me.lblNLamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelHorizontalHeader
        '
        Me.PanelHorizontalHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHorizontalHeader.Controls.Add(Me.lblGLcr)
        Me.PanelHorizontalHeader.Controls.Add(Me.lblGLpert)
        Me.PanelHorizontalHeader.Controls.Add(Me.lblGPdr)
        Me.PanelHorizontalHeader.Controls.Add(Me.lblGPpert)
        Me.PanelHorizontalHeader.Location = New System.Drawing.Point(17, 6)
        Me.PanelHorizontalHeader.Name = "PanelHorizontalHeader"
        Me.PanelHorizontalHeader.Size = New System.Drawing.Size(992, 35)
        Me.PanelHorizontalHeader.TabIndex = 6
        '
        'lblGLcr
        '
        Me.lblGLcr.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGLcr.Location = New System.Drawing.Point(836, 4)
        Me.lblGLcr.Name = "lblGLcr"
        Me.lblGLcr.Size = New System.Drawing.Size(150, 25)
        Me.lblGLcr.TabIndex = 9
        Me.lblGLcr.Text = "AMOUNT"
        Me.lblGLcr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGLpert
        '
        Me.lblGLpert.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGLpert.Location = New System.Drawing.Point(506, 4)
        Me.lblGLpert.Name = "lblGLpert"
        Me.lblGLpert.Size = New System.Drawing.Size(290, 25)
        Me.lblGLpert.TabIndex = 8
        Me.lblGLpert.Text = "A S S E T S"
        Me.lblGLpert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGPdr
        '
        Me.lblGPdr.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGPdr.Location = New System.Drawing.Point(334, 4)
        Me.lblGPdr.Name = "lblGPdr"
        Me.lblGPdr.Size = New System.Drawing.Size(150, 25)
        Me.lblGPdr.TabIndex = 7
        Me.lblGPdr.Text = "AMOUNT"
        Me.lblGPdr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGPpert
        '
        Me.lblGPpert.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGPpert.Location = New System.Drawing.Point(14, 4)
        Me.lblGPpert.Name = "lblGPpert"
        Me.lblGPpert.Size = New System.Drawing.Size(290, 25)
        Me.lblGPpert.TabIndex = 6
        Me.lblGPpert.Text = "L I A B I L I T I E S"
        Me.lblGPpert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNLhed
        '
        Me.lblNLhed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNLhed.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNLhed.Location = New System.Drawing.Point(648, 2)
        Me.lblNLhed.Name = "lblNLhed"
        Me.lblNLhed.Size = New System.Drawing.Size(94, 25)
        Me.lblNLhed.TabIndex = 14
        Me.lblNLhed.Text = "Total"
        Me.lblNLhed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNPamt
        '
        Me.lblNPamt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNPamt.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNPamt.Location = New System.Drawing.Point(251, 2)
        Me.lblNPamt.Name = "lblNPamt"
        Me.lblNPamt.Size = New System.Drawing.Size(250, 25)
        Me.lblNPamt.TabIndex = 13
        Me.lblNPamt.Text = "0.00"
        Me.lblNPamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGV_GL
        '
        Me.DGV_GL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GL.Location = New System.Drawing.Point(523, 52)
        Me.DGV_GL.Name = "DGV_GL"
        Me.DGV_GL.RowHeadersWidth = 51
        Me.DGV_GL.Size = New System.Drawing.Size(470, 331)
        Me.DGV_GL.TabIndex = 1
        '
        'DGV_GP
        '
        Me.DGV_GP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GP.Location = New System.Drawing.Point(23, 52)
        Me.DGV_GP.Name = "DGV_GP"
        Me.DGV_GP.RowHeadersWidth = 51
        Me.DGV_GP.Size = New System.Drawing.Size(470, 331)
        Me.DGV_GP.TabIndex = 0
        '
        'lblNPhed
        '
        Me.lblNPhed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNPhed.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNPhed.Location = New System.Drawing.Point(132, 2)
        Me.lblNPhed.Name = "lblNPhed"
        Me.lblNPhed.Size = New System.Drawing.Size(103, 25)
        Me.lblNPhed.TabIndex = 12
        Me.lblNPhed.Text = "Total"
        Me.lblNPhed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelVerticcle
        '
        Me.PanelVerticcle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelVerticcle.Controls.Add(Me.panelCredit)
        Me.PanelVerticcle.Controls.Add(Me.panelDebit)
        Me.PanelVerticcle.Controls.Add(Me.panelFooterTotals)
        Me.PanelVerticcle.Controls.Add(Me.PanelVerticleHeader)
        Me.PanelVerticcle.Controls.Add(Me.DGV_VERT)
        Me.PanelVerticcle.Location = New System.Drawing.Point(4, 33)
        Me.PanelVerticcle.Name = "PanelVerticcle"
        Me.PanelVerticcle.Size = New System.Drawing.Size(1016, 597)
        Me.PanelVerticcle.TabIndex = 42
        '
        'panelSelectPeriod
        '
        Me.panelSelectPeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSelectPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSelectPeriod.Controls.Add(Me.btnMonthly)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker2)
        Me.panelSelectPeriod.Controls.Add(Me.DateTimePicker1)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateTo)
        Me.panelSelectPeriod.Controls.Add(Me.txtDateFrom)
        Me.panelSelectPeriod.Controls.Add(Me.btnCancel)
        Me.panelSelectPeriod.Controls.Add(Me.btnLedger)
        Me.panelSelectPeriod.Controls.Add(Me.Label18)
        Me.panelSelectPeriod.Controls.Add(Me.Label23)
        Me.panelSelectPeriod.Controls.Add(Me.Label24)
        Me.panelSelectPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSelectPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSelectPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSelectPeriod.Location = New System.Drawing.Point(200, 187)
        Me.panelSelectPeriod.Name = "panelSelectPeriod"
        Me.panelSelectPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSelectPeriod.Size = New System.Drawing.Size(472, 125)
        Me.panelSelectPeriod.TabIndex = 68
        '
        'btnMonthly
        '
        Me.btnMonthly.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnMonthly.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMonthly.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonthly.ForeColor = System.Drawing.Color.Navy
        Me.btnMonthly.Location = New System.Drawing.Point(179, 84)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnMonthly.Size = New System.Drawing.Size(105, 33)
        Me.btnMonthly.TabIndex = 3
        Me.btnMonthly.Text = "&Monthly"
        Me.btnMonthly.UseVisualStyleBackColor = False
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker2.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(439, 50)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker2.TabIndex = 36
        Me.DateTimePicker2.TabStop = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker1.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(211, 50)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker1.TabIndex = 35
        Me.DateTimePicker1.TabStop = False
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(312, 46)
        Me.txtDateTo.Mask = "00/00/0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 34)
        Me.txtDateTo.TabIndex = 1
        Me.txtDateTo.ValidatingType = GetType(Date)
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(88, 46)
        Me.txtDateFrom.Mask = "00/00/0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 34)
        Me.txtDateFrom.TabIndex = 0
        Me.txtDateFrom.ValidatingType = GetType(Date)
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Navy
        Me.btnCancel.Location = New System.Drawing.Point(290, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnLedger
        '
        Me.btnLedger.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLedger.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLedger.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLedger.ForeColor = System.Drawing.Color.Navy
        Me.btnLedger.Location = New System.Drawing.Point(68, 84)
        Me.btnLedger.Name = "btnLedger"
        Me.btnLedger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLedger.Size = New System.Drawing.Size(105, 33)
        Me.btnLedger.TabIndex = 2
        Me.btnLedger.Text = "&Ledger"
        Me.btnLedger.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(8, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(80, 25)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "From :"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(250, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(56, 25)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "To :"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Blue
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Yellow
        Me.Label24.Location = New System.Drawing.Point(-2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(473, 27)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "SELECT PERIOD"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.LightCyan
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.btnExcel)
        Me.panelPrintControl.Controls.Add(Me.btnPrint)
        Me.panelPrintControl.Controls.Add(Me.txtBalance)
        Me.panelPrintControl.Controls.Add(Me.txtPrintOpening)
        Me.panelPrintControl.Controls.Add(Me.Label9)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.btnEmail)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.txtPrintFormat)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(840, 206)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(558, 226)
        Me.panelPrintControl.TabIndex = 78
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(232, 172)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(92, 29)
        Me.btnExcel.TabIndex = 5
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(128, 172)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 29)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'txtBalance
        '
        Me.txtBalance.AcceptsReturn = True
        Me.txtBalance.BackColor = System.Drawing.Color.LightCyan
        Me.txtBalance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBalance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBalance.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBalance.Location = New System.Drawing.Point(270, 125)
        Me.txtBalance.MaxLength = 0
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBalance.Size = New System.Drawing.Size(149, 27)
        Me.txtBalance.TabIndex = 2
        Me.txtBalance.Text = "BALANCE ONLY"
        '
        'txtPrintOpening
        '
        Me.txtPrintOpening.AcceptsReturn = True
        Me.txtPrintOpening.BackColor = System.Drawing.Color.LightCyan
        Me.txtPrintOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintOpening.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintOpening.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrintOpening.Location = New System.Drawing.Point(270, 84)
        Me.txtPrintOpening.MaxLength = 0
        Me.txtPrintOpening.Name = "txtPrintOpening"
        Me.txtPrintOpening.ReadOnly = True
        Me.txtPrintOpening.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintOpening.Size = New System.Drawing.Size(149, 27)
        Me.txtPrintOpening.TabIndex = 1
        Me.txtPrintOpening.Text = "NO"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(263, 23)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Print Format          :"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(9, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(263, 23)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Print Accounts        :"
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Blue
        Me.btnEmail.Location = New System.Drawing.Point(336, 172)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(92, 29)
        Me.btnEmail.TabIndex = 6
        Me.btnEmail.Text = "e-&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.BackColor = System.Drawing.Color.White
        Me.btnCancelPrint.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelPrint.Location = New System.Drawing.Point(440, 172)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(92, 29)
        Me.btnCancelPrint.TabIndex = 7
        Me.btnCancelPrint.Text = "&Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(24, 172)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(92, 29)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'txtPrintFormat
        '
        Me.txtPrintFormat.AcceptsReturn = True
        Me.txtPrintFormat.BackColor = System.Drawing.Color.LightCyan
        Me.txtPrintFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrintFormat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintFormat.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrintFormat.Location = New System.Drawing.Point(270, 45)
        Me.txtPrintFormat.MaxLength = 0
        Me.txtPrintFormat.Name = "txtPrintFormat"
        Me.txtPrintFormat.ReadOnly = True
        Me.txtPrintFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintFormat.Size = New System.Drawing.Size(149, 27)
        Me.txtPrintFormat.TabIndex = 0
        Me.txtPrintFormat.Text = "GROUP"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(556, 28)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "PRINT CONTROLS"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 84)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(263, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Print Opening Balance :"
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.txtFiltOpe)
        Me.panelFilter.Controls.Add(Me.txtFiltBal)
        Me.panelFilter.Controls.Add(Me.Label28)
        Me.panelFilter.Controls.Add(Me.Label32)
        Me.panelFilter.Controls.Add(Me.DateTimePicker3)
        Me.panelFilter.Controls.Add(Me.DateTimePicker4)
        Me.panelFilter.Controls.Add(Me.txtFiltTo)
        Me.panelFilter.Controls.Add(Me.txtFiltFrom)
        Me.panelFilter.Controls.Add(Me.btnFiltCancel)
        Me.panelFilter.Controls.Add(Me.btnFiltOk)
        Me.panelFilter.Controls.Add(Me.Label10)
        Me.panelFilter.Controls.Add(Me.Label26)
        Me.panelFilter.Controls.Add(Me.Label27)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelFilter.Location = New System.Drawing.Point(100, 247)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(472, 217)
        Me.panelFilter.TabIndex = 80
        '
        'txtFiltOpe
        '
        Me.txtFiltOpe.AcceptsReturn = True
        Me.txtFiltOpe.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltOpe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltOpe.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltOpe.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltOpe.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltOpe.Location = New System.Drawing.Point(317, 87)
        Me.txtFiltOpe.MaxLength = 0
        Me.txtFiltOpe.Name = "txtFiltOpe"
        Me.txtFiltOpe.ReadOnly = True
        Me.txtFiltOpe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltOpe.Size = New System.Drawing.Size(65, 27)
        Me.txtFiltOpe.TabIndex = 37
        Me.txtFiltOpe.Text = "YES"
        '
        'txtFiltBal
        '
        Me.txtFiltBal.AcceptsReturn = True
        Me.txtFiltBal.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltBal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltBal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltBal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltBal.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltBal.Location = New System.Drawing.Point(317, 126)
        Me.txtFiltBal.MaxLength = 0
        Me.txtFiltBal.Name = "txtFiltBal"
        Me.txtFiltBal.ReadOnly = True
        Me.txtFiltBal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltBal.Size = New System.Drawing.Size(65, 27)
        Me.txtFiltBal.TabIndex = 38
        Me.txtFiltBal.Text = "NO"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(34, 87)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(277, 23)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "With Opening Balance   :"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(34, 126)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(277, 23)
        Me.Label32.TabIndex = 39
        Me.Label32.Text = "Balance Only           :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker3.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(439, 49)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker3.TabIndex = 36
        Me.DateTimePicker3.TabStop = False
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.CustomFormat = "dd-MM-yyyy"
        Me.DateTimePicker4.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker4.Location = New System.Drawing.Point(211, 49)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(17, 26)
        Me.DateTimePicker4.TabIndex = 35
        Me.DateTimePicker4.TabStop = False
        '
        'txtFiltTo
        '
        Me.txtFiltTo.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltTo.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltTo.Location = New System.Drawing.Point(312, 49)
        Me.txtFiltTo.Mask = "00-00-0000"
        Me.txtFiltTo.Name = "txtFiltTo"
        Me.txtFiltTo.Size = New System.Drawing.Size(121, 27)
        Me.txtFiltTo.TabIndex = 1
        '
        'txtFiltFrom
        '
        Me.txtFiltFrom.BackColor = System.Drawing.Color.OldLace
        Me.txtFiltFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtFiltFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFiltFrom.Location = New System.Drawing.Point(88, 49)
        Me.txtFiltFrom.Mask = "00-00-0000"
        Me.txtFiltFrom.Name = "txtFiltFrom"
        Me.txtFiltFrom.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltFrom.TabIndex = 0
        '
        'btnFiltCancel
        '
        Me.btnFiltCancel.BackColor = System.Drawing.Color.White
        Me.btnFiltCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFiltCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltCancel.Location = New System.Drawing.Point(249, 171)
        Me.btnFiltCancel.Name = "btnFiltCancel"
        Me.btnFiltCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFiltCancel.Size = New System.Drawing.Size(113, 33)
        Me.btnFiltCancel.TabIndex = 4
        Me.btnFiltCancel.Text = "&Cancel"
        Me.btnFiltCancel.UseVisualStyleBackColor = False
        '
        'btnFiltOk
        '
        Me.btnFiltOk.BackColor = System.Drawing.Color.White
        Me.btnFiltOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFiltOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltOk.ForeColor = System.Drawing.Color.Blue
        Me.btnFiltOk.Location = New System.Drawing.Point(109, 171)
        Me.btnFiltOk.Name = "btnFiltOk"
        Me.btnFiltOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFiltOk.Size = New System.Drawing.Size(105, 33)
        Me.btnFiltOk.TabIndex = 2
        Me.btnFiltOk.Text = "&Ok"
        Me.btnFiltOk.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(8, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(80, 25)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "From :"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(250, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(56, 25)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "To :"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Blue
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Yellow
        Me.Label27.Location = New System.Drawing.Point(-2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(473, 27)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "FILTER"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblUpto
        '
        Me.lblUpto.BackColor = System.Drawing.Color.Navy
        Me.lblUpto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpto.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpto.ForeColor = System.Drawing.Color.White
        Me.lblUpto.Location = New System.Drawing.Point(682, 0)
        Me.lblUpto.Name = "lblUpto"
        Me.lblUpto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUpto.Size = New System.Drawing.Size(346, 25)
        Me.lblUpto.TabIndex = 81
        Me.lblUpto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelHorizontal
        '
        Me.PanelHorizontal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHorizontal.Controls.Add(Me.panelSpliter)
        Me.PanelHorizontal.Controls.Add(Me.DGV_GL)
        Me.PanelHorizontal.Controls.Add(Me.DGV_GP)
        Me.PanelHorizontal.Controls.Add(Me.PanelHorizontalHeader)
        Me.PanelHorizontal.Controls.Add(Me.PanelHorizontalFooter)
        Me.PanelHorizontal.Location = New System.Drawing.Point(4, 33)
        Me.PanelHorizontal.Name = "PanelHorizontal"
        Me.PanelHorizontal.Size = New System.Drawing.Size(1016, 597)
        Me.PanelHorizontal.TabIndex = 82
        '
        'PanelHorizontalFooter
        '
        Me.PanelHorizontalFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelHorizontalFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHorizontalFooter.Controls.Add(Me.lblNPhed)
        Me.PanelHorizontalFooter.Controls.Add(Me.lblNPamt)
        Me.PanelHorizontalFooter.Controls.Add(Me.lblDiffHori)
        Me.PanelHorizontalFooter.Controls.Add(Me.lblNLhed)
        Me.PanelHorizontalFooter.Controls.Add(Me.lblNLamt)
        Me.PanelHorizontalFooter.Location = New System.Drawing.Point(-1, 566)
        Me.PanelHorizontalFooter.Name = "PanelHorizontalFooter"
        Me.PanelHorizontalFooter.Size = New System.Drawing.Size(1016, 30)
        Me.PanelHorizontalFooter.TabIndex = 41
        '
        'PanelGroupsLedger
        '
        Me.PanelGroupsLedger.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGroupsLedger.Controls.Add(Me.Panel1)
        Me.PanelGroupsLedger.Controls.Add(Me.Panel2)
        Me.PanelGroupsLedger.Controls.Add(Me.PanelGroupLedgerFooter)
        Me.PanelGroupsLedger.Controls.Add(Me.PanelGroupLedgerHead)
        Me.PanelGroupsLedger.Controls.Add(Me.DGV)
        Me.PanelGroupsLedger.Location = New System.Drawing.Point(4, 33)
        Me.PanelGroupsLedger.Name = "PanelGroupsLedger"
        Me.PanelGroupsLedger.Size = New System.Drawing.Size(1016, 597)
        Me.PanelGroupsLedger.TabIndex = 83
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(755, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1, 594)
        Me.Panel1.TabIndex = 45
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(504, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1, 594)
        Me.Panel2.TabIndex = 43
        '
        'PanelGroupLedgerFooter
        '
        Me.PanelGroupLedgerFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelGroupLedgerFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGroupLedgerFooter.Controls.Add(Me.Label21)
        Me.PanelGroupLedgerFooter.Controls.Add(Me.LblGroupLedgerDebit)
        Me.PanelGroupLedgerFooter.Controls.Add(Me.LblGroupLedgerCredit)
        Me.PanelGroupLedgerFooter.Location = New System.Drawing.Point(-1, 560)
        Me.PanelGroupLedgerFooter.Name = "PanelGroupLedgerFooter"
        Me.PanelGroupLedgerFooter.Size = New System.Drawing.Size(1016, 35)
        Me.PanelGroupLedgerFooter.TabIndex = 44
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(381, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(120, 25)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "Totals"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblGroupLedgerDebit
        '
        Me.LblGroupLedgerDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGroupLedgerDebit.BackColor = System.Drawing.Color.Transparent
        Me.LblGroupLedgerDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblGroupLedgerDebit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupLedgerDebit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblGroupLedgerDebit.Location = New System.Drawing.Point(505, 4)
        Me.LblGroupLedgerDebit.Name = "LblGroupLedgerDebit"
        Me.LblGroupLedgerDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblGroupLedgerDebit.Size = New System.Drawing.Size(251, 25)
        Me.LblGroupLedgerDebit.TabIndex = 36
        Me.LblGroupLedgerDebit.Text = "Label10"
        Me.LblGroupLedgerDebit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblGroupLedgerCredit
        '
        Me.LblGroupLedgerCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGroupLedgerCredit.BackColor = System.Drawing.Color.Transparent
        Me.LblGroupLedgerCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblGroupLedgerCredit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupLedgerCredit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblGroupLedgerCredit.Location = New System.Drawing.Point(758, 4)
        Me.LblGroupLedgerCredit.Name = "LblGroupLedgerCredit"
        Me.LblGroupLedgerCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblGroupLedgerCredit.Size = New System.Drawing.Size(251, 25)
        Me.LblGroupLedgerCredit.TabIndex = 37
        Me.LblGroupLedgerCredit.Text = "Label21"
        Me.LblGroupLedgerCredit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelGroupLedgerHead
        '
        Me.PanelGroupLedgerHead.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelGroupLedgerHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGroupLedgerHead.Controls.Add(Me.Label33)
        Me.PanelGroupLedgerHead.Controls.Add(Me.LblGroupLedgerDebitHead)
        Me.PanelGroupLedgerHead.Controls.Add(Me.LblGroupLedgerCreditHead)
        Me.PanelGroupLedgerHead.Location = New System.Drawing.Point(-1, 0)
        Me.PanelGroupLedgerHead.Name = "PanelGroupLedgerHead"
        Me.PanelGroupLedgerHead.Size = New System.Drawing.Size(1016, 35)
        Me.PanelGroupLedgerHead.TabIndex = 46
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(3, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(251, 25)
        Me.Label33.TabIndex = 38
        Me.Label33.Text = "PARTICULARS"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblGroupLedgerDebitHead
        '
        Me.LblGroupLedgerDebitHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGroupLedgerDebitHead.BackColor = System.Drawing.Color.Transparent
        Me.LblGroupLedgerDebitHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblGroupLedgerDebitHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupLedgerDebitHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblGroupLedgerDebitHead.Location = New System.Drawing.Point(505, 4)
        Me.LblGroupLedgerDebitHead.Name = "LblGroupLedgerDebitHead"
        Me.LblGroupLedgerDebitHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblGroupLedgerDebitHead.Size = New System.Drawing.Size(251, 25)
        Me.LblGroupLedgerDebitHead.TabIndex = 36
        Me.LblGroupLedgerDebitHead.Text = "DEBIT"
        Me.LblGroupLedgerDebitHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblGroupLedgerCreditHead
        '
        Me.LblGroupLedgerCreditHead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblGroupLedgerCreditHead.BackColor = System.Drawing.Color.Transparent
        Me.LblGroupLedgerCreditHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblGroupLedgerCreditHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroupLedgerCreditHead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblGroupLedgerCreditHead.Location = New System.Drawing.Point(756, 4)
        Me.LblGroupLedgerCreditHead.Name = "LblGroupLedgerCreditHead"
        Me.LblGroupLedgerCreditHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblGroupLedgerCreditHead.Size = New System.Drawing.Size(251, 25)
        Me.LblGroupLedgerCreditHead.TabIndex = 37
        Me.LblGroupLedgerCreditHead.Text = "CREDIT"
        Me.LblGroupLedgerCreditHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BalanceSheetForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1028, 717)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelSelectPeriod)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.lblUpto)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PanelVerticcle)
        Me.Controls.Add(Me.PanelGroupsLedger)
        Me.Controls.Add(Me.PanelHorizontal)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(417, 130)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BalanceSheetForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form1"
        CType(Me.DGV_VERT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVerticleHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooterTotals.ResumeLayout(False)
        Me.PanelHorizontalHeader.ResumeLayout(False)
        CType(Me.DGV_GL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_GP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelVerticcle.ResumeLayout(False)
        Me.panelSelectPeriod.ResumeLayout(False)
        Me.panelSelectPeriod.PerformLayout()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.PanelHorizontal.ResumeLayout(False)
        Me.PanelHorizontalFooter.ResumeLayout(False)
        Me.PanelGroupsLedger.ResumeLayout(False)
        Me.PanelGroupLedgerFooter.ResumeLayout(False)
        Me.PanelGroupLedgerHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
