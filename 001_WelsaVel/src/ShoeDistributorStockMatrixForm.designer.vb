Partial Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnImpSheet = New System.Windows.Forms.Button()
        Me.panelImport = New System.Windows.Forms.Panel()
        Me.btnImpQuit = New System.Windows.Forms.Button()
        Me.txtSheet = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnPowerSaveNo = New System.Windows.Forms.Button()
        Me.btnPowerSaveYes = New System.Windows.Forms.Button()
        Me.txtAddTo = New System.Windows.Forms.TextBox()
        Me.lblCompbination = New System.Windows.Forms.Label()
        Me.txtCylTo = New System.Windows.Forms.TextBox()
        Me.txtAddFrom = New System.Windows.Forms.TextBox()
        Me.txtCylFrom = New System.Windows.Forms.TextBox()
        Me.txtAxisTo = New System.Windows.Forms.TextBox()
        Me.txtSphTo = New System.Windows.Forms.TextBox()
        Me.TxtEyeBoth = New System.Windows.Forms.TextBox()
        Me.txtAxisFrom = New System.Windows.Forms.TextBox()
        Me.txtSphFrom = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.panelPowerRange = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnOrderQuit = New System.Windows.Forms.Button()
        Me.btnOrderExcel = New System.Windows.Forms.Button()
        Me.btnOrderView = New System.Windows.Forms.Button()
        Me.btnOrderPrint = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelRates = New System.Windows.Forms.Panel()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblV2 = New System.Windows.Forms.Label()
        Me.lblV1 = New System.Windows.Forms.Label()
        Me.lblHoriHead = New System.Windows.Forms.Label()
        Me.panelUpTo = New System.Windows.Forms.Panel()
        Me.txtUpToDate = New System.Windows.Forms.MaskedTextBox()
        Me.calUpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.panelProgress = New System.Windows.Forms.Panel()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.lblCur = New System.Windows.Forms.Label()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblUpToHed = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.panelImport.SuspendLayout()
        Me.panelPowerRange.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelRates.SuspendLayout()
        Me.panelUpTo.SuspendLayout()
        Me.panelProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImpSheet
        '
        Me.btnImpSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImpSheet.BackColor = System.Drawing.Color.White
        Me.btnImpSheet.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpSheet.ForeColor = System.Drawing.Color.Navy
        Me.btnImpSheet.Location = New System.Drawing.Point(148, 103)
        Me.btnImpSheet.Name = "btnImpSheet"
        Me.btnImpSheet.Size = New System.Drawing.Size(84, 30)
        Me.btnImpSheet.TabIndex = 24
        Me.btnImpSheet.Text = "&Import"
        Me.btnImpSheet.UseVisualStyleBackColor = False
        '
        'panelImport
        '
        Me.panelImport.BackColor = System.Drawing.Color.LightCyan
        Me.panelImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImport.Controls.Add(Me.btnImpQuit)
        Me.panelImport.Controls.Add(Me.btnImpSheet)
        Me.panelImport.Controls.Add(Me.txtSheet)
        Me.panelImport.Controls.Add(Me.Label9)
        Me.panelImport.Controls.Add(Me.Label7)
        Me.panelImport.Location = New System.Drawing.Point(159, 181)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(511, 170)
        Me.panelImport.TabIndex = 25
        '
        'btnImpQuit
        '
        Me.btnImpQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImpQuit.BackColor = System.Drawing.Color.White
        Me.btnImpQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImpQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnImpQuit.Location = New System.Drawing.Point(277, 103)
        Me.btnImpQuit.Name = "btnImpQuit"
        Me.btnImpQuit.Size = New System.Drawing.Size(84, 30)
        Me.btnImpQuit.TabIndex = 25
        Me.btnImpQuit.Text = "&Cancel"
        Me.btnImpQuit.UseVisualStyleBackColor = False
        '
        'txtSheet
        '
        Me.txtSheet.BackColor = System.Drawing.Color.LightCyan
        Me.txtSheet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSheet.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSheet.ForeColor = System.Drawing.Color.Blue
        Me.txtSheet.Location = New System.Drawing.Point(188, 55)
        Me.txtSheet.Name = "txtSheet"
        Me.txtSheet.ReadOnly = True
        Me.txtSheet.Size = New System.Drawing.Size(305, 24)
        Me.txtSheet.TabIndex = 2
        Me.txtSheet.Text = "EXCEL"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(22, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 24)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "SHEET NAME :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(509, 29)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "IMPORT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPowerSaveNo
        '
        Me.btnPowerSaveNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPowerSaveNo.BackColor = System.Drawing.Color.White
        Me.btnPowerSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPowerSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnPowerSaveNo.Location = New System.Drawing.Point(169, 234)
        Me.btnPowerSaveNo.Name = "btnPowerSaveNo"
        Me.btnPowerSaveNo.Size = New System.Drawing.Size(89, 32)
        Me.btnPowerSaveNo.TabIndex = 12
        Me.btnPowerSaveNo.Text = "No"
        Me.btnPowerSaveNo.UseVisualStyleBackColor = False
        '
        'btnPowerSaveYes
        '
        Me.btnPowerSaveYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPowerSaveYes.BackColor = System.Drawing.Color.White
        Me.btnPowerSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPowerSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnPowerSaveYes.Location = New System.Drawing.Point(64, 234)
        Me.btnPowerSaveYes.Name = "btnPowerSaveYes"
        Me.btnPowerSaveYes.Size = New System.Drawing.Size(89, 32)
        Me.btnPowerSaveYes.TabIndex = 11
        Me.btnPowerSaveYes.Text = "Yes"
        Me.btnPowerSaveYes.UseVisualStyleBackColor = False
        '
        'txtAddTo
        '
        Me.txtAddTo.AcceptsReturn = True
        Me.txtAddTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddTo.Location = New System.Drawing.Point(216, 160)
        Me.txtAddTo.MaxLength = 0
        Me.txtAddTo.Name = "txtAddTo"
        Me.txtAddTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddTo.Size = New System.Drawing.Size(92, 22)
        Me.txtAddTo.TabIndex = 9
        '
        'lblCompbination
        '
        Me.lblCompbination.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompbination.ForeColor = System.Drawing.Color.Purple
        Me.lblCompbination.Location = New System.Drawing.Point(881, 274)
        Me.lblCompbination.Name = "lblCompbination"
        Me.lblCompbination.Size = New System.Drawing.Size(94, 81)
        Me.lblCompbination.TabIndex = 24
        Me.lblCompbination.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCylTo
        '
        Me.txtCylTo.AcceptsReturn = True
        Me.txtCylTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCylTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCylTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCylTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCylTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCylTo.Location = New System.Drawing.Point(216, 82)
        Me.txtCylTo.MaxLength = 0
        Me.txtCylTo.Name = "txtCylTo"
        Me.txtCylTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCylTo.Size = New System.Drawing.Size(92, 22)
        Me.txtCylTo.TabIndex = 5
        '
        'txtAddFrom
        '
        Me.txtAddFrom.AcceptsReturn = True
        Me.txtAddFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAddFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddFrom.Location = New System.Drawing.Point(92, 160)
        Me.txtAddFrom.MaxLength = 0
        Me.txtAddFrom.Name = "txtAddFrom"
        Me.txtAddFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddFrom.Size = New System.Drawing.Size(106, 22)
        Me.txtAddFrom.TabIndex = 8
        '
        'txtCylFrom
        '
        Me.txtCylFrom.AcceptsReturn = True
        Me.txtCylFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCylFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCylFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCylFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCylFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCylFrom.Location = New System.Drawing.Point(92, 82)
        Me.txtCylFrom.MaxLength = 0
        Me.txtCylFrom.Name = "txtCylFrom"
        Me.txtCylFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCylFrom.Size = New System.Drawing.Size(106, 22)
        Me.txtCylFrom.TabIndex = 4
        '
        'txtAxisTo
        '
        Me.txtAxisTo.AcceptsReturn = True
        Me.txtAxisTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAxisTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxisTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxisTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAxisTo.Location = New System.Drawing.Point(216, 122)
        Me.txtAxisTo.MaxLength = 0
        Me.txtAxisTo.Name = "txtAxisTo"
        Me.txtAxisTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisTo.Size = New System.Drawing.Size(92, 22)
        Me.txtAxisTo.TabIndex = 7
        '
        'txtSphTo
        '
        Me.txtSphTo.AcceptsReturn = True
        Me.txtSphTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSphTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSphTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSphTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSphTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSphTo.Location = New System.Drawing.Point(216, 44)
        Me.txtSphTo.MaxLength = 0
        Me.txtSphTo.Name = "txtSphTo"
        Me.txtSphTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSphTo.Size = New System.Drawing.Size(92, 22)
        Me.txtSphTo.TabIndex = 3
        '
        'TxtEyeBoth
        '
        Me.TxtEyeBoth.AcceptsReturn = True
        Me.TxtEyeBoth.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtEyeBoth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEyeBoth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtEyeBoth.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEyeBoth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtEyeBoth.Location = New System.Drawing.Point(92, 195)
        Me.TxtEyeBoth.MaxLength = 0
        Me.TxtEyeBoth.Name = "TxtEyeBoth"
        Me.TxtEyeBoth.ReadOnly = True
        Me.TxtEyeBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtEyeBoth.Size = New System.Drawing.Size(216, 22)
        Me.TxtEyeBoth.TabIndex = 10
        Me.TxtEyeBoth.Text = "BOTH"
        '
        'txtAxisFrom
        '
        Me.txtAxisFrom.AcceptsReturn = True
        Me.txtAxisFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAxisFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxisFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxisFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAxisFrom.Location = New System.Drawing.Point(92, 122)
        Me.txtAxisFrom.MaxLength = 0
        Me.txtAxisFrom.Name = "txtAxisFrom"
        Me.txtAxisFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisFrom.Size = New System.Drawing.Size(106, 22)
        Me.txtAxisFrom.TabIndex = 6
        '
        'txtSphFrom
        '
        Me.txtSphFrom.AcceptsReturn = True
        Me.txtSphFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSphFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSphFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSphFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSphFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSphFrom.Location = New System.Drawing.Point(92, 44)
        Me.txtSphFrom.MaxLength = 0
        Me.txtSphFrom.Name = "txtSphFrom"
        Me.txtSphFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSphFrom.Size = New System.Drawing.Size(106, 22)
        Me.txtSphFrom.TabIndex = 2
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(14, 195)
        Me.Label71.Name = "Label71"
        Me.Label71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label71.Size = New System.Drawing.Size(82, 22)
        Me.Label71.TabIndex = 77
        Me.Label71.Text = "Eye  :"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(14, 160)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(82, 22)
        Me.Label42.TabIndex = 77
        Me.Label42.Text = "ADD. :"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(14, 82)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(82, 22)
        Me.Label38.TabIndex = 77
        Me.Label38.Text = "CYL. :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(14, 122)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(82, 22)
        Me.Label41.TabIndex = 77
        Me.Label41.Text = "AXIS :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(322, 31)
        Me.Label35.TabIndex = 75
        Me.Label35.Text = "RANGE"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPowerRange
        '
        Me.panelPowerRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPowerRange.Controls.Add(Me.btnPowerSaveNo)
        Me.panelPowerRange.Controls.Add(Me.btnPowerSaveYes)
        Me.panelPowerRange.Controls.Add(Me.txtAddTo)
        Me.panelPowerRange.Controls.Add(Me.txtCylTo)
        Me.panelPowerRange.Controls.Add(Me.txtAddFrom)
        Me.panelPowerRange.Controls.Add(Me.txtCylFrom)
        Me.panelPowerRange.Controls.Add(Me.txtAxisTo)
        Me.panelPowerRange.Controls.Add(Me.txtSphTo)
        Me.panelPowerRange.Controls.Add(Me.TxtEyeBoth)
        Me.panelPowerRange.Controls.Add(Me.txtAxisFrom)
        Me.panelPowerRange.Controls.Add(Me.txtSphFrom)
        Me.panelPowerRange.Controls.Add(Me.Label71)
        Me.panelPowerRange.Controls.Add(Me.Label42)
        Me.panelPowerRange.Controls.Add(Me.Label38)
        Me.panelPowerRange.Controls.Add(Me.Label41)
        Me.panelPowerRange.Controls.Add(Me.Label35)
        Me.panelPowerRange.Controls.Add(Me.Label37)
        Me.panelPowerRange.Location = New System.Drawing.Point(410, 115)
        Me.panelPowerRange.Name = "panelPowerRange"
        Me.panelPowerRange.Size = New System.Drawing.Size(324, 286)
        Me.panelPowerRange.TabIndex = 26
        Me.panelPowerRange.Visible = False
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(14, 44)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(82, 22)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "SPH. :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStore
        '
        Me.lblStore.BackColor = System.Drawing.Color.Blue
        Me.lblStore.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStore.Location = New System.Drawing.Point(563, 63)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(424, 31)
        Me.lblStore.TabIndex = 23
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(533, 282)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(141, 73)
        Me.panelShadow.TabIndex = 22
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(115, 112)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(338, 209)
        Me.DGV.TabIndex = 15
        '
        'panelFooter
        '
        Me.panelFooter.Controls.Add(Me.CheckBox1)
        Me.panelFooter.Controls.Add(Me.lblInfo)
        Me.panelFooter.Controls.Add(Me.btnEmail)
        Me.panelFooter.Controls.Add(Me.btnOrderQuit)
        Me.panelFooter.Controls.Add(Me.btnOrderExcel)
        Me.panelFooter.Controls.Add(Me.btnOrderView)
        Me.panelFooter.Controls.Add(Me.btnOrderPrint)
        Me.panelFooter.Location = New System.Drawing.Point(60, 399)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1024, 68)
        Me.panelFooter.TabIndex = 16
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(467, 4)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(548, 23)
        Me.lblInfo.TabIndex = 22
        Me.lblInfo.Text = "Amount"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.BackColor = System.Drawing.Color.White
        Me.btnEmail.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ForeColor = System.Drawing.Color.Navy
        Me.btnEmail.Location = New System.Drawing.Point(867, 34)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(73, 30)
        Me.btnEmail.TabIndex = 20
        Me.btnEmail.Text = "&e&Mail"
        Me.btnEmail.UseVisualStyleBackColor = False
        '
        'btnOrderQuit
        '
        Me.btnOrderQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderQuit.BackColor = System.Drawing.Color.White
        Me.btnOrderQuit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderQuit.Location = New System.Drawing.Point(942, 34)
        Me.btnOrderQuit.Name = "btnOrderQuit"
        Me.btnOrderQuit.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderQuit.TabIndex = 19
        Me.btnOrderQuit.Text = "&Quit"
        Me.btnOrderQuit.UseVisualStyleBackColor = False
        '
        'btnOrderExcel
        '
        Me.btnOrderExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderExcel.BackColor = System.Drawing.Color.White
        Me.btnOrderExcel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderExcel.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderExcel.Location = New System.Drawing.Point(792, 34)
        Me.btnOrderExcel.Name = "btnOrderExcel"
        Me.btnOrderExcel.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderExcel.TabIndex = 18
        Me.btnOrderExcel.Text = "&Excel"
        Me.btnOrderExcel.UseVisualStyleBackColor = False
        '
        'btnOrderView
        '
        Me.btnOrderView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderView.BackColor = System.Drawing.Color.White
        Me.btnOrderView.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderView.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderView.Location = New System.Drawing.Point(717, 34)
        Me.btnOrderView.Name = "btnOrderView"
        Me.btnOrderView.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderView.TabIndex = 17
        Me.btnOrderView.Text = "&View"
        Me.btnOrderView.UseVisualStyleBackColor = False
        '
        'btnOrderPrint
        '
        Me.btnOrderPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderPrint.BackColor = System.Drawing.Color.White
        Me.btnOrderPrint.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderPrint.ForeColor = System.Drawing.Color.Navy
        Me.btnOrderPrint.Location = New System.Drawing.Point(642, 34)
        Me.btnOrderPrint.Name = "btnOrderPrint"
        Me.btnOrderPrint.Size = New System.Drawing.Size(73, 30)
        Me.btnOrderPrint.TabIndex = 16
        Me.btnOrderPrint.Text = "&Print"
        Me.btnOrderPrint.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'panelRates
        '
        Me.panelRates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRates.Controls.Add(Me.txtRate)
        Me.panelRates.Controls.Add(Me.Label4)
        Me.panelRates.Location = New System.Drawing.Point(502, 184)
        Me.panelRates.Name = "panelRates"
        Me.panelRates.Size = New System.Drawing.Size(156, 81)
        Me.panelRates.TabIndex = 21
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.Blue
        Me.txtRate.Location = New System.Drawing.Point(18, 37)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(119, 24)
        Me.txtRate.TabIndex = 3
        Me.txtRate.Text = "0.00"
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Blue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 23)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "RATE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1184, 31)
        Me.lblTitle.TabIndex = 17
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblV2
        '
        Me.lblV2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV2.ForeColor = System.Drawing.Color.Blue
        Me.lblV2.Location = New System.Drawing.Point(116, 373)
        Me.lblV2.Name = "lblV2"
        Me.lblV2.Size = New System.Drawing.Size(50, 23)
        Me.lblV2.TabIndex = 18
        Me.lblV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblV1
        '
        Me.lblV1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblV1.ForeColor = System.Drawing.Color.Blue
        Me.lblV1.Location = New System.Drawing.Point(0, 438)
        Me.lblV1.Name = "lblV1"
        Me.lblV1.Size = New System.Drawing.Size(50, 23)
        Me.lblV1.TabIndex = 19
        Me.lblV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHoriHead
        '
        Me.lblHoriHead.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoriHead.ForeColor = System.Drawing.Color.Blue
        Me.lblHoriHead.Location = New System.Drawing.Point(629, 96)
        Me.lblHoriHead.Name = "lblHoriHead"
        Me.lblHoriHead.Size = New System.Drawing.Size(94, 23)
        Me.lblHoriHead.TabIndex = 20
        Me.lblHoriHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelUpTo
        '
        Me.panelUpTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panelUpTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelUpTo.Controls.Add(Me.txtUpToDate)
        Me.panelUpTo.Controls.Add(Me.calUpToDate)
        Me.panelUpTo.Controls.Add(Me.Label12)
        Me.panelUpTo.Controls.Add(Me.Label21)
        Me.panelUpTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelUpTo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelUpTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelUpTo.Location = New System.Drawing.Point(229, 338)
        Me.panelUpTo.Name = "panelUpTo"
        Me.panelUpTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelUpTo.Size = New System.Drawing.Size(268, 101)
        Me.panelUpTo.TabIndex = 77
        '
        'txtUpToDate
        '
        Me.txtUpToDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtUpToDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUpToDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpToDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUpToDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtUpToDate.Location = New System.Drawing.Point(94, 47)
        Me.txtUpToDate.Mask = "00-00-0000"
        Me.txtUpToDate.Name = "txtUpToDate"
        Me.txtUpToDate.Size = New System.Drawing.Size(121, 22)
        Me.txtUpToDate.TabIndex = 2
        '
        'calUpToDate
        '
        Me.calUpToDate.CustomFormat = "dd-MM-yyyy"
        Me.calUpToDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.calUpToDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calUpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.calUpToDate.Location = New System.Drawing.Point(221, 47)
        Me.calUpToDate.Name = "calUpToDate"
        Me.calUpToDate.Size = New System.Drawing.Size(17, 22)
        Me.calUpToDate.TabIndex = 36
        Me.calUpToDate.TabStop = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(9, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(79, 25)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "UpTo :"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Blue
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Yellow
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(266, 27)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "STOCK UPTO DATE"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelProgress
        '
        Me.panelProgress.BackColor = System.Drawing.Color.PaleTurquoise
        Me.panelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelProgress.Controls.Add(Me.lblPer)
        Me.panelProgress.Controls.Add(Me.lblCur)
        Me.panelProgress.Controls.Add(Me.lblTot)
        Me.panelProgress.Controls.Add(Me.ProgressBar)
        Me.panelProgress.Controls.Add(Me.lblUpToHed)
        Me.panelProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelProgress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelProgress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelProgress.Location = New System.Drawing.Point(440, 221)
        Me.panelProgress.Name = "panelProgress"
        Me.panelProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelProgress.Size = New System.Drawing.Size(515, 130)
        Me.panelProgress.TabIndex = 78
        '
        'lblPer
        '
        Me.lblPer.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPer.Location = New System.Drawing.Point(190, 73)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(132, 48)
        Me.lblPer.TabIndex = 22
        Me.lblPer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCur
        '
        Me.lblCur.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCur.Location = New System.Drawing.Point(374, 73)
        Me.lblCur.Name = "lblCur"
        Me.lblCur.Size = New System.Drawing.Size(132, 48)
        Me.lblCur.TabIndex = 21
        Me.lblCur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTot
        '
        Me.lblTot.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTot.Location = New System.Drawing.Point(14, 73)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(132, 48)
        Me.lblTot.TabIndex = 20
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(17, 40)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(481, 27)
        Me.ProgressBar.TabIndex = 19
        '
        'lblUpToHed
        '
        Me.lblUpToHed.BackColor = System.Drawing.Color.Blue
        Me.lblUpToHed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUpToHed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpToHed.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUpToHed.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpToHed.ForeColor = System.Drawing.Color.Yellow
        Me.lblUpToHed.Location = New System.Drawing.Point(0, 0)
        Me.lblUpToHed.Name = "lblUpToHed"
        Me.lblUpToHed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUpToHed.Size = New System.Drawing.Size(513, 27)
        Me.lblUpToHed.TabIndex = 18
        Me.lblUpToHed.Text = "UPDATING STOCK UPTO "
        Me.lblUpToHed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox1.TabIndex = 23
        Me.CheckBox1.Text = "Add Blank Rows"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ShoeDistributorStockMatrixForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1184, 660)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelUpTo)
        Me.Controls.Add(Me.panelProgress)
        Me.Controls.Add(Me.panelImport)
        Me.Controls.Add(Me.panelPowerRange)
        Me.Controls.Add(Me.lblStore)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelRates)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblV2)
        Me.Controls.Add(Me.lblV1)
        Me.Controls.Add(Me.lblHoriHead)
        Me.Controls.Add(Me.lblCompbination)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ShoeDistributorStockMatrixForm"
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.panelPowerRange.ResumeLayout(False)
        Me.panelPowerRange.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.panelRates.ResumeLayout(False)
        Me.panelRates.PerformLayout()
        Me.panelUpTo.ResumeLayout(False)
        Me.panelUpTo.PerformLayout()
        Me.panelProgress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
