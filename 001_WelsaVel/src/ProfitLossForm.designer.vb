Partial Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelMainDetail = New System.Windows.Forms.Panel()
        Me.lblNLamt = New System.Windows.Forms.Label()
        Me.lblNLhed = New System.Windows.Forms.Label()
        Me.lblNPamt = New System.Windows.Forms.Label()
        Me.lblNPhed = New System.Windows.Forms.Label()
        Me.lblGLtotal = New System.Windows.Forms.Label()
        Me.lblGPtotal = New System.Windows.Forms.Label()
        Me.panelGLline = New System.Windows.Forms.Panel()
        Me.panelGPLine = New System.Windows.Forms.Panel()
        Me.lblGLamt = New System.Windows.Forms.Label()
        Me.lblGLhed = New System.Windows.Forms.Label()
        Me.lblGPamt = New System.Windows.Forms.Label()
        Me.lblGPhed = New System.Windows.Forms.Label()
        Me.DGV_IN = New System.Windows.Forms.DataGridView()
        Me.DGV_EX = New System.Windows.Forms.DataGridView()
        Me.DGV_GL = New System.Windows.Forms.DataGridView()
        Me.DGV_GP = New System.Windows.Forms.DataGridView()
        Me.panelMainFooter = New System.Windows.Forms.Panel()
        Me.lblCrTotal = New System.Windows.Forms.Label()
        Me.lblCrHed = New System.Windows.Forms.Label()
        Me.lblDrTotal = New System.Windows.Forms.Label()
        Me.lblDrHed = New System.Windows.Forms.Label()
        Me.panelSpliter = New System.Windows.Forms.Panel()
        Me.panelMainHed = New System.Windows.Forms.Panel()
        Me.lblGLcr = New System.Windows.Forms.Label()
        Me.lblGLpert = New System.Windows.Forms.Label()
        Me.lblGPdr = New System.Windows.Forms.Label()
        Me.lblGPpert = New System.Windows.Forms.Label()
        Me.panelTitle = New System.Windows.Forms.Panel()
        Me.lblCompAdd2 = New System.Windows.Forms.Label()
        Me.lblCompName = New System.Windows.Forms.Label()
        Me.panelGroupDetail = New System.Windows.Forms.Panel()
        Me.txtClosingStock = New System.Windows.Forms.TextBox()
        Me.DGV_Detail = New System.Windows.Forms.DataGridView()
        Me.panelDebit = New System.Windows.Forms.Panel()
        Me.panelCredit = New System.Windows.Forms.Panel()
        Me.panelDetailFooter = New System.Windows.Forms.Panel()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblDebit = New System.Windows.Forms.Label()
        Me.lblOpening = New System.Windows.Forms.Label()
        Me.lblUnder = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.txtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.panelValue = New System.Windows.Forms.Panel()
        Me.txtMonth = New System.Windows.Forms.TextBox()
        Me.txtOpening = New System.Windows.Forms.TextBox()
        Me.txtValueOn = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.TxtPrintBalanceOnly = New System.Windows.Forms.TextBox()
        Me.txtExp = New System.Windows.Forms.TextBox()
        Me.txtPurchase = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnCancelPrint = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtSales = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.panelMainDetail.SuspendLayout
        CType(Me.DGV_IN,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DGV_EX,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DGV_GL,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DGV_GP,System.ComponentModel.ISupportInitialize).BeginInit
        Me.panelMainFooter.SuspendLayout
        Me.panelMainHed.SuspendLayout
        Me.panelTitle.SuspendLayout
        Me.panelGroupDetail.SuspendLayout
        CType(Me.DGV_Detail,System.ComponentModel.ISupportInitialize).BeginInit
        Me.panelDetailFooter.SuspendLayout
        Me.panelValue.SuspendLayout
        Me.panelPrintControl.SuspendLayout
        Me.SuspendLayout
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 30)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "PROFIT AND LOSS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMainDetail
        '
        Me.panelMainDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMainDetail.Controls.Add(Me.lblNLamt)
        Me.panelMainDetail.Controls.Add(Me.lblNLhed)
        Me.panelMainDetail.Controls.Add(Me.lblNPamt)
        Me.panelMainDetail.Controls.Add(Me.lblNPhed)
        Me.panelMainDetail.Controls.Add(Me.lblGLtotal)
        Me.panelMainDetail.Controls.Add(Me.lblGPtotal)
        Me.panelMainDetail.Controls.Add(Me.panelGLline)
        Me.panelMainDetail.Controls.Add(Me.panelGPLine)
        Me.panelMainDetail.Controls.Add(Me.lblGLamt)
        Me.panelMainDetail.Controls.Add(Me.lblGLhed)
        Me.panelMainDetail.Controls.Add(Me.lblGPamt)
        Me.panelMainDetail.Controls.Add(Me.lblGPhed)
        Me.panelMainDetail.Controls.Add(Me.DGV_IN)
        Me.panelMainDetail.Controls.Add(Me.DGV_EX)
        Me.panelMainDetail.Controls.Add(Me.DGV_GL)
        Me.panelMainDetail.Controls.Add(Me.DGV_GP)
        Me.panelMainDetail.Location = New System.Drawing.Point(6, 150)
        Me.panelMainDetail.Name = "panelMainDetail"
        Me.panelMainDetail.Size = New System.Drawing.Size(992, 202)
        Me.panelMainDetail.TabIndex = 1
        '
        'lblNLamt
        '
        Me.lblNLamt.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNLamt.Location = New System.Drawing.Point(798, 344)
        Me.lblNLamt.Name = "lblNLamt"
        Me.lblNLamt.Size = New System.Drawing.Size(174, 25)
        Me.lblNLamt.TabIndex = 15
        Me.lblNLamt.Text = "0.00"
        Me.lblNLamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNLhed
        '
        Me.lblNLhed.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNLhed.Location = New System.Drawing.Point(509, 344)
        Me.lblNLhed.Name = "lblNLhed"
        Me.lblNLhed.Size = New System.Drawing.Size(290, 25)
        Me.lblNLhed.TabIndex = 14
        Me.lblNLhed.Text = "Net Loss"
        Me.lblNLhed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNPamt
        '
        Me.lblNPamt.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNPamt.Location = New System.Drawing.Point(306, 344)
        Me.lblNPamt.Name = "lblNPamt"
        Me.lblNPamt.Size = New System.Drawing.Size(174, 25)
        Me.lblNPamt.TabIndex = 13
        Me.lblNPamt.Text = "0.00"
        Me.lblNPamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNPhed
        '
        Me.lblNPhed.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNPhed.Location = New System.Drawing.Point(17, 344)
        Me.lblNPhed.Name = "lblNPhed"
        Me.lblNPhed.Size = New System.Drawing.Size(290, 25)
        Me.lblNPhed.TabIndex = 12
        Me.lblNPhed.Text = "Net Profit"
        Me.lblNPhed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGLtotal
        '
        Me.lblGLtotal.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGLtotal.Location = New System.Drawing.Point(795, 163)
        Me.lblGLtotal.Name = "lblGLtotal"
        Me.lblGLtotal.Size = New System.Drawing.Size(174, 25)
        Me.lblGLtotal.TabIndex = 11
        Me.lblGLtotal.Text = "0.00"
        Me.lblGLtotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGPtotal
        '
        Me.lblGPtotal.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGPtotal.Location = New System.Drawing.Point(303, 169)
        Me.lblGPtotal.Name = "lblGPtotal"
        Me.lblGPtotal.Size = New System.Drawing.Size(174, 25)
        Me.lblGPtotal.TabIndex = 10
        Me.lblGPtotal.Text = "0.00"
        Me.lblGPtotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelGLline
        '
        Me.panelGLline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGLline.Location = New System.Drawing.Point(795, 160)
        Me.panelGLline.Name = "panelGLline"
        Me.panelGLline.Size = New System.Drawing.Size(174, 1)
        Me.panelGLline.TabIndex = 9
        '
        'panelGPLine
        '
        Me.panelGPLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGPLine.Location = New System.Drawing.Point(303, 160)
        Me.panelGPLine.Name = "panelGPLine"
        Me.panelGPLine.Size = New System.Drawing.Size(174, 1)
        Me.panelGPLine.TabIndex = 8
        '
        'lblGLamt
        '
        Me.lblGLamt.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGLamt.Location = New System.Drawing.Point(795, 132)
        Me.lblGLamt.Name = "lblGLamt"
        Me.lblGLamt.Size = New System.Drawing.Size(174, 25)
        Me.lblGLamt.TabIndex = 7
        Me.lblGLamt.Text = "0.00"
        Me.lblGLamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGLhed
        '
        Me.lblGLhed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGLhed.Location = New System.Drawing.Point(506, 135)
        Me.lblGLhed.Name = "lblGLhed"
        Me.lblGLhed.Size = New System.Drawing.Size(290, 25)
        Me.lblGLhed.TabIndex = 6
        Me.lblGLhed.Text = "Gross Loss"
        Me.lblGLhed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGPamt
        '
        Me.lblGPamt.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGPamt.Location = New System.Drawing.Point(303, 136)
        Me.lblGPamt.Name = "lblGPamt"
        Me.lblGPamt.Size = New System.Drawing.Size(174, 25)
        Me.lblGPamt.TabIndex = 5
        Me.lblGPamt.Text = "0.00"
        Me.lblGPamt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGPhed
        '
        Me.lblGPhed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGPhed.Location = New System.Drawing.Point(14, 135)
        Me.lblGPhed.Name = "lblGPhed"
        Me.lblGPhed.Size = New System.Drawing.Size(290, 25)
        Me.lblGPhed.TabIndex = 4
        Me.lblGPhed.Text = "Gross Profit"
        Me.lblGPhed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV_IN
        '
        Me.DGV_IN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_IN.Location = New System.Drawing.Point(510, 219)
        Me.DGV_IN.Name = "DGV_IN"
        Me.DGV_IN.RowHeadersWidth = 51
        Me.DGV_IN.Size = New System.Drawing.Size(459, 120)
        Me.DGV_IN.TabIndex = 3
        '
        'DGV_EX
        '
        Me.DGV_EX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_EX.Location = New System.Drawing.Point(18, 219)
        Me.DGV_EX.Name = "DGV_EX"
        Me.DGV_EX.RowHeadersWidth = 51
        Me.DGV_EX.Size = New System.Drawing.Size(459, 120)
        Me.DGV_EX.TabIndex = 2
        '
        'DGV_GL
        '
        Me.DGV_GL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GL.Location = New System.Drawing.Point(507, 10)
        Me.DGV_GL.Name = "DGV_GL"
        Me.DGV_GL.RowHeadersWidth = 51
        Me.DGV_GL.Size = New System.Drawing.Size(470, 120)
        Me.DGV_GL.TabIndex = 1
        '
        'DGV_GP
        '
        Me.DGV_GP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GP.Location = New System.Drawing.Point(10, 10)
        Me.DGV_GP.Name = "DGV_GP"
        Me.DGV_GP.RowHeadersWidth = 51
        Me.DGV_GP.Size = New System.Drawing.Size(470, 120)
        Me.DGV_GP.TabIndex = 0
        '
        'panelMainFooter
        '
        Me.panelMainFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMainFooter.Controls.Add(Me.lblCrTotal)
        Me.panelMainFooter.Controls.Add(Me.lblCrHed)
        Me.panelMainFooter.Controls.Add(Me.lblDrTotal)
        Me.panelMainFooter.Controls.Add(Me.lblDrHed)
        Me.panelMainFooter.Location = New System.Drawing.Point(6, 524)
        Me.panelMainFooter.Name = "panelMainFooter"
        Me.panelMainFooter.Size = New System.Drawing.Size(992, 42)
        Me.panelMainFooter.TabIndex = 2
        '
        'lblCrTotal
        '
        Me.lblCrTotal.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCrTotal.Location = New System.Drawing.Point(798, 9)
        Me.lblCrTotal.Name = "lblCrTotal"
        Me.lblCrTotal.Size = New System.Drawing.Size(174, 25)
        Me.lblCrTotal.TabIndex = 17
        Me.lblCrTotal.Text = "0.00"
        Me.lblCrTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCrHed
        '
        Me.lblCrHed.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCrHed.Location = New System.Drawing.Point(509, 9)
        Me.lblCrHed.Name = "lblCrHed"
        Me.lblCrHed.Size = New System.Drawing.Size(290, 25)
        Me.lblCrHed.TabIndex = 16
        Me.lblCrHed.Text = "T o t a l"
        Me.lblCrHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDrTotal
        '
        Me.lblDrTotal.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDrTotal.Location = New System.Drawing.Point(306, 9)
        Me.lblDrTotal.Name = "lblDrTotal"
        Me.lblDrTotal.Size = New System.Drawing.Size(174, 25)
        Me.lblDrTotal.TabIndex = 15
        Me.lblDrTotal.Text = "0.00"
        Me.lblDrTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDrHed
        '
        Me.lblDrHed.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDrHed.Location = New System.Drawing.Point(17, 9)
        Me.lblDrHed.Name = "lblDrHed"
        Me.lblDrHed.Size = New System.Drawing.Size(290, 25)
        Me.lblDrHed.TabIndex = 14
        Me.lblDrHed.Text = "T o t a l"
        Me.lblDrHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSpliter
        '
        Me.panelSpliter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSpliter.Location = New System.Drawing.Point(500, 110)
        Me.panelSpliter.Name = "panelSpliter"
        Me.panelSpliter.Size = New System.Drawing.Size(1, 413)
        Me.panelSpliter.TabIndex = 3
        '
        'panelMainHed
        '
        Me.panelMainHed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMainHed.Controls.Add(Me.lblGLcr)
        Me.panelMainHed.Controls.Add(Me.lblGLpert)
        Me.panelMainHed.Controls.Add(Me.lblGPdr)
        Me.panelMainHed.Controls.Add(Me.lblGPpert)
        Me.panelMainHed.Location = New System.Drawing.Point(6, 111)
        Me.panelMainHed.Name = "panelMainHed"
        Me.panelMainHed.Size = New System.Drawing.Size(992, 40)
        Me.panelMainHed.TabIndex = 4
        '
        'lblGLcr
        '
        Me.lblGLcr.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGLcr.ForeColor = System.Drawing.Color.Navy
        Me.lblGLcr.Location = New System.Drawing.Point(786, 6)
        Me.lblGLcr.Name = "lblGLcr"
        Me.lblGLcr.Size = New System.Drawing.Size(200, 25)
        Me.lblGLcr.TabIndex = 9
        Me.lblGLcr.Text = "Cr Amount"
        Me.lblGLcr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGLpert
        '
        Me.lblGLpert.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGLpert.ForeColor = System.Drawing.Color.Navy
        Me.lblGLpert.Location = New System.Drawing.Point(506, 6)
        Me.lblGLpert.Name = "lblGLpert"
        Me.lblGLpert.Size = New System.Drawing.Size(290, 25)
        Me.lblGLpert.TabIndex = 8
        Me.lblGLpert.Text = "Perticulars"
        Me.lblGLpert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGPdr
        '
        Me.lblGPdr.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGPdr.ForeColor = System.Drawing.Color.Navy
        Me.lblGPdr.Location = New System.Drawing.Point(284, 6)
        Me.lblGPdr.Name = "lblGPdr"
        Me.lblGPdr.Size = New System.Drawing.Size(200, 25)
        Me.lblGPdr.TabIndex = 7
        Me.lblGPdr.Text = "Dr Amount"
        Me.lblGPdr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGPpert
        '
        Me.lblGPpert.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGPpert.ForeColor = System.Drawing.Color.Navy
        Me.lblGPpert.Location = New System.Drawing.Point(14, 6)
        Me.lblGPpert.Name = "lblGPpert"
        Me.lblGPpert.Size = New System.Drawing.Size(290, 25)
        Me.lblGPpert.TabIndex = 6
        Me.lblGPpert.Text = "Perticulars"
        Me.lblGPpert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTitle
        '
        Me.panelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTitle.Controls.Add(Me.lblCompAdd2)
        Me.panelTitle.Location = New System.Drawing.Point(6, 32)
        Me.panelTitle.Name = "panelTitle"
        Me.panelTitle.Size = New System.Drawing.Size(992, 30)
        Me.panelTitle.TabIndex = 5
        '
        'lblCompAdd2
        '
        Me.lblCompAdd2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCompAdd2.Location = New System.Drawing.Point(358, 2)
        Me.lblCompAdd2.Name = "lblCompAdd2"
        Me.lblCompAdd2.Size = New System.Drawing.Size(290, 25)
        Me.lblCompAdd2.TabIndex = 9
        Me.lblCompAdd2.Text = "Perticulars"
        Me.lblCompAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompName
        '
        Me.lblCompName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblCompName.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblCompName.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCompName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblCompName.Location = New System.Drawing.Point(481, 1)
        Me.lblCompName.Name = "lblCompName"
        Me.lblCompName.Size = New System.Drawing.Size(516, 29)
        Me.lblCompName.TabIndex = 7
        Me.lblCompName.Text = "Perticulars"
        Me.lblCompName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelGroupDetail
        '
        Me.panelGroupDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelGroupDetail.Controls.Add(Me.txtClosingStock)
        Me.panelGroupDetail.Controls.Add(Me.DGV_Detail)
        Me.panelGroupDetail.Location = New System.Drawing.Point(101, 246)
        Me.panelGroupDetail.Name = "panelGroupDetail"
        Me.panelGroupDetail.Size = New System.Drawing.Size(168, 118)
        Me.panelGroupDetail.TabIndex = 6
        '
        'txtClosingStock
        '
        Me.txtClosingStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.txtClosingStock.BackColor = System.Drawing.Color.Blue
        Me.txtClosingStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClosingStock.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtClosingStock.ForeColor = System.Drawing.Color.White
        Me.txtClosingStock.Location = New System.Drawing.Point(55, 46)
        Me.txtClosingStock.Name = "txtClosingStock"
        Me.txtClosingStock.Size = New System.Drawing.Size(58, 28)
        Me.txtClosingStock.TabIndex = 2
        Me.txtClosingStock.Text = "0.00"
        Me.txtClosingStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV_Detail
        '
        Me.DGV_Detail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Detail.Location = New System.Drawing.Point(14, 14)
        Me.DGV_Detail.Name = "DGV_Detail"
        Me.DGV_Detail.RowHeadersWidth = 51
        Me.DGV_Detail.Size = New System.Drawing.Size(130, 84)
        Me.DGV_Detail.TabIndex = 1
        '
        'panelDebit
        '
        Me.panelDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDebit.Location = New System.Drawing.Point(546, 109)
        Me.panelDebit.Name = "panelDebit"
        Me.panelDebit.Size = New System.Drawing.Size(1, 413)
        Me.panelDebit.TabIndex = 7
        '
        'panelCredit
        '
        Me.panelCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCredit.Location = New System.Drawing.Point(595, 112)
        Me.panelCredit.Name = "panelCredit"
        Me.panelCredit.Size = New System.Drawing.Size(1, 413)
        Me.panelCredit.TabIndex = 8
        '
        'panelDetailFooter
        '
        Me.panelDetailFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDetailFooter.Controls.Add(Me.lblBalance)
        Me.panelDetailFooter.Controls.Add(Me.lblCredit)
        Me.panelDetailFooter.Controls.Add(Me.lblDebit)
        Me.panelDetailFooter.Controls.Add(Me.lblOpening)
        Me.panelDetailFooter.Controls.Add(Me.lblUnder)
        Me.panelDetailFooter.Controls.Add(Me.Label3)
        Me.panelDetailFooter.Controls.Add(Me.Label8)
        Me.panelDetailFooter.Controls.Add(Me.Label6)
        Me.panelDetailFooter.Controls.Add(Me.Label4)
        Me.panelDetailFooter.Controls.Add(Me.Label2)
        Me.panelDetailFooter.Location = New System.Drawing.Point(17, 354)
        Me.panelDetailFooter.Name = "panelDetailFooter"
        Me.panelDetailFooter.Size = New System.Drawing.Size(959, 121)
        Me.panelDetailFooter.TabIndex = 9
        '
        'lblBalance
        '
        Me.lblBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblBalance.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblBalance.Location = New System.Drawing.Point(692, 85)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(250, 25)
        Me.lblBalance.TabIndex = 17
        Me.lblBalance.Text = "Cr Amount"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblCredit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblCredit.Location = New System.Drawing.Point(692, 60)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(250, 25)
        Me.lblCredit.TabIndex = 15
        Me.lblCredit.Text = "Cr Amount"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDebit
        '
        Me.lblDebit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblDebit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDebit.Location = New System.Drawing.Point(692, 35)
        Me.lblDebit.Name = "lblDebit"
        Me.lblDebit.Size = New System.Drawing.Size(250, 25)
        Me.lblDebit.TabIndex = 13
        Me.lblDebit.Text = "Cr Amount"
        Me.lblDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpening
        '
        Me.lblOpening.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblOpening.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblOpening.Location = New System.Drawing.Point(692, 10)
        Me.lblOpening.Name = "lblOpening"
        Me.lblOpening.Size = New System.Drawing.Size(250, 25)
        Me.lblOpening.TabIndex = 11
        Me.lblOpening.Text = "Cr Amount"
        Me.lblOpening.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnder
        '
        Me.lblUnder.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblUnder.Location = New System.Drawing.Point(135, 10)
        Me.lblUnder.Name = "lblUnder"
        Me.lblUnder.Size = New System.Drawing.Size(331, 25)
        Me.lblUnder.TabIndex = 19
        Me.lblUnder.Text = "Cr Amount"
        Me.lblUnder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 25)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Under :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(566, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 25)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Balance :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(566, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 25)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Credit  :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(566, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Debit   :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(566, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 25)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Opening :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(967, 256)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(469, 123)
        Me.panelShadow.TabIndex = 66
        '
        'txtDateTo
        '
        Me.txtDateTo.BackColor = System.Drawing.Color.Azure
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDateTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtDateTo.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateTo.Location = New System.Drawing.Point(326, 43)
        Me.txtDateTo.Mask = "00/00/0000"
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(121, 22)
        Me.txtDateTo.TabIndex = 1
        Me.txtDateTo.ValidatingType = GetType(Date)
        '
        'txtDateFrom
        '
        Me.txtDateFrom.BackColor = System.Drawing.Color.Azure
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDateFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtDateFrom.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateFrom.Location = New System.Drawing.Point(102, 43)
        Me.txtDateFrom.Mask = "00/00/0000"
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(117, 22)
        Me.txtDateFrom.TabIndex = 0
        Me.txtDateFrom.ValidatingType = GetType(Date)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Label18.Location = New System.Drawing.Point(22, 45)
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
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Label23.Location = New System.Drawing.Point(264, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(56, 25)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "To :"
        '
        'panelValue
        '
        Me.panelValue.BackColor = System.Drawing.Color.Azure
        Me.panelValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelValue.Controls.Add(Me.txtMonth)
        Me.panelValue.Controls.Add(Me.txtOpening)
        Me.panelValue.Controls.Add(Me.txtValueOn)
        Me.panelValue.Controls.Add(Me.txtDateTo)
        Me.panelValue.Controls.Add(Me.txtDateFrom)
        Me.panelValue.Controls.Add(Me.Label7)
        Me.panelValue.Controls.Add(Me.Label1)
        Me.panelValue.Controls.Add(Me.Label5)
        Me.panelValue.Controls.Add(Me.Label18)
        Me.panelValue.Controls.Add(Me.Label22)
        Me.panelValue.Controls.Add(Me.Label23)
        Me.panelValue.Location = New System.Drawing.Point(977, 48)
        Me.panelValue.Name = "panelValue"
        Me.panelValue.Size = New System.Drawing.Size(481, 200)
        Me.panelValue.TabIndex = 68
        '
        'txtMonth
        '
        Me.txtMonth.BackColor = System.Drawing.Color.Azure
        Me.txtMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtMonth.Location = New System.Drawing.Point(228, 148)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.ReadOnly = true
        Me.txtMonth.Size = New System.Drawing.Size(235, 24)
        Me.txtMonth.TabIndex = 4
        Me.txtMonth.Text = "NO"
        '
        'txtOpening
        '
        Me.txtOpening.BackColor = System.Drawing.Color.Azure
        Me.txtOpening.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpening.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtOpening.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtOpening.Location = New System.Drawing.Point(228, 115)
        Me.txtOpening.Name = "txtOpening"
        Me.txtOpening.ReadOnly = true
        Me.txtOpening.Size = New System.Drawing.Size(235, 24)
        Me.txtOpening.TabIndex = 3
        Me.txtOpening.Text = "NO"
        '
        'txtValueOn
        '
        Me.txtValueOn.BackColor = System.Drawing.Color.Azure
        Me.txtValueOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValueOn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtValueOn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtValueOn.Location = New System.Drawing.Point(228, 82)
        Me.txtValueOn.Name = "txtValueOn"
        Me.txtValueOn.ReadOnly = true
        Me.txtValueOn.Size = New System.Drawing.Size(235, 24)
        Me.txtValueOn.TabIndex = 2
        Me.txtValueOn.Text = "PUR.RATE"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Yellow
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(479, 31)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "CONTROLS"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 26)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Stock Value On :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 26)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Update Opening :"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label22.Location = New System.Drawing.Point(11, 147)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(220, 26)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "All Months     :"
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.LightCyan
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.Label15)
        Me.panelPrintControl.Controls.Add(Me.Label13)
        Me.panelPrintControl.Controls.Add(Me.Label11)
        Me.panelPrintControl.Controls.Add(Me.Label10)
        Me.panelPrintControl.Controls.Add(Me.btnExcel)
        Me.panelPrintControl.Controls.Add(Me.btnPrint)
        Me.panelPrintControl.Controls.Add(Me.TxtPrintBalanceOnly)
        Me.panelPrintControl.Controls.Add(Me.txtExp)
        Me.panelPrintControl.Controls.Add(Me.txtPurchase)
        Me.panelPrintControl.Controls.Add(Me.Label14)
        Me.panelPrintControl.Controls.Add(Me.Label9)
        Me.panelPrintControl.Controls.Add(Me.Label12)
        Me.panelPrintControl.Controls.Add(Me.btnCancelPrint)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.txtSales)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(452, 135)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(461, 277)
        Me.panelPrintControl.TabIndex = 78
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(222, 167)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(18, 23)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = ":"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(222, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(18, 23)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = ":"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(222, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(18, 23)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = ":"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(222, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(18, 23)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = ":"
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.Color.White
        Me.btnExcel.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnExcel.ForeColor = System.Drawing.Color.Blue
        Me.btnExcel.Location = New System.Drawing.Point(235, 218)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(92, 29)
        Me.btnExcel.TabIndex = 6
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = false
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(132, 218)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 29)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = false
        '
        'TxtPrintBalanceOnly
        '
        Me.TxtPrintBalanceOnly.AcceptsReturn = true
        Me.TxtPrintBalanceOnly.BackColor = System.Drawing.Color.LightCyan
        Me.TxtPrintBalanceOnly.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPrintBalanceOnly.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtPrintBalanceOnly.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.TxtPrintBalanceOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.TxtPrintBalanceOnly.Location = New System.Drawing.Point(245, 171)
        Me.TxtPrintBalanceOnly.MaxLength = 0
        Me.TxtPrintBalanceOnly.Name = "TxtPrintBalanceOnly"
        Me.TxtPrintBalanceOnly.ReadOnly = true
        Me.TxtPrintBalanceOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtPrintBalanceOnly.Size = New System.Drawing.Size(164, 24)
        Me.TxtPrintBalanceOnly.TabIndex = 3
        Me.TxtPrintBalanceOnly.Text = "YES"
        '
        'txtExp
        '
        Me.txtExp.AcceptsReturn = true
        Me.txtExp.BackColor = System.Drawing.Color.LightCyan
        Me.txtExp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExp.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtExp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtExp.Location = New System.Drawing.Point(245, 131)
        Me.txtExp.MaxLength = 0
        Me.txtExp.Name = "txtExp"
        Me.txtExp.ReadOnly = true
        Me.txtExp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExp.Size = New System.Drawing.Size(164, 24)
        Me.txtExp.TabIndex = 2
        Me.txtExp.Text = "GROUP + LEDGER"
        '
        'txtPurchase
        '
        Me.txtPurchase.AcceptsReturn = true
        Me.txtPurchase.BackColor = System.Drawing.Color.LightCyan
        Me.txtPurchase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurchase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurchase.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtPurchase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtPurchase.Location = New System.Drawing.Point(245, 91)
        Me.txtPurchase.MaxLength = 0
        Me.txtPurchase.Name = "txtPurchase"
        Me.txtPurchase.ReadOnly = true
        Me.txtPurchase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPurchase.Size = New System.Drawing.Size(164, 24)
        Me.txtPurchase.TabIndex = 1
        Me.txtPurchase.Text = "GROUP WISE"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(84, 170)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(132, 23)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "Print Balance Only"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(84, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(132, 23)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Print SALES"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(84, 130)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(132, 23)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Print EXPENCES"
        '
        'btnCancelPrint
        '
        Me.btnCancelPrint.BackColor = System.Drawing.Color.White
        Me.btnCancelPrint.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCancelPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnCancelPrint.Location = New System.Drawing.Point(338, 218)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(92, 29)
        Me.btnCancelPrint.TabIndex = 7
        Me.btnCancelPrint.Text = "Cancel"
        Me.btnCancelPrint.UseVisualStyleBackColor = false
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(29, 218)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(92, 29)
        Me.btnView.TabIndex = 4
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = false
        '
        'txtSales
        '
        Me.txtSales.AcceptsReturn = true
        Me.txtSales.BackColor = System.Drawing.Color.LightCyan
        Me.txtSales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSales.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSales.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtSales.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtSales.Location = New System.Drawing.Point(245, 52)
        Me.txtSales.MaxLength = 0
        Me.txtSales.Name = "txtSales"
        Me.txtSales.ReadOnly = true
        Me.txtSales.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSales.Size = New System.Drawing.Size(164, 24)
        Me.txtSales.TabIndex = 0
        Me.txtSales.Text = "GROUP WISE"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(459, 28)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "PRINT CONTROLS"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(84, 91)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(132, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Print PURCHASE"
        '
        'ProfitLossForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 568)
        Me.ControlBox = false
        Me.Controls.Add(Me.panelValue)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.lblCompName)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelCredit)
        Me.Controls.Add(Me.panelDebit)
        Me.Controls.Add(Me.panelGroupDetail)
        Me.Controls.Add(Me.panelTitle)
        Me.Controls.Add(Me.panelSpliter)
        Me.Controls.Add(Me.panelMainHed)
        Me.Controls.Add(Me.panelMainFooter)
        Me.Controls.Add(Me.panelMainDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelDetailFooter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ProfitLossForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Form1"
        Me.panelMainDetail.ResumeLayout(false)
        CType(Me.DGV_IN,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DGV_EX,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DGV_GL,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DGV_GP,System.ComponentModel.ISupportInitialize).EndInit
        Me.panelMainFooter.ResumeLayout(false)
        Me.panelMainHed.ResumeLayout(false)
        Me.panelTitle.ResumeLayout(false)
        Me.panelGroupDetail.ResumeLayout(false)
        Me.panelGroupDetail.PerformLayout
        CType(Me.DGV_Detail,System.ComponentModel.ISupportInitialize).EndInit
        Me.panelDetailFooter.ResumeLayout(false)
        Me.panelValue.ResumeLayout(false)
        Me.panelValue.PerformLayout
        Me.panelPrintControl.ResumeLayout(false)
        Me.panelPrintControl.PerformLayout
        Me.ResumeLayout(false)

    End Sub

End Class
