<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrmCustomerNewForm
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
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.linkEmail = New System.Windows.Forms.LinkLabel()
        Me.linkSms = New System.Windows.Forms.LinkLabel()
        Me.linkPrint = New System.Windows.Forms.LinkLabel()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtQuery3 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtQuery2 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtQuery1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDateAdd = New System.Windows.Forms.MaskedTextBox()
        Me.txtAnnDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtMarried = New System.Windows.Forms.TextBox()
        Me.txtSalMan = New System.Windows.Forms.TextBox()
        Me.txtLedger = New System.Windows.Forms.TextBox()
        Me.TxtPincode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtFname = New System.Windows.Forms.TextBox()
        Me.txtCname = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtDOB = New System.Windows.Forms.MaskedTextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.panelMain.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelMessage.SuspendLayout()
        Me.panelPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.linkEmail)
        Me.panelMain.Controls.Add(Me.linkSms)
        Me.panelMain.Controls.Add(Me.linkPrint)
        Me.panelMain.Controls.Add(Me.txtEmail)
        Me.panelMain.Controls.Add(Me.Label19)
        Me.panelMain.Controls.Add(Me.txtPhone)
        Me.panelMain.Controls.Add(Me.txtMobile)
        Me.panelMain.Controls.Add(Me.Label2)
        Me.panelMain.Controls.Add(Me.Label18)
        Me.panelMain.Controls.Add(Me.txtQuery3)
        Me.panelMain.Controls.Add(Me.Label22)
        Me.panelMain.Controls.Add(Me.txtQuery2)
        Me.panelMain.Controls.Add(Me.Label21)
        Me.panelMain.Controls.Add(Me.txtQuery1)
        Me.panelMain.Controls.Add(Me.Label17)
        Me.panelMain.Controls.Add(Me.txtDateAdd)
        Me.panelMain.Controls.Add(Me.txtAnnDate)
        Me.panelMain.Controls.Add(Me.txtMarried)
        Me.panelMain.Controls.Add(Me.txtSalMan)
        Me.panelMain.Controls.Add(Me.txtLedger)
        Me.panelMain.Controls.Add(Me.TxtPincode)
        Me.panelMain.Controls.Add(Me.txtCountry)
        Me.panelMain.Controls.Add(Me.txtState)
        Me.panelMain.Controls.Add(Me.txtCity)
        Me.panelMain.Controls.Add(Me.txtAdd2)
        Me.panelMain.Controls.Add(Me.txtAdd1)
        Me.panelMain.Controls.Add(Me.txtFname)
        Me.panelMain.Controls.Add(Me.txtCname)
        Me.panelMain.Controls.Add(Me.txtCode)
        Me.panelMain.Controls.Add(Me.txtDOB)
        Me.panelMain.Controls.Add(Me.txtStatus)
        Me.panelMain.Controls.Add(Me.Label16)
        Me.panelMain.Controls.Add(Me.Label15)
        Me.panelMain.Controls.Add(Me.Label14)
        Me.panelMain.Controls.Add(Me.Label20)
        Me.panelMain.Controls.Add(Me.Label13)
        Me.panelMain.Controls.Add(Me.Label12)
        Me.panelMain.Controls.Add(Me.Label11)
        Me.panelMain.Controls.Add(Me.Label10)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Controls.Add(Me.Label7)
        Me.panelMain.Controls.Add(Me.Label8)
        Me.panelMain.Controls.Add(Me.Label9)
        Me.panelMain.Controls.Add(Me.Label6)
        Me.panelMain.Controls.Add(Me.Label5)
        Me.panelMain.Controls.Add(Me.Label4)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMain.Location = New System.Drawing.Point(0, 30)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(889, 559)
        Me.panelMain.TabIndex = 0
        '
        'linkEmail
        '
        Me.linkEmail.AutoSize = True
        Me.linkEmail.Location = New System.Drawing.Point(757, 101)
        Me.linkEmail.Name = "linkEmail"
        Me.linkEmail.Size = New System.Drawing.Size(119, 20)
        Me.linkEmail.TabIndex = 41
        Me.linkEmail.TabStop = True
        Me.linkEmail.Text = "Send E-Mail"
        '
        'linkSms
        '
        Me.linkSms.AutoSize = True
        Me.linkSms.Location = New System.Drawing.Point(757, 71)
        Me.linkSms.Name = "linkSms"
        Me.linkSms.Size = New System.Drawing.Size(89, 20)
        Me.linkSms.TabIndex = 40
        Me.linkSms.TabStop = True
        Me.linkSms.Text = "Send SMS"
        '
        'linkPrint
        '
        Me.linkPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkPrint.AutoSize = True
        Me.linkPrint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPrint.Location = New System.Drawing.Point(758, 0)
        Me.linkPrint.Name = "linkPrint"
        Me.linkPrint.Size = New System.Drawing.Size(110, 23)
        Me.linkPrint.TabIndex = 39
        Me.linkPrint.TabStop = True
        Me.linkPrint.Text = "Blank Form"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEmail.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Blue
        Me.txtEmail.Location = New System.Drawing.Point(192, 100)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(559, 27)
        Me.txtEmail.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(175, 22)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "E-Mail        :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhone
        '
        Me.txtPhone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhone.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.ForeColor = System.Drawing.Color.Blue
        Me.txtPhone.Location = New System.Drawing.Point(499, 70)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(202, 27)
        Me.txtPhone.TabIndex = 4
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.Blue
        Me.txtMobile.Location = New System.Drawing.Point(192, 70)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(175, 27)
        Me.txtMobile.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(373, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 22)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Phone    :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(11, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 22)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Mobile        :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQuery3
        '
        Me.txtQuery3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuery3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuery3.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery3.ForeColor = System.Drawing.Color.Blue
        Me.txtQuery3.Location = New System.Drawing.Point(492, 488)
        Me.txtQuery3.Name = "txtQuery3"
        Me.txtQuery3.Size = New System.Drawing.Size(354, 27)
        Me.txtQuery3.TabIndex = 21
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(373, 488)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 22)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Query 3  :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQuery2
        '
        Me.txtQuery2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuery2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuery2.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery2.ForeColor = System.Drawing.Color.Blue
        Me.txtQuery2.Location = New System.Drawing.Point(192, 488)
        Me.txtQuery2.Name = "txtQuery2"
        Me.txtQuery2.Size = New System.Drawing.Size(181, 27)
        Me.txtQuery2.TabIndex = 20
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(11, 488)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(175, 22)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Query 2       :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQuery1
        '
        Me.txtQuery1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuery1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuery1.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery1.ForeColor = System.Drawing.Color.Blue
        Me.txtQuery1.Location = New System.Drawing.Point(192, 453)
        Me.txtQuery1.Name = "txtQuery1"
        Me.txtQuery1.Size = New System.Drawing.Size(654, 27)
        Me.txtQuery1.TabIndex = 19
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 453)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(175, 22)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Query 1       :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDateAdd
        '
        Me.txtDateAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDateAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateAdd.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateAdd.ForeColor = System.Drawing.Color.Blue
        Me.txtDateAdd.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDateAdd.Location = New System.Drawing.Point(192, 423)
        Me.txtDateAdd.Mask = "00/00/0000"
        Me.txtDateAdd.Name = "txtDateAdd"
        Me.txtDateAdd.Size = New System.Drawing.Size(132, 27)
        Me.txtDateAdd.TabIndex = 18
        Me.txtDateAdd.ValidatingType = GetType(Date)
        '
        'txtAnnDate
        '
        Me.txtAnnDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAnnDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAnnDate.Enabled = False
        Me.txtAnnDate.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnDate.ForeColor = System.Drawing.Color.Blue
        Me.txtAnnDate.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtAnnDate.Location = New System.Drawing.Point(492, 393)
        Me.txtAnnDate.Mask = "00/00/0000"
        Me.txtAnnDate.Name = "txtAnnDate"
        Me.txtAnnDate.Size = New System.Drawing.Size(132, 27)
        Me.txtAnnDate.TabIndex = 17
        Me.txtAnnDate.ValidatingType = GetType(Date)
        '
        'txtMarried
        '
        Me.txtMarried.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMarried.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMarried.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarried.ForeColor = System.Drawing.Color.Blue
        Me.txtMarried.Location = New System.Drawing.Point(192, 393)
        Me.txtMarried.Name = "txtMarried"
        Me.txtMarried.ReadOnly = True
        Me.txtMarried.Size = New System.Drawing.Size(175, 27)
        Me.txtMarried.TabIndex = 16
        Me.txtMarried.Text = "UN-MARRIED"
        '
        'txtSalMan
        '
        Me.txtSalMan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalMan.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalMan.ForeColor = System.Drawing.Color.Blue
        Me.txtSalMan.Location = New System.Drawing.Point(192, 333)
        Me.txtSalMan.Name = "txtSalMan"
        Me.txtSalMan.ReadOnly = True
        Me.txtSalMan.Size = New System.Drawing.Size(686, 27)
        Me.txtSalMan.TabIndex = 14
        '
        'txtLedger
        '
        Me.txtLedger.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLedger.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLedger.ForeColor = System.Drawing.Color.Blue
        Me.txtLedger.Location = New System.Drawing.Point(192, 303)
        Me.txtLedger.Name = "txtLedger"
        Me.txtLedger.ReadOnly = True
        Me.txtLedger.Size = New System.Drawing.Size(686, 27)
        Me.txtLedger.TabIndex = 13
        '
        'TxtPincode
        '
        Me.TxtPincode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtPincode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPincode.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPincode.ForeColor = System.Drawing.Color.Blue
        Me.TxtPincode.Location = New System.Drawing.Point(499, 221)
        Me.TxtPincode.Name = "TxtPincode"
        Me.TxtPincode.Size = New System.Drawing.Size(125, 27)
        Me.TxtPincode.TabIndex = 10
        '
        'txtCountry
        '
        Me.txtCountry.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCountry.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.ForeColor = System.Drawing.Color.Blue
        Me.txtCountry.Location = New System.Drawing.Point(499, 254)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(125, 27)
        Me.txtCountry.TabIndex = 12
        '
        'txtState
        '
        Me.txtState.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.ForeColor = System.Drawing.Color.Blue
        Me.txtState.Location = New System.Drawing.Point(192, 254)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(175, 27)
        Me.txtState.TabIndex = 11
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.Blue
        Me.txtCity.Location = New System.Drawing.Point(192, 220)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(175, 27)
        Me.txtCity.TabIndex = 9
        '
        'txtAdd2
        '
        Me.txtAdd2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAdd2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd2.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd2.ForeColor = System.Drawing.Color.Blue
        Me.txtAdd2.Location = New System.Drawing.Point(192, 190)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(686, 27)
        Me.txtAdd2.TabIndex = 8
        '
        'txtAdd1
        '
        Me.txtAdd1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtAdd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd1.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd1.ForeColor = System.Drawing.Color.Blue
        Me.txtAdd1.Location = New System.Drawing.Point(192, 160)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(686, 27)
        Me.txtAdd1.TabIndex = 7
        '
        'txtFname
        '
        Me.txtFname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFname.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFname.ForeColor = System.Drawing.Color.Blue
        Me.txtFname.Location = New System.Drawing.Point(192, 130)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.Size = New System.Drawing.Size(686, 27)
        Me.txtFname.TabIndex = 6
        '
        'txtCname
        '
        Me.txtCname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCname.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCname.ForeColor = System.Drawing.Color.Blue
        Me.txtCname.Location = New System.Drawing.Point(192, 40)
        Me.txtCname.Name = "txtCname"
        Me.txtCname.Size = New System.Drawing.Size(686, 27)
        Me.txtCname.TabIndex = 2
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCode.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.ForeColor = System.Drawing.Color.Blue
        Me.txtCode.Location = New System.Drawing.Point(499, 10)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(175, 27)
        Me.txtCode.TabIndex = 1
        '
        'txtDOB
        '
        Me.txtDOB.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDOB.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDOB.ForeColor = System.Drawing.Color.Blue
        Me.txtDOB.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtDOB.Location = New System.Drawing.Point(192, 363)
        Me.txtDOB.Mask = "00/00/0000"
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(132, 27)
        Me.txtDOB.TabIndex = 15
        Me.txtDOB.ValidatingType = GetType(Date)
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(192, 10)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(132, 27)
        Me.txtStatus.TabIndex = 0
        Me.txtStatus.Text = "ACTIVE"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 423)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 22)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Date Add      :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(373, 393)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 22)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Ann.Date : "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 130)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(175, 22)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Father Name   :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(373, 221)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 22)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Pincode  :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(373, 254)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 22)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Country  :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 254)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 22)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "State         :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(175, 22)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Status        :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(373, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 22)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Code     :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 303)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 22)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Ledger        :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 393)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(175, 22)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Maritel Status:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 363)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(175, 22)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Date Of Birth :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 333)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(175, 22)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Sales Person  :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 22)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Customer Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 220)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(175, 22)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "City          :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 22)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "              :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 22)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Address       :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(890, 30)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "ADD CUSTOMER "
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSave
        '
        Me.panelSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSave.Controls.Add(Me.Label58)
        Me.panelSave.Controls.Add(Me.btnSaveNo)
        Me.panelSave.Controls.Add(Me.btnSaveYes)
        Me.panelSave.Location = New System.Drawing.Point(858, 49)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.Size = New System.Drawing.Size(256, 119)
        Me.panelSave.TabIndex = 83
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label58.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(0, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(254, 31)
        Me.Label58.TabIndex = 11
        Me.Label58.Text = "SAVE"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSaveNo
        '
        Me.btnSaveNo.BackColor = System.Drawing.Color.White
        Me.btnSaveNo.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNo.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveNo.Location = New System.Drawing.Point(135, 54)
        Me.btnSaveNo.Name = "btnSaveNo"
        Me.btnSaveNo.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveNo.TabIndex = 8
        Me.btnSaveNo.Text = "No"
        Me.btnSaveNo.UseVisualStyleBackColor = False
        '
        'btnSaveYes
        '
        Me.btnSaveYes.BackColor = System.Drawing.Color.White
        Me.btnSaveYes.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveYes.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveYes.Location = New System.Drawing.Point(30, 54)
        Me.btnSaveYes.Name = "btnSaveYes"
        Me.btnSaveYes.Size = New System.Drawing.Size(89, 38)
        Me.btnSaveYes.TabIndex = 7
        Me.btnSaveYes.Text = "Yes"
        Me.btnSaveYes.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(873, 62)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 82
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.lblMsg)
        Me.panelMessage.Controls.Add(Me.Label56)
        Me.panelMessage.Location = New System.Drawing.Point(858, 186)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(256, 119)
        Me.panelMessage.TabIndex = 84
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblMsg.Location = New System.Drawing.Point(0, 58)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(254, 31)
        Me.lblMsg.TabIndex = 12
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Blue
        Me.Label56.Location = New System.Drawing.Point(1, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(254, 31)
        Me.Label56.TabIndex = 11
        Me.Label56.Text = "Please Relax"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.Red
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.Label57)
        Me.panelPrint.Controls.Add(Me.btnView)
        Me.panelPrint.Controls.Add(Me.btnPrint)
        Me.panelPrint.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.Location = New System.Drawing.Point(721, 309)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.Size = New System.Drawing.Size(270, 119)
        Me.panelPrint.TabIndex = 85
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(0, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(268, 31)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "PRINT"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(145, 54)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(102, 38)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Blue
        Me.btnPrint.Location = New System.Drawing.Point(21, 54)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(102, 38)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'CrmCustomerNewForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(890, 601)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "CrmCustomerNewForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelSave.ResumeLayout(False)
        Me.panelMessage.ResumeLayout(False)
        Me.panelPrint.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDOB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtMarried As System.Windows.Forms.TextBox
    Friend WithEvents txtSalMan As System.Windows.Forms.TextBox
    Friend WithEvents txtLedger As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents txtCname As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDateAdd As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtAnnDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtQuery1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents panelSave As System.Windows.Forms.Panel
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents btnSaveNo As System.Windows.Forms.Button
    Friend WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents panelPrint As System.Windows.Forms.Panel
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents linkPrint As System.Windows.Forms.LinkLabel
    Friend WithEvents linkSms As System.Windows.Forms.LinkLabel
    Friend WithEvents linkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents txtQuery3 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtQuery2 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtPincode As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
