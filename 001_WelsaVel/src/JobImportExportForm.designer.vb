Partial Class JobImportExportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.panelJobModifyList = New System.Windows.Forms.Panel()
        Me.panelWait = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblCommandInfo = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelModTop = New System.Windows.Forms.Panel()
        Me.lblStsHead = New System.Windows.Forms.Label()
        Me.lblLpHed = New System.Windows.Forms.Label()
        Me.lblJpHed = New System.Windows.Forms.Label()
        Me.lblAmountHed = New System.Windows.Forms.Label()
        Me.lblCityHed = New System.Windows.Forms.Label()
        Me.lblNameHed = New System.Windows.Forms.Label()
        Me.lblDateHed = New System.Windows.Forms.Label()
        Me.lblNoHed = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelSearch = New System.Windows.Forms.Panel()
        Me.lblFind1 = New System.Windows.Forms.Label()
        Me.lblFind2 = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.cmbFormatName = New System.Windows.Forms.ComboBox()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblInfo4Hed = New System.Windows.Forms.Label()
        Me.lblInfo3Hed = New System.Windows.Forms.Label()
        Me.lblInfo2Hed = New System.Windows.Forms.Label()
        Me.lblInfo1Hed = New System.Windows.Forms.Label()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.lblNetAmount = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblDelvDate = New System.Windows.Forms.Label()
        Me.lblDueAmount = New System.Windows.Forms.Label()
        Me.lblAdvAmount = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.CheckAutoImport = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelJobModifyList.SuspendLayout()
        Me.panelWait.SuspendLayout()
        Me.panelModTop.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSearch.SuspendLayout()
        Me.panelLeft.SuspendLayout()
        Me.panelRight.SuspendLayout()
        Me.panelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelJobModifyList
        '
        Me.panelJobModifyList.BackColor = System.Drawing.Color.Transparent
        Me.panelJobModifyList.Controls.Add(Me.panelWait)
        Me.panelJobModifyList.Controls.Add(Me.lblCommandInfo)
        Me.panelJobModifyList.Controls.Add(Me.panelShadow)
        Me.panelJobModifyList.Controls.Add(Me.panelModTop)
        Me.panelJobModifyList.Controls.Add(Me.DGV)
        Me.panelJobModifyList.Controls.Add(Me.panelSearch)
        Me.panelJobModifyList.Controls.Add(Me.panelLeft)
        Me.panelJobModifyList.Controls.Add(Me.panelRight)
        Me.panelJobModifyList.Controls.Add(Me.panelButtons)
        Me.panelJobModifyList.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelJobModifyList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelJobModifyList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelJobModifyList.Location = New System.Drawing.Point(1, 33)
        Me.panelJobModifyList.Name = "panelJobModifyList"
        Me.panelJobModifyList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelJobModifyList.Size = New System.Drawing.Size(1009, 564)
        Me.panelJobModifyList.TabIndex = 68
        '
        'panelWait
        '
        Me.panelWait.BackColor = System.Drawing.Color.Green
        Me.panelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelWait.Controls.Add(Me.lblMsg)
        Me.panelWait.Controls.Add(Me.Label43)
        Me.panelWait.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelWait.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelWait.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelWait.Location = New System.Drawing.Point(613, 54)
        Me.panelWait.Name = "panelWait"
        Me.panelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelWait.Size = New System.Drawing.Size(245, 96)
        Me.panelWait.TabIndex = 81
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Cyan
        Me.lblMsg.Location = New System.Drawing.Point(0, 40)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(243, 42)
        Me.lblMsg.TabIndex = 19
        Me.lblMsg.Text = "Loading Ledgers"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Cyan
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(243, 40)
        Me.Label43.TabIndex = 18
        Me.Label43.Text = "Please Relax"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommandInfo
        '
        Me.lblCommandInfo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommandInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCommandInfo.Location = New System.Drawing.Point(371, 483)
        Me.lblCommandInfo.Name = "lblCommandInfo"
        Me.lblCommandInfo.Size = New System.Drawing.Size(41, 20)
        Me.lblCommandInfo.TabIndex = 79
        Me.lblCommandInfo.Text = "Label28"
        Me.lblCommandInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(597, 76)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(250, 94)
        Me.panelShadow.TabIndex = 88
        Me.panelShadow.Text = "Frame6"
        '
        'panelModTop
        '
        Me.panelModTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelModTop.Controls.Add(Me.lblStsHead)
        Me.panelModTop.Controls.Add(Me.lblLpHed)
        Me.panelModTop.Controls.Add(Me.lblJpHed)
        Me.panelModTop.Controls.Add(Me.lblAmountHed)
        Me.panelModTop.Controls.Add(Me.lblCityHed)
        Me.panelModTop.Controls.Add(Me.lblNameHed)
        Me.panelModTop.Controls.Add(Me.lblDateHed)
        Me.panelModTop.Controls.Add(Me.lblNoHed)
        Me.panelModTop.Controls.Add(Me.Check1)
        Me.panelModTop.Location = New System.Drawing.Point(0, 3)
        Me.panelModTop.Name = "panelModTop"
        Me.panelModTop.Size = New System.Drawing.Size(995, 40)
        Me.panelModTop.TabIndex = 0
        '
        'lblStsHead
        '
        Me.lblStsHead.BackColor = System.Drawing.Color.Transparent
        Me.lblStsHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStsHead.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStsHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStsHead.Location = New System.Drawing.Point(951, 7)
        Me.lblStsHead.Name = "lblStsHead"
        Me.lblStsHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStsHead.Size = New System.Drawing.Size(43, 21)
        Me.lblStsHead.TabIndex = 92
        Me.lblStsHead.Text = "STS"
        Me.lblStsHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLpHed
        '
        Me.lblLpHed.BackColor = System.Drawing.Color.Transparent
        Me.lblLpHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLpHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLpHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLpHed.Location = New System.Drawing.Point(912, 9)
        Me.lblLpHed.Name = "lblLpHed"
        Me.lblLpHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLpHed.Size = New System.Drawing.Size(36, 21)
        Me.lblLpHed.TabIndex = 92
        Me.lblLpHed.Text = "LP"
        Me.lblLpHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblJpHed
        '
        Me.lblJpHed.BackColor = System.Drawing.Color.Transparent
        Me.lblJpHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJpHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJpHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJpHed.Location = New System.Drawing.Point(868, 9)
        Me.lblJpHed.Name = "lblJpHed"
        Me.lblJpHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJpHed.Size = New System.Drawing.Size(40, 21)
        Me.lblJpHed.TabIndex = 91
        Me.lblJpHed.Text = "JP"
        Me.lblJpHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmountHed
        '
        Me.lblAmountHed.BackColor = System.Drawing.Color.Transparent
        Me.lblAmountHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmountHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmountHed.Location = New System.Drawing.Point(697, 9)
        Me.lblAmountHed.Name = "lblAmountHed"
        Me.lblAmountHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmountHed.Size = New System.Drawing.Size(148, 21)
        Me.lblAmountHed.TabIndex = 90
        Me.lblAmountHed.Text = "lblAmountHed"
        Me.lblAmountHed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCityHed
        '
        Me.lblCityHed.BackColor = System.Drawing.Color.Transparent
        Me.lblCityHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCityHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCityHed.Location = New System.Drawing.Point(567, 9)
        Me.lblCityHed.Name = "lblCityHed"
        Me.lblCityHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCityHed.Size = New System.Drawing.Size(138, 21)
        Me.lblCityHed.TabIndex = 89
        Me.lblCityHed.Text = "lblCityHed"
        Me.lblCityHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameHed
        '
        Me.lblNameHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNameHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameHed.Location = New System.Drawing.Point(280, 9)
        Me.lblNameHed.Name = "lblNameHed"
        Me.lblNameHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameHed.Size = New System.Drawing.Size(154, 21)
        Me.lblNameHed.TabIndex = 88
        Me.lblNameHed.Text = "lblNameHed"
        Me.lblNameHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateHed
        '
        Me.lblDateHed.BackColor = System.Drawing.Color.Transparent
        Me.lblDateHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateHed.Location = New System.Drawing.Point(156, 9)
        Me.lblDateHed.Name = "lblDateHed"
        Me.lblDateHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateHed.Size = New System.Drawing.Size(124, 21)
        Me.lblDateHed.TabIndex = 3
        Me.lblDateHed.Text = "lblDateHed"
        Me.lblDateHed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoHed
        '
        Me.lblNoHed.BackColor = System.Drawing.Color.Transparent
        Me.lblNoHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoHed.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoHed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoHed.Location = New System.Drawing.Point(29, 9)
        Me.lblNoHed.Name = "lblNoHed"
        Me.lblNoHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoHed.Size = New System.Drawing.Size(127, 21)
        Me.lblNoHed.TabIndex = 86
        Me.lblNoHed.Text = "lblNoHed"
        Me.lblNoHed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(6, 11)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(17, 17)
        Me.Check1.TabIndex = 64
        Me.Check1.Text = "Check1"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(13, 62)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(283, 48)
        Me.DGV.TabIndex = 73
        '
        'panelSearch
        '
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.lblFind1)
        Me.panelSearch.Controls.Add(Me.lblFind2)
        Me.panelSearch.Controls.Add(Me.lblSearch)
        Me.panelSearch.Controls.Add(Me.cmbFormatName)
        Me.panelSearch.Location = New System.Drawing.Point(11, 318)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(986, 32)
        Me.panelSearch.TabIndex = 92
        '
        'lblFind1
        '
        Me.lblFind1.BackColor = System.Drawing.Color.Transparent
        Me.lblFind1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind1.Location = New System.Drawing.Point(11, 5)
        Me.lblFind1.Name = "lblFind1"
        Me.lblFind1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind1.Size = New System.Drawing.Size(146, 19)
        Me.lblFind1.TabIndex = 76
        Me.lblFind1.Text = "Find No.  :["
        '
        'lblFind2
        '
        Me.lblFind2.BackColor = System.Drawing.Color.Transparent
        Me.lblFind2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFind2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFind2.Location = New System.Drawing.Point(485, 5)
        Me.lblFind2.Name = "lblFind2"
        Me.lblFind2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFind2.Size = New System.Drawing.Size(107, 19)
        Me.lblFind2.TabIndex = 77
        Me.lblFind2.Text = "]"
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(163, 5)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(316, 19)
        Me.lblSearch.TabIndex = 78
        '
        'cmbFormatName
        '
        Me.cmbFormatName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormatName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbFormatName.FormattingEnabled = True
        Me.cmbFormatName.Location = New System.Drawing.Point(880, 3)
        Me.cmbFormatName.Name = "cmbFormatName"
        Me.cmbFormatName.Size = New System.Drawing.Size(101, 22)
        Me.cmbFormatName.TabIndex = 90
        '
        'panelLeft
        '
        Me.panelLeft.Controls.Add(Me.lblInfo4)
        Me.panelLeft.Controls.Add(Me.lblInfo3)
        Me.panelLeft.Controls.Add(Me.lblInfo2)
        Me.panelLeft.Controls.Add(Me.lblInfo1)
        Me.panelLeft.Controls.Add(Me.lblInfo4Hed)
        Me.panelLeft.Controls.Add(Me.lblInfo3Hed)
        Me.panelLeft.Controls.Add(Me.lblInfo2Hed)
        Me.panelLeft.Controls.Add(Me.lblInfo1Hed)
        Me.panelLeft.Location = New System.Drawing.Point(8, 385)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(469, 117)
        Me.panelLeft.TabIndex = 93
        '
        'lblInfo4
        '
        Me.lblInfo4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo4.Location = New System.Drawing.Point(112, 81)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.Size = New System.Drawing.Size(343, 20)
        Me.lblInfo4.TabIndex = 87
        Me.lblInfo4.Text = "Label28"
        Me.lblInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo3
        '
        Me.lblInfo3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo3.Location = New System.Drawing.Point(112, 55)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(343, 20)
        Me.lblInfo3.TabIndex = 86
        Me.lblInfo3.Text = "Label28"
        Me.lblInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2
        '
        Me.lblInfo2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo2.Location = New System.Drawing.Point(112, 30)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(343, 20)
        Me.lblInfo2.TabIndex = 85
        Me.lblInfo2.Text = "Label28"
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo1
        '
        Me.lblInfo1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo1.Location = New System.Drawing.Point(112, 5)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(343, 20)
        Me.lblInfo1.TabIndex = 84
        Me.lblInfo1.Text = "Label28"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo4Hed
        '
        Me.lblInfo4Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo4Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo4Hed.Location = New System.Drawing.Point(5, 81)
        Me.lblInfo4Hed.Name = "lblInfo4Hed"
        Me.lblInfo4Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo4Hed.TabIndex = 83
        Me.lblInfo4Hed.Text = "Label28"
        Me.lblInfo4Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo3Hed
        '
        Me.lblInfo3Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo3Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo3Hed.Location = New System.Drawing.Point(5, 55)
        Me.lblInfo3Hed.Name = "lblInfo3Hed"
        Me.lblInfo3Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo3Hed.TabIndex = 82
        Me.lblInfo3Hed.Text = "Label28"
        Me.lblInfo3Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2Hed
        '
        Me.lblInfo2Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo2Hed.Location = New System.Drawing.Point(5, 30)
        Me.lblInfo2Hed.Name = "lblInfo2Hed"
        Me.lblInfo2Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo2Hed.TabIndex = 81
        Me.lblInfo2Hed.Text = "Label28"
        Me.lblInfo2Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo1Hed
        '
        Me.lblInfo1Hed.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1Hed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo1Hed.Location = New System.Drawing.Point(5, 5)
        Me.lblInfo1Hed.Name = "lblInfo1Hed"
        Me.lblInfo1Hed.Size = New System.Drawing.Size(108, 20)
        Me.lblInfo1Hed.TabIndex = 80
        Me.lblInfo1Hed.Text = "Pat.Name :"
        Me.lblInfo1Hed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRight
        '
        Me.panelRight.Controls.Add(Me.lblNetAmount)
        Me.panelRight.Controls.Add(Me.Label31)
        Me.panelRight.Controls.Add(Me.lblDelvDate)
        Me.panelRight.Controls.Add(Me.lblDueAmount)
        Me.panelRight.Controls.Add(Me.lblAdvAmount)
        Me.panelRight.Controls.Add(Me.Label27)
        Me.panelRight.Controls.Add(Me.Label28)
        Me.panelRight.Controls.Add(Me.Label30)
        Me.panelRight.Location = New System.Drawing.Point(678, 385)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(469, 117)
        Me.panelRight.TabIndex = 94
        '
        'lblNetAmount
        '
        Me.lblNetAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNetAmount.Location = New System.Drawing.Point(306, 11)
        Me.lblNetAmount.Name = "lblNetAmount"
        Me.lblNetAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblNetAmount.TabIndex = 92
        Me.lblNetAmount.Text = "Label28"
        Me.lblNetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(184, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(118, 20)
        Me.Label31.TabIndex = 88
        Me.Label31.Text = "Net Amount:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDelvDate
        '
        Me.lblDelvDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDelvDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelvDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDelvDate.Location = New System.Drawing.Point(306, 86)
        Me.lblDelvDate.Name = "lblDelvDate"
        Me.lblDelvDate.Size = New System.Drawing.Size(147, 20)
        Me.lblDelvDate.TabIndex = 95
        Me.lblDelvDate.Text = "Label28"
        Me.lblDelvDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDueAmount
        '
        Me.lblDueAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDueAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDueAmount.Location = New System.Drawing.Point(306, 60)
        Me.lblDueAmount.Name = "lblDueAmount"
        Me.lblDueAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblDueAmount.TabIndex = 94
        Me.lblDueAmount.Text = "Label28"
        Me.lblDueAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdvAmount
        '
        Me.lblAdvAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdvAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAdvAmount.Location = New System.Drawing.Point(306, 35)
        Me.lblAdvAmount.Name = "lblAdvAmount"
        Me.lblAdvAmount.Size = New System.Drawing.Size(147, 20)
        Me.lblAdvAmount.TabIndex = 93
        Me.lblAdvAmount.Text = "Label28"
        Me.lblAdvAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(184, 86)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(118, 20)
        Me.Label27.TabIndex = 91
        Me.Label27.Text = "Delv.Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(184, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(118, 20)
        Me.Label28.TabIndex = 90
        Me.Label28.Text = "Due Amount:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(184, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(118, 20)
        Me.Label30.TabIndex = 89
        Me.Label30.Text = "Advance   :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelButtons
        '
        Me.panelButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelButtons.Controls.Add(Me.btnImport)
        Me.panelButtons.Controls.Add(Me.btnExit)
        Me.panelButtons.Location = New System.Drawing.Point(8, 352)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(1084, 27)
        Me.panelButtons.TabIndex = 89
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImport.Location = New System.Drawing.Point(21, 1)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImport.Size = New System.Drawing.Size(126, 25)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(300, 1)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(126, 25)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(979, 31)
        Me.lblTitle.TabIndex = 69
        Me.lblTitle.Text = "Label28"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckAutoImport
        '
        Me.CheckAutoImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAutoImport.AutoSize = True
        Me.CheckAutoImport.BackColor = System.Drawing.Color.Blue
        Me.CheckAutoImport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckAutoImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAutoImport.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAutoImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CheckAutoImport.Location = New System.Drawing.Point(953, 9)
        Me.CheckAutoImport.Name = "CheckAutoImport"
        Me.CheckAutoImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAutoImport.Size = New System.Drawing.Size(15, 14)
        Me.CheckAutoImport.TabIndex = 70
        Me.CheckAutoImport.ThreeState = True
        Me.CheckAutoImport.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'JobImportExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(979, 654)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckAutoImport)
        Me.Controls.Add(Me.panelJobModifyList)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "JobImportExportForm"
        Me.panelJobModifyList.ResumeLayout(False)
        Me.panelWait.ResumeLayout(False)
        Me.panelModTop.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSearch.ResumeLayout(False)
        Me.panelLeft.ResumeLayout(False)
        Me.panelRight.ResumeLayout(False)
        Me.panelButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
