<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class newcompanyform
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panelRegister = New System.Windows.Forms.Panel()
        Me.lblRegister = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblShort = New System.Windows.Forms.Label()
        Me.txtShort = New System.Windows.Forms.TextBox()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.lblAdd1 = New System.Windows.Forms.Label()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblPin = New System.Windows.Forms.Label()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblGST = New System.Windows.Forms.Label()
        Me.txtGST = New System.Windows.Forms.TextBox()
        Me.lblPan = New System.Windows.Forms.Label()
        Me.txtPan = New System.Windows.Forms.TextBox()
        Me.lblJuri = New System.Windows.Forms.Label()
        Me.txtJuri = New System.Windows.Forms.TextBox()
        Me.lblComptype = New System.Windows.Forms.Label()
        Me.txtComptype = New System.Windows.Forms.TextBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panelRegister.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Black
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(640, 31)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "COMPANY MASTER"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 36)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 494)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblCode)
        Me.TabPage1.Controls.Add(Me.txtCode)
        Me.TabPage1.Controls.Add(Me.lblName)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.lblShort)
        Me.TabPage1.Controls.Add(Me.txtShort)
        Me.TabPage1.Controls.Add(Me.lblAdd)
        Me.TabPage1.Controls.Add(Me.txtAdd)
        Me.TabPage1.Controls.Add(Me.lblAdd1)
        Me.TabPage1.Controls.Add(Me.txtAdd1)
        Me.TabPage1.Controls.Add(Me.lblCity)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.lblPin)
        Me.TabPage1.Controls.Add(Me.txtPin)
        Me.TabPage1.Controls.Add(Me.lblState)
        Me.TabPage1.Controls.Add(Me.txtState)
        Me.TabPage1.Controls.Add(Me.lblPhone)
        Me.TabPage1.Controls.Add(Me.txtPhone)
        Me.TabPage1.Controls.Add(Me.lblMobile)
        Me.TabPage1.Controls.Add(Me.txtMobile)
        Me.TabPage1.Controls.Add(Me.lblEmail)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.lblGST)
        Me.TabPage1.Controls.Add(Me.txtGST)
        Me.TabPage1.Controls.Add(Me.lblPan)
        Me.TabPage1.Controls.Add(Me.txtPan)
        Me.TabPage1.Controls.Add(Me.lblJuri)
        Me.TabPage1.Controls.Add(Me.txtJuri)
        Me.TabPage1.Controls.Add(Me.lblComptype)
        Me.TabPage1.Controls.Add(Me.txtComptype)
        Me.TabPage1.Controls.Add(Me.lblFrom)
        Me.TabPage1.Controls.Add(Me.txtFrom)
        Me.TabPage1.Controls.Add(Me.lblTo)
        Me.TabPage1.Controls.Add(Me.txtTo)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(624, 464)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company"
        '
        'lblCode
        '
        Me.lblCode.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.Location = New System.Drawing.Point(12, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(200, 18)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "Code"
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(220, 12)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(380, 22)
        Me.txtCode.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(12, 41)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(200, 18)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Company Name"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(220, 38)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(380, 22)
        Me.txtName.TabIndex = 3
        '
        'lblShort
        '
        Me.lblShort.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShort.Location = New System.Drawing.Point(12, 67)
        Me.lblShort.Name = "lblShort"
        Me.lblShort.Size = New System.Drawing.Size(200, 18)
        Me.lblShort.TabIndex = 4
        Me.lblShort.Text = "Short Name"
        '
        'txtShort
        '
        Me.txtShort.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShort.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShort.Location = New System.Drawing.Point(220, 64)
        Me.txtShort.Name = "txtShort"
        Me.txtShort.Size = New System.Drawing.Size(380, 22)
        Me.txtShort.TabIndex = 5
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.Location = New System.Drawing.Point(12, 93)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(200, 18)
        Me.lblAdd.TabIndex = 6
        Me.lblAdd.Text = "Address"
        '
        'txtAdd
        '
        Me.txtAdd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd.Location = New System.Drawing.Point(220, 90)
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.Size = New System.Drawing.Size(380, 22)
        Me.txtAdd.TabIndex = 7
        '
        'lblAdd1
        '
        Me.lblAdd1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.Location = New System.Drawing.Point(12, 119)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.Size = New System.Drawing.Size(200, 18)
        Me.lblAdd1.TabIndex = 8
        Me.lblAdd1.Text = "Address 2"
        '
        'txtAdd1
        '
        Me.txtAdd1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.Location = New System.Drawing.Point(220, 116)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(380, 22)
        Me.txtAdd1.TabIndex = 9
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(12, 145)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(200, 18)
        Me.lblCity.TabIndex = 10
        Me.lblCity.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(220, 142)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(380, 22)
        Me.txtCity.TabIndex = 11
        '
        'lblPin
        '
        Me.lblPin.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPin.Location = New System.Drawing.Point(12, 171)
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Size = New System.Drawing.Size(200, 18)
        Me.lblPin.TabIndex = 12
        Me.lblPin.Text = "Pin Code"
        '
        'txtPin
        '
        Me.txtPin.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPin.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPin.Location = New System.Drawing.Point(220, 168)
        Me.txtPin.Name = "txtPin"
        Me.txtPin.Size = New System.Drawing.Size(380, 22)
        Me.txtPin.TabIndex = 13
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(12, 197)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(200, 18)
        Me.lblState.TabIndex = 14
        Me.lblState.Text = "State"
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(220, 194)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(380, 22)
        Me.txtState.TabIndex = 15
        '
        'lblPhone
        '
        Me.lblPhone.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(12, 223)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(200, 18)
        Me.lblPhone.TabIndex = 16
        Me.lblPhone.Text = "Phone"
        '
        'txtPhone
        '
        Me.txtPhone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPhone.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(220, 220)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(380, 22)
        Me.txtPhone.TabIndex = 17
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(12, 249)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(200, 18)
        Me.lblMobile.TabIndex = 18
        Me.lblMobile.Text = "Mobile"
        '
        'txtMobile
        '
        Me.txtMobile.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Location = New System.Drawing.Point(220, 246)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(380, 22)
        Me.txtMobile.TabIndex = 19
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(12, 275)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(200, 18)
        Me.lblEmail.TabIndex = 20
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(220, 272)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(380, 22)
        Me.txtEmail.TabIndex = 21
        '
        'lblGST
        '
        Me.lblGST.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGST.Location = New System.Drawing.Point(12, 301)
        Me.lblGST.Name = "lblGST"
        Me.lblGST.Size = New System.Drawing.Size(200, 18)
        Me.lblGST.TabIndex = 22
        Me.lblGST.Text = "GSTIN"
        '
        'txtGST
        '
        Me.txtGST.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGST.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGST.Location = New System.Drawing.Point(220, 298)
        Me.txtGST.Name = "txtGST"
        Me.txtGST.Size = New System.Drawing.Size(380, 22)
        Me.txtGST.TabIndex = 23
        '
        'lblPan
        '
        Me.lblPan.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPan.Location = New System.Drawing.Point(12, 327)
        Me.lblPan.Name = "lblPan"
        Me.lblPan.Size = New System.Drawing.Size(200, 18)
        Me.lblPan.TabIndex = 24
        Me.lblPan.Text = "PAN No."
        '
        'txtPan
        '
        Me.txtPan.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPan.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPan.Location = New System.Drawing.Point(220, 324)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(380, 22)
        Me.txtPan.TabIndex = 25
        '
        'lblJuri
        '
        Me.lblJuri.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJuri.Location = New System.Drawing.Point(12, 353)
        Me.lblJuri.Name = "lblJuri"
        Me.lblJuri.Size = New System.Drawing.Size(200, 18)
        Me.lblJuri.TabIndex = 26
        Me.lblJuri.Text = "Jurisdiction"
        '
        'txtJuri
        '
        Me.txtJuri.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtJuri.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJuri.Location = New System.Drawing.Point(220, 350)
        Me.txtJuri.Name = "txtJuri"
        Me.txtJuri.Size = New System.Drawing.Size(380, 22)
        Me.txtJuri.TabIndex = 27
        '
        'lblComptype
        '
        Me.lblComptype.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComptype.Location = New System.Drawing.Point(12, 379)
        Me.lblComptype.Name = "lblComptype"
        Me.lblComptype.Size = New System.Drawing.Size(200, 18)
        Me.lblComptype.TabIndex = 28
        Me.lblComptype.Text = "Business Type"
        '
        'txtComptype
        '
        Me.txtComptype.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComptype.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComptype.Location = New System.Drawing.Point(220, 376)
        Me.txtComptype.Name = "txtComptype"
        Me.txtComptype.Size = New System.Drawing.Size(380, 22)
        Me.txtComptype.TabIndex = 29
        '
        'lblFrom
        '
        Me.lblFrom.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.Location = New System.Drawing.Point(12, 405)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(200, 18)
        Me.lblFrom.TabIndex = 30
        Me.lblFrom.Text = "Year From (dd-MM-yyyy)"
        '
        'txtFrom
        '
        Me.txtFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFrom.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.Location = New System.Drawing.Point(220, 402)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(380, 22)
        Me.txtFrom.TabIndex = 31
        '
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.Location = New System.Drawing.Point(12, 431)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(200, 18)
        Me.lblTo.TabIndex = 32
        Me.lblTo.Text = "Year To (dd-MM-yyyy)"
        '
        'txtTo
        '
        Me.txtTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.Location = New System.Drawing.Point(220, 428)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(380, 22)
        Me.txtTo.TabIndex = 33
        '
        'panelRegister
        '
        Me.panelRegister.BackColor = System.Drawing.Color.White
        Me.panelRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRegister.Controls.Add(Me.DGV)
        Me.panelRegister.Controls.Add(Me.lblRegister)
        Me.panelRegister.Location = New System.Drawing.Point(60, 90)
        Me.panelRegister.Name = "panelRegister"
        Me.panelRegister.Size = New System.Drawing.Size(500, 260)
        Me.panelRegister.TabIndex = 2
        Me.panelRegister.Visible = False
        '
        'lblRegister
        '
        Me.lblRegister.BackColor = System.Drawing.Color.Black
        Me.lblRegister.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRegister.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegister.ForeColor = System.Drawing.Color.White
        Me.lblRegister.Name = "lblRegister"
        Me.lblRegister.Size = New System.Drawing.Size(498, 26)
        Me.lblRegister.Text = "LICENSED COMPANIES"
        Me.lblRegister.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.TabIndex = 0
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.DimGray
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.TabIndex = 3
        Me.panelShadow.Visible = False
        '
        'newcompanyform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 538)
        Me.Controls.Add(Me.panelRegister)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "newcompanyform"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.panelRegister.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As Label
    Public WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents panelRegister As Panel
    Friend WithEvents lblRegister As Label
    Public WithEvents DGV As DataGridView
    Friend WithEvents panelShadow As Panel
    Friend WithEvents lblCode As Label
    Public WithEvents txtCode As TextBox
    Friend WithEvents lblName As Label
    Public WithEvents txtName As TextBox
    Friend WithEvents lblShort As Label
    Public WithEvents txtShort As TextBox
    Friend WithEvents lblAdd As Label
    Public WithEvents txtAdd As TextBox
    Friend WithEvents lblAdd1 As Label
    Public WithEvents txtAdd1 As TextBox
    Friend WithEvents lblCity As Label
    Public WithEvents txtCity As TextBox
    Friend WithEvents lblPin As Label
    Public WithEvents txtPin As TextBox
    Friend WithEvents lblState As Label
    Public WithEvents txtState As TextBox
    Friend WithEvents lblPhone As Label
    Public WithEvents txtPhone As TextBox
    Friend WithEvents lblMobile As Label
    Public WithEvents txtMobile As TextBox
    Friend WithEvents lblEmail As Label
    Public WithEvents txtEmail As TextBox
    Friend WithEvents lblGST As Label
    Public WithEvents txtGST As TextBox
    Friend WithEvents lblPan As Label
    Public WithEvents txtPan As TextBox
    Friend WithEvents lblJuri As Label
    Public WithEvents txtJuri As TextBox
    Friend WithEvents lblComptype As Label
    Public WithEvents txtComptype As TextBox
    Friend WithEvents lblFrom As Label
    Public WithEvents txtFrom As TextBox
    Friend WithEvents lblTo As Label
    Public WithEvents txtTo As TextBox
End Class
