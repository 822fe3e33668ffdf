<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabRegistrationForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTotalHead = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.txtLab = New System.Windows.Forms.TextBox()
        Me.lblLab = New System.Windows.Forms.Label()
        Me.txtPName = New System.Windows.Forms.TextBox()
        Me.lblPName = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.lblSex = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.txtDoctorName = New System.Windows.Forms.TextBox()
        Me.lblDoctorName = New System.Windows.Forms.Label()
        Me.txtRefBy = New System.Windows.Forms.TextBox()
        Me.lblRefBy = New System.Windows.Forms.Label()
        Me.txtTestName = New System.Windows.Forms.TextBox()
        Me.lblTestName = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.txtLab)
        Me.panelMain.Controls.Add(Me.lblLab)
        Me.panelMain.Controls.Add(Me.txtPName)
        Me.panelMain.Controls.Add(Me.lblPName)
        Me.panelMain.Controls.Add(Me.txtAge)
        Me.panelMain.Controls.Add(Me.lblAge)
        Me.panelMain.Controls.Add(Me.txtSex)
        Me.panelMain.Controls.Add(Me.lblSex)
        Me.panelMain.Controls.Add(Me.txtMobile)
        Me.panelMain.Controls.Add(Me.lblMobile)
        Me.panelMain.Controls.Add(Me.txtDoctorName)
        Me.panelMain.Controls.Add(Me.lblDoctorName)
        Me.panelMain.Controls.Add(Me.txtRefBy)
        Me.panelMain.Controls.Add(Me.lblRefBy)
        Me.panelMain.Controls.Add(Me.txtTestName)
        Me.panelMain.Controls.Add(Me.lblTestName)
        Me.panelMain.Controls.Add(Me.txtRate)
        Me.panelMain.Controls.Add(Me.lblRate)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Controls.Add(Me.lblTotalHead)
        Me.panelMain.Controls.Add(Me.lblTotal)
        Me.panelMain.Controls.Add(Me.btnSave)
        Me.panelMain.Controls.Add(Me.btnQuit)
        Me.panelMain.Controls.Add(Me.lblFooter)
        Me.panelMain.Controls.Add(Me.lblTitle)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(0, 0)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(812, 560)
        Me.panelMain.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(810, 29)
        Me.lblTitle.Text = "LAB REGISTRATION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLab
        '
        Me.lblLab.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab.Location = New System.Drawing.Point(8, 36)
        Me.lblLab.Name = "lblLab"
        Me.lblLab.Size = New System.Drawing.Size(300, 18)
        Me.lblLab.Text = "LAB"
        '
        'txtLab
        '
        Me.txtLab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLab.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLab.ForeColor = System.Drawing.Color.Blue
        Me.txtLab.Location = New System.Drawing.Point(8, 56)
        Me.txtLab.Name = "txtLab"
        Me.txtLab.Size = New System.Drawing.Size(296, 24)
        Me.txtLab.TabIndex = 0
        '
        'lblPName
        '
        Me.lblPName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPName.Location = New System.Drawing.Point(316, 36)
        Me.lblPName.Name = "lblPName"
        Me.lblPName.Size = New System.Drawing.Size(300, 18)
        Me.lblPName.Text = "PATIENT NAME"
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPName.ForeColor = System.Drawing.Color.Blue
        Me.txtPName.Location = New System.Drawing.Point(316, 56)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(296, 24)
        Me.txtPName.TabIndex = 1
        '
        'lblAge
        '
        Me.lblAge.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAge.Location = New System.Drawing.Point(624, 36)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(70, 18)
        Me.lblAge.Text = "AGE"
        '
        'txtAge
        '
        Me.txtAge.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAge.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAge.ForeColor = System.Drawing.Color.Blue
        Me.txtAge.Location = New System.Drawing.Point(624, 56)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(66, 24)
        Me.txtAge.TabIndex = 2
        '
        'lblSex
        '
        Me.lblSex.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSex.Location = New System.Drawing.Point(702, 36)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(100, 18)
        Me.lblSex.Text = "SEX"
        '
        'txtSex
        '
        Me.txtSex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSex.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSex.ForeColor = System.Drawing.Color.Blue
        Me.txtSex.Location = New System.Drawing.Point(702, 56)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(96, 24)
        Me.txtSex.ReadOnly = True
        Me.txtSex.TabIndex = 3
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(8, 90)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(200, 18)
        Me.lblMobile.Text = "MOBILE"
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.Blue
        Me.txtMobile.Location = New System.Drawing.Point(8, 110)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(196, 24)
        Me.txtMobile.TabIndex = 4
        '
        'lblDoctorName
        '
        Me.lblDoctorName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoctorName.Location = New System.Drawing.Point(216, 90)
        Me.lblDoctorName.Name = "lblDoctorName"
        Me.lblDoctorName.Size = New System.Drawing.Size(300, 18)
        Me.lblDoctorName.Text = "DOCTOR"
        '
        'txtDoctorName
        '
        Me.txtDoctorName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDoctorName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoctorName.ForeColor = System.Drawing.Color.Blue
        Me.txtDoctorName.Location = New System.Drawing.Point(216, 110)
        Me.txtDoctorName.Name = "txtDoctorName"
        Me.txtDoctorName.Size = New System.Drawing.Size(296, 24)
        Me.txtDoctorName.TabIndex = 5
        '
        'lblRefBy
        '
        Me.lblRefBy.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefBy.Location = New System.Drawing.Point(524, 90)
        Me.lblRefBy.Name = "lblRefBy"
        Me.lblRefBy.Size = New System.Drawing.Size(278, 18)
        Me.lblRefBy.Text = "REFERRED BY"
        '
        'txtRefBy
        '
        Me.txtRefBy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRefBy.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefBy.ForeColor = System.Drawing.Color.Blue
        Me.txtRefBy.Location = New System.Drawing.Point(524, 110)
        Me.txtRefBy.Name = "txtRefBy"
        Me.txtRefBy.Size = New System.Drawing.Size(274, 24)
        Me.txtRefBy.TabIndex = 6
        '
        'lblTestName
        '
        Me.lblTestName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestName.Location = New System.Drawing.Point(8, 150)
        Me.lblTestName.Name = "lblTestName"
        Me.lblTestName.Size = New System.Drawing.Size(560, 18)
        Me.lblTestName.Text = "TEST"
        '
        'txtTestName
        '
        Me.txtTestName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTestName.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTestName.ForeColor = System.Drawing.Color.Blue
        Me.txtTestName.Location = New System.Drawing.Point(8, 170)
        Me.txtTestName.Name = "txtTestName"
        Me.txtTestName.Size = New System.Drawing.Size(556, 24)
        Me.txtTestName.TabIndex = 7
        '
        'lblRate
        '
        Me.lblRate.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.Location = New System.Drawing.Point(576, 150)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(140, 18)
        Me.lblRate.Text = "RATE"
        '
        'txtRate
        '
        Me.txtRate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtRate.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.ForeColor = System.Drawing.Color.Blue
        Me.txtRate.Location = New System.Drawing.Point(576, 170)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(136, 24)
        Me.txtRate.TabIndex = 8
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(8, 200)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(794, 250)
        Me.DGV.TabIndex = 9
        '
        'lblTotalHead
        '
        Me.lblTotalHead.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalHead.Location = New System.Drawing.Point(476, 458)
        Me.lblTotalHead.Name = "lblTotalHead"
        Me.lblTotalHead.Size = New System.Drawing.Size(100, 24)
        Me.lblTotalHead.Text = "TOTAL :"
        Me.lblTotalHead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Red
        Me.lblTotal.Location = New System.Drawing.Point(576, 458)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(140, 24)
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(8, 458)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(114, 458)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(100, 30)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'lblFooter
        '
        Me.lblFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.ForeColor = System.Drawing.Color.Gray
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(810, 28)
        Me.lblFooter.Text = "Type to pick, Enter-Next, Grid: Enter-Add Test, Del-Remove, End-Save, Esc-Quit"
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabRegistrationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(812, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LabRegistrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotalHead As System.Windows.Forms.Label
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnQuit As System.Windows.Forms.Button
    Public WithEvents txtLab As System.Windows.Forms.TextBox
    Friend WithEvents lblLab As System.Windows.Forms.Label
    Public WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents lblPName As System.Windows.Forms.Label
    Public WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Public WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents lblSex As System.Windows.Forms.Label
    Public WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Public WithEvents txtDoctorName As System.Windows.Forms.TextBox
    Friend WithEvents lblDoctorName As System.Windows.Forms.Label
    Public WithEvents txtRefBy As System.Windows.Forms.TextBox
    Friend WithEvents lblRefBy As System.Windows.Forms.Label
    Public WithEvents txtTestName As System.Windows.Forms.TextBox
    Friend WithEvents lblTestName As System.Windows.Forms.Label
    Public WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label

End Class
