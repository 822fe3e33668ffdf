<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmployeeMasterForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtDateLeaving = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateJoining = New System.Windows.Forms.MaskedTextBox()
        Me.txtDateConfirm = New System.Windows.Forms.MaskedTextBox()
        Me.txtPayMode = New System.Windows.Forms.TextBox()
        Me.txtHoliday = New System.Windows.Forms.TextBox()
        Me.txtBankBranch = New System.Windows.Forms.TextBox()
        Me.txtDepart = New System.Windows.Forms.TextBox()
        Me.txtBankIFS = New System.Windows.Forms.TextBox()
        Me.txtBranch = New System.Windows.Forms.TextBox()
        Me.txtBankAc = New System.Windows.Forms.TextBox()
        Me.txtBankName = New System.Windows.Forms.TextBox()
        Me.txtLevel = New System.Windows.Forms.TextBox()
        Me.txtDesig = New System.Windows.Forms.TextBox()
        Me.txtFather = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtPfDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtPfNo = New System.Windows.Forms.TextBox()
        Me.txtPfUAN = New System.Windows.Forms.TextBox()
        Me.txtEPFno = New System.Windows.Forms.TextBox()
        Me.txtPfReq = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtCopyCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DGV_SALARY = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHead = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFormula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUpdate = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.txtSalHead = New System.Windows.Forms.TextBox()
        Me.txtSalValue = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(164, 21)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Holiday      :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(403, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 21)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Department   :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Employee Name:"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(169, 56)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(627, 22)
        Me.txtName.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.panelSave)
        Me.Panel1.Controls.Add(Me.panelShadow)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(810, 445)
        Me.Panel1.TabIndex = 19
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.Green
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label11)
        Me.panelSave.Controls.Add(Me.btnQuit)
        Me.panelSave.Controls.Add(Me.btnSave)
        Me.panelSave.Location = New System.Drawing.Point(528, 356)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(258, 100)
        Me.panelSave.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(256, 30)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "SAVE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(134, 50)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(102, 31)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(26, 50)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(102, 31)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(547, 370)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(258, 100)
        Me.panelShadow.TabIndex = 26
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(-3, -2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(820, 447)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtDateLeaving)
        Me.TabPage1.Controls.Add(Me.txtDateJoining)
        Me.TabPage1.Controls.Add(Me.txtDateConfirm)
        Me.TabPage1.Controls.Add(Me.txtPayMode)
        Me.TabPage1.Controls.Add(Me.txtHoliday)
        Me.TabPage1.Controls.Add(Me.txtBankBranch)
        Me.TabPage1.Controls.Add(Me.txtDepart)
        Me.TabPage1.Controls.Add(Me.txtBankIFS)
        Me.TabPage1.Controls.Add(Me.txtBranch)
        Me.TabPage1.Controls.Add(Me.txtBankAc)
        Me.TabPage1.Controls.Add(Me.txtBankName)
        Me.TabPage1.Controls.Add(Me.txtLevel)
        Me.TabPage1.Controls.Add(Me.txtDesig)
        Me.TabPage1.Controls.Add(Me.txtFather)
        Me.TabPage1.Controls.Add(Me.txtCode)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(812, 390)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Official Details"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtDateLeaving
        '
        Me.txtDateLeaving.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateLeaving.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateLeaving.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateLeaving.ForeColor = System.Drawing.Color.Blue
        Me.txtDateLeaving.Location = New System.Drawing.Point(169, 348)
        Me.txtDateLeaving.Mask = "00-00-0000"
        Me.txtDateLeaving.Name = "txtDateLeaving"
        Me.txtDateLeaving.Size = New System.Drawing.Size(135, 22)
        Me.txtDateLeaving.TabIndex = 15
        '
        'txtDateJoining
        '
        Me.txtDateJoining.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateJoining.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateJoining.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateJoining.ForeColor = System.Drawing.Color.Blue
        Me.txtDateJoining.Location = New System.Drawing.Point(566, 310)
        Me.txtDateJoining.Mask = "00-00-0000"
        Me.txtDateJoining.Name = "txtDateJoining"
        Me.txtDateJoining.Size = New System.Drawing.Size(135, 22)
        Me.txtDateJoining.TabIndex = 14
        '
        'txtDateConfirm
        '
        Me.txtDateConfirm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateConfirm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateConfirm.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateConfirm.ForeColor = System.Drawing.Color.Blue
        Me.txtDateConfirm.Location = New System.Drawing.Point(169, 311)
        Me.txtDateConfirm.Mask = "00-00-0000"
        Me.txtDateConfirm.Name = "txtDateConfirm"
        Me.txtDateConfirm.Size = New System.Drawing.Size(135, 22)
        Me.txtDateConfirm.TabIndex = 13
        '
        'txtPayMode
        '
        Me.txtPayMode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPayMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayMode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayMode.ForeColor = System.Drawing.Color.Blue
        Me.txtPayMode.Location = New System.Drawing.Point(566, 183)
        Me.txtPayMode.Name = "txtPayMode"
        Me.txtPayMode.ReadOnly = True
        Me.txtPayMode.Size = New System.Drawing.Size(230, 22)
        Me.txtPayMode.TabIndex = 8
        Me.txtPayMode.Text = "BANK"
        '
        'txtHoliday
        '
        Me.txtHoliday.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtHoliday.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHoliday.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoliday.ForeColor = System.Drawing.Color.Blue
        Me.txtHoliday.Location = New System.Drawing.Point(169, 184)
        Me.txtHoliday.Name = "txtHoliday"
        Me.txtHoliday.ReadOnly = True
        Me.txtHoliday.Size = New System.Drawing.Size(230, 22)
        Me.txtHoliday.TabIndex = 7
        Me.txtHoliday.Text = "SUNDAY"
        '
        'txtBankBranch
        '
        Me.txtBankBranch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBankBranch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankBranch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankBranch.ForeColor = System.Drawing.Color.Blue
        Me.txtBankBranch.Location = New System.Drawing.Point(566, 215)
        Me.txtBankBranch.Name = "txtBankBranch"
        Me.txtBankBranch.Size = New System.Drawing.Size(230, 22)
        Me.txtBankBranch.TabIndex = 10
        '
        'txtDepart
        '
        Me.txtDepart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDepart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDepart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepart.ForeColor = System.Drawing.Color.Blue
        Me.txtDepart.Location = New System.Drawing.Point(566, 119)
        Me.txtDepart.Name = "txtDepart"
        Me.txtDepart.Size = New System.Drawing.Size(230, 22)
        Me.txtDepart.TabIndex = 4
        '
        'txtBankIFS
        '
        Me.txtBankIFS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBankIFS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankIFS.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankIFS.ForeColor = System.Drawing.Color.Blue
        Me.txtBankIFS.Location = New System.Drawing.Point(566, 247)
        Me.txtBankIFS.Name = "txtBankIFS"
        Me.txtBankIFS.Size = New System.Drawing.Size(230, 22)
        Me.txtBankIFS.TabIndex = 12
        '
        'txtBranch
        '
        Me.txtBranch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBranch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBranch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBranch.ForeColor = System.Drawing.Color.Blue
        Me.txtBranch.Location = New System.Drawing.Point(566, 151)
        Me.txtBranch.Name = "txtBranch"
        Me.txtBranch.Size = New System.Drawing.Size(230, 22)
        Me.txtBranch.TabIndex = 6
        '
        'txtBankAc
        '
        Me.txtBankAc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBankAc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankAc.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankAc.ForeColor = System.Drawing.Color.Blue
        Me.txtBankAc.Location = New System.Drawing.Point(169, 248)
        Me.txtBankAc.Name = "txtBankAc"
        Me.txtBankAc.Size = New System.Drawing.Size(230, 22)
        Me.txtBankAc.TabIndex = 11
        '
        'txtBankName
        '
        Me.txtBankName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBankName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBankName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankName.ForeColor = System.Drawing.Color.Blue
        Me.txtBankName.Location = New System.Drawing.Point(169, 216)
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(230, 22)
        Me.txtBankName.TabIndex = 9
        '
        'txtLevel
        '
        Me.txtLevel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLevel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLevel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel.ForeColor = System.Drawing.Color.Blue
        Me.txtLevel.Location = New System.Drawing.Point(169, 152)
        Me.txtLevel.Name = "txtLevel"
        Me.txtLevel.Size = New System.Drawing.Size(230, 22)
        Me.txtLevel.TabIndex = 5
        '
        'txtDesig
        '
        Me.txtDesig.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDesig.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesig.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesig.ForeColor = System.Drawing.Color.Blue
        Me.txtDesig.Location = New System.Drawing.Point(169, 120)
        Me.txtDesig.Name = "txtDesig"
        Me.txtDesig.Size = New System.Drawing.Size(230, 22)
        Me.txtDesig.TabIndex = 3
        '
        'txtFather
        '
        Me.txtFather.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFather.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFather.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFather.ForeColor = System.Drawing.Color.Blue
        Me.txtFather.Location = New System.Drawing.Point(169, 88)
        Me.txtFather.Name = "txtFather"
        Me.txtFather.Size = New System.Drawing.Size(627, 22)
        Me.txtFather.TabIndex = 2
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCode.Location = New System.Drawing.Point(169, 24)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.ReadOnly = True
        Me.txtCode.Size = New System.Drawing.Size(105, 22)
        Me.txtCode.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 348)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(164, 21)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Leaving Date :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(403, 311)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(164, 21)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Joining Date :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 311)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(164, 21)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Confirm Date :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(403, 216)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(164, 21)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Brnach       :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(403, 184)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(164, 21)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "Payment Mode :"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(403, 248)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(164, 21)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Bank IFS Code:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(403, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(164, 21)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Branch       :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 248)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(164, 21)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Bank A/c. No.:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 152)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(164, 21)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Level        :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(164, 21)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Bank Name    :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 21)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Designation  :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Father Name  :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 21)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Employee Code:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtPfDate)
        Me.TabPage4.Controls.Add(Me.txtPfNo)
        Me.TabPage4.Controls.Add(Me.txtPfUAN)
        Me.TabPage4.Controls.Add(Me.txtEPFno)
        Me.TabPage4.Controls.Add(Me.txtPfReq)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(812, 390)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "PF and ESI"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtPfDate
        '
        Me.txtPfDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPfDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPfDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfDate.ForeColor = System.Drawing.Color.Blue
        Me.txtPfDate.Location = New System.Drawing.Point(567, 58)
        Me.txtPfDate.Mask = "00-00-0000"
        Me.txtPfDate.Name = "txtPfDate"
        Me.txtPfDate.Size = New System.Drawing.Size(135, 22)
        Me.txtPfDate.TabIndex = 2
        '
        'txtPfNo
        '
        Me.txtPfNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPfNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPfNo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfNo.ForeColor = System.Drawing.Color.Blue
        Me.txtPfNo.Location = New System.Drawing.Point(170, 59)
        Me.txtPfNo.Name = "txtPfNo"
        Me.txtPfNo.Size = New System.Drawing.Size(230, 22)
        Me.txtPfNo.TabIndex = 1
        '
        'txtPfUAN
        '
        Me.txtPfUAN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPfUAN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPfUAN.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfUAN.ForeColor = System.Drawing.Color.Blue
        Me.txtPfUAN.Location = New System.Drawing.Point(567, 88)
        Me.txtPfUAN.Name = "txtPfUAN"
        Me.txtPfUAN.Size = New System.Drawing.Size(230, 22)
        Me.txtPfUAN.TabIndex = 4
        '
        'txtEPFno
        '
        Me.txtEPFno.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEPFno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEPFno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEPFno.ForeColor = System.Drawing.Color.Blue
        Me.txtEPFno.Location = New System.Drawing.Point(170, 88)
        Me.txtEPFno.Name = "txtEPFno"
        Me.txtEPFno.Size = New System.Drawing.Size(230, 22)
        Me.txtEPFno.TabIndex = 3
        '
        'txtPfReq
        '
        Me.txtPfReq.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPfReq.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPfReq.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPfReq.ForeColor = System.Drawing.Color.Blue
        Me.txtPfReq.Location = New System.Drawing.Point(170, 30)
        Me.txtPfReq.Name = "txtPfReq"
        Me.txtPfReq.ReadOnly = True
        Me.txtPfReq.Size = New System.Drawing.Size(230, 22)
        Me.txtPfReq.TabIndex = 0
        Me.txtPfReq.Text = "NO"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(404, 89)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(164, 21)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "PF UAN       :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(404, 59)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(164, 21)
        Me.Label25.TabIndex = 34
        Me.Label25.Text = "PF Enr.Date  :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(7, 59)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(164, 21)
        Me.Label26.TabIndex = 35
        Me.Label26.Text = "PF Number    :"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(7, 29)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(164, 21)
        Me.Label30.TabIndex = 24
        Me.Label30.Text = "PF           :"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(7, 89)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(164, 21)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "EPF Number   :"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.txtCopyCode)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.DGV_SALARY)
        Me.TabPage3.Controls.Add(Me.txtFormula)
        Me.TabPage3.Controls.Add(Me.txtSalHead)
        Me.TabPage3.Controls.Add(Me.txtSalValue)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(812, 421)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Salary Details"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Location = New System.Drawing.Point(220, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "COPY"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtCopyCode
        '
        Me.txtCopyCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCopyCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCopyCode.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopyCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCopyCode.Location = New System.Drawing.Point(131, 6)
        Me.txtCopyCode.Name = "txtCopyCode"
        Me.txtCopyCode.Size = New System.Drawing.Size(83, 22)
        Me.txtCopyCode.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 21)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Emp. Code:"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(741, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Add"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'DGV_SALARY
        '
        Me.DGV_SALARY.AllowUserToAddRows = False
        Me.DGV_SALARY.AllowUserToResizeColumns = False
        Me.DGV_SALARY.AllowUserToResizeRows = False
        Me.DGV_SALARY.BackgroundColor = System.Drawing.Color.White
        Me.DGV_SALARY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_SALARY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SALARY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colSno, Me.colType, Me.colHead, Me.colFormula, Me.colValue, Me.colUpdate})
        Me.DGV_SALARY.Location = New System.Drawing.Point(0, 60)
        Me.DGV_SALARY.Name = "DGV_SALARY"
        Me.DGV_SALARY.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV_SALARY.Size = New System.Drawing.Size(808, 322)
        Me.DGV_SALARY.TabIndex = 20
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 30
        '
        'colSno
        '
        Me.colSno.HeaderText = "SNo"
        Me.colSno.Name = "colSno"
        Me.colSno.Width = 35
        '
        'colType
        '
        Me.colType.HeaderText = "Col."
        Me.colType.Name = "colType"
        Me.colType.Width = 35
        '
        'colHead
        '
        Me.colHead.HeaderText = "Head"
        Me.colHead.Name = "colHead"
        Me.colHead.Width = 250
        '
        'colFormula
        '
        Me.colFormula.HeaderText = "Formula"
        Me.colFormula.Name = "colFormula"
        Me.colFormula.Width = 200
        '
        'colValue
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colValue.DefaultCellStyle = DataGridViewCellStyle1
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.Width = 150
        '
        'colUpdate
        '
        Me.colUpdate.HeaderText = "Update"
        Me.colUpdate.Name = "colUpdate"
        Me.colUpdate.Width = 60
        '
        'txtFormula
        '
        Me.txtFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtFormula.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFormula.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.ForeColor = System.Drawing.Color.Blue
        Me.txtFormula.Location = New System.Drawing.Point(394, 37)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(195, 19)
        Me.txtFormula.TabIndex = 3
        '
        'txtSalHead
        '
        Me.txtSalHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalHead.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalHead.ForeColor = System.Drawing.Color.Blue
        Me.txtSalHead.Location = New System.Drawing.Point(140, 37)
        Me.txtSalHead.Name = "txtSalHead"
        Me.txtSalHead.Size = New System.Drawing.Size(245, 19)
        Me.txtSalHead.TabIndex = 2
        '
        'txtSalValue
        '
        Me.txtSalValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalValue.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalValue.ForeColor = System.Drawing.Color.Blue
        Me.txtSalValue.Location = New System.Drawing.Point(593, 37)
        Me.txtSalValue.Name = "txtSalValue"
        Me.txtSalValue.Size = New System.Drawing.Size(147, 19)
        Me.txtSalValue.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(810, 30)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "EMPLOYEE MASTER"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "SNo"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Col."
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Head"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 300
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 200
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Blue
        Me.Button3.Location = New System.Drawing.Point(368, 388)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 28)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "Update"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'EmployeeMasterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(810, 475)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "EmployeeMasterForm"
        Me.Panel1.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DGV_SALARY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDepart As System.Windows.Forms.TextBox
    Friend WithEvents txtDesig As System.Windows.Forms.TextBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents txtHoliday As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDateLeaving As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateJoining As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateConfirm As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSalValue As System.Windows.Forms.TextBox
    Friend WithEvents DGV_SALARY As System.Windows.Forms.DataGridView
    Friend WithEvents txtSalHead As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFather As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtLevel As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtBranch As System.Windows.Forms.TextBox
    Friend WithEvents txtPayMode As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtBankBranch As System.Windows.Forms.TextBox
    Friend WithEvents txtBankIFS As System.Windows.Forms.TextBox
    Friend WithEvents txtBankAc As System.Windows.Forms.TextBox
    Friend WithEvents txtBankName As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtPfNo As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtPfUAN As System.Windows.Forms.TextBox
    Friend WithEvents txtEPFno As System.Windows.Forms.TextBox
    Friend WithEvents txtPfReq As System.Windows.Forms.TextBox
    Friend WithEvents txtPfDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colSno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHead As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFormula As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUpdate As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtCopyCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
