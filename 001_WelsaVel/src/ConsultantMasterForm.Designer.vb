<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultantMasterForm
  Inherits System.Windows.Forms.Form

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
    Me.panelDetail = New System.Windows.Forms.Panel()
    Me.cmbSpeci = New System.Windows.Forms.ComboBox()
    Me.cmbNature = New System.Windows.Forms.ComboBox()
    Me.cmbDepartMent = New System.Windows.Forms.ComboBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.txtAnnDate = New System.Windows.Forms.MaskedTextBox()
    Me.txtSex = New System.Windows.Forms.TextBox()
    Me.txtStatus = New System.Windows.Forms.TextBox()
    Me.txtOpdAmount = New System.Windows.Forms.TextBox()
    Me.txtCasuAmount = New System.Windows.Forms.TextBox()
    Me.Label23 = New System.Windows.Forms.Label()
    Me.Label24 = New System.Windows.Forms.Label()
    Me.Label25 = New System.Windows.Forms.Label()
    Me.txtMobile = New System.Windows.Forms.TextBox()
    Me.Label22 = New System.Windows.Forms.Label()
    Me.txtEmail = New System.Windows.Forms.TextBox()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.txtPhone = New System.Windows.Forms.TextBox()
    Me.Label16 = New System.Windows.Forms.Label()
    Me.txtCity = New System.Windows.Forms.TextBox()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.txtAddress = New System.Windows.Forms.TextBox()
    Me.Label14 = New System.Windows.Forms.Label()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.txtDob = New System.Windows.Forms.MaskedTextBox()
    Me.txtPatientName = New System.Windows.Forms.TextBox()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.lblTitle = New System.Windows.Forms.Label()
    Me.panelGrid = New System.Windows.Forms.Panel()
    Me.lblContact = New System.Windows.Forms.Label()
    Me.lblCity = New System.Windows.Forms.Label()
    Me.lblName = New System.Windows.Forms.Label()
    Me.DGV = New System.Windows.Forms.DataGridView()
    Me.panelButton = New System.Windows.Forms.Panel()
    Me.btnSave = New System.Windows.Forms.Button()
    Me.btnExit = New System.Windows.Forms.Button()
    Me.btnDelete = New System.Windows.Forms.Button()
    Me.btnEdit = New System.Windows.Forms.Button()
    Me.btnAdd = New System.Windows.Forms.Button()
    Me.panelDetail.SuspendLayout()
    Me.panelGrid.SuspendLayout()
    CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.panelButton.SuspendLayout()
    Me.SuspendLayout()
    '
    'panelDetail
    '
    Me.panelDetail.Controls.Add(Me.cmbSpeci)
    Me.panelDetail.Controls.Add(Me.cmbNature)
    Me.panelDetail.Controls.Add(Me.cmbDepartMent)
    Me.panelDetail.Controls.Add(Me.Label2)
    Me.panelDetail.Controls.Add(Me.Label3)
    Me.panelDetail.Controls.Add(Me.Label4)
    Me.panelDetail.Controls.Add(Me.txtAnnDate)
    Me.panelDetail.Controls.Add(Me.txtSex)
    Me.panelDetail.Controls.Add(Me.txtStatus)
    Me.panelDetail.Controls.Add(Me.txtOpdAmount)
    Me.panelDetail.Controls.Add(Me.txtCasuAmount)
    Me.panelDetail.Controls.Add(Me.Label23)
    Me.panelDetail.Controls.Add(Me.Label24)
    Me.panelDetail.Controls.Add(Me.Label25)
    Me.panelDetail.Controls.Add(Me.txtMobile)
    Me.panelDetail.Controls.Add(Me.Label22)
    Me.panelDetail.Controls.Add(Me.txtEmail)
    Me.panelDetail.Controls.Add(Me.Label17)
    Me.panelDetail.Controls.Add(Me.txtPhone)
    Me.panelDetail.Controls.Add(Me.Label16)
    Me.panelDetail.Controls.Add(Me.txtCity)
    Me.panelDetail.Controls.Add(Me.Label15)
    Me.panelDetail.Controls.Add(Me.txtAddress)
    Me.panelDetail.Controls.Add(Me.Label14)
    Me.panelDetail.Controls.Add(Me.Label13)
    Me.panelDetail.Controls.Add(Me.txtDob)
    Me.panelDetail.Controls.Add(Me.txtPatientName)
    Me.panelDetail.Controls.Add(Me.Label8)
    Me.panelDetail.Controls.Add(Me.Label9)
    Me.panelDetail.Controls.Add(Me.Label10)
    Me.panelDetail.Location = New System.Drawing.Point(1, 301)
    Me.panelDetail.Name = "panelDetail"
    Me.panelDetail.Size = New System.Drawing.Size(1006, 239)
    Me.panelDetail.TabIndex = 2
    '
    'cmbSpeci
    '
    Me.cmbSpeci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbSpeci.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbSpeci.FormattingEnabled = True
    Me.cmbSpeci.Location = New System.Drawing.Point(189, 168)
    Me.cmbSpeci.Name = "cmbSpeci"
    Me.cmbSpeci.Size = New System.Drawing.Size(238, 28)
    Me.cmbSpeci.TabIndex = 9
    '
    'cmbNature
    '
    Me.cmbNature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbNature.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbNature.FormattingEnabled = True
    Me.cmbNature.Items.AddRange(New Object() {"Consultant", "Reffered", "Both"})
    Me.cmbNature.Location = New System.Drawing.Point(850, 168)
    Me.cmbNature.Name = "cmbNature"
    Me.cmbNature.Size = New System.Drawing.Size(144, 28)
    Me.cmbNature.TabIndex = 11
    '
    'cmbDepartMent
    '
    Me.cmbDepartMent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbDepartMent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmbDepartMent.FormattingEnabled = True
    Me.cmbDepartMent.Location = New System.Drawing.Point(572, 168)
    Me.cmbDepartMent.Name = "cmbDepartMent"
    Me.cmbDepartMent.Size = New System.Drawing.Size(149, 28)
    Me.cmbDepartMent.TabIndex = 10
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(433, 170)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(146, 24)
    Me.Label2.TabIndex = 61
    Me.Label2.Text = "Department :"
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(6, 170)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(186, 24)
    Me.Label3.TabIndex = 60
    Me.Label3.Text = "Specialization :"
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(735, 171)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(109, 23)
    Me.Label4.TabIndex = 59
    Me.Label4.Text = "Nature  :"
    '
    'txtAnnDate
    '
    Me.txtAnnDate.BackColor = System.Drawing.Color.Bisque
    Me.txtAnnDate.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtAnnDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAnnDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtAnnDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
    Me.txtAnnDate.Location = New System.Drawing.Point(412, 39)
    Me.txtAnnDate.Mask = "00/00/0000"
    Me.txtAnnDate.Name = "txtAnnDate"
    Me.txtAnnDate.Size = New System.Drawing.Size(149, 24)
    Me.txtAnnDate.TabIndex = 2
    Me.txtAnnDate.ValidatingType = GetType(Date)
    '
    'txtSex
    '
    Me.txtSex.BackColor = System.Drawing.Color.Bisque
    Me.txtSex.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSex.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtSex.Location = New System.Drawing.Point(696, 39)
    Me.txtSex.Name = "txtSex"
    Me.txtSex.ReadOnly = True
    Me.txtSex.Size = New System.Drawing.Size(82, 24)
    Me.txtSex.TabIndex = 3
    Me.txtSex.Text = "Male"
    '
    'txtStatus
    '
    Me.txtStatus.BackColor = System.Drawing.Color.Bisque
    Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtStatus.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtStatus.Location = New System.Drawing.Point(850, 204)
    Me.txtStatus.Name = "txtStatus"
    Me.txtStatus.ReadOnly = True
    Me.txtStatus.Size = New System.Drawing.Size(144, 24)
    Me.txtStatus.TabIndex = 14
    Me.txtStatus.Text = "Active"
    '
    'txtOpdAmount
    '
    Me.txtOpdAmount.BackColor = System.Drawing.Color.Bisque
    Me.txtOpdAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtOpdAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtOpdAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtOpdAmount.Location = New System.Drawing.Point(189, 203)
    Me.txtOpdAmount.Name = "txtOpdAmount"
    Me.txtOpdAmount.Size = New System.Drawing.Size(238, 24)
    Me.txtOpdAmount.TabIndex = 12
    Me.txtOpdAmount.Text = "0.00"
    Me.txtOpdAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtCasuAmount
    '
    Me.txtCasuAmount.BackColor = System.Drawing.Color.Bisque
    Me.txtCasuAmount.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtCasuAmount.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCasuAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtCasuAmount.Location = New System.Drawing.Point(572, 203)
    Me.txtCasuAmount.Name = "txtCasuAmount"
    Me.txtCasuAmount.Size = New System.Drawing.Size(149, 24)
    Me.txtCasuAmount.TabIndex = 13
    Me.txtCasuAmount.Text = "0.00"
    Me.txtCasuAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label23
    '
    Me.Label23.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label23.Location = New System.Drawing.Point(735, 204)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(109, 24)
    Me.Label23.TabIndex = 48
    Me.Label23.Text = "Status  :"
    '
    'Label24
    '
    Me.Label24.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label24.Location = New System.Drawing.Point(433, 203)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.Size(146, 24)
    Me.Label24.TabIndex = 47
    Me.Label24.Text = "Cas.Charges:"
    '
    'Label25
    '
    Me.Label25.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label25.Location = New System.Drawing.Point(6, 203)
    Me.Label25.Name = "Label25"
    Me.Label25.Size = New System.Drawing.Size(186, 24)
    Me.Label25.TabIndex = 46
    Me.Label25.Text = "O.P.D.Charges  :"
    '
    'txtMobile
    '
    Me.txtMobile.BackColor = System.Drawing.Color.Bisque
    Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtMobile.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtMobile.Location = New System.Drawing.Point(148, 100)
    Me.txtMobile.Name = "txtMobile"
    Me.txtMobile.Size = New System.Drawing.Size(149, 24)
    Me.txtMobile.TabIndex = 6
    '
    'Label22
    '
    Me.Label22.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label22.Location = New System.Drawing.Point(7, 100)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(146, 24)
    Me.Label22.TabIndex = 44
    Me.Label22.Text = "Mobile No. :"
    '
    'txtEmail
    '
    Me.txtEmail.BackColor = System.Drawing.Color.Bisque
    Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtEmail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtEmail.Location = New System.Drawing.Point(696, 100)
    Me.txtEmail.Name = "txtEmail"
    Me.txtEmail.Size = New System.Drawing.Size(280, 24)
    Me.txtEmail.TabIndex = 8
    '
    'Label17
    '
    Me.Label17.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.Location = New System.Drawing.Point(609, 100)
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
    Me.txtPhone.Location = New System.Drawing.Point(412, 100)
    Me.txtPhone.Name = "txtPhone"
    Me.txtPhone.Size = New System.Drawing.Size(191, 24)
    Me.txtPhone.TabIndex = 7
    '
    'Label16
    '
    Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label16.Location = New System.Drawing.Point(306, 101)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(109, 23)
    Me.Label16.TabIndex = 31
    Me.Label16.Text = "Phone   :"
    '
    'txtCity
    '
    Me.txtCity.BackColor = System.Drawing.Color.Bisque
    Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtCity.Location = New System.Drawing.Point(696, 70)
    Me.txtCity.Name = "txtCity"
    Me.txtCity.Size = New System.Drawing.Size(280, 24)
    Me.txtCity.TabIndex = 5
    '
    'Label15
    '
    Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label15.Location = New System.Drawing.Point(609, 70)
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
    Me.txtAddress.Location = New System.Drawing.Point(148, 70)
    Me.txtAddress.Name = "txtAddress"
    Me.txtAddress.Size = New System.Drawing.Size(455, 24)
    Me.txtAddress.TabIndex = 4
    '
    'Label14
    '
    Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.Location = New System.Drawing.Point(7, 70)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(146, 24)
    Me.Label14.TabIndex = 26
    Me.Label14.Text = "Address    :"
    '
    'Label13
    '
    Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.Location = New System.Drawing.Point(609, 40)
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
    Me.txtDob.Location = New System.Drawing.Point(148, 39)
    Me.txtDob.Mask = "00/00/0000"
    Me.txtDob.Name = "txtDob"
    Me.txtDob.Size = New System.Drawing.Size(149, 24)
    Me.txtDob.TabIndex = 1
    Me.txtDob.ValidatingType = GetType(Date)
    '
    'txtPatientName
    '
    Me.txtPatientName.BackColor = System.Drawing.Color.Bisque
    Me.txtPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtPatientName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPatientName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.txtPatientName.Location = New System.Drawing.Point(148, 9)
    Me.txtPatientName.Name = "txtPatientName"
    Me.txtPatientName.Size = New System.Drawing.Size(841, 24)
    Me.txtPatientName.TabIndex = 0
    '
    'Label8
    '
    Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label8.Location = New System.Drawing.Point(306, 40)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(109, 23)
    Me.Label8.TabIndex = 15
    Me.Label8.Text = "An.Date :"
    '
    'Label9
    '
    Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label9.Location = New System.Drawing.Point(7, 39)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(146, 24)
    Me.Label9.TabIndex = 14
    Me.Label9.Text = "Birth Date :"
    '
    'Label10
    '
    Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label10.Location = New System.Drawing.Point(7, 9)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(146, 24)
    Me.Label10.TabIndex = 13
    Me.Label10.Text = "Cons. Name :"
    '
    'lblTitle
    '
    Me.lblTitle.BackColor = System.Drawing.Color.DarkBlue
    Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.Color.White
    Me.lblTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(1007, 31)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "CONSULTANT MASTER"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'panelGrid
    '
    Me.panelGrid.Controls.Add(Me.lblContact)
    Me.panelGrid.Controls.Add(Me.lblCity)
    Me.panelGrid.Controls.Add(Me.lblName)
    Me.panelGrid.Controls.Add(Me.DGV)
    Me.panelGrid.Location = New System.Drawing.Point(0, 32)
    Me.panelGrid.Name = "panelGrid"
    Me.panelGrid.Size = New System.Drawing.Size(1006, 215)
    Me.panelGrid.TabIndex = 0
    '
    'lblContact
    '
    Me.lblContact.BackColor = System.Drawing.Color.Transparent
    Me.lblContact.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblContact.ForeColor = System.Drawing.Color.Black
    Me.lblContact.Location = New System.Drawing.Point(611, 4)
    Me.lblContact.Name = "lblContact"
    Me.lblContact.Size = New System.Drawing.Size(382, 31)
    Me.lblContact.TabIndex = 4
    Me.lblContact.Text = "Contact No."
    Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblCity
    '
    Me.lblCity.BackColor = System.Drawing.Color.Transparent
    Me.lblCity.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCity.ForeColor = System.Drawing.Color.Black
    Me.lblCity.Location = New System.Drawing.Point(394, 4)
    Me.lblCity.Name = "lblCity"
    Me.lblCity.Size = New System.Drawing.Size(217, 31)
    Me.lblCity.TabIndex = 3
    Me.lblCity.Text = "City"
    Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblName
    '
    Me.lblName.BackColor = System.Drawing.Color.Transparent
    Me.lblName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblName.ForeColor = System.Drawing.Color.Black
    Me.lblName.Location = New System.Drawing.Point(10, 4)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(384, 31)
    Me.lblName.TabIndex = 2
    Me.lblName.Text = "Name"
    Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'DGV
    '
    Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DGV.Location = New System.Drawing.Point(10, 38)
    Me.DGV.Name = "DGV"
    Me.DGV.Size = New System.Drawing.Size(983, 164)
    Me.DGV.TabIndex = 0
    '
    'panelButton
    '
    Me.panelButton.Controls.Add(Me.btnSave)
    Me.panelButton.Controls.Add(Me.btnExit)
    Me.panelButton.Controls.Add(Me.btnDelete)
    Me.panelButton.Controls.Add(Me.btnEdit)
    Me.panelButton.Controls.Add(Me.btnAdd)
    Me.panelButton.Location = New System.Drawing.Point(0, 253)
    Me.panelButton.Name = "panelButton"
    Me.panelButton.Size = New System.Drawing.Size(1006, 42)
    Me.panelButton.TabIndex = 1
    '
    'btnSave
    '
    Me.btnSave.BackColor = System.Drawing.Color.White
    Me.btnSave.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSave.ForeColor = System.Drawing.Color.Blue
    Me.btnSave.Location = New System.Drawing.Point(599, 3)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(106, 36)
    Me.btnSave.TabIndex = 3
    Me.btnSave.Text = "Save"
    Me.btnSave.UseVisualStyleBackColor = False
    '
    'btnExit
    '
    Me.btnExit.BackColor = System.Drawing.Color.White
    Me.btnExit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnExit.ForeColor = System.Drawing.Color.Blue
    Me.btnExit.Location = New System.Drawing.Point(748, 3)
    Me.btnExit.Name = "btnExit"
    Me.btnExit.Size = New System.Drawing.Size(106, 36)
    Me.btnExit.TabIndex = 4
    Me.btnExit.Text = "Exit"
    Me.btnExit.UseVisualStyleBackColor = False
    '
    'btnDelete
    '
    Me.btnDelete.BackColor = System.Drawing.Color.White
    Me.btnDelete.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDelete.ForeColor = System.Drawing.Color.Blue
    Me.btnDelete.Location = New System.Drawing.Point(450, 3)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(106, 36)
    Me.btnDelete.TabIndex = 2
    Me.btnDelete.Text = "Delete"
    Me.btnDelete.UseVisualStyleBackColor = False
    '
    'btnEdit
    '
    Me.btnEdit.BackColor = System.Drawing.Color.White
    Me.btnEdit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnEdit.ForeColor = System.Drawing.Color.Blue
    Me.btnEdit.Location = New System.Drawing.Point(301, 3)
    Me.btnEdit.Name = "btnEdit"
    Me.btnEdit.Size = New System.Drawing.Size(106, 36)
    Me.btnEdit.TabIndex = 1
    Me.btnEdit.Text = "Edit"
    Me.btnEdit.UseVisualStyleBackColor = False
    '
    'btnAdd
    '
    Me.btnAdd.BackColor = System.Drawing.Color.White
    Me.btnAdd.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAdd.ForeColor = System.Drawing.Color.Blue
    Me.btnAdd.Location = New System.Drawing.Point(152, 3)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(106, 36)
    Me.btnAdd.TabIndex = 0
    Me.btnAdd.Text = "Add"
    Me.btnAdd.UseVisualStyleBackColor = False
    '
    'ConsultantMasterForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.BackColor = System.Drawing.Color.Thistle
    Me.ClientSize = New System.Drawing.Size(1007, 557)
    Me.Controls.Add(Me.panelButton)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.panelGrid)
    Me.Controls.Add(Me.panelDetail)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "ConsultantMasterForm"
    Me.Text = "ConsultantMasterForm"
    Me.panelDetail.ResumeLayout(False)
    Me.panelDetail.PerformLayout()
    Me.panelGrid.ResumeLayout(False)
    CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panelButton.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents panelDetail As System.Windows.Forms.Panel
  Friend WithEvents txtSex As System.Windows.Forms.TextBox
  Friend WithEvents txtStatus As System.Windows.Forms.TextBox
  Friend WithEvents txtOpdAmount As System.Windows.Forms.TextBox
  Friend WithEvents txtCasuAmount As System.Windows.Forms.TextBox
  Friend WithEvents Label23 As System.Windows.Forms.Label
  Friend WithEvents Label24 As System.Windows.Forms.Label
  Friend WithEvents Label25 As System.Windows.Forms.Label
  Friend WithEvents txtMobile As System.Windows.Forms.TextBox
  Friend WithEvents Label22 As System.Windows.Forms.Label
  Friend WithEvents txtEmail As System.Windows.Forms.TextBox
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents txtPhone As System.Windows.Forms.TextBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents txtCity As System.Windows.Forms.TextBox
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents txtAddress As System.Windows.Forms.TextBox
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents txtDob As System.Windows.Forms.MaskedTextBox
  Friend WithEvents txtPatientName As System.Windows.Forms.TextBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents DGV As System.Windows.Forms.DataGridView
  Friend WithEvents txtAnnDate As System.Windows.Forms.MaskedTextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents cmbSpeci As System.Windows.Forms.ComboBox
  Friend WithEvents cmbNature As System.Windows.Forms.ComboBox
  Friend WithEvents cmbDepartMent As System.Windows.Forms.ComboBox
  Friend WithEvents panelGrid As System.Windows.Forms.Panel
  Friend WithEvents lblName As System.Windows.Forms.Label
  Friend WithEvents lblContact As System.Windows.Forms.Label
  Friend WithEvents lblCity As System.Windows.Forms.Label
  Friend WithEvents panelButton As System.Windows.Forms.Panel
  Friend WithEvents btnExit As System.Windows.Forms.Button
  Friend WithEvents btnDelete As System.Windows.Forms.Button
  Friend WithEvents btnEdit As System.Windows.Forms.Button
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
