<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ElectricOtherForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSerialDate = New System.Windows.Forms.TextBox()
        Me.txtInvDate = New System.Windows.Forms.TextBox()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.txtHP = New System.Windows.Forms.TextBox()
        Me.txtSLno = New System.Windows.Forms.TextBox()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.txtStage = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbPumpSet = New System.Windows.Forms.RadioButton()
        Me.rdbPumpOnly = New System.Windows.Forms.RadioButton()
        Me.rdbMotOnly = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDealer = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbWarNo = New System.Windows.Forms.RadioButton()
        Me.rdbWarYes = New System.Windows.Forms.RadioButton()
        Me.txtPlace = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtSupVolt = New System.Windows.Forms.TextBox()
        Me.txtRunVolt = New System.Windows.Forms.TextBox()
        Me.txtCurAmp = New System.Windows.Forms.TextBox()
        Me.txtDropVolt = New System.Windows.Forms.TextBox()
        Me.txtTransport = New System.Windows.Forms.TextBox()
        Me.txtLRNo = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLrDate = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkBillCopy = New System.Windows.Forms.CheckBox()
        Me.chkWarCoupen = New System.Windows.Forms.CheckBox()
        Me.chkPad = New System.Windows.Forms.CheckBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFault = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.panelMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.Panel1)
        Me.panelMain.Controls.Add(Me.Panel2)
        Me.panelMain.Location = New System.Drawing.Point(2, 36)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(996, 203)
        Me.panelMain.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtSerialDate)
        Me.Panel1.Controls.Add(Me.txtInvDate)
        Me.Panel1.Controls.Add(Me.txtSerial)
        Me.Panel1.Controls.Add(Me.txtType)
        Me.Panel1.Controls.Add(Me.txtModel)
        Me.Panel1.Controls.Add(Me.txtHP)
        Me.Panel1.Controls.Add(Me.txtSLno)
        Me.Panel1.Controls.Add(Me.txtInvNo)
        Me.Panel1.Controls.Add(Me.txtStage)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Location = New System.Drawing.Point(-2, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(546, 202)
        Me.Panel1.TabIndex = 20
        '
        'txtSerialDate
        '
        Me.txtSerialDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSerialDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialDate.Location = New System.Drawing.Point(399, 11)
        Me.txtSerialDate.Name = "txtSerialDate"
        Me.txtSerialDate.Size = New System.Drawing.Size(140, 24)
        Me.txtSerialDate.TabIndex = 1
        '
        'txtInvDate
        '
        Me.txtInvDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvDate.Location = New System.Drawing.Point(399, 161)
        Me.txtInvDate.Name = "txtInvDate"
        Me.txtInvDate.Size = New System.Drawing.Size(140, 24)
        Me.txtInvDate.TabIndex = 8
        '
        'txtSerial
        '
        Me.txtSerial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSerial.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerial.Location = New System.Drawing.Point(132, 11)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(164, 24)
        Me.txtSerial.TabIndex = 0
        '
        'txtType
        '
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.Location = New System.Drawing.Point(132, 41)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(407, 24)
        Me.txtType.TabIndex = 2
        '
        'txtModel
        '
        Me.txtModel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModel.Location = New System.Drawing.Point(132, 71)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(407, 24)
        Me.txtModel.TabIndex = 3
        '
        'txtHP
        '
        Me.txtHP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHP.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHP.Location = New System.Drawing.Point(132, 101)
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(164, 24)
        Me.txtHP.TabIndex = 4
        '
        'txtSLno
        '
        Me.txtSLno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSLno.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSLno.Location = New System.Drawing.Point(132, 131)
        Me.txtSLno.Name = "txtSLno"
        Me.txtSLno.Size = New System.Drawing.Size(407, 24)
        Me.txtSLno.TabIndex = 6
        '
        'txtInvNo
        '
        Me.txtInvNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvNo.Location = New System.Drawing.Point(132, 161)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(164, 24)
        Me.txtInvNo.TabIndex = 7
        '
        'txtStage
        '
        Me.txtStage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStage.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStage.Location = New System.Drawing.Point(399, 101)
        Me.txtStage.Name = "txtStage"
        Me.txtStage.Size = New System.Drawing.Size(140, 24)
        Me.txtStage.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(302, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 28)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Dated :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(302, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 28)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Stage :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(302, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 28)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Dated :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 28)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Inv.No. :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 28)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "SL. No. :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 28)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "H.P.    :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 28)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Model   :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 28)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Type    :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ser. No.:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.txtDealer)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.txtPlace)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Location = New System.Drawing.Point(540, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(476, 202)
        Me.Panel2.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(179, 61)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Details of Material Rec."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbPumpSet)
        Me.GroupBox2.Controls.Add(Me.rdbPumpOnly)
        Me.GroupBox2.Controls.Add(Me.rdbMotOnly)
        Me.GroupBox2.Location = New System.Drawing.Point(185, 148)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(267, 39)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        '
        'rdbPumpSet
        '
        Me.rdbPumpSet.AutoSize = True
        Me.rdbPumpSet.Location = New System.Drawing.Point(196, 13)
        Me.rdbPumpSet.Name = "rdbPumpSet"
        Me.rdbPumpSet.Size = New System.Drawing.Size(71, 17)
        Me.rdbPumpSet.TabIndex = 15
        Me.rdbPumpSet.TabStop = True
        Me.rdbPumpSet.Text = "Pump Set"
        Me.rdbPumpSet.UseVisualStyleBackColor = True
        '
        'rdbPumpOnly
        '
        Me.rdbPumpOnly.AutoSize = True
        Me.rdbPumpOnly.Location = New System.Drawing.Point(112, 13)
        Me.rdbPumpOnly.Name = "rdbPumpOnly"
        Me.rdbPumpOnly.Size = New System.Drawing.Size(76, 17)
        Me.rdbPumpOnly.TabIndex = 14
        Me.rdbPumpOnly.TabStop = True
        Me.rdbPumpOnly.Text = "Pump Only"
        Me.rdbPumpOnly.UseVisualStyleBackColor = True
        '
        'rdbMotOnly
        '
        Me.rdbMotOnly.AutoSize = True
        Me.rdbMotOnly.Location = New System.Drawing.Point(17, 13)
        Me.rdbMotOnly.Name = "rdbMotOnly"
        Me.rdbMotOnly.Size = New System.Drawing.Size(76, 17)
        Me.rdbMotOnly.TabIndex = 13
        Me.rdbMotOnly.TabStop = True
        Me.rdbMotOnly.Text = "Motor Only"
        Me.rdbMotOnly.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(1, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(179, 28)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Dealer Name :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDealer
        '
        Me.txtDealer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDealer.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.Location = New System.Drawing.Point(184, 9)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(261, 24)
        Me.txtDealer.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(1, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 28)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Warranty    :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbWarNo)
        Me.GroupBox1.Controls.Add(Me.rdbWarYes)
        Me.GroupBox1.Location = New System.Drawing.Point(184, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 39)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'rdbWarNo
        '
        Me.rdbWarNo.AutoSize = True
        Me.rdbWarNo.Location = New System.Drawing.Point(113, 13)
        Me.rdbWarNo.Name = "rdbWarNo"
        Me.rdbWarNo.Size = New System.Drawing.Size(39, 17)
        Me.rdbWarNo.TabIndex = 12
        Me.rdbWarNo.TabStop = True
        Me.rdbWarNo.Text = "No"
        Me.rdbWarNo.UseVisualStyleBackColor = True
        '
        'rdbWarYes
        '
        Me.rdbWarYes.AutoSize = True
        Me.rdbWarYes.Location = New System.Drawing.Point(17, 13)
        Me.rdbWarYes.Name = "rdbWarYes"
        Me.rdbWarYes.Size = New System.Drawing.Size(43, 17)
        Me.rdbWarYes.TabIndex = 11
        Me.rdbWarYes.TabStop = True
        Me.rdbWarYes.Text = "Yes"
        Me.rdbWarYes.UseVisualStyleBackColor = True
        '
        'txtPlace
        '
        Me.txtPlace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPlace.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlace.Location = New System.Drawing.Point(184, 43)
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.Size = New System.Drawing.Size(261, 24)
        Me.txtPlace.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(1, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(179, 28)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Place       :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(998, 34)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Details"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(185, 346)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(821, 1)
        Me.Panel3.TabIndex = 25
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(0, 382)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1000, 1)
        Me.Panel4.TabIndex = 27
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(184, 315)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1, 68)
        Me.Panel5.TabIndex = 28
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(200, 321)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(791, 21)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Supply Voltage         Running Voltage    Current Ampere   Drop Voltage"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(1, 321)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(179, 58)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Testing  Reports  :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(185, 382)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(821, 1)
        Me.Panel6.TabIndex = 32
        '
        'txtSupVolt
        '
        Me.txtSupVolt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSupVolt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupVolt.Location = New System.Drawing.Point(204, 352)
        Me.txtSupVolt.Name = "txtSupVolt"
        Me.txtSupVolt.Size = New System.Drawing.Size(153, 24)
        Me.txtSupVolt.TabIndex = 18
        '
        'txtRunVolt
        '
        Me.txtRunVolt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRunVolt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRunVolt.Location = New System.Drawing.Point(452, 353)
        Me.txtRunVolt.Name = "txtRunVolt"
        Me.txtRunVolt.Size = New System.Drawing.Size(169, 24)
        Me.txtRunVolt.TabIndex = 19
        '
        'txtCurAmp
        '
        Me.txtCurAmp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCurAmp.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurAmp.Location = New System.Drawing.Point(661, 350)
        Me.txtCurAmp.Name = "txtCurAmp"
        Me.txtCurAmp.Size = New System.Drawing.Size(159, 24)
        Me.txtCurAmp.TabIndex = 20
        '
        'txtDropVolt
        '
        Me.txtDropVolt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDropVolt.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDropVolt.Location = New System.Drawing.Point(851, 350)
        Me.txtDropVolt.Name = "txtDropVolt"
        Me.txtDropVolt.Size = New System.Drawing.Size(134, 24)
        Me.txtDropVolt.TabIndex = 21
        '
        'txtTransport
        '
        Me.txtTransport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTransport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransport.Location = New System.Drawing.Point(189, 389)
        Me.txtTransport.Name = "txtTransport"
        Me.txtTransport.Size = New System.Drawing.Size(344, 24)
        Me.txtTransport.TabIndex = 22
        '
        'txtLRNo
        '
        Me.txtLRNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLRNo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLRNo.Location = New System.Drawing.Point(671, 389)
        Me.txtLRNo.Name = "txtLRNo"
        Me.txtLRNo.Size = New System.Drawing.Size(164, 24)
        Me.txtLRNo.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(544, 387)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(127, 28)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "L.R. No.:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 387)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(171, 28)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "Transport  :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLrDate
        '
        Me.txtLrDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLrDate.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLrDate.Location = New System.Drawing.Point(671, 417)
        Me.txtLrDate.Name = "txtLrDate"
        Me.txtLrDate.Size = New System.Drawing.Size(164, 24)
        Me.txtLrDate.TabIndex = 24
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(544, 415)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(127, 28)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "Date    :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(-1, 450)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1000, 1)
        Me.Panel7.TabIndex = 46
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 465)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(245, 28)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "Encloser Details :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBillCopy
        '
        Me.chkBillCopy.AutoSize = True
        Me.chkBillCopy.Location = New System.Drawing.Point(293, 471)
        Me.chkBillCopy.Name = "chkBillCopy"
        Me.chkBillCopy.Size = New System.Drawing.Size(155, 17)
        Me.chkBillCopy.TabIndex = 25
        Me.chkBillCopy.Text = "Customer / Dealer Bill Copy"
        Me.chkBillCopy.UseVisualStyleBackColor = True
        '
        'chkWarCoupen
        '
        Me.chkWarCoupen.AutoSize = True
        Me.chkWarCoupen.Location = New System.Drawing.Point(516, 471)
        Me.chkWarCoupen.Name = "chkWarCoupen"
        Me.chkWarCoupen.Size = New System.Drawing.Size(109, 17)
        Me.chkWarCoupen.TabIndex = 26
        Me.chkWarCoupen.Text = "Warranty Coupen"
        Me.chkWarCoupen.UseVisualStyleBackColor = True
        '
        'chkPad
        '
        Me.chkPad.AutoSize = True
        Me.chkPad.Location = New System.Drawing.Point(693, 471)
        Me.chkPad.Name = "chkPad"
        Me.chkPad.Size = New System.Drawing.Size(107, 17)
        Me.chkPad.TabIndex = 27
        Me.chkPad.Text = "Deaer Letter Pad"
        Me.chkPad.UseVisualStyleBackColor = True
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRemark.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(223, 278)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(765, 24)
        Me.txtRemark.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 277)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(208, 26)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "Missing Parts :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFault
        '
        Me.txtFault.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFault.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFault.Location = New System.Drawing.Point(223, 251)
        Me.txtFault.Name = "txtFault"
        Me.txtFault.Size = New System.Drawing.Size(765, 24)
        Me.txtFault.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 247)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(208, 26)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Actual Fault  :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Location = New System.Drawing.Point(181, 313)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(821, 1)
        Me.Panel8.TabIndex = 53
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(-4, 313)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1000, 1)
        Me.Panel9.TabIndex = 52
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 182)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(127, 19)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "DEALER"
        '
        'ElectricOtherForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(999, 502)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtFault)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkPad)
        Me.Controls.Add(Me.chkWarCoupen)
        Me.Controls.Add(Me.chkBillCopy)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.txtLrDate)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtTransport)
        Me.Controls.Add(Me.txtLRNo)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtDropVolt)
        Me.Controls.Add(Me.txtCurAmp)
        Me.Controls.Add(Me.txtRunVolt)
        Me.Controls.Add(Me.txtSupVolt)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ElectricOtherForm"
        Me.Text = "Form1"
        Me.panelMain.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents txtSLno As System.Windows.Forms.TextBox
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents txtStage As System.Windows.Forms.TextBox
    Friend WithEvents txtSerialDate As System.Windows.Forms.TextBox
    Friend WithEvents txtInvDate As System.Windows.Forms.TextBox
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbWarYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWarNo As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbPumpSet As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPumpOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMotOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txtSupVolt As System.Windows.Forms.TextBox
    Friend WithEvents txtRunVolt As System.Windows.Forms.TextBox
    Friend WithEvents txtCurAmp As System.Windows.Forms.TextBox
    Friend WithEvents txtDropVolt As System.Windows.Forms.TextBox
    Friend WithEvents txtTransport As System.Windows.Forms.TextBox
    Friend WithEvents txtLRNo As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtLrDate As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkBillCopy As System.Windows.Forms.CheckBox
    Friend WithEvents chkWarCoupen As System.Windows.Forms.CheckBox
    Friend WithEvents chkPad As System.Windows.Forms.CheckBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFault As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As Label
End Class
