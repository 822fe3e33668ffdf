Partial Class Entrybookform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTotalCredit = New System.Windows.Forms.Label()
        Me.lblTotalDebit = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHedDate = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblHedDebit = New System.Windows.Forms.Label()
        Me.lblHedCredit = New System.Windows.Forms.Label()
        Me.lblHedVoucher = New System.Windows.Forms.Label()
        Me.lblHedType = New System.Windows.Forms.Label()
        Me.lblHedName = New System.Windows.Forms.Label()
        Me.lblHedRemark = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DGV_PARTY = New System.Windows.Forms.DataGridView()
        Me.PHead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.PartyColon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.frmCredit = New System.Windows.Forms.Panel()
        Me.frmName = New System.Windows.Forms.Panel()
        Me.frmType = New System.Windows.Forms.Panel()
        Me.frmDebit = New System.Windows.Forms.Panel()
        Me.frmRemark = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmbGraphStyle = New System.Windows.Forms.ComboBox()
        Me.panelPrintControl = New System.Windows.Forms.Panel()
        Me.txtMerge = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExportFinal = New System.Windows.Forms.Button()
        Me.btnPrintFinal = New System.Windows.Forms.Button()
        Me.txtPaper = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtNewLine = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPEno = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPBno = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPSno = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPVch = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtPage = New System.Windows.Forms.TextBox()
        Me.txtStyle = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panelPrintShadow = New System.Windows.Forms.Panel()
        Me.lblComp = New System.Windows.Forms.Label()
        Me.frmVoucher = New System.Windows.Forms.Panel()
        Me.PanelCommand = New System.Windows.Forms.Panel()
        Me.PbBankExcel = New System.Windows.Forms.PictureBox()
        Me.LblPrintCmd = New System.Windows.Forms.Label()
        Me.LblDetailCmd = New System.Windows.Forms.Label()
        Me.LblExportCmd = New System.Windows.Forms.Label()
        Me.panelFilter = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtEntryBy = New System.Windows.Forms.TextBox()
        Me.txtFiltCity = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtFiltParty = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFiltRout = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtFiltArea = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_PARTY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrintControl.SuspendLayout()
        Me.PanelCommand.SuspendLayout()
        CType(Me.PbBankExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTotalCredit
        '
        Me.lblTotalCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCredit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCredit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalCredit.Location = New System.Drawing.Point(839, 3)
        Me.lblTotalCredit.Name = "lblTotalCredit"
        Me.lblTotalCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCredit.Size = New System.Drawing.Size(175, 27)
        Me.lblTotalCredit.TabIndex = 35
        Me.lblTotalCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalDebit
        '
        Me.lblTotalDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalDebit.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDebit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalDebit.Location = New System.Drawing.Point(646, 3)
        Me.lblTotalDebit.Name = "lblTotalDebit"
        Me.lblTotalDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalDebit.Size = New System.Drawing.Size(175, 27)
        Me.lblTotalDebit.TabIndex = 36
        Me.lblTotalDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedDate
        '
        Me.lblHedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDate.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDate.Location = New System.Drawing.Point(5, 0)
        Me.lblHedDate.Name = "lblHedDate"
        Me.lblHedDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDate.Size = New System.Drawing.Size(146, 25)
        Me.lblHedDate.TabIndex = 51
        Me.lblHedDate.Text = "DATE"
        Me.lblHedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblHedDebit)
        Me.panelHeader.Controls.Add(Me.lblHedCredit)
        Me.panelHeader.Controls.Add(Me.lblHedVoucher)
        Me.panelHeader.Controls.Add(Me.lblHedType)
        Me.panelHeader.Controls.Add(Me.lblHedName)
        Me.panelHeader.Controls.Add(Me.lblHedRemark)
        Me.panelHeader.Controls.Add(Me.lblHedDate)
        Me.panelHeader.Location = New System.Drawing.Point(0, 30)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1082, 29)
        Me.panelHeader.TabIndex = 64
        '
        'lblHedDebit
        '
        Me.lblHedDebit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedDebit.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedDebit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedDebit.Location = New System.Drawing.Point(650, 0)
        Me.lblHedDebit.Name = "lblHedDebit"
        Me.lblHedDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedDebit.Size = New System.Drawing.Size(175, 25)
        Me.lblHedDebit.TabIndex = 53
        Me.lblHedDebit.Text = "DEBIT"
        Me.lblHedDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedCredit
        '
        Me.lblHedCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblHedCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedCredit.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedCredit.Location = New System.Drawing.Point(843, 0)
        Me.lblHedCredit.Name = "lblHedCredit"
        Me.lblHedCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedCredit.Size = New System.Drawing.Size(175, 25)
        Me.lblHedCredit.TabIndex = 54
        Me.lblHedCredit.Text = "CREDIT"
        Me.lblHedCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHedVoucher
        '
        Me.lblHedVoucher.BackColor = System.Drawing.Color.Transparent
        Me.lblHedVoucher.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedVoucher.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedVoucher.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedVoucher.Location = New System.Drawing.Point(129, 0)
        Me.lblHedVoucher.Name = "lblHedVoucher"
        Me.lblHedVoucher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedVoucher.Size = New System.Drawing.Size(157, 25)
        Me.lblHedVoucher.TabIndex = 2
        Me.lblHedVoucher.Text = "VOUCHER NO."
        Me.lblHedVoucher.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedType
        '
        Me.lblHedType.BackColor = System.Drawing.Color.Transparent
        Me.lblHedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedType.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedType.Location = New System.Drawing.Point(105, 0)
        Me.lblHedType.Name = "lblHedType"
        Me.lblHedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedType.Size = New System.Drawing.Size(63, 25)
        Me.lblHedType.TabIndex = 2
        Me.lblHedType.Text = "TYPE"
        Me.lblHedType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHedName
        '
        Me.lblHedName.BackColor = System.Drawing.Color.Transparent
        Me.lblHedName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedName.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedName.Location = New System.Drawing.Point(256, 0)
        Me.lblHedName.Name = "lblHedName"
        Me.lblHedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedName.Size = New System.Drawing.Size(235, 25)
        Me.lblHedName.TabIndex = 3
        Me.lblHedName.Text = "PARTY NAME"
        Me.lblHedName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHedRemark
        '
        Me.lblHedRemark.BackColor = System.Drawing.Color.Transparent
        Me.lblHedRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHedRemark.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHedRemark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHedRemark.Location = New System.Drawing.Point(500, 0)
        Me.lblHedRemark.Name = "lblHedRemark"
        Me.lblHedRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHedRemark.Size = New System.Drawing.Size(138, 25)
        Me.lblHedRemark.TabIndex = 4
        Me.lblHedRemark.Text = "REMARK"
        Me.lblHedRemark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblTotalCredit)
        Me.panelFooter.Controls.Add(Me.Chart1)
        Me.panelFooter.Controls.Add(Me.lblTotalDebit)
        Me.panelFooter.Controls.Add(Me.DGV_PARTY)
        Me.panelFooter.Location = New System.Drawing.Point(0, 407)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1020, 174)
        Me.panelFooter.TabIndex = 65
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart1.BorderlineWidth = 0
        ChartArea1.Area3DStyle.Inclination = 90
        ChartArea1.Area3DStyle.Rotation = 10
        ChartArea1.Area3DStyle.WallWidth = 20
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(480, 27)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.Chart1.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.Red}
        Me.Chart1.Size = New System.Drawing.Size(535, 141)
        Me.Chart1.TabIndex = 2
        Me.Chart1.Text = "Chart1"
        '
        'DGV_PARTY
        '
        Me.DGV_PARTY.BackgroundColor = System.Drawing.Color.White
        Me.DGV_PARTY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_PARTY.ColumnHeadersHeight = 29
        Me.DGV_PARTY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_PARTY.ColumnHeadersVisible = False
        Me.DGV_PARTY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PHead, Me.PIcon, Me.PartyColon, Me.PValue})
        Me.DGV_PARTY.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_PARTY.EnableHeadersVisualStyles = False
        Me.DGV_PARTY.GridColor = System.Drawing.Color.White
        Me.DGV_PARTY.Location = New System.Drawing.Point(-1, 2)
        Me.DGV_PARTY.Name = "DGV_PARTY"
        Me.DGV_PARTY.RowHeadersVisible = False
        Me.DGV_PARTY.RowHeadersWidth = 51
        Me.DGV_PARTY.RowTemplate.Height = 25
        Me.DGV_PARTY.Size = New System.Drawing.Size(483, 167)
        Me.DGV_PARTY.TabIndex = 83
        '
        'PHead
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PHead.DefaultCellStyle = DataGridViewCellStyle1
        Me.PHead.HeaderText = "PHead"
        Me.PHead.MinimumWidth = 6
        Me.PHead.Name = "PHead"
        Me.PHead.Width = 60
        '
        'PIcon
        '
        Me.PIcon.HeaderText = "PIcon"
        Me.PIcon.MinimumWidth = 6
        Me.PIcon.Name = "PIcon"
        Me.PIcon.Width = 25
        '
        'PartyColon
        '
        Me.PartyColon.HeaderText = "PartyColon"
        Me.PartyColon.MinimumWidth = 6
        Me.PartyColon.Name = "PartyColon"
        Me.PartyColon.Width = 15
        '
        'PValue
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PValue.DefaultCellStyle = DataGridViewCellStyle2
        Me.PValue.HeaderText = "PValue"
        Me.PValue.MinimumWidth = 6
        Me.PValue.Name = "PValue"
        Me.PValue.Width = 80
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(22, 113)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(967, 150)
        Me.DGV.TabIndex = 66
        '
        'frmCredit
        '
        Me.frmCredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmCredit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCredit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmCredit.Location = New System.Drawing.Point(832, 58)
        Me.frmCredit.Name = "frmCredit"
        Me.frmCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmCredit.Size = New System.Drawing.Size(1, 329)
        Me.frmCredit.TabIndex = 62
        '
        'frmName
        '
        Me.frmName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmName.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmName.Location = New System.Drawing.Point(251, 59)
        Me.frmName.Name = "frmName"
        Me.frmName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmName.Size = New System.Drawing.Size(1, 328)
        Me.frmName.TabIndex = 61
        '
        'frmType
        '
        Me.frmType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmType.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmType.Location = New System.Drawing.Point(163, 58)
        Me.frmType.Name = "frmType"
        Me.frmType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmType.Size = New System.Drawing.Size(1, 329)
        Me.frmType.TabIndex = 60
        '
        'frmDebit
        '
        Me.frmDebit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmDebit.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDebit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmDebit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmDebit.Location = New System.Drawing.Point(643, 58)
        Me.frmDebit.Name = "frmDebit"
        Me.frmDebit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDebit.Size = New System.Drawing.Size(1, 329)
        Me.frmDebit.TabIndex = 59
        '
        'frmRemark
        '
        Me.frmRemark.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmRemark.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmRemark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmRemark.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmRemark.Location = New System.Drawing.Point(494, 59)
        Me.frmRemark.Name = "frmRemark"
        Me.frmRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmRemark.Size = New System.Drawing.Size(1, 328)
        Me.frmRemark.TabIndex = 58
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1020, 30)
        Me.lblTitle.TabIndex = 55
        Me.lblTitle.Text = "ENTRY BOOK"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbGraphStyle
        '
        Me.cmbGraphStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGraphStyle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGraphStyle.FormattingEnabled = True
        Me.cmbGraphStyle.Items.AddRange(New Object() {"2D", "3D"})
        Me.cmbGraphStyle.Location = New System.Drawing.Point(5, 357)
        Me.cmbGraphStyle.Name = "cmbGraphStyle"
        Me.cmbGraphStyle.Size = New System.Drawing.Size(41, 24)
        Me.cmbGraphStyle.TabIndex = 67
        '
        'panelPrintControl
        '
        Me.panelPrintControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelPrintControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintControl.Controls.Add(Me.txtMerge)
        Me.panelPrintControl.Controls.Add(Me.Label1)
        Me.panelPrintControl.Controls.Add(Me.btnExportFinal)
        Me.panelPrintControl.Controls.Add(Me.btnPrintFinal)
        Me.panelPrintControl.Controls.Add(Me.txtPaper)
        Me.panelPrintControl.Controls.Add(Me.Label25)
        Me.panelPrintControl.Controls.Add(Me.Label24)
        Me.panelPrintControl.Controls.Add(Me.txtNewLine)
        Me.panelPrintControl.Controls.Add(Me.Label23)
        Me.panelPrintControl.Controls.Add(Me.txtPEno)
        Me.panelPrintControl.Controls.Add(Me.Label22)
        Me.panelPrintControl.Controls.Add(Me.txtPBno)
        Me.panelPrintControl.Controls.Add(Me.Label18)
        Me.panelPrintControl.Controls.Add(Me.txtPSno)
        Me.panelPrintControl.Controls.Add(Me.Label10)
        Me.panelPrintControl.Controls.Add(Me.txtPVch)
        Me.panelPrintControl.Controls.Add(Me.Label8)
        Me.panelPrintControl.Controls.Add(Me.btnCancel)
        Me.panelPrintControl.Controls.Add(Me.btnView)
        Me.panelPrintControl.Controls.Add(Me.txtPage)
        Me.panelPrintControl.Controls.Add(Me.txtStyle)
        Me.panelPrintControl.Controls.Add(Me.Label31)
        Me.panelPrintControl.Controls.Add(Me.Label30)
        Me.panelPrintControl.Controls.Add(Me.Label29)
        Me.panelPrintControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelPrintControl.Location = New System.Drawing.Point(286, 5)
        Me.panelPrintControl.Name = "panelPrintControl"
        Me.panelPrintControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintControl.Size = New System.Drawing.Size(439, 388)
        Me.panelPrintControl.TabIndex = 68
        '
        'txtMerge
        '
        Me.txtMerge.AcceptsReturn = True
        Me.txtMerge.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMerge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMerge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMerge.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMerge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMerge.Location = New System.Drawing.Point(206, 244)
        Me.txtMerge.MaxLength = 0
        Me.txtMerge.Name = "txtMerge"
        Me.txtMerge.ReadOnly = True
        Me.txtMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMerge.Size = New System.Drawing.Size(203, 27)
        Me.txtMerge.TabIndex = 6
        Me.txtMerge.Text = "No"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 244)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(197, 23)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Merge Sales     :"
        '
        'btnExportFinal
        '
        Me.btnExportFinal.BackColor = System.Drawing.Color.White
        Me.btnExportFinal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportFinal.ForeColor = System.Drawing.Color.Blue
        Me.btnExportFinal.Location = New System.Drawing.Point(226, 339)
        Me.btnExportFinal.Name = "btnExportFinal"
        Me.btnExportFinal.Size = New System.Drawing.Size(87, 29)
        Me.btnExportFinal.TabIndex = 11
        Me.btnExportFinal.Text = "Excel"
        Me.btnExportFinal.UseVisualStyleBackColor = False
        '
        'btnPrintFinal
        '
        Me.btnPrintFinal.BackColor = System.Drawing.Color.White
        Me.btnPrintFinal.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintFinal.ForeColor = System.Drawing.Color.Blue
        Me.btnPrintFinal.Location = New System.Drawing.Point(123, 339)
        Me.btnPrintFinal.Name = "btnPrintFinal"
        Me.btnPrintFinal.Size = New System.Drawing.Size(87, 29)
        Me.btnPrintFinal.TabIndex = 10
        Me.btnPrintFinal.Text = "Print"
        Me.btnPrintFinal.UseVisualStyleBackColor = False
        '
        'txtPaper
        '
        Me.txtPaper.AcceptsReturn = True
        Me.txtPaper.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPaper.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPaper.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPaper.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaper.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPaper.Location = New System.Drawing.Point(206, 308)
        Me.txtPaper.MaxLength = 0
        Me.txtPaper.Name = "txtPaper"
        Me.txtPaper.ReadOnly = True
        Me.txtPaper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPaper.Size = New System.Drawing.Size(203, 27)
        Me.txtPaper.TabIndex = 8
        Me.txtPaper.Text = "A4"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(11, 210)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(425, 23)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "Leave 0 for Print All Pages"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 307)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(197, 23)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "Paper Size      :"
        '
        'txtNewLine
        '
        Me.txtNewLine.AcceptsReturn = True
        Me.txtNewLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNewLine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNewLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewLine.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewLine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNewLine.Location = New System.Drawing.Point(206, 278)
        Me.txtNewLine.MaxLength = 0
        Me.txtNewLine.Name = "txtNewLine"
        Me.txtNewLine.ReadOnly = True
        Me.txtNewLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewLine.Size = New System.Drawing.Size(203, 27)
        Me.txtNewLine.TabIndex = 7
        Me.txtNewLine.Text = "No"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 278)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(197, 23)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Narr.In New Line:"
        '
        'txtPEno
        '
        Me.txtPEno.AcceptsReturn = True
        Me.txtPEno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPEno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPEno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPEno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPEno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPEno.Location = New System.Drawing.Point(206, 187)
        Me.txtPEno.MaxLength = 0
        Me.txtPEno.Name = "txtPEno"
        Me.txtPEno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPEno.Size = New System.Drawing.Size(150, 27)
        Me.txtPEno.TabIndex = 5
        Me.txtPEno.Text = "0"
        Me.txtPEno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 187)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(197, 23)
        Me.Label22.TabIndex = 52
        Me.Label22.Text = "Print Ends On   :"
        '
        'txtPBno
        '
        Me.txtPBno.AcceptsReturn = True
        Me.txtPBno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPBno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPBno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPBno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPBno.Location = New System.Drawing.Point(206, 156)
        Me.txtPBno.MaxLength = 0
        Me.txtPBno.Name = "txtPBno"
        Me.txtPBno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPBno.Size = New System.Drawing.Size(150, 27)
        Me.txtPBno.TabIndex = 4
        Me.txtPBno.Text = "0"
        Me.txtPBno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 156)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(197, 23)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Print Begin From:"
        '
        'txtPSno
        '
        Me.txtPSno.AcceptsReturn = True
        Me.txtPSno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPSno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPSno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPSno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPSno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPSno.Location = New System.Drawing.Point(206, 125)
        Me.txtPSno.MaxLength = 0
        Me.txtPSno.Name = "txtPSno"
        Me.txtPSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPSno.Size = New System.Drawing.Size(150, 27)
        Me.txtPSno.TabIndex = 3
        Me.txtPSno.Text = "0"
        Me.txtPSno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(197, 23)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Starting Page No:"
        '
        'txtPVch
        '
        Me.txtPVch.AcceptsReturn = True
        Me.txtPVch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPVch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPVch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPVch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPVch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPVch.Location = New System.Drawing.Point(206, 94)
        Me.txtPVch.MaxLength = 0
        Me.txtPVch.Name = "txtPVch"
        Me.txtPVch.ReadOnly = True
        Me.txtPVch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPVch.Size = New System.Drawing.Size(203, 27)
        Me.txtPVch.TabIndex = 2
        Me.txtPVch.Text = "No"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(197, 23)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Voucher No.Print:"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnCancel.Location = New System.Drawing.Point(329, 339)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 29)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(20, 339)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(87, 29)
        Me.btnView.TabIndex = 9
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'txtPage
        '
        Me.txtPage.AcceptsReturn = True
        Me.txtPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPage.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPage.Location = New System.Drawing.Point(206, 63)
        Me.txtPage.MaxLength = 0
        Me.txtPage.Name = "txtPage"
        Me.txtPage.ReadOnly = True
        Me.txtPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPage.Size = New System.Drawing.Size(203, 27)
        Me.txtPage.TabIndex = 1
        Me.txtPage.Text = "Simple Book"
        '
        'txtStyle
        '
        Me.txtStyle.AcceptsReturn = True
        Me.txtStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStyle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStyle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStyle.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStyle.Location = New System.Drawing.Point(206, 32)
        Me.txtStyle.MaxLength = 0
        Me.txtStyle.Name = "txtStyle"
        Me.txtStyle.ReadOnly = True
        Me.txtStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStyle.Size = New System.Drawing.Size(203, 27)
        Me.txtStyle.TabIndex = 0
        Me.txtStyle.Text = "With Narration"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(-1, -1)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(439, 28)
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "Select Detail of Book"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 63)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(197, 23)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Page Print Type :"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 32)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(197, 23)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Print Style     :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPrintShadow
        '
        Me.panelPrintShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelPrintShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrintShadow.Location = New System.Drawing.Point(300, 16)
        Me.panelPrintShadow.Name = "panelPrintShadow"
        Me.panelPrintShadow.Size = New System.Drawing.Size(439, 388)
        Me.panelPrintShadow.TabIndex = 69
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.Color.Blue
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblComp.Location = New System.Drawing.Point(628, 0)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(378, 30)
        Me.lblComp.TabIndex = 70
        Me.lblComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmVoucher
        '
        Me.frmVoucher.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frmVoucher.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmVoucher.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmVoucher.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frmVoucher.Location = New System.Drawing.Point(203, 61)
        Me.frmVoucher.Name = "frmVoucher"
        Me.frmVoucher.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmVoucher.Size = New System.Drawing.Size(1, 329)
        Me.frmVoucher.TabIndex = 71
        '
        'PanelCommand
        '
        Me.PanelCommand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCommand.Controls.Add(Me.PbBankExcel)
        Me.PanelCommand.Controls.Add(Me.LblPrintCmd)
        Me.PanelCommand.Controls.Add(Me.LblDetailCmd)
        Me.PanelCommand.Controls.Add(Me.LblExportCmd)
        Me.PanelCommand.Location = New System.Drawing.Point(0, 580)
        Me.PanelCommand.Name = "PanelCommand"
        Me.PanelCommand.Size = New System.Drawing.Size(1020, 26)
        Me.PanelCommand.TabIndex = 78
        '
        'PbBankExcel
        '
        Me.PbBankExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbBankExcel.Image = My.Resources.Resources.bankexcel
        Me.PbBankExcel.Location = New System.Drawing.Point(979, 1)
        Me.PbBankExcel.Name = "PbBankExcel"
        Me.PbBankExcel.Size = New System.Drawing.Size(36, 23)
        Me.PbBankExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbBankExcel.TabIndex = 78
        Me.PbBankExcel.TabStop = False
        '
        'LblPrintCmd
        '
        Me.LblPrintCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.LblPrintCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrintCmd.ForeColor = System.Drawing.Color.Black
        Me.LblPrintCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblPrintCmd.Location = New System.Drawing.Point(549, 0)
        Me.LblPrintCmd.Name = "LblPrintCmd"
        Me.LblPrintCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblPrintCmd.TabIndex = 44
        Me.LblPrintCmd.Text = "Print"
        Me.LblPrintCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDetailCmd
        '
        Me.LblDetailCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblDetailCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblDetailCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDetailCmd.ForeColor = System.Drawing.Color.Black
        Me.LblDetailCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblDetailCmd.Location = New System.Drawing.Point(389, 0)
        Me.LblDetailCmd.Name = "LblDetailCmd"
        Me.LblDetailCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblDetailCmd.TabIndex = 35
        Me.LblDetailCmd.Text = "Detail"
        Me.LblDetailCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblExportCmd
        '
        Me.LblExportCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblExportCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.LblExportCmd.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExportCmd.ForeColor = System.Drawing.Color.Black
        Me.LblExportCmd.Image = My.Resources.Resources.Grey_Bottom
        Me.LblExportCmd.Location = New System.Drawing.Point(469, 0)
        Me.LblExportCmd.Name = "LblExportCmd"
        Me.LblExportCmd.Size = New System.Drawing.Size(80, 24)
        Me.LblExportCmd.TabIndex = 43
        Me.LblExportCmd.Text = "Export"
        Me.LblExportCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilter.Controls.Add(Me.Label2)
        Me.panelFilter.Controls.Add(Me.TxtEntryBy)
        Me.panelFilter.Controls.Add(Me.txtFiltCity)
        Me.panelFilter.Controls.Add(Me.Label39)
        Me.panelFilter.Controls.Add(Me.txtFiltParty)
        Me.panelFilter.Controls.Add(Me.Label40)
        Me.panelFilter.Controls.Add(Me.txtFiltRout)
        Me.panelFilter.Controls.Add(Me.Label41)
        Me.panelFilter.Controls.Add(Me.txtFiltArea)
        Me.panelFilter.Controls.Add(Me.Label45)
        Me.panelFilter.Controls.Add(Me.Label48)
        Me.panelFilter.Location = New System.Drawing.Point(709, 125)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.Size = New System.Drawing.Size(475, 279)
        Me.panelFilter.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 26)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Entry By    :"
        '
        'TxtEntryBy
        '
        Me.TxtEntryBy.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TxtEntryBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEntryBy.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEntryBy.ForeColor = System.Drawing.Color.Navy
        Me.TxtEntryBy.Location = New System.Drawing.Point(180, 208)
        Me.TxtEntryBy.Name = "TxtEntryBy"
        Me.TxtEntryBy.ReadOnly = True
        Me.TxtEntryBy.Size = New System.Drawing.Size(117, 27)
        Me.TxtEntryBy.TabIndex = 4
        Me.TxtEntryBy.Text = "All"
        '
        'txtFiltCity
        '
        Me.txtFiltCity.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltCity.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltCity.Location = New System.Drawing.Point(180, 83)
        Me.txtFiltCity.Name = "txtFiltCity"
        Me.txtFiltCity.ReadOnly = True
        Me.txtFiltCity.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltCity.TabIndex = 1
        Me.txtFiltCity.Text = "All"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(21, 83)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(153, 26)
        Me.Label39.TabIndex = 21
        Me.Label39.Text = "Station     :"
        '
        'txtFiltParty
        '
        Me.txtFiltParty.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltParty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltParty.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltParty.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltParty.Location = New System.Drawing.Point(180, 43)
        Me.txtFiltParty.Name = "txtFiltParty"
        Me.txtFiltParty.ReadOnly = True
        Me.txtFiltParty.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltParty.TabIndex = 0
        Me.txtFiltParty.Text = "All"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(21, 43)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(153, 26)
        Me.Label40.TabIndex = 19
        Me.Label40.Text = "Party       :"
        '
        'txtFiltRout
        '
        Me.txtFiltRout.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltRout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltRout.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltRout.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltRout.Location = New System.Drawing.Point(179, 163)
        Me.txtFiltRout.Name = "txtFiltRout"
        Me.txtFiltRout.ReadOnly = True
        Me.txtFiltRout.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltRout.TabIndex = 3
        Me.txtFiltRout.Text = "All"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(20, 163)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(153, 26)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Rout        :"
        '
        'txtFiltArea
        '
        Me.txtFiltArea.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtFiltArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiltArea.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltArea.ForeColor = System.Drawing.Color.Navy
        Me.txtFiltArea.Location = New System.Drawing.Point(180, 123)
        Me.txtFiltArea.Name = "txtFiltArea"
        Me.txtFiltArea.ReadOnly = True
        Me.txtFiltArea.Size = New System.Drawing.Size(117, 27)
        Me.txtFiltArea.TabIndex = 2
        Me.txtFiltArea.Text = "All"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(21, 123)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(153, 26)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "Area        :"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(0, -1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(474, 32)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "FILTERS"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Entrybookform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1020, 606)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.PanelCommand)
        Me.Controls.Add(Me.panelPrintControl)
        Me.Controls.Add(Me.panelPrintShadow)
        Me.Controls.Add(Me.frmVoucher)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.cmbGraphStyle)
        Me.Controls.Add(Me.frmName)
        Me.Controls.Add(Me.frmType)
        Me.Controls.Add(Me.frmRemark)
        Me.Controls.Add(Me.frmDebit)
        Me.Controls.Add(Me.frmCredit)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelFooter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(4, 4)
        Me.Name = "Entrybookform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelHeader.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_PARTY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrintControl.ResumeLayout(False)
        Me.panelPrintControl.PerformLayout()
        Me.PanelCommand.ResumeLayout(False)
        CType(Me.PbBankExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
