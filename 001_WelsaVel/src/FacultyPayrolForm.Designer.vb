<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FacultyPayrolForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelAmount = New System.Windows.Forms.Panel()
        Me.panelRate = New System.Windows.Forms.Panel()
        Me.panelUnit = New System.Windows.Forms.Panel()
        Me.panelSect = New System.Windows.Forms.Panel()
        Me.panelCourse = New System.Windows.Forms.Panel()
        Me.panelLname = New System.Windows.Forms.Panel()
        Me.panelDGV = New System.Windows.Forms.Panel()
        Me.txtCourse = New System.Windows.Forms.TextBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.txtSection = New System.Windows.Forms.TextBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblEntryNo = New System.Windows.Forms.Label()
        Me.txtEntryDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblEntryDate = New System.Windows.Forms.Label()
        Me.lblTotalHead = New System.Windows.Forms.Label()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblTotalUnit = New System.Windows.Forms.Label()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.lblSno = New System.Windows.Forms.Label()
        Me.lblFaculty = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveQuit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelTime = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtp_chkIn = New System.Windows.Forms.DateTimePicker()
        Me.dtp_chkout = New System.Windows.Forms.DateTimePicker()
        Me.lbl_date = New System.Windows.Forms.Label()
        Me.btnTimeSubmit = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.panelDGV.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFooter.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAmount
        '
        Me.txtAmount.AcceptsReturn = True
        Me.txtAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.Blue
        Me.txtAmount.Location = New System.Drawing.Point(711, 3)
        Me.txtAmount.MaxLength = 0
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAmount.Size = New System.Drawing.Size(129, 22)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLName
        '
        Me.txtLName.AcceptsReturn = True
        Me.txtLName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.ForeColor = System.Drawing.Color.Blue
        Me.txtLName.Location = New System.Drawing.Point(55, 3)
        Me.txtLName.MaxLength = 0
        Me.txtLName.Name = "txtLName"
        Me.txtLName.ReadOnly = True
        Me.txtLName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLName.Size = New System.Drawing.Size(214, 22)
        Me.txtLName.TabIndex = 0
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.Transparent
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelAmount)
        Me.panelMain.Controls.Add(Me.panelRate)
        Me.panelMain.Controls.Add(Me.panelUnit)
        Me.panelMain.Controls.Add(Me.panelSect)
        Me.panelMain.Controls.Add(Me.panelCourse)
        Me.panelMain.Controls.Add(Me.panelLname)
        Me.panelMain.Controls.Add(Me.panelDGV)
        Me.panelMain.Controls.Add(Me.lblEntryNo)
        Me.panelMain.Controls.Add(Me.txtEntryDate)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.lblEntryDate)
        Me.panelMain.Controls.Add(Me.lblTotalHead)
        Me.panelMain.Controls.Add(Me.panelFooter)
        Me.panelMain.Controls.Add(Me.panelHeader)
        Me.panelMain.Location = New System.Drawing.Point(0, 29)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(849, 401)
        Me.panelMain.TabIndex = 13
        '
        'panelAmount
        '
        Me.panelAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAmount.Location = New System.Drawing.Point(700, 100)
        Me.panelAmount.Name = "panelAmount"
        Me.panelAmount.Size = New System.Drawing.Size(1, 100)
        Me.panelAmount.TabIndex = 15
        '
        'panelRate
        '
        Me.panelRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRate.Location = New System.Drawing.Point(600, 80)
        Me.panelRate.Name = "panelRate"
        Me.panelRate.Size = New System.Drawing.Size(1, 100)
        Me.panelRate.TabIndex = 15
        '
        'panelUnit
        '
        Me.panelUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelUnit.Location = New System.Drawing.Point(500, 70)
        Me.panelUnit.Name = "panelUnit"
        Me.panelUnit.Size = New System.Drawing.Size(1, 100)
        Me.panelUnit.TabIndex = 15
        '
        'panelSect
        '
        Me.panelSect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSect.Location = New System.Drawing.Point(400, 60)
        Me.panelSect.Name = "panelSect"
        Me.panelSect.Size = New System.Drawing.Size(1, 100)
        Me.panelSect.TabIndex = 15
        '
        'panelCourse
        '
        Me.panelCourse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCourse.Location = New System.Drawing.Point(250, 60)
        Me.panelCourse.Name = "panelCourse"
        Me.panelCourse.Size = New System.Drawing.Size(1, 100)
        Me.panelCourse.TabIndex = 15
        '
        'panelLname
        '
        Me.panelLname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLname.Location = New System.Drawing.Point(70, 60)
        Me.panelLname.Name = "panelLname"
        Me.panelLname.Size = New System.Drawing.Size(1, 100)
        Me.panelLname.TabIndex = 14
        '
        'panelDGV
        '
        Me.panelDGV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDGV.Controls.Add(Me.txtCourse)
        Me.panelDGV.Controls.Add(Me.txtAmount)
        Me.panelDGV.Controls.Add(Me.txtLName)
        Me.panelDGV.Controls.Add(Me.txtRate)
        Me.panelDGV.Controls.Add(Me.txtSection)
        Me.panelDGV.Controls.Add(Me.txtUnit)
        Me.panelDGV.Controls.Add(Me.DGV)
        Me.panelDGV.Location = New System.Drawing.Point(1, 83)
        Me.panelDGV.Name = "panelDGV"
        Me.panelDGV.Size = New System.Drawing.Size(844, 227)
        Me.panelDGV.TabIndex = 13
        '
        'txtCourse
        '
        Me.txtCourse.AcceptsReturn = True
        Me.txtCourse.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCourse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCourse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCourse.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCourse.ForeColor = System.Drawing.Color.Blue
        Me.txtCourse.Location = New System.Drawing.Point(275, 3)
        Me.txtCourse.MaxLength = 0
        Me.txtCourse.Name = "txtCourse"
        Me.txtCourse.ReadOnly = True
        Me.txtCourse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCourse.Size = New System.Drawing.Size(187, 22)
        Me.txtCourse.TabIndex = 1
        '
        'txtRate
        '
        Me.txtRate.AcceptsReturn = True
        Me.txtRate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.Blue
        Me.txtRate.Location = New System.Drawing.Point(635, 3)
        Me.txtRate.MaxLength = 0
        Me.txtRate.Name = "txtRate"
        Me.txtRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRate.Size = New System.Drawing.Size(75, 22)
        Me.txtRate.TabIndex = 4
        Me.txtRate.Text = "0.00"
        Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSection
        '
        Me.txtSection.AcceptsReturn = True
        Me.txtSection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSection.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSection.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSection.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSection.ForeColor = System.Drawing.Color.Blue
        Me.txtSection.Location = New System.Drawing.Point(466, 3)
        Me.txtSection.MaxLength = 0
        Me.txtSection.Name = "txtSection"
        Me.txtSection.ReadOnly = True
        Me.txtSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSection.Size = New System.Drawing.Size(58, 22)
        Me.txtSection.TabIndex = 2
        Me.txtSection.Text = "A"
        '
        'txtUnit
        '
        Me.txtUnit.AcceptsReturn = True
        Me.txtUnit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUnit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ForeColor = System.Drawing.Color.Blue
        Me.txtUnit.Location = New System.Drawing.Point(559, 3)
        Me.txtUnit.MaxLength = 0
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnit.Size = New System.Drawing.Size(75, 22)
        Me.txtUnit.TabIndex = 3
        Me.txtUnit.Text = "0.00"
        Me.txtUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(3, 3)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(838, 220)
        Me.DGV.TabIndex = 6
        '
        'lblEntryNo
        '
        Me.lblEntryNo.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryNo.ForeColor = System.Drawing.Color.Blue
        Me.lblEntryNo.Location = New System.Drawing.Point(140, 16)
        Me.lblEntryNo.Name = "lblEntryNo"
        Me.lblEntryNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryNo.Size = New System.Drawing.Size(108, 22)
        Me.lblEntryNo.TabIndex = 3
        Me.lblEntryNo.Text = "0001"
        Me.lblEntryNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEntryDate
        '
        Me.txtEntryDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEntryDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntryDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntryDate.ForeColor = System.Drawing.Color.Blue
        Me.txtEntryDate.Location = New System.Drawing.Point(573, 14)
        Me.txtEntryDate.Mask = "00/00/0000"
        Me.txtEntryDate.Name = "txtEntryDate"
        Me.txtEntryDate.Size = New System.Drawing.Size(132, 22)
        Me.txtEntryDate.TabIndex = 12
        Me.txtEntryDate.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(21, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(118, 22)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Entry No. :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEntryDate
        '
        Me.lblEntryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntryDate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryDate.ForeColor = System.Drawing.Color.Black
        Me.lblEntryDate.Location = New System.Drawing.Point(436, 14)
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntryDate.Size = New System.Drawing.Size(131, 22)
        Me.lblEntryDate.TabIndex = 3
        Me.lblEntryDate.Text = "Entry Date :"
        Me.lblEntryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalHead
        '
        Me.lblTotalHead.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalHead.ForeColor = System.Drawing.Color.Black
        Me.lblTotalHead.Location = New System.Drawing.Point(451, 321)
        Me.lblTotalHead.Name = "lblTotalHead"
        Me.lblTotalHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalHead.Size = New System.Drawing.Size(92, 25)
        Me.lblTotalHead.TabIndex = 4
        Me.lblTotalHead.Text = "Totals :"
        Me.lblTotalHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblTotalUnit)
        Me.panelFooter.Controls.Add(Me.lblTotalAmount)
        Me.panelFooter.Location = New System.Drawing.Point(-1, 309)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(844, 90)
        Me.panelFooter.TabIndex = 11
        '
        'lblTotalUnit
        '
        Me.lblTotalUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalUnit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalUnit.Location = New System.Drawing.Point(555, 5)
        Me.lblTotalUnit.Name = "lblTotalUnit"
        Me.lblTotalUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalUnit.Size = New System.Drawing.Size(78, 25)
        Me.lblTotalUnit.TabIndex = 9
        Me.lblTotalUnit.Text = "0.00"
        Me.lblTotalUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalAmount.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalAmount.Location = New System.Drawing.Point(711, 5)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalAmount.Size = New System.Drawing.Size(132, 25)
        Me.lblTotalAmount.TabIndex = 9
        Me.lblTotalAmount.Text = "0.00"
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblAmount)
        Me.panelHeader.Controls.Add(Me.lblRate)
        Me.panelHeader.Controls.Add(Me.lblUnit)
        Me.panelHeader.Controls.Add(Me.lblSection)
        Me.panelHeader.Controls.Add(Me.lblCourse)
        Me.panelHeader.Controls.Add(Me.lblSno)
        Me.panelHeader.Controls.Add(Me.lblFaculty)
        Me.panelHeader.Location = New System.Drawing.Point(-1, 54)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(849, 30)
        Me.panelHeader.TabIndex = 11
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.Black
        Me.lblAmount.Location = New System.Drawing.Point(699, 2)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(143, 22)
        Me.lblAmount.TabIndex = 3
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.Color.Transparent
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.Black
        Me.lblRate.Location = New System.Drawing.Point(584, 2)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(115, 22)
        Me.lblRate.TabIndex = 3
        Me.lblRate.Text = "Rate"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.Color.Black
        Me.lblUnit.Location = New System.Drawing.Point(497, 2)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(87, 22)
        Me.lblUnit.TabIndex = 3
        Me.lblUnit.Text = "Unit"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSection
        '
        Me.lblSection.BackColor = System.Drawing.Color.Transparent
        Me.lblSection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSection.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection.ForeColor = System.Drawing.Color.Black
        Me.lblSection.Location = New System.Drawing.Point(439, 2)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSection.Size = New System.Drawing.Size(58, 22)
        Me.lblSection.TabIndex = 3
        Me.lblSection.Text = "Sect."
        Me.lblSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCourse
        '
        Me.lblCourse.BackColor = System.Drawing.Color.Transparent
        Me.lblCourse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCourse.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCourse.ForeColor = System.Drawing.Color.Black
        Me.lblCourse.Location = New System.Drawing.Point(244, 2)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCourse.Size = New System.Drawing.Size(195, 22)
        Me.lblCourse.TabIndex = 3
        Me.lblCourse.Text = "Course"
        Me.lblCourse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSno
        '
        Me.lblSno.BackColor = System.Drawing.Color.Transparent
        Me.lblSno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSno.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSno.ForeColor = System.Drawing.Color.Black
        Me.lblSno.Location = New System.Drawing.Point(4, 2)
        Me.lblSno.Name = "lblSno"
        Me.lblSno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSno.Size = New System.Drawing.Size(58, 22)
        Me.lblSno.TabIndex = 3
        Me.lblSno.Text = "S.No."
        Me.lblSno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFaculty
        '
        Me.lblFaculty.BackColor = System.Drawing.Color.Transparent
        Me.lblFaculty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFaculty.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaculty.ForeColor = System.Drawing.Color.Black
        Me.lblFaculty.Location = New System.Drawing.Point(62, 2)
        Me.lblFaculty.Name = "lblFaculty"
        Me.lblFaculty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFaculty.Size = New System.Drawing.Size(182, 22)
        Me.lblFaculty.TabIndex = 3
        Me.lblFaculty.Text = "Ledger Name"
        Me.lblFaculty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(1000, 29)
        Me.lblTitle.TabIndex = 12
        Me.lblTitle.Text = "FACULTY SALARY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveQuit)
        Me.panelSave.Controls.Add(Me.Label15)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelSave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelSave.Location = New System.Drawing.Point(327, 239)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(260, 103)
        Me.panelSave.TabIndex = 14
        '
        'btnSaveQuit
        '
        Me.btnSaveQuit.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveQuit.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQuit.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveQuit.Location = New System.Drawing.Point(174, 52)
        Me.btnSaveQuit.Name = "btnSaveQuit"
        Me.btnSaveQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveQuit.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveQuit.TabIndex = 2
        Me.btnSaveQuit.Text = "&Quit"
        Me.btnSaveQuit.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Blue
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(258, 33)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "SAVE"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveNo.Location = New System.Drawing.Point(94, 52)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveNo.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveNo.TabIndex = 1
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveYes.Location = New System.Drawing.Point(14, 52)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSaveYes.Size = New System.Drawing.Size(70, 33)
        Me.btnSaveYes.TabIndex = 0
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panelShadow.Location = New System.Drawing.Point(342, 259)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(261, 99)
        Me.panelShadow.TabIndex = 15
        '
        'panelTime
        '
        Me.panelTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTime.Controls.Add(Me.Label2)
        Me.panelTime.Controls.Add(Me.dtp_chkIn)
        Me.panelTime.Controls.Add(Me.dtp_chkout)
        Me.panelTime.Controls.Add(Me.lbl_date)
        Me.panelTime.Controls.Add(Me.btnTimeSubmit)
        Me.panelTime.Controls.Add(Me.Label20)
        Me.panelTime.Controls.Add(Me.Label19)
        Me.panelTime.Location = New System.Drawing.Point(574, 157)
        Me.panelTime.Name = "panelTime"
        Me.panelTime.Size = New System.Drawing.Size(347, 159)
        Me.panelTime.TabIndex = 51
        Me.panelTime.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Blue
        Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(316, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 32)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "X"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtp_chkIn
        '
        Me.dtp_chkIn.CustomFormat = "hh:mm tt"
        Me.dtp_chkIn.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_chkIn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkIn.Location = New System.Drawing.Point(172, 44)
        Me.dtp_chkIn.Name = "dtp_chkIn"
        Me.dtp_chkIn.ShowUpDown = True
        Me.dtp_chkIn.Size = New System.Drawing.Size(139, 26)
        Me.dtp_chkIn.TabIndex = 0
        '
        'dtp_chkout
        '
        Me.dtp_chkout.CustomFormat = "hh:mm tt"
        Me.dtp_chkout.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_chkout.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_chkout.Location = New System.Drawing.Point(172, 79)
        Me.dtp_chkout.Name = "dtp_chkout"
        Me.dtp_chkout.ShowUpDown = True
        Me.dtp_chkout.Size = New System.Drawing.Size(139, 26)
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
        Me.btnTimeSubmit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTimeSubmit.Location = New System.Drawing.Point(123, 120)
        Me.btnTimeSubmit.Name = "btnTimeSubmit"
        Me.btnTimeSubmit.Size = New System.Drawing.Size(99, 26)
        Me.btnTimeSubmit.TabIndex = 4
        Me.btnTimeSubmit.Text = "Submit"
        Me.btnTimeSubmit.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(42, 83)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 18)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "End Time   :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(42, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(128, 18)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Start Time :"
        '
        'FacultyPayrolForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelTime)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FacultyPayrolForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelDGV.ResumeLayout(False)
        Me.panelDGV.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFooter.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelTime.ResumeLayout(False)
        Me.panelTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents txtAmount As TextBox
    Public WithEvents txtLName As TextBox
    Friend WithEvents panelMain As Panel
    Friend WithEvents DGV As DataGridView
    Public WithEvents lblTotalAmount As Label
    Public WithEvents lblEntryDate As Label
    Public WithEvents lblTotalHead As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents panelHeader As Panel
    Public WithEvents lblAmount As Label
    Public WithEvents lblFaculty As Label
    Public WithEvents lblTitle As Label
    Public WithEvents lblCourse As Label
    Public WithEvents lblSno As Label
    Public WithEvents lblUnit As Label
    Public WithEvents lblSection As Label
    Public WithEvents lblRate As Label
    Public WithEvents txtRate As TextBox
    Public WithEvents txtUnit As TextBox
    Public WithEvents txtSection As TextBox
    Public WithEvents txtCourse As TextBox
    Public WithEvents lblTotalUnit As Label
    Friend WithEvents txtEntryDate As MaskedTextBox
    Friend WithEvents panelDGV As Panel
    Friend WithEvents panelLname As Panel
    Friend WithEvents panelCourse As Panel
    Friend WithEvents panelSect As Panel
    Friend WithEvents panelUnit As Panel
    Friend WithEvents panelRate As Panel
    Friend WithEvents panelAmount As Panel
    Public WithEvents panelSave As Panel
    Public WithEvents btnSaveQuit As Button
    Public WithEvents Label15 As Label
    Public WithEvents btnSaveNo As Button
    Public WithEvents btnSaveYes As Button
    Public WithEvents panelShadow As Panel
    Public WithEvents Label1 As Label
    Public WithEvents lblEntryNo As Label
    Friend WithEvents panelTime As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents dtp_chkIn As DateTimePicker
    Friend WithEvents dtp_chkout As DateTimePicker
    Friend WithEvents lbl_date As Label
    Friend WithEvents btnTimeSubmit As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
End Class
