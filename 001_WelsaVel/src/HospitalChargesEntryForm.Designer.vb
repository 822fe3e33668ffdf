<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HospitalChargesEntryForm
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
        Me.txtCase = New System.Windows.Forms.ComboBox()
        Me.txtRefBy = New System.Windows.Forms.ComboBox()
        Me.txtDoctorName = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.txtCheque = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtComplaints = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAllergies = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.panelDetail = New System.Windows.Forms.Panel()
        Me.txtPayMode = New System.Windows.Forms.TextBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMarried = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAgeType = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDob = New System.Windows.Forms.MaskedTextBox()
        Me.txtGuaPre = New System.Windows.Forms.TextBox()
        Me.txtGuaName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPatientPre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.txtPatientName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCasualty = New System.Windows.Forms.TextBox()
        Me.txtOldPat = New System.Windows.Forms.TextBox()
        Me.txtUHID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.txtOpdTodayNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelOld = New System.Windows.Forms.Panel()
        Me.txtOldUHID = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblPrintTitle = New System.Windows.Forms.Label()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.panelSave = New System.Windows.Forms.Panel()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelDetail.SuspendLayout()
        Me.panelOld.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCase
        '
        Me.txtCase.BackColor = System.Drawing.Color.Bisque
        Me.txtCase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCase.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCase.ForeColor = System.Drawing.Color.Blue
        Me.txtCase.FormattingEnabled = True
        Me.txtCase.Location = New System.Drawing.Point(641, 34)
        Me.txtCase.Name = "txtCase"
        Me.txtCase.Size = New System.Drawing.Size(337, 31)
        Me.txtCase.TabIndex = 63
        '
        'txtRefBy
        '
        Me.txtRefBy.BackColor = System.Drawing.Color.Bisque
        Me.txtRefBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtRefBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtRefBy.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefBy.ForeColor = System.Drawing.Color.Blue
        Me.txtRefBy.FormattingEnabled = True
        Me.txtRefBy.Location = New System.Drawing.Point(640, 256)
        Me.txtRefBy.Name = "txtRefBy"
        Me.txtRefBy.Size = New System.Drawing.Size(337, 31)
        Me.txtRefBy.TabIndex = 62
        '
        'txtDoctorName
        '
        Me.txtDoctorName.BackColor = System.Drawing.Color.Bisque
        Me.txtDoctorName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDoctorName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDoctorName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoctorName.ForeColor = System.Drawing.Color.Blue
        Me.txtDoctorName.FormattingEnabled = True
        Me.txtDoctorName.Location = New System.Drawing.Point(148, 256)
        Me.txtDoctorName.Name = "txtDoctorName"
        Me.txtDoctorName.Size = New System.Drawing.Size(402, 31)
        Me.txtDoctorName.TabIndex = 61
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Maroon
        Me.Label29.Location = New System.Drawing.Point(18, 359)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(146, 18)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "Visit Details"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(17, 379)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(949, 128)
        Me.DataGridView1.TabIndex = 29
        '
        'txtCheque
        '
        Me.txtCheque.BackColor = System.Drawing.Color.Bisque
        Me.txtCheque.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheque.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCheque.Location = New System.Drawing.Point(728, 292)
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.Size = New System.Drawing.Size(248, 24)
        Me.txtCheque.TabIndex = 26
        '
        'txtSex
        '
        Me.txtSex.BackColor = System.Drawing.Color.Bisque
        Me.txtSex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSex.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSex.Location = New System.Drawing.Point(640, 117)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.ReadOnly = True
        Me.txtSex.Size = New System.Drawing.Size(82, 24)
        Me.txtSex.TabIndex = 12
        Me.txtSex.Text = "Male"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(565, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 24)
        Me.Label28.TabIndex = 56
        Me.Label28.Text = "Case :"
        '
        'txtComplaints
        '
        Me.txtComplaints.BackColor = System.Drawing.Color.Bisque
        Me.txtComplaints.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtComplaints.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplaints.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComplaints.Location = New System.Drawing.Point(640, 322)
        Me.txtComplaints.Name = "txtComplaints"
        Me.txtComplaints.Size = New System.Drawing.Size(336, 24)
        Me.txtComplaints.TabIndex = 28
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(565, 322)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 24)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "Comp.:"
        '
        'txtAllergies
        '
        Me.txtAllergies.BackColor = System.Drawing.Color.Bisque
        Me.txtAllergies.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAllergies.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllergies.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAllergies.Location = New System.Drawing.Point(148, 322)
        Me.txtAllergies.Name = "txtAllergies"
        Me.txtAllergies.Size = New System.Drawing.Size(409, 24)
        Me.txtAllergies.TabIndex = 27
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(7, 322)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(146, 24)
        Me.Label27.TabIndex = 52
        Me.Label27.Text = "Allergies  :"
        '
        'panelDetail
        '
        Me.panelDetail.Controls.Add(Me.txtCase)
        Me.panelDetail.Controls.Add(Me.txtRefBy)
        Me.panelDetail.Controls.Add(Me.txtDoctorName)
        Me.panelDetail.Controls.Add(Me.Label29)
        Me.panelDetail.Controls.Add(Me.DataGridView1)
        Me.panelDetail.Controls.Add(Me.txtCheque)
        Me.panelDetail.Controls.Add(Me.txtSex)
        Me.panelDetail.Controls.Add(Me.Label28)
        Me.panelDetail.Controls.Add(Me.txtComplaints)
        Me.panelDetail.Controls.Add(Me.Label26)
        Me.panelDetail.Controls.Add(Me.txtAllergies)
        Me.panelDetail.Controls.Add(Me.Label27)
        Me.panelDetail.Controls.Add(Me.txtPayMode)
        Me.panelDetail.Controls.Add(Me.txtAmount)
        Me.panelDetail.Controls.Add(Me.txtTax)
        Me.panelDetail.Controls.Add(Me.Label23)
        Me.panelDetail.Controls.Add(Me.Label24)
        Me.panelDetail.Controls.Add(Me.Label25)
        Me.panelDetail.Controls.Add(Me.txtMobile)
        Me.panelDetail.Controls.Add(Me.Label22)
        Me.panelDetail.Controls.Add(Me.txtMarried)
        Me.panelDetail.Controls.Add(Me.Label21)
        Me.panelDetail.Controls.Add(Me.Label20)
        Me.panelDetail.Controls.Add(Me.Label19)
        Me.panelDetail.Controls.Add(Me.Label18)
        Me.panelDetail.Controls.Add(Me.txtEmail)
        Me.panelDetail.Controls.Add(Me.Label17)
        Me.panelDetail.Controls.Add(Me.txtPhone)
        Me.panelDetail.Controls.Add(Me.Label16)
        Me.panelDetail.Controls.Add(Me.txtAgeType)
        Me.panelDetail.Controls.Add(Me.txtCity)
        Me.panelDetail.Controls.Add(Me.Label15)
        Me.panelDetail.Controls.Add(Me.txtAddress)
        Me.panelDetail.Controls.Add(Me.Label14)
        Me.panelDetail.Controls.Add(Me.Label13)
        Me.panelDetail.Controls.Add(Me.txtDob)
        Me.panelDetail.Controls.Add(Me.txtGuaPre)
        Me.panelDetail.Controls.Add(Me.txtGuaName)
        Me.panelDetail.Controls.Add(Me.Label12)
        Me.panelDetail.Controls.Add(Me.txtPatientPre)
        Me.panelDetail.Controls.Add(Me.Label11)
        Me.panelDetail.Controls.Add(Me.txtAge)
        Me.panelDetail.Controls.Add(Me.txtPatientName)
        Me.panelDetail.Controls.Add(Me.Label8)
        Me.panelDetail.Controls.Add(Me.Label9)
        Me.panelDetail.Controls.Add(Me.Label10)
        Me.panelDetail.Controls.Add(Me.txtCasualty)
        Me.panelDetail.Controls.Add(Me.txtOldPat)
        Me.panelDetail.Controls.Add(Me.txtUHID)
        Me.panelDetail.Controls.Add(Me.Label5)
        Me.panelDetail.Controls.Add(Me.Label6)
        Me.panelDetail.Controls.Add(Me.Label7)
        Me.panelDetail.Controls.Add(Me.txtDate)
        Me.panelDetail.Controls.Add(Me.txtTime)
        Me.panelDetail.Controls.Add(Me.txtOpdTodayNo)
        Me.panelDetail.Controls.Add(Me.Label4)
        Me.panelDetail.Controls.Add(Me.Label3)
        Me.panelDetail.Controls.Add(Me.Label2)
        Me.panelDetail.Location = New System.Drawing.Point(9, 56)
        Me.panelDetail.Name = "panelDetail"
        Me.panelDetail.Size = New System.Drawing.Size(984, 570)
        Me.panelDetail.TabIndex = 66
        '
        'txtPayMode
        '
        Me.txtPayMode.BackColor = System.Drawing.Color.Bisque
        Me.txtPayMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPayMode.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPayMode.Location = New System.Drawing.Point(640, 292)
        Me.txtPayMode.Name = "txtPayMode"
        Me.txtPayMode.ReadOnly = True
        Me.txtPayMode.Size = New System.Drawing.Size(82, 24)
        Me.txtPayMode.TabIndex = 25
        Me.txtPayMode.Text = "Cash"
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.Bisque
        Me.txtAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAmount.Location = New System.Drawing.Point(146, 292)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(151, 24)
        Me.txtAmount.TabIndex = 23
        Me.txtAmount.Text = "0.00"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTax
        '
        Me.txtTax.BackColor = System.Drawing.Color.Bisque
        Me.txtTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTax.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTax.Location = New System.Drawing.Point(381, 292)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(176, 24)
        Me.txtTax.TabIndex = 24
        Me.txtTax.Text = "0.00"
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(565, 292)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 24)
        Me.Label23.TabIndex = 48
        Me.Label23.Text = "Mode :"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(306, 292)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 24)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "S.Tax:"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(7, 292)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(146, 24)
        Me.Label25.TabIndex = 46
        Me.Label25.Text = "Amount     :"
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.Bisque
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMobile.Location = New System.Drawing.Point(148, 207)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(149, 24)
        Me.txtMobile.TabIndex = 18
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(7, 207)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 24)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Mobile No. :"
        '
        'txtMarried
        '
        Me.txtMarried.BackColor = System.Drawing.Color.Bisque
        Me.txtMarried.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMarried.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarried.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMarried.Location = New System.Drawing.Point(855, 117)
        Me.txtMarried.Name = "txtMarried"
        Me.txtMarried.ReadOnly = True
        Me.txtMarried.Size = New System.Drawing.Size(121, 24)
        Me.txtMarried.TabIndex = 13
        Me.txtMarried.Text = "Yes"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(741, 117)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(115, 24)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Married :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(565, 262)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 24)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "Rf.By:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Maroon
        Me.Label19.Location = New System.Drawing.Point(7, 239)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(146, 18)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Detail for Hospital"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 262)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(146, 24)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "Cons.Doctor:"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Bisque
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEmail.Location = New System.Drawing.Point(640, 207)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(336, 24)
        Me.txtEmail.TabIndex = 20
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(565, 207)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 24)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Email:"
        '
        'txtPhone
        '
        Me.txtPhone.BackColor = System.Drawing.Color.Bisque
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhone.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPhone.Location = New System.Drawing.Point(381, 207)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(176, 24)
        Me.txtPhone.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(306, 208)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 23)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Phone:"
        '
        'txtAgeType
        '
        Me.txtAgeType.BackColor = System.Drawing.Color.Bisque
        Me.txtAgeType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAgeType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgeType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAgeType.Location = New System.Drawing.Point(468, 117)
        Me.txtAgeType.Name = "txtAgeType"
        Me.txtAgeType.ReadOnly = True
        Me.txtAgeType.Size = New System.Drawing.Size(91, 24)
        Me.txtAgeType.TabIndex = 11
        Me.txtAgeType.Text = "Year"
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.Bisque
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCity.Location = New System.Drawing.Point(640, 177)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(336, 24)
        Me.txtCity.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(565, 177)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 24)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "City :"
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.Color.Bisque
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddress.Location = New System.Drawing.Point(148, 177)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(411, 24)
        Me.txtAddress.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(146, 24)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Address    :"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(565, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 23)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Sex  :"
        '
        'txtDob
        '
        Me.txtDob.BackColor = System.Drawing.Color.Bisque
        Me.txtDob.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDob.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDob.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDob.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDob.Location = New System.Drawing.Point(148, 117)
        Me.txtDob.Mask = "00/00/0000"
        Me.txtDob.Name = "txtDob"
        Me.txtDob.Size = New System.Drawing.Size(149, 24)
        Me.txtDob.TabIndex = 9
        Me.txtDob.ValidatingType = GetType(Date)
        '
        'txtGuaPre
        '
        Me.txtGuaPre.BackColor = System.Drawing.Color.Bisque
        Me.txtGuaPre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGuaPre.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuaPre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGuaPre.Location = New System.Drawing.Point(148, 147)
        Me.txtGuaPre.Name = "txtGuaPre"
        Me.txtGuaPre.ReadOnly = True
        Me.txtGuaPre.Size = New System.Drawing.Size(64, 24)
        Me.txtGuaPre.TabIndex = 14
        Me.txtGuaPre.Text = "S/o"
        '
        'txtGuaName
        '
        Me.txtGuaName.BackColor = System.Drawing.Color.Bisque
        Me.txtGuaName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGuaName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuaName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGuaName.Location = New System.Drawing.Point(218, 147)
        Me.txtGuaName.Name = "txtGuaName"
        Me.txtGuaName.Size = New System.Drawing.Size(758, 24)
        Me.txtGuaName.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(146, 24)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Guardian   :"
        '
        'txtPatientPre
        '
        Me.txtPatientPre.BackColor = System.Drawing.Color.Bisque
        Me.txtPatientPre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatientPre.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatientPre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPatientPre.Location = New System.Drawing.Point(148, 87)
        Me.txtPatientPre.Name = "txtPatientPre"
        Me.txtPatientPre.ReadOnly = True
        Me.txtPatientPre.Size = New System.Drawing.Size(64, 24)
        Me.txtPatientPre.TabIndex = 7
        Me.txtPatientPre.Text = "Mr."
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(12, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(198, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Patients Detail"
        '
        'txtAge
        '
        Me.txtAge.BackColor = System.Drawing.Color.Bisque
        Me.txtAge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAge.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAge.Location = New System.Drawing.Point(381, 117)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(68, 24)
        Me.txtAge.TabIndex = 10
        Me.txtAge.Text = "0"
        Me.txtAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPatientName
        '
        Me.txtPatientName.BackColor = System.Drawing.Color.Bisque
        Me.txtPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPatientName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatientName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPatientName.Location = New System.Drawing.Point(218, 87)
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Size = New System.Drawing.Size(758, 24)
        Me.txtPatientName.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(306, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 23)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Age  :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(146, 24)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "DOB :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(146, 24)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Pt.  Name  :"
        '
        'txtCasualty
        '
        Me.txtCasualty.BackColor = System.Drawing.Color.Bisque
        Me.txtCasualty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCasualty.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCasualty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCasualty.Location = New System.Drawing.Point(381, 36)
        Me.txtCasualty.Name = "txtCasualty"
        Me.txtCasualty.ReadOnly = True
        Me.txtCasualty.Size = New System.Drawing.Size(176, 24)
        Me.txtCasualty.TabIndex = 5
        Me.txtCasualty.Text = "No"
        '
        'txtOldPat
        '
        Me.txtOldPat.BackColor = System.Drawing.Color.Bisque
        Me.txtOldPat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOldPat.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldPat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOldPat.Location = New System.Drawing.Point(148, 36)
        Me.txtOldPat.Name = "txtOldPat"
        Me.txtOldPat.ReadOnly = True
        Me.txtOldPat.Size = New System.Drawing.Size(74, 24)
        Me.txtOldPat.TabIndex = 4
        Me.txtOldPat.Text = "No"
        '
        'txtUHID
        '
        Me.txtUHID.BackColor = System.Drawing.Color.Bisque
        Me.txtUHID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUHID.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUHID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUHID.Location = New System.Drawing.Point(381, 8)
        Me.txtUHID.Name = "txtUHID"
        Me.txtUHID.ReadOnly = True
        Me.txtUHID.Size = New System.Drawing.Size(176, 24)
        Me.txtUHID.TabIndex = 1
        Me.txtUHID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(264, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 24)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Casualty :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(263, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "UHID No. :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 24)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Old Patient:"
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.Bisque
        Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDate.Location = New System.Drawing.Point(640, 8)
        Me.txtDate.Mask = "00/00/0000"
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(133, 24)
        Me.txtDate.TabIndex = 2
        Me.txtDate.Text = "01022013"
        Me.txtDate.ValidatingType = GetType(Date)
        '
        'txtTime
        '
        Me.txtTime.BackColor = System.Drawing.Color.Bisque
        Me.txtTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTime.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTime.Location = New System.Drawing.Point(855, 8)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(121, 24)
        Me.txtTime.TabIndex = 3
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOpdTodayNo
        '
        Me.txtOpdTodayNo.BackColor = System.Drawing.Color.Bisque
        Me.txtOpdTodayNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpdTodayNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpdTodayNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOpdTodayNo.Location = New System.Drawing.Point(148, 8)
        Me.txtOpdTodayNo.Name = "txtOpdTodayNo"
        Me.txtOpdTodayNo.ReadOnly = True
        Me.txtOpdTodayNo.Size = New System.Drawing.Size(109, 24)
        Me.txtOpdTodayNo.TabIndex = 0
        Me.txtOpdTodayNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(780, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Time :"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(565, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Date :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "O.P.D. No. :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Navy
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(952, 33)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "BILLING CHARGES"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelOld
        '
        Me.panelOld.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelOld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelOld.Controls.Add(Me.txtOldUHID)
        Me.panelOld.Controls.Add(Me.Label32)
        Me.panelOld.Location = New System.Drawing.Point(246, 104)
        Me.panelOld.Name = "panelOld"
        Me.panelOld.Size = New System.Drawing.Size(282, 46)
        Me.panelOld.TabIndex = 70
        '
        'txtOldUHID
        '
        Me.txtOldUHID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtOldUHID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOldUHID.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldUHID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOldUHID.Location = New System.Drawing.Point(134, 10)
        Me.txtOldUHID.Name = "txtOldUHID"
        Me.txtOldUHID.Size = New System.Drawing.Size(131, 24)
        Me.txtOldUHID.TabIndex = 2
        Me.txtOldUHID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(5, 6)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(132, 30)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "UHID No.:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(396, 257)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(223, 118)
        Me.panelShadow.TabIndex = 68
        '
        'btnQuit
        '
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(231, 60)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(102, 36)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(121, 61)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(102, 36)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "&View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Blue
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.btnQuit)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Controls.Add(Me.lblPrintTitle)
        Me.panelPrint.Location = New System.Drawing.Point(640, 79)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(346, 118)
        Me.panelPrint.TabIndex = 69
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(11, 61)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(102, 36)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblPrintTitle
        '
        Me.lblPrintTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPrintTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPrintTitle.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintTitle.ForeColor = System.Drawing.Color.White
        Me.lblPrintTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblPrintTitle.Name = "lblPrintTitle"
        Me.lblPrintTitle.Size = New System.Drawing.Size(344, 46)
        Me.lblPrintTitle.TabIndex = 1
        Me.lblPrintTitle.Text = "PRINT"
        Me.lblPrintTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Green
        Me.btnSaveYes.Location = New System.Drawing.Point(31, 61)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(71, 36)
        Me.btnSaveYes.TabIndex = 2
        Me.btnSaveYes.Text = "&Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label30.Font = New System.Drawing.Font("Courier New", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(0, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(221, 46)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "SAVE"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Green
        Me.btnSaveNo.Location = New System.Drawing.Point(121, 61)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(71, 36)
        Me.btnSaveNo.TabIndex = 3
        Me.btnSaveNo.Text = "&No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Controls.Add(Me.Label30)
        Me.panelSave.Location = New System.Drawing.Point(9, 79)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(223, 118)
        Me.panelSave.TabIndex = 67
        '
        'HospitalChargesEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(952, 649)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelDetail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.panelOld)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "HospitalChargesEntryForm"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelDetail.ResumeLayout(False)
        Me.panelDetail.PerformLayout()
        Me.panelOld.ResumeLayout(False)
        Me.panelOld.PerformLayout()
        Me.panelPrint.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents txtCase As ComboBox
    Public WithEvents txtRefBy As ComboBox
    Public WithEvents txtDoctorName As ComboBox
    Public WithEvents Label29 As Label
    Public WithEvents DataGridView1 As DataGridView
    Public WithEvents txtCheque As TextBox
    Public WithEvents txtSex As TextBox
    Public WithEvents Label28 As Label
    Public WithEvents txtComplaints As TextBox
    Public WithEvents Label26 As Label
    Public WithEvents txtAllergies As TextBox
    Public WithEvents Label27 As Label
    Public WithEvents panelDetail As Panel
    Public WithEvents txtPayMode As TextBox
    Public WithEvents txtAmount As TextBox
    Public WithEvents txtTax As TextBox
    Public WithEvents Label23 As Label
    Public WithEvents Label24 As Label
    Public WithEvents Label25 As Label
    Public WithEvents txtMobile As TextBox
    Public WithEvents Label22 As Label
    Public WithEvents txtMarried As TextBox
    Public WithEvents Label21 As Label
    Public WithEvents Label20 As Label
    Public WithEvents Label19 As Label
    Public WithEvents Label18 As Label
    Public WithEvents txtEmail As TextBox
    Public WithEvents Label17 As Label
    Public WithEvents txtPhone As TextBox
    Public WithEvents Label16 As Label
    Public WithEvents txtAgeType As TextBox
    Public WithEvents txtCity As TextBox
    Public WithEvents Label15 As Label
    Public WithEvents txtAddress As TextBox
    Public WithEvents Label14 As Label
    Public WithEvents Label13 As Label
    Public WithEvents txtDob As MaskedTextBox
    Public WithEvents txtGuaPre As TextBox
    Public WithEvents txtGuaName As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents txtPatientPre As TextBox
    Public WithEvents Label11 As Label
    Public WithEvents txtAge As TextBox
    Public WithEvents txtPatientName As TextBox
    Public WithEvents Label8 As Label
    Public WithEvents Label9 As Label
    Public WithEvents Label10 As Label
    Public WithEvents txtCasualty As TextBox
    Public WithEvents txtOldPat As TextBox
    Public WithEvents txtUHID As TextBox
    Public WithEvents Label5 As Label
    Public WithEvents Label6 As Label
    Public WithEvents Label7 As Label
    Public WithEvents txtDate As MaskedTextBox
    Public WithEvents txtTime As TextBox
    Public WithEvents txtOpdTodayNo As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents panelOld As Panel
    Public WithEvents txtOldUHID As TextBox
    Public WithEvents Label32 As Label
    Public WithEvents panelShadow As Panel
    Public WithEvents btnQuit As Button
    Public WithEvents btnView As Button
    Public WithEvents panelPrint As Panel
    Public WithEvents btnPrint As Button
    Public WithEvents lblPrintTitle As Label
    Public WithEvents btnSaveYes As Button
    Public WithEvents Label30 As Label
    Public WithEvents btnSaveNo As Button
    Public WithEvents panelSave As Panel
End Class
