<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IPDRegistrationForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.lblOPDno = New System.Windows.Forms.Label()
        Me.txtOPDno = New System.Windows.Forms.TextBox()
        Me.lblUHID = New System.Windows.Forms.Label()
        Me.txtUHID = New System.Windows.Forms.TextBox()
        Me.lblPatientPre = New System.Windows.Forms.Label()
        Me.txtPatientPre = New System.Windows.Forms.TextBox()
        Me.lblPatientName = New System.Windows.Forms.Label()
        Me.txtPatientName = New System.Windows.Forms.TextBox()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.lblAgeType = New System.Windows.Forms.Label()
        Me.txtAgeType = New System.Windows.Forms.TextBox()
        Me.lblSex = New System.Windows.Forms.Label()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.lblGuardianPre = New System.Windows.Forms.Label()
        Me.txtGuardianPre = New System.Windows.Forms.TextBox()
        Me.lblGuardianName = New System.Windows.Forms.Label()
        Me.txtGuardianName = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lblCase = New System.Windows.Forms.Label()
        Me.txtCase = New System.Windows.Forms.TextBox()
        Me.lblCasualty = New System.Windows.Forms.Label()
        Me.txtCasualty = New System.Windows.Forms.TextBox()
        Me.lblConsultant = New System.Windows.Forms.Label()
        Me.txtConsultant = New System.Windows.Forms.TextBox()
        Me.lblRefBy = New System.Windows.Forms.Label()
        Me.txtRefBy = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblPayMode = New System.Windows.Forms.Label()
        Me.txtPayMode = New System.Windows.Forms.TextBox()
        Me.lblComplaint = New System.Windows.Forms.Label()
        Me.txtComplaint = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.panelDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(900, 36)
        Me.lblTitle.Text = "I.P.D. REGISTRATION"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumber.ForeColor = System.Drawing.Color.Navy
        Me.lblNumber.Location = New System.Drawing.Point(10, 40)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(880, 24)
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDetail
        '
        Me.panelDetail.Controls.Add(Me.lblOPDno)
        Me.panelDetail.Controls.Add(Me.txtOPDno)
        Me.panelDetail.Controls.Add(Me.lblUHID)
        Me.panelDetail.Controls.Add(Me.txtUHID)
        Me.panelDetail.Controls.Add(Me.lblPatientPre)
        Me.panelDetail.Controls.Add(Me.txtPatientPre)
        Me.panelDetail.Controls.Add(Me.lblPatientName)
        Me.panelDetail.Controls.Add(Me.txtPatientName)
        Me.panelDetail.Controls.Add(Me.lblAge)
        Me.panelDetail.Controls.Add(Me.txtAge)
        Me.panelDetail.Controls.Add(Me.lblAgeType)
        Me.panelDetail.Controls.Add(Me.txtAgeType)
        Me.panelDetail.Controls.Add(Me.lblSex)
        Me.panelDetail.Controls.Add(Me.txtSex)
        Me.panelDetail.Controls.Add(Me.lblGuardianPre)
        Me.panelDetail.Controls.Add(Me.txtGuardianPre)
        Me.panelDetail.Controls.Add(Me.lblGuardianName)
        Me.panelDetail.Controls.Add(Me.txtGuardianName)
        Me.panelDetail.Controls.Add(Me.lblAddress)
        Me.panelDetail.Controls.Add(Me.txtAddress)
        Me.panelDetail.Controls.Add(Me.lblCity)
        Me.panelDetail.Controls.Add(Me.txtCity)
        Me.panelDetail.Controls.Add(Me.lblMobile)
        Me.panelDetail.Controls.Add(Me.txtMobile)
        Me.panelDetail.Controls.Add(Me.lblRoom)
        Me.panelDetail.Controls.Add(Me.txtRoom)
        Me.panelDetail.Controls.Add(Me.lblCase)
        Me.panelDetail.Controls.Add(Me.txtCase)
        Me.panelDetail.Controls.Add(Me.lblCasualty)
        Me.panelDetail.Controls.Add(Me.txtCasualty)
        Me.panelDetail.Controls.Add(Me.lblConsultant)
        Me.panelDetail.Controls.Add(Me.txtConsultant)
        Me.panelDetail.Controls.Add(Me.lblRefBy)
        Me.panelDetail.Controls.Add(Me.txtRefBy)
        Me.panelDetail.Controls.Add(Me.lblAmount)
        Me.panelDetail.Controls.Add(Me.txtAmount)
        Me.panelDetail.Controls.Add(Me.lblPayMode)
        Me.panelDetail.Controls.Add(Me.txtPayMode)
        Me.panelDetail.Controls.Add(Me.lblComplaint)
        Me.panelDetail.Controls.Add(Me.txtComplaint)
        Me.panelDetail.Location = New System.Drawing.Point(0, 68)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(900, 384)
        Me.panelDetail.TabIndex = 0
        '
        'lblOPDno
        '
        Me.lblOPDno.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblOPDno.Location = New System.Drawing.Point(10, 11)
        Me.lblOPDno.Name = "lblOPDno"
        Me.lblOPDno.Size = New System.Drawing.Size(170, 22)
        Me.lblOPDno.Text = "O.P.D. No."
        '
        'txtOPDno
        '
        Me.txtOPDno.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtOPDno.Location = New System.Drawing.Point(185, 8)
        Me.txtOPDno.Name = "txtOPDno"
        Me.txtOPDno.Size = New System.Drawing.Size(120, 26)
        Me.txtOPDno.TabIndex = 0
        '
        'lblUHID
        '
        Me.lblUHID.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblUHID.Location = New System.Drawing.Point(10, 45)
        Me.lblUHID.Name = "lblUHID"
        Me.lblUHID.Size = New System.Drawing.Size(170, 22)
        Me.lblUHID.Text = "U.H.I.D."
        '
        'txtUHID
        '
        Me.txtUHID.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtUHID.Location = New System.Drawing.Point(185, 42)
        Me.txtUHID.Name = "txtUHID"
        Me.txtUHID.Size = New System.Drawing.Size(120, 26)
        Me.txtUHID.TabIndex = 1
        '
        'lblPatientPre
        '
        Me.lblPatientPre.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblPatientPre.Location = New System.Drawing.Point(10, 79)
        Me.lblPatientPre.Name = "lblPatientPre"
        Me.lblPatientPre.Size = New System.Drawing.Size(170, 22)
        Me.lblPatientPre.Text = "Title"
        '
        'txtPatientPre
        '
        Me.txtPatientPre.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPatientPre.Location = New System.Drawing.Point(185, 76)
        Me.txtPatientPre.Name = "txtPatientPre"
        Me.txtPatientPre.Size = New System.Drawing.Size(80, 26)
        Me.txtPatientPre.TabIndex = 2
        '
        'lblPatientName
        '
        Me.lblPatientName.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblPatientName.Location = New System.Drawing.Point(10, 113)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(170, 22)
        Me.lblPatientName.Text = "Patient Name"
        '
        'txtPatientName
        '
        Me.txtPatientName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPatientName.Location = New System.Drawing.Point(185, 110)
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Size = New System.Drawing.Size(250, 26)
        Me.txtPatientName.TabIndex = 3
        '
        'lblAge
        '
        Me.lblAge.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblAge.Location = New System.Drawing.Point(10, 147)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(170, 22)
        Me.lblAge.Text = "Age"
        '
        'txtAge
        '
        Me.txtAge.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtAge.Location = New System.Drawing.Point(185, 144)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(60, 26)
        Me.txtAge.TabIndex = 4
        '
        'lblAgeType
        '
        Me.lblAgeType.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblAgeType.Location = New System.Drawing.Point(10, 181)
        Me.lblAgeType.Name = "lblAgeType"
        Me.lblAgeType.Size = New System.Drawing.Size(170, 22)
        Me.lblAgeType.Text = "Age In Y/M/D"
        '
        'txtAgeType
        '
        Me.txtAgeType.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtAgeType.Location = New System.Drawing.Point(185, 178)
        Me.txtAgeType.Name = "txtAgeType"
        Me.txtAgeType.Size = New System.Drawing.Size(40, 26)
        Me.txtAgeType.TabIndex = 5
        '
        'lblSex
        '
        Me.lblSex.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblSex.Location = New System.Drawing.Point(10, 215)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(170, 22)
        Me.lblSex.Text = "Sex M/F"
        '
        'txtSex
        '
        Me.txtSex.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtSex.Location = New System.Drawing.Point(185, 212)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(40, 26)
        Me.txtSex.TabIndex = 6
        '
        'lblGuardianPre
        '
        Me.lblGuardianPre.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblGuardianPre.Location = New System.Drawing.Point(10, 249)
        Me.lblGuardianPre.Name = "lblGuardianPre"
        Me.lblGuardianPre.Size = New System.Drawing.Size(170, 22)
        Me.lblGuardianPre.Text = "Guardian Title"
        '
        'txtGuardianPre
        '
        Me.txtGuardianPre.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtGuardianPre.Location = New System.Drawing.Point(185, 246)
        Me.txtGuardianPre.Name = "txtGuardianPre"
        Me.txtGuardianPre.Size = New System.Drawing.Size(80, 26)
        Me.txtGuardianPre.TabIndex = 7
        '
        'lblGuardianName
        '
        Me.lblGuardianName.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblGuardianName.Location = New System.Drawing.Point(10, 283)
        Me.lblGuardianName.Name = "lblGuardianName"
        Me.lblGuardianName.Size = New System.Drawing.Size(170, 22)
        Me.lblGuardianName.Text = "Guardian Name"
        '
        'txtGuardianName
        '
        Me.txtGuardianName.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtGuardianName.Location = New System.Drawing.Point(185, 280)
        Me.txtGuardianName.Name = "txtGuardianName"
        Me.txtGuardianName.Size = New System.Drawing.Size(250, 26)
        Me.txtGuardianName.TabIndex = 8
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblAddress.Location = New System.Drawing.Point(10, 317)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(170, 22)
        Me.lblAddress.Text = "Address"
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtAddress.Location = New System.Drawing.Point(185, 314)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(250, 26)
        Me.txtAddress.TabIndex = 9
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblCity.Location = New System.Drawing.Point(10, 351)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(170, 22)
        Me.lblCity.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtCity.Location = New System.Drawing.Point(185, 348)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(250, 26)
        Me.txtCity.TabIndex = 10
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblMobile.Location = New System.Drawing.Point(460, 11)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(170, 22)
        Me.lblMobile.Text = "Mobile"
        '
        'txtMobile
        '
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtMobile.Location = New System.Drawing.Point(635, 8)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(200, 26)
        Me.txtMobile.TabIndex = 11
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblRoom.Location = New System.Drawing.Point(460, 45)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(170, 22)
        Me.lblRoom.Text = "Room"
        '
        'txtRoom
        '
        Me.txtRoom.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtRoom.Location = New System.Drawing.Point(635, 42)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(250, 26)
        Me.txtRoom.TabIndex = 12
        '
        'lblCase
        '
        Me.lblCase.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblCase.Location = New System.Drawing.Point(460, 79)
        Me.lblCase.Name = "lblCase"
        Me.lblCase.Size = New System.Drawing.Size(170, 22)
        Me.lblCase.Text = "Case"
        '
        'txtCase
        '
        Me.txtCase.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtCase.Location = New System.Drawing.Point(635, 76)
        Me.txtCase.Name = "txtCase"
        Me.txtCase.Size = New System.Drawing.Size(250, 26)
        Me.txtCase.TabIndex = 13
        '
        'lblCasualty
        '
        Me.lblCasualty.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblCasualty.Location = New System.Drawing.Point(460, 113)
        Me.lblCasualty.Name = "lblCasualty"
        Me.lblCasualty.Size = New System.Drawing.Size(170, 22)
        Me.lblCasualty.Text = "Casualty Y/N"
        '
        'txtCasualty
        '
        Me.txtCasualty.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtCasualty.Location = New System.Drawing.Point(635, 110)
        Me.txtCasualty.Name = "txtCasualty"
        Me.txtCasualty.Size = New System.Drawing.Size(40, 26)
        Me.txtCasualty.TabIndex = 14
        '
        'lblConsultant
        '
        Me.lblConsultant.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblConsultant.Location = New System.Drawing.Point(460, 147)
        Me.lblConsultant.Name = "lblConsultant"
        Me.lblConsultant.Size = New System.Drawing.Size(170, 22)
        Me.lblConsultant.Text = "Consultant"
        '
        'txtConsultant
        '
        Me.txtConsultant.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtConsultant.Location = New System.Drawing.Point(635, 144)
        Me.txtConsultant.Name = "txtConsultant"
        Me.txtConsultant.Size = New System.Drawing.Size(250, 26)
        Me.txtConsultant.TabIndex = 15
        '
        'lblRefBy
        '
        Me.lblRefBy.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblRefBy.Location = New System.Drawing.Point(460, 181)
        Me.lblRefBy.Name = "lblRefBy"
        Me.lblRefBy.Size = New System.Drawing.Size(170, 22)
        Me.lblRefBy.Text = "Referred By"
        '
        'txtRefBy
        '
        Me.txtRefBy.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtRefBy.Location = New System.Drawing.Point(635, 178)
        Me.txtRefBy.Name = "txtRefBy"
        Me.txtRefBy.Size = New System.Drawing.Size(250, 26)
        Me.txtRefBy.TabIndex = 16
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblAmount.Location = New System.Drawing.Point(460, 215)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(170, 22)
        Me.lblAmount.Text = "Amount"
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtAmount.Location = New System.Drawing.Point(635, 212)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(120, 26)
        Me.txtAmount.TabIndex = 17
        '
        'lblPayMode
        '
        Me.lblPayMode.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblPayMode.Location = New System.Drawing.Point(460, 249)
        Me.lblPayMode.Name = "lblPayMode"
        Me.lblPayMode.Size = New System.Drawing.Size(170, 22)
        Me.lblPayMode.Text = "Pay Mode"
        '
        'txtPayMode
        '
        Me.txtPayMode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtPayMode.Location = New System.Drawing.Point(635, 246)
        Me.txtPayMode.Name = "txtPayMode"
        Me.txtPayMode.Size = New System.Drawing.Size(120, 26)
        Me.txtPayMode.TabIndex = 18
        '
        'lblComplaint
        '
        Me.lblComplaint.Font = New System.Drawing.Font("Courier New", 11.25!)
        Me.lblComplaint.Location = New System.Drawing.Point(460, 283)
        Me.lblComplaint.Name = "lblComplaint"
        Me.lblComplaint.Size = New System.Drawing.Size(170, 22)
        Me.lblComplaint.Text = "Complaint"
        '
        'txtComplaint
        '
        Me.txtComplaint.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtComplaint.Location = New System.Drawing.Point(635, 280)
        Me.txtComplaint.Name = "txtComplaint"
        Me.txtComplaint.Size = New System.Drawing.Size(250, 26)
        Me.txtComplaint.TabIndex = 19
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(340, 458)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(106, 36)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.ForeColor = System.Drawing.Color.Blue
        Me.btnExit.Location = New System.Drawing.Point(460, 458)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 36)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'IPDRegistrationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(900, 504)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "IPDRegistrationForm"
        Me.Text = "IPDRegistrationForm"
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents panelDetail As System.Windows.Forms.Panel
    Friend WithEvents lblOPDno As System.Windows.Forms.Label
    Friend WithEvents txtOPDno As System.Windows.Forms.TextBox
    Friend WithEvents lblUHID As System.Windows.Forms.Label
    Friend WithEvents txtUHID As System.Windows.Forms.TextBox
    Friend WithEvents lblPatientPre As System.Windows.Forms.Label
    Friend WithEvents txtPatientPre As System.Windows.Forms.TextBox
    Friend WithEvents lblPatientName As System.Windows.Forms.Label
    Friend WithEvents txtPatientName As System.Windows.Forms.TextBox
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents lblAgeType As System.Windows.Forms.Label
    Friend WithEvents txtAgeType As System.Windows.Forms.TextBox
    Friend WithEvents lblSex As System.Windows.Forms.Label
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardianPre As System.Windows.Forms.Label
    Friend WithEvents txtGuardianPre As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardianName As System.Windows.Forms.Label
    Friend WithEvents txtGuardianName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents txtRoom As System.Windows.Forms.TextBox
    Friend WithEvents lblCase As System.Windows.Forms.Label
    Friend WithEvents txtCase As System.Windows.Forms.TextBox
    Friend WithEvents lblCasualty As System.Windows.Forms.Label
    Friend WithEvents txtCasualty As System.Windows.Forms.TextBox
    Friend WithEvents lblConsultant As System.Windows.Forms.Label
    Friend WithEvents txtConsultant As System.Windows.Forms.TextBox
    Friend WithEvents lblRefBy As System.Windows.Forms.Label
    Friend WithEvents txtRefBy As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPayMode As System.Windows.Forms.Label
    Friend WithEvents txtPayMode As System.Windows.Forms.TextBox
    Friend WithEvents lblComplaint As System.Windows.Forms.Label
    Friend WithEvents txtComplaint As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
