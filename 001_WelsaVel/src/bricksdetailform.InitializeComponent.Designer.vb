Partial Class bricksdetailform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.txtEntryNo = New System.Windows.Forms.TextBox()
        Me.panelOutputDetail = New System.Windows.Forms.Panel()
        Me.lblTotOut = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtOutX1 = New System.Windows.Forms.TextBox()
        Me.txtOutX4 = New System.Windows.Forms.TextBox()
        Me.DGV_OUT = New System.Windows.Forms.DataGridView()
        Me.btnOutUpdate = New System.Windows.Forms.Button()
        Me.txtOutX3 = New System.Windows.Forms.TextBox()
        Me.txtOutX2 = New System.Windows.Forms.TextBox()
        Me.cmbOutTransName = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.panelInputDetail = New System.Windows.Forms.Panel()
        Me.lblTotManu = New System.Windows.Forms.Label()
        Me.lblTotTpt = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.DGV2 = New System.Windows.Forms.DataGridView()
        Me.btnFillUpdate = New System.Windows.Forms.Button()
        Me.txtFillX4 = New System.Windows.Forms.TextBox()
        Me.txtFillX3 = New System.Windows.Forms.TextBox()
        Me.txtFillX2 = New System.Windows.Forms.TextBox()
        Me.txtFillX1 = New System.Windows.Forms.TextBox()
        Me.cmbFillTransName = New System.Windows.Forms.ComboBox()
        Me.cmbFillManufName = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.panelAllDetail = New System.Windows.Forms.Panel()
        Me.txtRemarkOut = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtRemarkIn = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtWast = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnOut = New System.Windows.Forms.Button()
        Me.btnFilling = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFillBit = New System.Windows.Forms.TextBox()
        Me.txtFillPcs = New System.Windows.Forms.TextBox()
        Me.txtBricksFilling = New System.Windows.Forms.TextBox()
        Me.txtFillLineX = New System.Windows.Forms.TextBox()
        Me.txtFillLineY = New System.Windows.Forms.TextBox()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtOutLineX = New System.Windows.Forms.TextBox()
        Me.txtOutLineY = New System.Windows.Forms.TextBox()
        Me.txtOutPcs = New System.Windows.Forms.TextBox()
        Me.txtBlkFill = New System.Windows.Forms.TextBox()
        Me.txtBlkOut = New System.Windows.Forms.TextBox()
        Me.lblSalesPcs = New System.Windows.Forms.Label()
        Me.lblSalesOutSide = New System.Windows.Forms.Label()
        Me.lblSalesInside = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.txtPageNo = New System.Windows.Forms.TextBox()
        Me.lblPageNo = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelOutputDetail.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DGV_OUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelInputDetail.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAllDetail.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtItemName
        '
        Me.txtItemName.AcceptsReturn = True
        Me.txtItemName.BackColor = System.Drawing.Color.White
        Me.txtItemName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItemName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.ForeColor = System.Drawing.Color.Blue
        Me.txtItemName.Location = New System.Drawing.Point(171, 35)
        Me.txtItemName.MaxLength = 0
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.ReadOnly = True
        Me.txtItemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItemName.Size = New System.Drawing.Size(442, 24)
        Me.txtItemName.TabIndex = 2
        '
        'txtEntryNo
        '
        Me.txtEntryNo.AcceptsReturn = True
        Me.txtEntryNo.BackColor = System.Drawing.Color.White
        Me.txtEntryNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryNo.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryNo.Location = New System.Drawing.Point(527, 6)
        Me.txtEntryNo.MaxLength = 0
        Me.txtEntryNo.Name = "txtEntryNo"
        Me.txtEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntryNo.Size = New System.Drawing.Size(129, 24)
        Me.txtEntryNo.TabIndex = 1
        '
        'panelOutputDetail
        '
        Me.panelOutputDetail.BackColor = System.Drawing.Color.Honeydew
        Me.panelOutputDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOutputDetail.Controls.Add(Me.lblTotOut)
        Me.panelOutputDetail.Controls.Add(Me.Panel3)
        Me.panelOutputDetail.Controls.Add(Me.txtOutX1)
        Me.panelOutputDetail.Controls.Add(Me.txtOutX4)
        Me.panelOutputDetail.Controls.Add(Me.DGV_OUT)
        Me.panelOutputDetail.Controls.Add(Me.btnOutUpdate)
        Me.panelOutputDetail.Controls.Add(Me.txtOutX3)
        Me.panelOutputDetail.Controls.Add(Me.txtOutX2)
        Me.panelOutputDetail.Controls.Add(Me.cmbOutTransName)
        Me.panelOutputDetail.Controls.Add(Me.Label38)
        Me.panelOutputDetail.Controls.Add(Me.Label36)
        Me.panelOutputDetail.Controls.Add(Me.Label35)
        Me.panelOutputDetail.Controls.Add(Me.Label34)
        Me.panelOutputDetail.Controls.Add(Me.Label33)
        Me.panelOutputDetail.Controls.Add(Me.Label31)
        Me.panelOutputDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelOutputDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelOutputDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelOutputDetail.Location = New System.Drawing.Point(402, 406)
        Me.panelOutputDetail.Name = "panelOutputDetail"
        Me.panelOutputDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelOutputDetail.Size = New System.Drawing.Size(870, 377)
        Me.panelOutputDetail.TabIndex = 51
        '
        'lblTotOut
        '
        Me.lblTotOut.BackColor = System.Drawing.Color.Transparent
        Me.lblTotOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotOut.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotOut.Location = New System.Drawing.Point(386, 353)
        Me.lblTotOut.Name = "lblTotOut"
        Me.lblTotOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotOut.Size = New System.Drawing.Size(250, 17)
        Me.lblTotOut.TabIndex = 94
        Me.lblTotOut.Text = "0"
        Me.lblTotOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Location = New System.Drawing.Point(-1, 113)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(869, 32)
        Me.Panel3.TabIndex = 92
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(6, 6)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(859, 17)
        Me.Label32.TabIndex = 55
        Me.Label32.Text = "Transporter    X1 *  X2 *  X3 = Qty - Bit =   Qty.   Rate    Amount"
        '
        'txtOutX1
        '
        Me.txtOutX1.AcceptsReturn = True
        Me.txtOutX1.BackColor = System.Drawing.Color.Honeydew
        Me.txtOutX1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutX1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutX1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutX1.ForeColor = System.Drawing.Color.Blue
        Me.txtOutX1.Location = New System.Drawing.Point(115, 79)
        Me.txtOutX1.MaxLength = 0
        Me.txtOutX1.Name = "txtOutX1"
        Me.txtOutX1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutX1.Size = New System.Drawing.Size(59, 24)
        Me.txtOutX1.TabIndex = 56
        Me.txtOutX1.Text = "0"
        Me.txtOutX1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutX4
        '
        Me.txtOutX4.AcceptsReturn = True
        Me.txtOutX4.BackColor = System.Drawing.Color.Honeydew
        Me.txtOutX4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutX4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutX4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutX4.ForeColor = System.Drawing.Color.Blue
        Me.txtOutX4.Location = New System.Drawing.Point(439, 80)
        Me.txtOutX4.MaxLength = 0
        Me.txtOutX4.Name = "txtOutX4"
        Me.txtOutX4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutX4.Size = New System.Drawing.Size(84, 24)
        Me.txtOutX4.TabIndex = 59
        Me.txtOutX4.Text = "0"
        Me.txtOutX4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV_OUT
        '
        Me.DGV_OUT.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_OUT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_OUT.Location = New System.Drawing.Point(4, 150)
        Me.DGV_OUT.Name = "DGV_OUT"
        Me.DGV_OUT.Size = New System.Drawing.Size(861, 200)
        Me.DGV_OUT.TabIndex = 88
        '
        'btnOutUpdate
        '
        Me.btnOutUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.btnOutUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOutUpdate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOutUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOutUpdate.Location = New System.Drawing.Point(598, 46)
        Me.btnOutUpdate.Name = "btnOutUpdate"
        Me.btnOutUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOutUpdate.Size = New System.Drawing.Size(81, 33)
        Me.btnOutUpdate.TabIndex = 87
        Me.btnOutUpdate.Text = "&Update"
        Me.btnOutUpdate.UseVisualStyleBackColor = False
        '
        'txtOutX3
        '
        Me.txtOutX3.AcceptsReturn = True
        Me.txtOutX3.BackColor = System.Drawing.Color.Honeydew
        Me.txtOutX3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutX3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutX3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutX3.ForeColor = System.Drawing.Color.Blue
        Me.txtOutX3.Location = New System.Drawing.Point(283, 79)
        Me.txtOutX3.MaxLength = 0
        Me.txtOutX3.Name = "txtOutX3"
        Me.txtOutX3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutX3.Size = New System.Drawing.Size(59, 24)
        Me.txtOutX3.TabIndex = 58
        Me.txtOutX3.Text = "0"
        Me.txtOutX3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutX2
        '
        Me.txtOutX2.AcceptsReturn = True
        Me.txtOutX2.BackColor = System.Drawing.Color.Honeydew
        Me.txtOutX2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutX2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutX2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutX2.ForeColor = System.Drawing.Color.Blue
        Me.txtOutX2.Location = New System.Drawing.Point(195, 79)
        Me.txtOutX2.MaxLength = 0
        Me.txtOutX2.Name = "txtOutX2"
        Me.txtOutX2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutX2.Size = New System.Drawing.Size(59, 24)
        Me.txtOutX2.TabIndex = 57
        Me.txtOutX2.Text = "0"
        Me.txtOutX2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbOutTransName
        '
        Me.cmbOutTransName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOutTransName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOutTransName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutTransName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbOutTransName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOutTransName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOutTransName.Location = New System.Drawing.Point(218, 40)
        Me.cmbOutTransName.Name = "cmbOutTransName"
        Me.cmbOutTransName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOutTransName.Size = New System.Drawing.Size(305, 26)
        Me.cmbOutTransName.TabIndex = 53
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label38.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(868, 29)
        Me.Label38.TabIndex = 84
        Me.Label38.Text = "Output Detail"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(176, 80)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(17, 26)
        Me.Label36.TabIndex = 63
        Me.Label36.Text = "X"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(256, 80)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(17, 26)
        Me.Label35.TabIndex = 62
        Me.Label35.Text = "X"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(8, 80)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(109, 26)
        Me.Label34.TabIndex = 61
        Me.Label34.Text = "Quantity:"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(376, 80)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(65, 26)
        Me.Label33.TabIndex = 60
        Me.Label33.Text = "Bit :"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(210, 25)
        Me.Label31.TabIndex = 54
        Me.Label31.Text = "Transporter Name :"
        '
        'panelInputDetail
        '
        Me.panelInputDetail.BackColor = System.Drawing.Color.AliceBlue
        Me.panelInputDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInputDetail.Controls.Add(Me.lblTotManu)
        Me.panelInputDetail.Controls.Add(Me.lblTotTpt)
        Me.panelInputDetail.Controls.Add(Me.Panel2)
        Me.panelInputDetail.Controls.Add(Me.Panel1)
        Me.panelInputDetail.Controls.Add(Me.DGV1)
        Me.panelInputDetail.Controls.Add(Me.DGV2)
        Me.panelInputDetail.Controls.Add(Me.btnFillUpdate)
        Me.panelInputDetail.Controls.Add(Me.txtFillX4)
        Me.panelInputDetail.Controls.Add(Me.txtFillX3)
        Me.panelInputDetail.Controls.Add(Me.txtFillX2)
        Me.panelInputDetail.Controls.Add(Me.txtFillX1)
        Me.panelInputDetail.Controls.Add(Me.cmbFillTransName)
        Me.panelInputDetail.Controls.Add(Me.cmbFillManufName)
        Me.panelInputDetail.Controls.Add(Me.Label54)
        Me.panelInputDetail.Controls.Add(Me.Label30)
        Me.panelInputDetail.Controls.Add(Me.Label29)
        Me.panelInputDetail.Controls.Add(Me.Label24)
        Me.panelInputDetail.Controls.Add(Me.Label23)
        Me.panelInputDetail.Controls.Add(Me.Label22)
        Me.panelInputDetail.Controls.Add(Me.Label21)
        Me.panelInputDetail.Controls.Add(Me.Label20)
        Me.panelInputDetail.Controls.Add(Me.Label19)
        Me.panelInputDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelInputDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelInputDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelInputDetail.Location = New System.Drawing.Point(462, 370)
        Me.panelInputDetail.Name = "panelInputDetail"
        Me.panelInputDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelInputDetail.Size = New System.Drawing.Size(737, 553)
        Me.panelInputDetail.TabIndex = 15
        Me.panelInputDetail.Text = "Frame1"
        '
        'lblTotManu
        '
        Me.lblTotManu.BackColor = System.Drawing.Color.Transparent
        Me.lblTotManu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotManu.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotManu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotManu.Location = New System.Drawing.Point(328, 534)
        Me.lblTotManu.Name = "lblTotManu"
        Me.lblTotManu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotManu.Size = New System.Drawing.Size(218, 17)
        Me.lblTotManu.TabIndex = 94
        Me.lblTotManu.Text = "0"
        Me.lblTotManu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotTpt
        '
        Me.lblTotTpt.BackColor = System.Drawing.Color.Transparent
        Me.lblTotTpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotTpt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotTpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotTpt.Location = New System.Drawing.Point(328, 332)
        Me.lblTotTpt.Name = "lblTotTpt"
        Me.lblTotTpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotTpt.Size = New System.Drawing.Size(218, 17)
        Me.lblTotTpt.TabIndex = 93
        Me.lblTotTpt.Text = "0"
        Me.lblTotTpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Location = New System.Drawing.Point(-1, 353)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(737, 32)
        Me.Panel2.TabIndex = 92
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 7)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(728, 17)
        Me.Label28.TabIndex = 33
        Me.Label28.Text = "Manufacturer Name          X1 *   X2 *   X3 = Qty Total   Rate   Amount"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Location = New System.Drawing.Point(-1, 147)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(737, 32)
        Me.Panel1.TabIndex = 91
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(2, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(730, 17)
        Me.Label27.TabIndex = 32
        Me.Label27.Text = "Transporter Name     X1 *   X2 *   X3 - Bit = Qty Total   Rate   Amount"
        '
        'DGV1
        '
        Me.DGV1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV1.Location = New System.Drawing.Point(4, 185)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.Size = New System.Drawing.Size(726, 150)
        Me.DGV1.TabIndex = 90
        '
        'DGV2
        '
        Me.DGV2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV2.Location = New System.Drawing.Point(5, 390)
        Me.DGV2.Name = "DGV2"
        Me.DGV2.Size = New System.Drawing.Size(726, 150)
        Me.DGV2.TabIndex = 89
        '
        'btnFillUpdate
        '
        Me.btnFillUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.btnFillUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFillUpdate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFillUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFillUpdate.Location = New System.Drawing.Point(594, 40)
        Me.btnFillUpdate.Name = "btnFillUpdate"
        Me.btnFillUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFillUpdate.Size = New System.Drawing.Size(81, 33)
        Me.btnFillUpdate.TabIndex = 6
        Me.btnFillUpdate.Text = "&Update"
        Me.btnFillUpdate.UseVisualStyleBackColor = False
        '
        'txtFillX4
        '
        Me.txtFillX4.AcceptsReturn = True
        Me.txtFillX4.BackColor = System.Drawing.Color.AliceBlue
        Me.txtFillX4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillX4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillX4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillX4.ForeColor = System.Drawing.Color.Blue
        Me.txtFillX4.Location = New System.Drawing.Point(419, 111)
        Me.txtFillX4.MaxLength = 0
        Me.txtFillX4.Name = "txtFillX4"
        Me.txtFillX4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillX4.Size = New System.Drawing.Size(56, 24)
        Me.txtFillX4.TabIndex = 5
        Me.txtFillX4.Text = "0"
        Me.txtFillX4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillX3
        '
        Me.txtFillX3.AcceptsReturn = True
        Me.txtFillX3.BackColor = System.Drawing.Color.AliceBlue
        Me.txtFillX3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillX3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillX3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillX3.ForeColor = System.Drawing.Color.Blue
        Me.txtFillX3.Location = New System.Drawing.Point(275, 111)
        Me.txtFillX3.MaxLength = 0
        Me.txtFillX3.Name = "txtFillX3"
        Me.txtFillX3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillX3.Size = New System.Drawing.Size(56, 24)
        Me.txtFillX3.TabIndex = 4
        Me.txtFillX3.Text = "0"
        Me.txtFillX3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillX2
        '
        Me.txtFillX2.AcceptsReturn = True
        Me.txtFillX2.BackColor = System.Drawing.Color.AliceBlue
        Me.txtFillX2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillX2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillX2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillX2.ForeColor = System.Drawing.Color.Blue
        Me.txtFillX2.Location = New System.Drawing.Point(195, 111)
        Me.txtFillX2.MaxLength = 0
        Me.txtFillX2.Name = "txtFillX2"
        Me.txtFillX2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillX2.Size = New System.Drawing.Size(56, 24)
        Me.txtFillX2.TabIndex = 3
        Me.txtFillX2.Text = "0"
        Me.txtFillX2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillX1
        '
        Me.txtFillX1.AcceptsReturn = True
        Me.txtFillX1.BackColor = System.Drawing.Color.AliceBlue
        Me.txtFillX1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillX1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillX1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillX1.ForeColor = System.Drawing.Color.Blue
        Me.txtFillX1.Location = New System.Drawing.Point(115, 111)
        Me.txtFillX1.MaxLength = 0
        Me.txtFillX1.Name = "txtFillX1"
        Me.txtFillX1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillX1.Size = New System.Drawing.Size(56, 24)
        Me.txtFillX1.TabIndex = 2
        Me.txtFillX1.Text = "0"
        Me.txtFillX1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbFillTransName
        '
        Me.cmbFillTransName.BackColor = System.Drawing.Color.White
        Me.cmbFillTransName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFillTransName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFillTransName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFillTransName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFillTransName.ForeColor = System.Drawing.Color.Blue
        Me.cmbFillTransName.Location = New System.Drawing.Point(229, 72)
        Me.cmbFillTransName.Name = "cmbFillTransName"
        Me.cmbFillTransName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFillTransName.Size = New System.Drawing.Size(329, 26)
        Me.cmbFillTransName.TabIndex = 1
        '
        'cmbFillManufName
        '
        Me.cmbFillManufName.BackColor = System.Drawing.Color.White
        Me.cmbFillManufName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFillManufName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFillManufName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFillManufName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFillManufName.ForeColor = System.Drawing.Color.Blue
        Me.cmbFillManufName.Location = New System.Drawing.Point(229, 44)
        Me.cmbFillManufName.Name = "cmbFillManufName"
        Me.cmbFillManufName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFillManufName.Size = New System.Drawing.Size(329, 26)
        Me.cmbFillManufName.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label54.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(0, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(735, 27)
        Me.Label54.TabIndex = 85
        Me.Label54.Text = "Filling Detail"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(424, 608)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(105, 25)
        Me.Label30.TabIndex = 35
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(576, 352)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(105, 17)
        Me.Label29.TabIndex = 34
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(360, 112)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(57, 26)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "Bit :"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(256, 112)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(17, 26)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "X"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(176, 112)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(17, 26)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "X"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 112)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(105, 26)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Quantity:"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 72)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(225, 23)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Transporter  Name :"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(225, 23)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Manufacturer Name :"
        '
        'panelAllDetail
        '
        Me.panelAllDetail.BackColor = System.Drawing.SystemColors.Window
        Me.panelAllDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAllDetail.Controls.Add(Me.txtRemarkOut)
        Me.panelAllDetail.Controls.Add(Me.Label26)
        Me.panelAllDetail.Controls.Add(Me.txtRemarkIn)
        Me.panelAllDetail.Controls.Add(Me.Label25)
        Me.panelAllDetail.Controls.Add(Me.txtWast)
        Me.panelAllDetail.Controls.Add(Me.Label9)
        Me.panelAllDetail.Controls.Add(Me.btnOut)
        Me.panelAllDetail.Controls.Add(Me.btnFilling)
        Me.panelAllDetail.Controls.Add(Me.Label16)
        Me.panelAllDetail.Controls.Add(Me.txtFillBit)
        Me.panelAllDetail.Controls.Add(Me.txtFillPcs)
        Me.panelAllDetail.Controls.Add(Me.txtBricksFilling)
        Me.panelAllDetail.Controls.Add(Me.txtFillLineX)
        Me.panelAllDetail.Controls.Add(Me.txtFillLineY)
        Me.panelAllDetail.Controls.Add(Me.txtOutput)
        Me.panelAllDetail.Controls.Add(Me.txtOutLineX)
        Me.panelAllDetail.Controls.Add(Me.txtOutLineY)
        Me.panelAllDetail.Controls.Add(Me.txtOutPcs)
        Me.panelAllDetail.Controls.Add(Me.txtBlkFill)
        Me.panelAllDetail.Controls.Add(Me.txtBlkOut)
        Me.panelAllDetail.Controls.Add(Me.lblSalesPcs)
        Me.panelAllDetail.Controls.Add(Me.lblSalesOutSide)
        Me.panelAllDetail.Controls.Add(Me.lblSalesInside)
        Me.panelAllDetail.Controls.Add(Me.Label50)
        Me.panelAllDetail.Controls.Add(Me.Label49)
        Me.panelAllDetail.Controls.Add(Me.Label48)
        Me.panelAllDetail.Controls.Add(Me.Label47)
        Me.panelAllDetail.Controls.Add(Me.Label46)
        Me.panelAllDetail.Controls.Add(Me.Label45)
        Me.panelAllDetail.Controls.Add(Me.Label44)
        Me.panelAllDetail.Controls.Add(Me.Label43)
        Me.panelAllDetail.Controls.Add(Me.Label42)
        Me.panelAllDetail.Controls.Add(Me.Label14)
        Me.panelAllDetail.Controls.Add(Me.Label13)
        Me.panelAllDetail.Controls.Add(Me.Label41)
        Me.panelAllDetail.Controls.Add(Me.Label40)
        Me.panelAllDetail.Controls.Add(Me.Label1)
        Me.panelAllDetail.Controls.Add(Me.Label2)
        Me.panelAllDetail.Controls.Add(Me.Label3)
        Me.panelAllDetail.Controls.Add(Me.Label4)
        Me.panelAllDetail.Controls.Add(Me.Label5)
        Me.panelAllDetail.Controls.Add(Me.Label6)
        Me.panelAllDetail.Controls.Add(Me.Label7)
        Me.panelAllDetail.Controls.Add(Me.Label8)
        Me.panelAllDetail.Controls.Add(Me.Label10)
        Me.panelAllDetail.Controls.Add(Me.Label11)
        Me.panelAllDetail.Controls.Add(Me.Label12)
        Me.panelAllDetail.Controls.Add(Me.Label17)
        Me.panelAllDetail.Controls.Add(Me.Label18)
        Me.panelAllDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAllDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAllDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAllDetail.Location = New System.Drawing.Point(0, 122)
        Me.panelAllDetail.Name = "panelAllDetail"
        Me.panelAllDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAllDetail.Size = New System.Drawing.Size(1017, 715)
        Me.panelAllDetail.TabIndex = 36
        '
        'txtRemarkOut
        '
        Me.txtRemarkOut.AcceptsReturn = True
        Me.txtRemarkOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemarkOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemarkOut.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkOut.ForeColor = System.Drawing.Color.Blue
        Me.txtRemarkOut.Location = New System.Drawing.Point(674, 93)
        Me.txtRemarkOut.MaxLength = 0
        Me.txtRemarkOut.Name = "txtRemarkOut"
        Me.txtRemarkOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemarkOut.Size = New System.Drawing.Size(153, 24)
        Me.txtRemarkOut.TabIndex = 12
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(511, 96)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(168, 18)
        Me.Label26.TabIndex = 87
        Me.Label26.Text = "Remark In      :"
        '
        'txtRemarkIn
        '
        Me.txtRemarkIn.AcceptsReturn = True
        Me.txtRemarkIn.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRemarkIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemarkIn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemarkIn.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarkIn.ForeColor = System.Drawing.Color.Blue
        Me.txtRemarkIn.Location = New System.Drawing.Point(169, 93)
        Me.txtRemarkIn.MaxLength = 0
        Me.txtRemarkIn.Name = "txtRemarkIn"
        Me.txtRemarkIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemarkIn.Size = New System.Drawing.Size(153, 24)
        Me.txtRemarkIn.TabIndex = 6
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(6, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(168, 18)
        Me.Label25.TabIndex = 85
        Me.Label25.Text = "Remark In      :"
        '
        'txtWast
        '
        Me.txtWast.AcceptsReturn = True
        Me.txtWast.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtWast.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWast.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWast.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWast.ForeColor = System.Drawing.Color.Blue
        Me.txtWast.Location = New System.Drawing.Point(168, 199)
        Me.txtWast.MaxLength = 0
        Me.txtWast.Name = "txtWast"
        Me.txtWast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWast.Size = New System.Drawing.Size(153, 24)
        Me.txtWast.TabIndex = 15
        Me.txtWast.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(5, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(168, 18)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Khanjar        :"
        '
        'btnOut
        '
        Me.btnOut.BackColor = System.Drawing.Color.White
        Me.btnOut.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOut.ForeColor = System.Drawing.Color.Blue
        Me.btnOut.Location = New System.Drawing.Point(833, 13)
        Me.btnOut.Name = "btnOut"
        Me.btnOut.Size = New System.Drawing.Size(40, 25)
        Me.btnOut.TabIndex = 8
        Me.btnOut.Text = "--"
        Me.btnOut.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOut.UseVisualStyleBackColor = False
        '
        'btnFilling
        '
        Me.btnFilling.BackColor = System.Drawing.Color.White
        Me.btnFilling.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilling.ForeColor = System.Drawing.Color.Blue
        Me.btnFilling.Location = New System.Drawing.Point(327, 16)
        Me.btnFilling.Name = "btnFilling"
        Me.btnFilling.Size = New System.Drawing.Size(40, 25)
        Me.btnFilling.TabIndex = 1
        Me.btnFilling.Text = "--"
        Me.btnFilling.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnFilling.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(745, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(15, 19)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "R"
        '
        'txtFillBit
        '
        Me.txtFillBit.AcceptsReturn = True
        Me.txtFillBit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFillBit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillBit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillBit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillBit.ForeColor = System.Drawing.Color.Blue
        Me.txtFillBit.Location = New System.Drawing.Point(256, 67)
        Me.txtFillBit.MaxLength = 0
        Me.txtFillBit.Name = "txtFillBit"
        Me.txtFillBit.ReadOnly = True
        Me.txtFillBit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillBit.Size = New System.Drawing.Size(65, 24)
        Me.txtFillBit.TabIndex = 5
        Me.txtFillBit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillPcs
        '
        Me.txtFillPcs.AcceptsReturn = True
        Me.txtFillPcs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFillPcs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillPcs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillPcs.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillPcs.ForeColor = System.Drawing.Color.Blue
        Me.txtFillPcs.Location = New System.Drawing.Point(168, 67)
        Me.txtFillPcs.MaxLength = 0
        Me.txtFillPcs.Name = "txtFillPcs"
        Me.txtFillPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillPcs.Size = New System.Drawing.Size(65, 24)
        Me.txtFillPcs.TabIndex = 4
        Me.txtFillPcs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBricksFilling
        '
        Me.txtBricksFilling.AcceptsReturn = True
        Me.txtBricksFilling.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBricksFilling.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBricksFilling.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBricksFilling.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBricksFilling.ForeColor = System.Drawing.Color.Blue
        Me.txtBricksFilling.Location = New System.Drawing.Point(168, 16)
        Me.txtBricksFilling.MaxLength = 0
        Me.txtBricksFilling.Name = "txtBricksFilling"
        Me.txtBricksFilling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBricksFilling.Size = New System.Drawing.Size(153, 24)
        Me.txtBricksFilling.TabIndex = 0
        Me.txtBricksFilling.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillLineX
        '
        Me.txtFillLineX.AcceptsReturn = True
        Me.txtFillLineX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFillLineX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillLineX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillLineX.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillLineX.ForeColor = System.Drawing.Color.Blue
        Me.txtFillLineX.Location = New System.Drawing.Point(168, 41)
        Me.txtFillLineX.MaxLength = 0
        Me.txtFillLineX.Name = "txtFillLineX"
        Me.txtFillLineX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillLineX.Size = New System.Drawing.Size(65, 24)
        Me.txtFillLineX.TabIndex = 2
        Me.txtFillLineX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFillLineY
        '
        Me.txtFillLineY.AcceptsReturn = True
        Me.txtFillLineY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFillLineY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFillLineY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFillLineY.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFillLineY.ForeColor = System.Drawing.Color.Blue
        Me.txtFillLineY.Location = New System.Drawing.Point(256, 41)
        Me.txtFillLineY.MaxLength = 0
        Me.txtFillLineY.Name = "txtFillLineY"
        Me.txtFillLineY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFillLineY.Size = New System.Drawing.Size(65, 24)
        Me.txtFillLineY.TabIndex = 3
        Me.txtFillLineY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutput
        '
        Me.txtOutput.AcceptsReturn = True
        Me.txtOutput.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutput.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.ForeColor = System.Drawing.Color.Blue
        Me.txtOutput.Location = New System.Drawing.Point(674, 15)
        Me.txtOutput.MaxLength = 0
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutput.Size = New System.Drawing.Size(153, 24)
        Me.txtOutput.TabIndex = 7
        Me.txtOutput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutLineX
        '
        Me.txtOutLineX.AcceptsReturn = True
        Me.txtOutLineX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutLineX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutLineX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutLineX.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutLineX.ForeColor = System.Drawing.Color.Blue
        Me.txtOutLineX.Location = New System.Drawing.Point(674, 41)
        Me.txtOutLineX.MaxLength = 0
        Me.txtOutLineX.Name = "txtOutLineX"
        Me.txtOutLineX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutLineX.Size = New System.Drawing.Size(65, 24)
        Me.txtOutLineX.TabIndex = 9
        Me.txtOutLineX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutLineY
        '
        Me.txtOutLineY.AcceptsReturn = True
        Me.txtOutLineY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutLineY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutLineY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutLineY.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutLineY.ForeColor = System.Drawing.Color.Blue
        Me.txtOutLineY.Location = New System.Drawing.Point(762, 41)
        Me.txtOutLineY.MaxLength = 0
        Me.txtOutLineY.Name = "txtOutLineY"
        Me.txtOutLineY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutLineY.Size = New System.Drawing.Size(65, 24)
        Me.txtOutLineY.TabIndex = 10
        Me.txtOutLineY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOutPcs
        '
        Me.txtOutPcs.AcceptsReturn = True
        Me.txtOutPcs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutPcs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutPcs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutPcs.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutPcs.ForeColor = System.Drawing.Color.Blue
        Me.txtOutPcs.Location = New System.Drawing.Point(674, 67)
        Me.txtOutPcs.MaxLength = 0
        Me.txtOutPcs.Name = "txtOutPcs"
        Me.txtOutPcs.ReadOnly = True
        Me.txtOutPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutPcs.Size = New System.Drawing.Size(153, 24)
        Me.txtOutPcs.TabIndex = 11
        Me.txtOutPcs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBlkFill
        '
        Me.txtBlkFill.AcceptsReturn = True
        Me.txtBlkFill.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBlkFill.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlkFill.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBlkFill.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlkFill.ForeColor = System.Drawing.Color.Blue
        Me.txtBlkFill.Location = New System.Drawing.Point(168, 149)
        Me.txtBlkFill.MaxLength = 0
        Me.txtBlkFill.Name = "txtBlkFill"
        Me.txtBlkFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBlkFill.Size = New System.Drawing.Size(153, 24)
        Me.txtBlkFill.TabIndex = 13
        Me.txtBlkFill.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBlkOut
        '
        Me.txtBlkOut.AcceptsReturn = True
        Me.txtBlkOut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBlkOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlkOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBlkOut.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBlkOut.ForeColor = System.Drawing.Color.Blue
        Me.txtBlkOut.Location = New System.Drawing.Point(168, 174)
        Me.txtBlkOut.MaxLength = 0
        Me.txtBlkOut.Name = "txtBlkOut"
        Me.txtBlkOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBlkOut.Size = New System.Drawing.Size(153, 24)
        Me.txtBlkOut.TabIndex = 14
        Me.txtBlkOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSalesPcs
        '
        Me.lblSalesPcs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSalesPcs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSalesPcs.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesPcs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSalesPcs.Location = New System.Drawing.Point(674, 205)
        Me.lblSalesPcs.Name = "lblSalesPcs"
        Me.lblSalesPcs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalesPcs.Size = New System.Drawing.Size(153, 19)
        Me.lblSalesPcs.TabIndex = 82
        Me.lblSalesPcs.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSalesOutSide
        '
        Me.lblSalesOutSide.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSalesOutSide.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSalesOutSide.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesOutSide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSalesOutSide.Location = New System.Drawing.Point(674, 180)
        Me.lblSalesOutSide.Name = "lblSalesOutSide"
        Me.lblSalesOutSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalesOutSide.Size = New System.Drawing.Size(153, 19)
        Me.lblSalesOutSide.TabIndex = 81
        Me.lblSalesOutSide.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSalesInside
        '
        Me.lblSalesInside.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSalesInside.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSalesInside.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesInside.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSalesInside.Location = New System.Drawing.Point(674, 155)
        Me.lblSalesInside.Name = "lblSalesInside"
        Me.lblSalesInside.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalesInside.Size = New System.Drawing.Size(153, 19)
        Me.lblSalesInside.TabIndex = 80
        Me.lblSalesInside.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(163, 400)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(158, 25)
        Me.Label50.TabIndex = 79
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(163, 364)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(158, 25)
        Me.Label49.TabIndex = 78
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label48.Location = New System.Drawing.Point(163, 328)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(158, 25)
        Me.Label48.TabIndex = 77
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(663, 400)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(167, 25)
        Me.Label47.TabIndex = 76
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label46.Location = New System.Drawing.Point(8, 400)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(153, 25)
        Me.Label46.TabIndex = 75
        Me.Label46.Text = "Item Amount :"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label45.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label45.Location = New System.Drawing.Point(510, 364)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(153, 25)
        Me.Label45.TabIndex = 74
        Me.Label45.Text = "Credit      :"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label44.Location = New System.Drawing.Point(510, 328)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(153, 25)
        Me.Label44.TabIndex = 73
        Me.Label44.Text = "Cash        :"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(510, 302)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(321, 25)
        Me.Label43.TabIndex = 72
        Me.Label43.Text = "Total Sales Amount of Day :"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label42.Location = New System.Drawing.Point(8, 364)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(153, 25)
        Me.Label42.TabIndex = 71
        Me.Label42.Text = "Bricks Pcs. :"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(8, 328)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(153, 25)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Bricks      :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(8, 304)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(313, 20)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "Total Sales Item Quantity :"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(663, 364)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(167, 25)
        Me.Label41.TabIndex = 68
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(663, 328)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(167, 25)
        Me.Label40.TabIndex = 67
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(5, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(168, 18)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Bricks Filling :"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(5, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(168, 18)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Filling Lines  :"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(5, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(168, 18)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Filling Pcs    : "
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(511, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(168, 18)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Bricks Output  :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(511, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(168, 18)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Output Lines   :"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(511, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(168, 18)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Output Pcs     : "
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(5, 149)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(168, 18)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Bk Bricks Fill.:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(5, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(168, 18)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Bk Bricks Out  :"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(511, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(168, 18)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Sales Inside   :"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(511, 180)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(168, 18)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Sales Outside  :"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(511, 205)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(168, 18)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Sales Pcs      :"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(152, 43)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(9, 19)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "S"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(236, 43)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(15, 19)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "R"
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(349, 425)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(200, 100)
        Me.panelShadow.TabIndex = 84
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(426, 31)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(582, 25)
        Me.Label39.TabIndex = 66
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(3, 34)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(169, 25)
        Me.Label37.TabIndex = 65
        Me.Label37.Text = "Item Name  :"
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.Black
        Me.lblEntryNo.Location = New System.Drawing.Point(370, 6)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(154, 25)
        Me.lblEntryNo.TabIndex = 14
        Me.lblEntryNo.Text = "Entry No. :"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(3, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(169, 25)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Entry Date :"
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.White
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.Blue
        Me.txtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDate.Location = New System.Drawing.Point(171, 6)
        Me.txtDate.Mask = "00-00-0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(156, 24)
        Me.txtDate.TabIndex = 0
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.txtPageNo)
        Me.panelHeader.Controls.Add(Me.lblPageNo)
        Me.panelHeader.Controls.Add(Me.Label39)
        Me.panelHeader.Controls.Add(Me.txtEntryNo)
        Me.panelHeader.Controls.Add(Me.txtDate)
        Me.panelHeader.Controls.Add(Me.lblEntryNo)
        Me.panelHeader.Controls.Add(Me.txtItemName)
        Me.panelHeader.Controls.Add(Me.Label15)
        Me.panelHeader.Controls.Add(Me.Label37)
        Me.panelHeader.Location = New System.Drawing.Point(0, 40)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1013, 62)
        Me.panelHeader.TabIndex = 86
        '
        'txtPageNo
        '
        Me.txtPageNo.AcceptsReturn = True
        Me.txtPageNo.BackColor = System.Drawing.Color.White
        Me.txtPageNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPageNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPageNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageNo.ForeColor = System.Drawing.Color.Blue
        Me.txtPageNo.Location = New System.Drawing.Point(867, 5)
        Me.txtPageNo.MaxLength = 0
        Me.txtPageNo.Name = "txtPageNo"
        Me.txtPageNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPageNo.Size = New System.Drawing.Size(129, 24)
        Me.txtPageNo.TabIndex = 67
        '
        'lblPageNo
        '
        Me.lblPageNo.BackColor = System.Drawing.Color.Transparent
        Me.lblPageNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPageNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageNo.ForeColor = System.Drawing.Color.Black
        Me.lblPageNo.Location = New System.Drawing.Point(710, 5)
        Me.lblPageNo.Name = "lblPageNo"
        Me.lblPageNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPageNo.Size = New System.Drawing.Size(140, 25)
        Me.lblPageNo.TabIndex = 68
        Me.lblPageNo.Text = "Page No. :"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1016, 31)
        Me.lblTitle.TabIndex = 87
        Me.lblTitle.Text = "BRICKS ENTRY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bricksdetailform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 772)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelOutputDetail)
        Me.Controls.Add(Me.panelInputDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.panelAllDetail)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "bricksdetailform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.panelOutputDetail.ResumeLayout(False)
        Me.panelOutputDetail.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.DGV_OUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelInputDetail.ResumeLayout(False)
        Me.panelInputDetail.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAllDetail.ResumeLayout(False)
        Me.panelAllDetail.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
