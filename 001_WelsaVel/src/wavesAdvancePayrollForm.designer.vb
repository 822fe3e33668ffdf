Partial Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panelAttHeader = New System.Windows.Forms.Panel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.panelAttLabel = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbDept = New System.Windows.Forms.ComboBox()
        Me.lbl_absnt = New System.Windows.Forms.Label()
        Me.lbl_off_col = New System.Windows.Forms.Label()
        Me.lbl_fill_att_coll = New System.Windows.Forms.Label()
        Me.lbl_absnt_col = New System.Windows.Forms.Label()
        Me.lbl_off = New System.Windows.Forms.Label()
        Me.lbl_hld = New System.Windows.Forms.Label()
        Me.lbl_fill_coll = New System.Windows.Forms.Label()
        Me.lb_hld_col = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmb_mnth = New System.Windows.Forms.ComboBox()
        Me.cmb_year = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_late_col = New System.Windows.Forms.Label()
        Me.lbl_col = New System.Windows.Forms.Label()
        Me.panelAttFooter = New System.Windows.Forms.Panel()
        Me.panelButton = New System.Windows.Forms.Panel()
        Me.btnAttGen = New System.Windows.Forms.Button()
        Me.btnAttEdit = New System.Windows.Forms.Button()
        Me.btnAttExit = New System.Windows.Forms.Button()
        Me.btnAttSubmit = New System.Windows.Forms.Button()
        Me.DGV_PAYROLL = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnCreateVoucehr = New System.Windows.Forms.Button()
        Me.panelSalFooter = New System.Windows.Forms.Panel()
        Me.panelSalaryButton = New System.Windows.Forms.Panel()
        Me.btnSalPrintSlip = New System.Windows.Forms.Button()
        Me.btnSalBack = New System.Windows.Forms.Button()
        Me.btnSalUpdate = New System.Windows.Forms.Button()
        Me.btnSalPrintSheet = New System.Windows.Forms.Button()
        Me.DGV_SALARY = New System.Windows.Forms.DataGridView()
        Me.dtp_chkIn = New System.Windows.Forms.DateTimePicker()
        Me.dtp_chkout = New System.Windows.Forms.DateTimePicker()
        Me.lbl_date = New System.Windows.Forms.Label()
        Me.btnTimeSubmit = New System.Windows.Forms.Button()
        Me.panelTime = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtLMin = New System.Windows.Forms.MaskedTextBox()
        Me.txtHMin = New System.Windows.Forms.MaskedTextBox()
        Me.panelImportDayWise = New System.Windows.Forms.Panel()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnImportDayWise = New System.Windows.Forms.Button()
        Me.btnImportDayWiseCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panelAttHeader.SuspendLayout()
        Me.panelAttLabel.SuspendLayout()
        Me.panelAttFooter.SuspendLayout()
        Me.panelButton.SuspendLayout()
        CType(Me.DGV_PAYROLL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.panelSalFooter.SuspendLayout()
        Me.panelSalaryButton.SuspendLayout()
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTime.SuspendLayout()
        Me.panelImportDayWise.SuspendLayout()
        Me.panelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(316, 1)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(26, 32)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "X"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(14, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1300, 681)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.panelAttHeader)
        Me.TabPage1.Controls.Add(Me.panelAttFooter)
        Me.TabPage1.Controls.Add(Me.DGV_PAYROLL)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1292, 652)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'panelAttHeader
        '
        Me.panelAttHeader.Controls.Add(Me.btnImport)
        Me.panelAttHeader.Controls.Add(Me.panelAttLabel)
        Me.panelAttHeader.Location = New System.Drawing.Point(6, 17)
        Me.panelAttHeader.Name = "panelAttHeader"
        Me.panelAttHeader.Size = New System.Drawing.Size(882, 100)
        Me.panelAttHeader.TabIndex = 55
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.White
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.ForeColor = System.Drawing.Color.Blue
        Me.btnImport.Location = New System.Drawing.Point(794, 3)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(84, 30)
        Me.btnImport.TabIndex = 10
        Me.btnImport.Text = "&Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'panelAttLabel
        '
        Me.panelAttLabel.Controls.Add(Me.Label9)
        Me.panelAttLabel.Controls.Add(Me.cmbDept)
        Me.panelAttLabel.Controls.Add(Me.lbl_absnt)
        Me.panelAttLabel.Controls.Add(Me.lbl_off_col)
        Me.panelAttLabel.Controls.Add(Me.lbl_fill_att_coll)
        Me.panelAttLabel.Controls.Add(Me.lbl_absnt_col)
        Me.panelAttLabel.Controls.Add(Me.lbl_off)
        Me.panelAttLabel.Controls.Add(Me.lbl_hld)
        Me.panelAttLabel.Controls.Add(Me.lbl_fill_coll)
        Me.panelAttLabel.Controls.Add(Me.lb_hld_col)
        Me.panelAttLabel.Controls.Add(Me.Label2)
        Me.panelAttLabel.Controls.Add(Me.cmb_mnth)
        Me.panelAttLabel.Controls.Add(Me.cmb_year)
        Me.panelAttLabel.Controls.Add(Me.Label3)
        Me.panelAttLabel.Controls.Add(Me.lbl_late_col)
        Me.panelAttLabel.Controls.Add(Me.lbl_col)
        Me.panelAttLabel.Location = New System.Drawing.Point(10, 9)
        Me.panelAttLabel.Name = "panelAttLabel"
        Me.panelAttLabel.Size = New System.Drawing.Size(872, 91)
        Me.panelAttLabel.TabIndex = 53
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label9.Location = New System.Drawing.Point(131, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 17)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "Department :"
        '
        'cmbDept
        '
        Me.cmbDept.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDept.BackColor = System.Drawing.Color.White
        Me.cmbDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDept.ForeColor = System.Drawing.Color.Blue
        Me.cmbDept.FormattingEnabled = True
        Me.cmbDept.Items.AddRange(New Object() {"-Select Month-", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cmbDept.Location = New System.Drawing.Point(257, 50)
        Me.cmbDept.Name = "cmbDept"
        Me.cmbDept.Size = New System.Drawing.Size(126, 24)
        Me.cmbDept.TabIndex = 53
        '
        'lbl_absnt
        '
        Me.lbl_absnt.AutoSize = True
        Me.lbl_absnt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_absnt.ForeColor = System.Drawing.Color.Red
        Me.lbl_absnt.Location = New System.Drawing.Point(93, 14)
        Me.lbl_absnt.Name = "lbl_absnt"
        Me.lbl_absnt.Size = New System.Drawing.Size(96, 27)
        Me.lbl_absnt.TabIndex = 45
        Me.lbl_absnt.Text = "Absent"
        '
        'lbl_off_col
        '
        Me.lbl_off_col.AutoSize = True
        Me.lbl_off_col.BackColor = System.Drawing.Color.Orange
        Me.lbl_off_col.Location = New System.Drawing.Point(431, 15)
        Me.lbl_off_col.Name = "lbl_off_col"
        Me.lbl_off_col.Size = New System.Drawing.Size(16, 17)
        Me.lbl_off_col.TabIndex = 40
        Me.lbl_off_col.Text = "  "
        '
        'lbl_fill_att_coll
        '
        Me.lbl_fill_att_coll.AutoSize = True
        Me.lbl_fill_att_coll.BackColor = System.Drawing.Color.LightPink
        Me.lbl_fill_att_coll.Location = New System.Drawing.Point(205, 15)
        Me.lbl_fill_att_coll.Name = "lbl_fill_att_coll"
        Me.lbl_fill_att_coll.Size = New System.Drawing.Size(16, 17)
        Me.lbl_fill_att_coll.TabIndex = 41
        Me.lbl_fill_att_coll.Text = "  "
        '
        'lbl_absnt_col
        '
        Me.lbl_absnt_col.AutoSize = True
        Me.lbl_absnt_col.BackColor = System.Drawing.Color.Red
        Me.lbl_absnt_col.Location = New System.Drawing.Point(65, 15)
        Me.lbl_absnt_col.Name = "lbl_absnt_col"
        Me.lbl_absnt_col.Size = New System.Drawing.Size(16, 17)
        Me.lbl_absnt_col.TabIndex = 42
        Me.lbl_absnt_col.Text = "  "
        '
        'lbl_off
        '
        Me.lbl_off.AutoSize = True
        Me.lbl_off.Font = New System.Drawing.Font("Courier New", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_off.ForeColor = System.Drawing.Color.Orange
        Me.lbl_off.Location = New System.Drawing.Point(459, 14)
        Me.lbl_off.Name = "lbl_off"
        Me.lbl_off.Size = New System.Drawing.Size(140, 24)
        Me.lbl_off.TabIndex = 43
        Me.lbl_off.Text = "Weekly Off"
        '
        'lbl_hld
        '
        Me.lbl_hld.AutoSize = True
        Me.lbl_hld.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_hld.ForeColor = System.Drawing.Color.Maroon
        Me.lbl_hld.Location = New System.Drawing.Point(753, 14)
        Me.lbl_hld.Name = "lbl_hld"
        Me.lbl_hld.Size = New System.Drawing.Size(68, 27)
        Me.lbl_hld.TabIndex = 47
        Me.lbl_hld.Text = "----"
        '
        'lbl_fill_coll
        '
        Me.lbl_fill_coll.AutoSize = True
        Me.lbl_fill_coll.Font = New System.Drawing.Font("Courier New", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_fill_coll.ForeColor = System.Drawing.Color.LightPink
        Me.lbl_fill_coll.Location = New System.Drawing.Point(233, 14)
        Me.lbl_fill_coll.Name = "lbl_fill_coll"
        Me.lbl_fill_coll.Size = New System.Drawing.Size(231, 24)
        Me.lbl_fill_coll.TabIndex = 44
        Me.lbl_fill_coll.Text = "Filled Attendence"
        '
        'lb_hld_col
        '
        Me.lb_hld_col.AutoSize = True
        Me.lb_hld_col.BackColor = System.Drawing.Color.Maroon
        Me.lb_hld_col.Location = New System.Drawing.Point(725, 15)
        Me.lb_hld_col.Name = "lb_hld_col"
        Me.lb_hld_col.Size = New System.Drawing.Size(16, 17)
        Me.lb_hld_col.TabIndex = 46
        Me.lb_hld_col.Text = "  "
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label2.Location = New System.Drawing.Point(399, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Month :"
        '
        'cmb_mnth
        '
        Me.cmb_mnth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_mnth.BackColor = System.Drawing.Color.White
        Me.cmb_mnth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_mnth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_mnth.ForeColor = System.Drawing.Color.Blue
        Me.cmb_mnth.FormattingEnabled = True
        Me.cmb_mnth.Items.AddRange(New Object() {"-Select Month-", "January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cmb_mnth.Location = New System.Drawing.Point(479, 50)
        Me.cmb_mnth.Name = "cmb_mnth"
        Me.cmb_mnth.Size = New System.Drawing.Size(106, 24)
        Me.cmb_mnth.TabIndex = 0
        '
        'cmb_year
        '
        Me.cmb_year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_year.BackColor = System.Drawing.Color.White
        Me.cmb_year.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_year.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_year.ForeColor = System.Drawing.Color.Blue
        Me.cmb_year.FormattingEnabled = True
        Me.cmb_year.Items.AddRange(New Object() {"2012", "2013", "2014", "2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030", "2031", "2032", "2033"})
        Me.cmb_year.Location = New System.Drawing.Point(665, 50)
        Me.cmb_year.MaxLength = 50
        Me.cmb_year.Name = "cmb_year"
        Me.cmb_year.Size = New System.Drawing.Size(76, 24)
        Me.cmb_year.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(594, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 17)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Year :"
        '
        'lbl_late_col
        '
        Me.lbl_late_col.AutoSize = True
        Me.lbl_late_col.BackColor = System.Drawing.Color.LightBlue
        Me.lbl_late_col.Location = New System.Drawing.Point(618, 15)
        Me.lbl_late_col.Name = "lbl_late_col"
        Me.lbl_late_col.Size = New System.Drawing.Size(16, 17)
        Me.lbl_late_col.TabIndex = 51
        Me.lbl_late_col.Text = "  "
        '
        'lbl_col
        '
        Me.lbl_col.AutoSize = True
        Me.lbl_col.Font = New System.Drawing.Font("Courier New", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_col.ForeColor = System.Drawing.Color.LightBlue
        Me.lbl_col.Location = New System.Drawing.Point(652, 14)
        Me.lbl_col.Name = "lbl_col"
        Me.lbl_col.Size = New System.Drawing.Size(62, 24)
        Me.lbl_col.TabIndex = 52
        Me.lbl_col.Text = "Late"
        '
        'panelAttFooter
        '
        Me.panelAttFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAttFooter.Controls.Add(Me.panelButton)
        Me.panelAttFooter.Location = New System.Drawing.Point(45, 310)
        Me.panelAttFooter.Name = "panelAttFooter"
        Me.panelAttFooter.Size = New System.Drawing.Size(743, 77)
        Me.panelAttFooter.TabIndex = 54
        '
        'panelButton
        '
        Me.panelButton.Controls.Add(Me.btnAttGen)
        Me.panelButton.Controls.Add(Me.btnAttEdit)
        Me.panelButton.Controls.Add(Me.btnAttExit)
        Me.panelButton.Controls.Add(Me.btnAttSubmit)
        Me.panelButton.Location = New System.Drawing.Point(11, 5)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.Size = New System.Drawing.Size(716, 60)
        Me.panelButton.TabIndex = 49
        '
        'btnAttGen
        '
        Me.btnAttGen.BackColor = System.Drawing.Color.White
        Me.btnAttGen.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttGen.ForeColor = System.Drawing.Color.Blue
        Me.btnAttGen.Location = New System.Drawing.Point(12, 16)
        Me.btnAttGen.Name = "btnAttGen"
        Me.btnAttGen.Size = New System.Drawing.Size(167, 30)
        Me.btnAttGen.TabIndex = 7
        Me.btnAttGen.Text = "&Salary"
        Me.btnAttGen.UseVisualStyleBackColor = False
        '
        'btnAttEdit
        '
        Me.btnAttEdit.BackColor = System.Drawing.Color.White
        Me.btnAttEdit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttEdit.ForeColor = System.Drawing.Color.Blue
        Me.btnAttEdit.Location = New System.Drawing.Point(362, 16)
        Me.btnAttEdit.Name = "btnAttEdit"
        Me.btnAttEdit.Size = New System.Drawing.Size(167, 30)
        Me.btnAttEdit.TabIndex = 9
        Me.btnAttEdit.Text = "&Edit"
        Me.btnAttEdit.UseVisualStyleBackColor = False
        '
        'btnAttExit
        '
        Me.btnAttExit.BackColor = System.Drawing.Color.White
        Me.btnAttExit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttExit.ForeColor = System.Drawing.Color.Blue
        Me.btnAttExit.Location = New System.Drawing.Point(537, 16)
        Me.btnAttExit.Name = "btnAttExit"
        Me.btnAttExit.Size = New System.Drawing.Size(167, 30)
        Me.btnAttExit.TabIndex = 10
        Me.btnAttExit.Text = "E&xit"
        Me.btnAttExit.UseVisualStyleBackColor = False
        '
        'btnAttSubmit
        '
        Me.btnAttSubmit.BackColor = System.Drawing.Color.White
        Me.btnAttSubmit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttSubmit.ForeColor = System.Drawing.Color.Blue
        Me.btnAttSubmit.Location = New System.Drawing.Point(187, 16)
        Me.btnAttSubmit.Name = "btnAttSubmit"
        Me.btnAttSubmit.Size = New System.Drawing.Size(167, 30)
        Me.btnAttSubmit.TabIndex = 8
        Me.btnAttSubmit.Text = "&Submit"
        Me.btnAttSubmit.UseVisualStyleBackColor = False
        '
        'DGV_PAYROLL
        '
        Me.DGV_PAYROLL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_PAYROLL.Location = New System.Drawing.Point(6, 123)
        Me.DGV_PAYROLL.Name = "DGV_PAYROLL"
        Me.DGV_PAYROLL.RowHeadersWidth = 51
        Me.DGV_PAYROLL.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DGV_PAYROLL.Size = New System.Drawing.Size(529, 170)
        Me.DGV_PAYROLL.TabIndex = 25
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnCreateVoucehr)
        Me.TabPage2.Controls.Add(Me.panelSalFooter)
        Me.TabPage2.Controls.Add(Me.DGV_SALARY)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1292, 652)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnCreateVoucehr
        '
        Me.btnCreateVoucehr.BackColor = System.Drawing.Color.White
        Me.btnCreateVoucehr.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateVoucehr.ForeColor = System.Drawing.Color.Blue
        Me.btnCreateVoucehr.Location = New System.Drawing.Point(740, 6)
        Me.btnCreateVoucehr.Name = "btnCreateVoucehr"
        Me.btnCreateVoucehr.Size = New System.Drawing.Size(188, 31)
        Me.btnCreateVoucehr.TabIndex = 8
        Me.btnCreateVoucehr.Text = "Create &Voucher"
        Me.btnCreateVoucehr.UseVisualStyleBackColor = False
        '
        'panelSalFooter
        '
        Me.panelSalFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSalFooter.Controls.Add(Me.panelSalaryButton)
        Me.panelSalFooter.Location = New System.Drawing.Point(28, 336)
        Me.panelSalFooter.Name = "panelSalFooter"
        Me.panelSalFooter.Size = New System.Drawing.Size(783, 58)
        Me.panelSalFooter.TabIndex = 7
        '
        'panelSalaryButton
        '
        Me.panelSalaryButton.Controls.Add(Me.btnSalPrintSlip)
        Me.panelSalaryButton.Controls.Add(Me.btnSalBack)
        Me.panelSalaryButton.Controls.Add(Me.btnSalUpdate)
        Me.panelSalaryButton.Controls.Add(Me.btnSalPrintSheet)
        Me.panelSalaryButton.Location = New System.Drawing.Point(3, 3)
        Me.panelSalaryButton.Name = "panelSalaryButton"
        Me.panelSalaryButton.Size = New System.Drawing.Size(762, 48)
        Me.panelSalaryButton.TabIndex = 6
        '
        'btnSalPrintSlip
        '
        Me.btnSalPrintSlip.BackColor = System.Drawing.Color.White
        Me.btnSalPrintSlip.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalPrintSlip.ForeColor = System.Drawing.Color.Blue
        Me.btnSalPrintSlip.Location = New System.Drawing.Point(563, 8)
        Me.btnSalPrintSlip.Name = "btnSalPrintSlip"
        Me.btnSalPrintSlip.Size = New System.Drawing.Size(170, 31)
        Me.btnSalPrintSlip.TabIndex = 3
        Me.btnSalPrintSlip.Text = "Salary S&Lip"
        Me.btnSalPrintSlip.UseVisualStyleBackColor = False
        '
        'btnSalBack
        '
        Me.btnSalBack.BackColor = System.Drawing.Color.White
        Me.btnSalBack.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalBack.ForeColor = System.Drawing.Color.Blue
        Me.btnSalBack.Location = New System.Drawing.Point(29, 8)
        Me.btnSalBack.Name = "btnSalBack"
        Me.btnSalBack.Size = New System.Drawing.Size(170, 31)
        Me.btnSalBack.TabIndex = 1
        Me.btnSalBack.Text = "<--&BACK"
        Me.btnSalBack.UseVisualStyleBackColor = False
        '
        'btnSalUpdate
        '
        Me.btnSalUpdate.BackColor = System.Drawing.Color.White
        Me.btnSalUpdate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalUpdate.ForeColor = System.Drawing.Color.Blue
        Me.btnSalUpdate.Location = New System.Drawing.Point(207, 8)
        Me.btnSalUpdate.Name = "btnSalUpdate"
        Me.btnSalUpdate.Size = New System.Drawing.Size(170, 31)
        Me.btnSalUpdate.TabIndex = 4
        Me.btnSalUpdate.Text = "&Update"
        Me.btnSalUpdate.UseVisualStyleBackColor = False
        '
        'btnSalPrintSheet
        '
        Me.btnSalPrintSheet.BackColor = System.Drawing.Color.White
        Me.btnSalPrintSheet.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalPrintSheet.ForeColor = System.Drawing.Color.Blue
        Me.btnSalPrintSheet.Location = New System.Drawing.Point(385, 8)
        Me.btnSalPrintSheet.Name = "btnSalPrintSheet"
        Me.btnSalPrintSheet.Size = New System.Drawing.Size(170, 31)
        Me.btnSalPrintSheet.TabIndex = 2
        Me.btnSalPrintSheet.Text = "Salary &Sheet"
        Me.btnSalPrintSheet.UseVisualStyleBackColor = False
        '
        'DGV_SALARY
        '
        Me.DGV_SALARY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SALARY.Location = New System.Drawing.Point(6, 66)
        Me.DGV_SALARY.Name = "DGV_SALARY"
        Me.DGV_SALARY.RowHeadersWidth = 51
        Me.DGV_SALARY.Size = New System.Drawing.Size(236, 170)
        Me.DGV_SALARY.TabIndex = 0
        '
        'dtp_chkIn
        '
        Me.dtp_chkIn.CustomFormat = "hh:mm tt"
        Me.dtp_chkIn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkIn.Location = New System.Drawing.Point(181, 45)
        Me.dtp_chkIn.Name = "dtp_chkIn"
        Me.dtp_chkIn.ShowUpDown = True
        Me.dtp_chkIn.Size = New System.Drawing.Size(139, 22)
        Me.dtp_chkIn.TabIndex = 0
        '
        'dtp_chkout
        '
        Me.dtp_chkout.CustomFormat = "hh:mm tt"
        Me.dtp_chkout.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkout.Location = New System.Drawing.Point(181, 80)
        Me.dtp_chkout.Name = "dtp_chkout"
        Me.dtp_chkout.ShowUpDown = True
        Me.dtp_chkout.Size = New System.Drawing.Size(139, 22)
        Me.dtp_chkout.TabIndex = 1
        '
        'lbl_date
        '
        Me.lbl_date.BackColor = System.Drawing.Color.Blue
        Me.lbl_date.ForeColor = System.Drawing.Color.White
        Me.lbl_date.Location = New System.Drawing.Point(-1, 0)
        Me.lbl_date.Name = "lbl_date"
        Me.lbl_date.Size = New System.Drawing.Size(347, 33)
        Me.lbl_date.TabIndex = 5
        Me.lbl_date.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTimeSubmit
        '
        Me.btnTimeSubmit.Location = New System.Drawing.Point(123, 120)
        Me.btnTimeSubmit.Name = "btnTimeSubmit"
        Me.btnTimeSubmit.Size = New System.Drawing.Size(99, 26)
        Me.btnTimeSubmit.TabIndex = 4
        Me.btnTimeSubmit.Text = "Submit"
        Me.btnTimeSubmit.UseVisualStyleBackColor = True
        '
        'panelTime
        '
        Me.panelTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTime.Controls.Add(Me.Label15)
        Me.panelTime.Controls.Add(Me.dtp_chkIn)
        Me.panelTime.Controls.Add(Me.dtp_chkout)
        Me.panelTime.Controls.Add(Me.lbl_date)
        Me.panelTime.Controls.Add(Me.btnTimeSubmit)
        Me.panelTime.Controls.Add(Me.Label20)
        Me.panelTime.Controls.Add(Me.Label19)
        Me.panelTime.Enabled = False
        Me.panelTime.Location = New System.Drawing.Point(575, 146)
        Me.panelTime.Name = "panelTime"
        Me.panelTime.Size = New System.Drawing.Size(347, 159)
        Me.panelTime.TabIndex = 55
        Me.panelTime.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(17, 83)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(117, 17)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Check Out Time :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(17, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(109, 17)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Check In Time  :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(238, 22)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Mark * After Min. :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(23, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(238, 22)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Mark H After Min  :"
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 216)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(441, 18)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "*=Late,  H=Half Day"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1023, 32)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "ATTENDENCE SHEET"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLMin
        '
        Me.txtLMin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLMin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLMin.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLMin.ForeColor = System.Drawing.Color.Blue
        Me.txtLMin.Location = New System.Drawing.Point(228, 92)
        Me.txtLMin.Mask = "000"
        Me.txtLMin.Name = "txtLMin"
        Me.txtLMin.Size = New System.Drawing.Size(191, 23)
        Me.txtLMin.TabIndex = 1
        Me.txtLMin.Text = "000"
        Me.txtLMin.ValidatingType = GetType(Integer)
        '
        'txtHMin
        '
        Me.txtHMin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHMin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHMin.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHMin.ForeColor = System.Drawing.Color.Blue
        Me.txtHMin.Location = New System.Drawing.Point(228, 127)
        Me.txtHMin.Mask = "000"
        Me.txtHMin.Name = "txtHMin"
        Me.txtHMin.Size = New System.Drawing.Size(191, 23)
        Me.txtHMin.TabIndex = 2
        Me.txtHMin.Text = "000"
        Me.txtHMin.ValidatingType = GetType(Integer)
        '
        'panelImportDayWise
        '
        Me.panelImportDayWise.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImportDayWise.Controls.Add(Me.Label6)
        Me.panelImportDayWise.Controls.Add(Me.Label8)
        Me.panelImportDayWise.Controls.Add(Me.Label7)
        Me.panelImportDayWise.Controls.Add(Me.txtLMin)
        Me.panelImportDayWise.Controls.Add(Me.txtHMin)
        Me.panelImportDayWise.Controls.Add(Me.txtFormat)
        Me.panelImportDayWise.Controls.Add(Me.Label4)
        Me.panelImportDayWise.Controls.Add(Me.btnImportDayWise)
        Me.panelImportDayWise.Controls.Add(Me.btnImportDayWiseCancel)
        Me.panelImportDayWise.Controls.Add(Me.Label5)
        Me.panelImportDayWise.Location = New System.Drawing.Point(85, 287)
        Me.panelImportDayWise.Name = "panelImportDayWise"
        Me.panelImportDayWise.Size = New System.Drawing.Size(443, 236)
        Me.panelImportDayWise.TabIndex = 54
        '
        'txtFormat
        '
        Me.txtFormat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFormat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormat.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat.ForeColor = System.Drawing.Color.Blue
        Me.txtFormat.Location = New System.Drawing.Point(228, 56)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.Size = New System.Drawing.Size(191, 23)
        Me.txtFormat.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(441, 29)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "IMPORT SETTING"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnImportDayWise
        '
        Me.btnImportDayWise.BackColor = System.Drawing.Color.White
        Me.btnImportDayWise.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportDayWise.ForeColor = System.Drawing.Color.Blue
        Me.btnImportDayWise.Location = New System.Drawing.Point(48, 176)
        Me.btnImportDayWise.Name = "btnImportDayWise"
        Me.btnImportDayWise.Size = New System.Drawing.Size(167, 30)
        Me.btnImportDayWise.TabIndex = 3
        Me.btnImportDayWise.Text = "&Import"
        Me.btnImportDayWise.UseVisualStyleBackColor = False
        '
        'btnImportDayWiseCancel
        '
        Me.btnImportDayWiseCancel.BackColor = System.Drawing.Color.White
        Me.btnImportDayWiseCancel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportDayWiseCancel.ForeColor = System.Drawing.Color.Blue
        Me.btnImportDayWiseCancel.Location = New System.Drawing.Point(223, 176)
        Me.btnImportDayWiseCancel.Name = "btnImportDayWiseCancel"
        Me.btnImportDayWiseCancel.Size = New System.Drawing.Size(167, 30)
        Me.btnImportDayWiseCancel.TabIndex = 4
        Me.btnImportDayWiseCancel.Text = "&Cancel"
        Me.btnImportDayWiseCancel.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(238, 22)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Import Format     :"
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Location = New System.Drawing.Point(19, -27)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(951, 640)
        Me.panelMain.TabIndex = 53
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(361, -38)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(200, 100)
        Me.panelShadow.TabIndex = 56
        '
        'wavesAdvancePayrollForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1023, 539)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelTime)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelImportDayWise)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "wavesAdvancePayrollForm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.panelAttHeader.ResumeLayout(False)
        Me.panelAttLabel.ResumeLayout(False)
        Me.panelAttLabel.PerformLayout()
        Me.panelAttFooter.ResumeLayout(False)
        Me.panelButton.ResumeLayout(False)
        CType(Me.DGV_PAYROLL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.panelSalFooter.ResumeLayout(False)
        Me.panelSalaryButton.ResumeLayout(False)
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTime.ResumeLayout(False)
        Me.panelTime.PerformLayout()
        Me.panelImportDayWise.ResumeLayout(False)
        Me.panelImportDayWise.PerformLayout()
        Me.panelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
