Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelBott = New System.Windows.Forms.Panel()
        Me.txtMrp = New System.Windows.Forms.TextBox()
        Me.txtPRate = New System.Windows.Forms.TextBox()
        Me.txtLpRate = New System.Windows.Forms.TextBox()
        Me.txtRateA = New System.Windows.Forms.TextBox()
        Me.txtRateB = New System.Windows.Forms.TextBox()
        Me.txtRateC = New System.Windows.Forms.TextBox()
        Me.txtRateD = New System.Windows.Forms.TextBox()
        Me.txtRateE = New System.Windows.Forms.TextBox()
        Me.txtRateF = New System.Windows.Forms.TextBox()
        Me.txtRateG = New System.Windows.Forms.TextBox()
        Me.txtRateH = New System.Windows.Forms.TextBox()
        Me.txtRateI = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.panelMid = New System.Windows.Forms.Panel()
        Me.txtSalType = New System.Windows.Forms.TextBox()
        Me.txtSalTax = New System.Windows.Forms.TextBox()
        Me.txtSalInEx = New System.Windows.Forms.TextBox()
        Me.txtPurType = New System.Windows.Forms.TextBox()
        Me.txtPurTax = New System.Windows.Forms.TextBox()
        Me.txtPurInEx = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtBarcodeCompany = New System.Windows.Forms.TextBox()
        Me.txtRack = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.TxtBestBefore = New System.Windows.Forms.TextBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtAdd = New System.Windows.Forms.TextBox()
        Me.lblAdd = New System.Windows.Forms.Label()
        Me.txtAxis = New System.Windows.Forms.TextBox()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.lblCyl = New System.Windows.Forms.Label()
        Me.TxtBestBeforeType = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtDecimal = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtExp = New System.Windows.Forms.MaskedTextBox()
        Me.txtMfd = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtUnit2 = New System.Windows.Forms.TextBox()
        Me.txtContinue = New System.Windows.Forms.TextBox()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.txtPacking = New System.Windows.Forms.TextBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.txtSmsCode = New System.Windows.Forms.TextBox()
        Me.txtConv = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.txtCyl = New System.Windows.Forms.TextBox()
        Me.txtSph = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelStock = New System.Windows.Forms.Panel()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.panelRateConvert = New System.Windows.Forms.Panel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtRateConvert = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelBott.SuspendLayout()
        Me.panelMid.SuspendLayout()
        Me.panelTop.SuspendLayout()
        Me.panelStock.SuspendLayout()
        Me.panelRateConvert.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelBott
        '
        Me.panelBott.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelBott.Controls.Add(Me.txtMrp)
        Me.panelBott.Controls.Add(Me.txtPRate)
        Me.panelBott.Controls.Add(Me.txtLpRate)
        Me.panelBott.Controls.Add(Me.txtRateA)
        Me.panelBott.Controls.Add(Me.txtRateB)
        Me.panelBott.Controls.Add(Me.txtRateC)
        Me.panelBott.Controls.Add(Me.txtRateD)
        Me.panelBott.Controls.Add(Me.txtRateE)
        Me.panelBott.Controls.Add(Me.txtRateF)
        Me.panelBott.Controls.Add(Me.txtRateG)
        Me.panelBott.Controls.Add(Me.txtRateH)
        Me.panelBott.Controls.Add(Me.txtRateI)
        Me.panelBott.Controls.Add(Me.Label18)
        Me.panelBott.Controls.Add(Me.Label19)
        Me.panelBott.Controls.Add(Me.Label20)
        Me.panelBott.Controls.Add(Me.Label21)
        Me.panelBott.Controls.Add(Me.Label22)
        Me.panelBott.Controls.Add(Me.Label23)
        Me.panelBott.Controls.Add(Me.Label24)
        Me.panelBott.Controls.Add(Me.Label25)
        Me.panelBott.Controls.Add(Me.Label26)
        Me.panelBott.Controls.Add(Me.Label27)
        Me.panelBott.Controls.Add(Me.Label28)
        Me.panelBott.Controls.Add(Me.Label29)
        Me.panelBott.Location = New System.Drawing.Point(0, 349)
        Me.panelBott.Name = "panelBott"
        Me.panelBott.Size = New System.Drawing.Size(875, 162)
        Me.panelBott.TabIndex = 2
        '
        'txtMrp
        '
        Me.txtMrp.AcceptsReturn = True
        Me.txtMrp.BackColor = System.Drawing.SystemColors.Window
        Me.txtMrp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMrp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMrp.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMrp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMrp.Location = New System.Drawing.Point(133, 15)
        Me.txtMrp.MaxLength = 0
        Me.txtMrp.Name = "txtMrp"
        Me.txtMrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMrp.Size = New System.Drawing.Size(137, 28)
        Me.txtMrp.TabIndex = 0
        Me.txtMrp.Text = "0.00"
        Me.txtMrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPRate
        '
        Me.txtPRate.AcceptsReturn = True
        Me.txtPRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPRate.Location = New System.Drawing.Point(426, 15)
        Me.txtPRate.MaxLength = 0
        Me.txtPRate.Name = "txtPRate"
        Me.txtPRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPRate.Size = New System.Drawing.Size(137, 28)
        Me.txtPRate.TabIndex = 1
        Me.txtPRate.Text = "0.00"
        Me.txtPRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLpRate
        '
        Me.txtLpRate.AcceptsReturn = True
        Me.txtLpRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtLpRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLpRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLpRate.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLpRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLpRate.Location = New System.Drawing.Point(693, 15)
        Me.txtLpRate.MaxLength = 0
        Me.txtLpRate.Name = "txtLpRate"
        Me.txtLpRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLpRate.Size = New System.Drawing.Size(145, 28)
        Me.txtLpRate.TabIndex = 2
        Me.txtLpRate.Text = "0.00"
        Me.txtLpRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateA
        '
        Me.txtRateA.AcceptsReturn = True
        Me.txtRateA.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateA.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateA.Location = New System.Drawing.Point(133, 49)
        Me.txtRateA.MaxLength = 0
        Me.txtRateA.Name = "txtRateA"
        Me.txtRateA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateA.Size = New System.Drawing.Size(137, 28)
        Me.txtRateA.TabIndex = 3
        Me.txtRateA.Text = "0.00"
        Me.txtRateA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateB
        '
        Me.txtRateB.AcceptsReturn = True
        Me.txtRateB.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateB.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateB.Location = New System.Drawing.Point(426, 49)
        Me.txtRateB.MaxLength = 0
        Me.txtRateB.Name = "txtRateB"
        Me.txtRateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateB.Size = New System.Drawing.Size(137, 28)
        Me.txtRateB.TabIndex = 4
        Me.txtRateB.Text = "0.00"
        Me.txtRateB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateC
        '
        Me.txtRateC.AcceptsReturn = True
        Me.txtRateC.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateC.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateC.Location = New System.Drawing.Point(693, 49)
        Me.txtRateC.MaxLength = 0
        Me.txtRateC.Name = "txtRateC"
        Me.txtRateC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateC.Size = New System.Drawing.Size(145, 28)
        Me.txtRateC.TabIndex = 5
        Me.txtRateC.Text = "0.00"
        Me.txtRateC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateD
        '
        Me.txtRateD.AcceptsReturn = True
        Me.txtRateD.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateD.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateD.Location = New System.Drawing.Point(133, 83)
        Me.txtRateD.MaxLength = 0
        Me.txtRateD.Name = "txtRateD"
        Me.txtRateD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateD.Size = New System.Drawing.Size(137, 28)
        Me.txtRateD.TabIndex = 6
        Me.txtRateD.Text = "0.00"
        Me.txtRateD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateE
        '
        Me.txtRateE.AcceptsReturn = True
        Me.txtRateE.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateE.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateE.Location = New System.Drawing.Point(426, 83)
        Me.txtRateE.MaxLength = 0
        Me.txtRateE.Name = "txtRateE"
        Me.txtRateE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateE.Size = New System.Drawing.Size(137, 28)
        Me.txtRateE.TabIndex = 7
        Me.txtRateE.Text = "0.00"
        Me.txtRateE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateF
        '
        Me.txtRateF.AcceptsReturn = True
        Me.txtRateF.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateF.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateF.Location = New System.Drawing.Point(693, 83)
        Me.txtRateF.MaxLength = 0
        Me.txtRateF.Name = "txtRateF"
        Me.txtRateF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateF.Size = New System.Drawing.Size(145, 28)
        Me.txtRateF.TabIndex = 8
        Me.txtRateF.Text = "0.00"
        Me.txtRateF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateG
        '
        Me.txtRateG.AcceptsReturn = True
        Me.txtRateG.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateG.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateG.Location = New System.Drawing.Point(133, 117)
        Me.txtRateG.MaxLength = 0
        Me.txtRateG.Name = "txtRateG"
        Me.txtRateG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateG.Size = New System.Drawing.Size(137, 28)
        Me.txtRateG.TabIndex = 9
        Me.txtRateG.Text = "0.00"
        Me.txtRateG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateH
        '
        Me.txtRateH.AcceptsReturn = True
        Me.txtRateH.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateH.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateH.Location = New System.Drawing.Point(426, 117)
        Me.txtRateH.MaxLength = 0
        Me.txtRateH.Name = "txtRateH"
        Me.txtRateH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateH.Size = New System.Drawing.Size(137, 28)
        Me.txtRateH.TabIndex = 10
        Me.txtRateH.Text = "0.00"
        Me.txtRateH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRateI
        '
        Me.txtRateI.AcceptsReturn = True
        Me.txtRateI.BackColor = System.Drawing.SystemColors.Window
        Me.txtRateI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateI.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateI.Location = New System.Drawing.Point(693, 117)
        Me.txtRateI.MaxLength = 0
        Me.txtRateI.Name = "txtRateI"
        Me.txtRateI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateI.Size = New System.Drawing.Size(145, 28)
        Me.txtRateI.TabIndex = 11
        Me.txtRateI.Text = "0.00"
        Me.txtRateI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(24, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(114, 28)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "M.R.P. :"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(306, 15)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(114, 28)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "P.Rate :"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(580, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(114, 28)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "Cost   :"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(24, 49)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(114, 28)
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "Rate A :"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(306, 49)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(114, 28)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "Rate B :"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Location = New System.Drawing.Point(580, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(114, 28)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "Rate C :"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(24, 83)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(114, 28)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Rate D :"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label25.Location = New System.Drawing.Point(306, 83)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(114, 28)
        Me.Label25.TabIndex = 53
        Me.Label25.Text = "Rate E :"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Location = New System.Drawing.Point(580, 83)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(114, 28)
        Me.Label26.TabIndex = 52
        Me.Label26.Text = "Rate F :"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Location = New System.Drawing.Point(24, 117)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(114, 28)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "Rate G :"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label28.Location = New System.Drawing.Point(306, 117)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(114, 28)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "Rate H :"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label29.Location = New System.Drawing.Point(580, 117)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(114, 28)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "Rate I :"
        '
        'panelMid
        '
        Me.panelMid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMid.Controls.Add(Me.txtSalType)
        Me.panelMid.Controls.Add(Me.txtSalTax)
        Me.panelMid.Controls.Add(Me.txtSalInEx)
        Me.panelMid.Controls.Add(Me.txtPurType)
        Me.panelMid.Controls.Add(Me.txtPurTax)
        Me.panelMid.Controls.Add(Me.txtPurInEx)
        Me.panelMid.Controls.Add(Me.Label12)
        Me.panelMid.Controls.Add(Me.Label13)
        Me.panelMid.Controls.Add(Me.Label14)
        Me.panelMid.Controls.Add(Me.Label15)
        Me.panelMid.Controls.Add(Me.Label16)
        Me.panelMid.Controls.Add(Me.Label17)
        Me.panelMid.Location = New System.Drawing.Point(0, 349)
        Me.panelMid.Name = "panelMid"
        Me.panelMid.Size = New System.Drawing.Size(875, 1)
        Me.panelMid.TabIndex = 1
        '
        'txtSalType
        '
        Me.txtSalType.AcceptsReturn = True
        Me.txtSalType.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalType.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalType.Location = New System.Drawing.Point(150, 8)
        Me.txtSalType.MaxLength = 0
        Me.txtSalType.Name = "txtSalType"
        Me.txtSalType.ReadOnly = True
        Me.txtSalType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalType.Size = New System.Drawing.Size(136, 28)
        Me.txtSalType.TabIndex = 0
        Me.txtSalType.Text = "Exempted"
        '
        'txtSalTax
        '
        Me.txtSalTax.AcceptsReturn = True
        Me.txtSalTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalTax.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalTax.Location = New System.Drawing.Point(395, 8)
        Me.txtSalTax.MaxLength = 0
        Me.txtSalTax.Name = "txtSalTax"
        Me.txtSalTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalTax.Size = New System.Drawing.Size(82, 28)
        Me.txtSalTax.TabIndex = 1
        Me.txtSalTax.Text = "0.00"
        Me.txtSalTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalInEx
        '
        Me.txtSalInEx.AcceptsReturn = True
        Me.txtSalInEx.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSalInEx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalInEx.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalInEx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalInEx.Location = New System.Drawing.Point(650, 8)
        Me.txtSalInEx.MaxLength = 0
        Me.txtSalInEx.Name = "txtSalInEx"
        Me.txtSalInEx.ReadOnly = True
        Me.txtSalInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalInEx.Size = New System.Drawing.Size(188, 28)
        Me.txtSalInEx.TabIndex = 2
        Me.txtSalInEx.Text = "Inclusive S/R"
        '
        'txtPurType
        '
        Me.txtPurType.AcceptsReturn = True
        Me.txtPurType.BackColor = System.Drawing.SystemColors.Window
        Me.txtPurType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurType.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPurType.Location = New System.Drawing.Point(150, 43)
        Me.txtPurType.MaxLength = 0
        Me.txtPurType.Name = "txtPurType"
        Me.txtPurType.ReadOnly = True
        Me.txtPurType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPurType.Size = New System.Drawing.Size(136, 28)
        Me.txtPurType.TabIndex = 3
        Me.txtPurType.Text = "Exempted"
        '
        'txtPurTax
        '
        Me.txtPurTax.AcceptsReturn = True
        Me.txtPurTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtPurTax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurTax.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPurTax.Location = New System.Drawing.Point(395, 43)
        Me.txtPurTax.MaxLength = 0
        Me.txtPurTax.Name = "txtPurTax"
        Me.txtPurTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPurTax.Size = New System.Drawing.Size(82, 28)
        Me.txtPurTax.TabIndex = 4
        Me.txtPurTax.Text = "0.00"
        Me.txtPurTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPurInEx
        '
        Me.txtPurInEx.AcceptsReturn = True
        Me.txtPurInEx.BackColor = System.Drawing.SystemColors.Window
        Me.txtPurInEx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPurInEx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPurInEx.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurInEx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPurInEx.Location = New System.Drawing.Point(650, 43)
        Me.txtPurInEx.MaxLength = 0
        Me.txtPurInEx.Name = "txtPurInEx"
        Me.txtPurInEx.ReadOnly = True
        Me.txtPurInEx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPurInEx.Size = New System.Drawing.Size(188, 28)
        Me.txtPurInEx.TabIndex = 5
        Me.txtPurInEx.Text = "Inclusive S/R"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(24, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(128, 28)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "Sales   :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Location = New System.Drawing.Point(300, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(88, 28)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Vat %:"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(485, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(167, 28)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Incl./Excl.:"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label15.Location = New System.Drawing.Point(24, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(128, 28)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Purchase:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(300, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(88, 28)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "Vat %:"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label17.Location = New System.Drawing.Point(485, 43)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(167, 28)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Incl./Excl.:"
        '
        'panelTop
        '
        Me.panelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTop.Controls.Add(Me.Label36)
        Me.panelTop.Controls.Add(Me.Label35)
        Me.panelTop.Controls.Add(Me.Label34)
        Me.panelTop.Controls.Add(Me.Label33)
        Me.panelTop.Controls.Add(Me.TxtBarcodeCompany)
        Me.panelTop.Controls.Add(Me.txtRack)
        Me.panelTop.Controls.Add(Me.Label4)
        Me.panelTop.Controls.Add(Me.txtMax)
        Me.panelTop.Controls.Add(Me.TxtBestBefore)
        Me.panelTop.Controls.Add(Me.txtMin)
        Me.panelTop.Controls.Add(Me.Label30)
        Me.panelTop.Controls.Add(Me.Label31)
        Me.panelTop.Controls.Add(Me.txtAdd)
        Me.panelTop.Controls.Add(Me.lblAdd)
        Me.panelTop.Controls.Add(Me.txtAxis)
        Me.panelTop.Controls.Add(Me.lblAxis)
        Me.panelTop.Controls.Add(Me.lblCyl)
        Me.panelTop.Controls.Add(Me.TxtBestBeforeType)
        Me.panelTop.Controls.Add(Me.Label37)
        Me.panelTop.Controls.Add(Me.txtDecimal)
        Me.panelTop.Controls.Add(Me.Label10)
        Me.panelTop.Controls.Add(Me.txtExp)
        Me.panelTop.Controls.Add(Me.txtMfd)
        Me.panelTop.Controls.Add(Me.Label9)
        Me.panelTop.Controls.Add(Me.Label7)
        Me.panelTop.Controls.Add(Me.txtUnit2)
        Me.panelTop.Controls.Add(Me.txtContinue)
        Me.panelTop.Controls.Add(Me.txtBarcode)
        Me.panelTop.Controls.Add(Me.txtPacking)
        Me.panelTop.Controls.Add(Me.txtUnit)
        Me.panelTop.Controls.Add(Me.txtSmsCode)
        Me.panelTop.Controls.Add(Me.txtConv)
        Me.panelTop.Controls.Add(Me.Label2)
        Me.panelTop.Controls.Add(Me.Label3)
        Me.panelTop.Controls.Add(Me.Label5)
        Me.panelTop.Controls.Add(Me.Label6)
        Me.panelTop.Controls.Add(Me.Label8)
        Me.panelTop.Controls.Add(Me.Label1)
        Me.panelTop.Controls.Add(Me.Label11)
        Me.panelTop.Controls.Add(Me.lblBatch)
        Me.panelTop.Controls.Add(Me.txtCyl)
        Me.panelTop.Controls.Add(Me.txtSph)
        Me.panelTop.Controls.Add(Me.txtWidth)
        Me.panelTop.Controls.Add(Me.txtBatch)
        Me.panelTop.Controls.Add(Me.txtHeight)
        Me.panelTop.Location = New System.Drawing.Point(0, 84)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(875, 266)
        Me.panelTop.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label36.Location = New System.Drawing.Point(400, 87)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(16, 28)
        Me.Label36.TabIndex = 93
        Me.Label36.Text = ":"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label35.Location = New System.Drawing.Point(129, 87)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(16, 28)
        Me.Label35.TabIndex = 92
        Me.Label35.Text = ":"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label34.Location = New System.Drawing.Point(401, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(22, 28)
        Me.Label34.TabIndex = 91
        Me.Label34.Text = ":"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Location = New System.Drawing.Point(129, 50)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(16, 28)
        Me.Label33.TabIndex = 90
        Me.Label33.Text = ":"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBarcodeCompany
        '
        Me.TxtBarcodeCompany.AcceptsReturn = True
        Me.TxtBarcodeCompany.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBarcodeCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBarcodeCompany.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBarcodeCompany.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBarcodeCompany.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBarcodeCompany.Location = New System.Drawing.Point(844, 17)
        Me.TxtBarcodeCompany.MaxLength = 0
        Me.TxtBarcodeCompany.Name = "TxtBarcodeCompany"
        Me.TxtBarcodeCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBarcodeCompany.Size = New System.Drawing.Size(133, 28)
        Me.TxtBarcodeCompany.TabIndex = 3
        Me.TxtBarcodeCompany.Visible = False
        '
        'txtRack
        '
        Me.txtRack.AcceptsReturn = True
        Me.txtRack.BackColor = System.Drawing.SystemColors.Window
        Me.txtRack.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRack.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRack.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRack.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRack.Location = New System.Drawing.Point(705, 157)
        Me.txtRack.MaxLength = 0
        Me.txtRack.Name = "txtRack"
        Me.txtRack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRack.Size = New System.Drawing.Size(134, 28)
        Me.txtRack.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(575, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(127, 28)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "Rack    :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMax
        '
        Me.txtMax.AcceptsReturn = True
        Me.txtMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtMax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMax.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMax.Location = New System.Drawing.Point(428, 157)
        Me.txtMax.MaxLength = 0
        Me.txtMax.Name = "txtMax"
        Me.txtMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMax.Size = New System.Drawing.Size(134, 28)
        Me.txtMax.TabIndex = 15
        Me.txtMax.Text = "0"
        '
        'TxtBestBefore
        '
        Me.TxtBestBefore.AcceptsReturn = True
        Me.TxtBestBefore.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBestBefore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBestBefore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBestBefore.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBestBefore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBestBefore.Location = New System.Drawing.Point(296, 192)
        Me.TxtBestBefore.MaxLength = 0
        Me.TxtBestBefore.Name = "TxtBestBefore"
        Me.TxtBestBefore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBestBefore.Size = New System.Drawing.Size(113, 28)
        Me.TxtBestBefore.TabIndex = 18
        Me.TxtBestBefore.Text = "0"
        '
        'txtMin
        '
        Me.txtMin.AcceptsReturn = True
        Me.txtMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtMin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMin.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.Location = New System.Drawing.Point(151, 157)
        Me.txtMin.MaxLength = 0
        Me.txtMin.Name = "txtMin"
        Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMin.Size = New System.Drawing.Size(113, 28)
        Me.txtMin.TabIndex = 14
        Me.txtMin.Text = "0"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(296, 157)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(127, 28)
        Me.Label30.TabIndex = 81
        Me.Label30.Text = "Maximum :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Location = New System.Drawing.Point(24, 157)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(128, 28)
        Me.Label31.TabIndex = 80
        Me.Label31.Text = "Minimum :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAdd
        '
        Me.txtAdd.AcceptsReturn = True
        Me.txtAdd.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdd.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdd.Location = New System.Drawing.Point(428, 87)
        Me.txtAdd.MaxLength = 0
        Me.txtAdd.Name = "txtAdd"
        Me.txtAdd.ReadOnly = True
        Me.txtAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdd.Size = New System.Drawing.Size(134, 28)
        Me.txtAdd.TabIndex = 10
        '
        'lblAdd
        '
        Me.lblAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAdd.Location = New System.Drawing.Point(296, 87)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(104, 28)
        Me.lblAdd.TabIndex = 77
        Me.lblAdd.Text = "Add.    :"
        Me.lblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAxis
        '
        Me.txtAxis.AcceptsReturn = True
        Me.txtAxis.BackColor = System.Drawing.SystemColors.Window
        Me.txtAxis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAxis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxis.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxis.Location = New System.Drawing.Point(151, 87)
        Me.txtAxis.MaxLength = 0
        Me.txtAxis.Name = "txtAxis"
        Me.txtAxis.ReadOnly = True
        Me.txtAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxis.Size = New System.Drawing.Size(113, 28)
        Me.txtAxis.TabIndex = 9
        '
        'lblAxis
        '
        Me.lblAxis.BackColor = System.Drawing.Color.Transparent
        Me.lblAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAxis.Location = New System.Drawing.Point(24, 87)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis.Size = New System.Drawing.Size(104, 28)
        Me.lblAxis.TabIndex = 75
        Me.lblAxis.Text = "Axis    :"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCyl
        '
        Me.lblCyl.BackColor = System.Drawing.Color.Transparent
        Me.lblCyl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCyl.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCyl.Location = New System.Drawing.Point(296, 50)
        Me.lblCyl.Name = "lblCyl"
        Me.lblCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCyl.Size = New System.Drawing.Size(104, 28)
        Me.lblCyl.TabIndex = 73
        Me.lblCyl.Text = "Cyl"
        Me.lblCyl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtBestBeforeType
        '
        Me.TxtBestBeforeType.AcceptsReturn = True
        Me.TxtBestBeforeType.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBestBeforeType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBestBeforeType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtBestBeforeType.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBestBeforeType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBestBeforeType.Location = New System.Drawing.Point(151, 192)
        Me.TxtBestBeforeType.MaxLength = 0
        Me.TxtBestBeforeType.Name = "TxtBestBeforeType"
        Me.TxtBestBeforeType.ReadOnly = True
        Me.TxtBestBeforeType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtBestBeforeType.Size = New System.Drawing.Size(111, 28)
        Me.TxtBestBeforeType.TabIndex = 17
        Me.TxtBestBeforeType.Text = "DAYs"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(24, 192)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(128, 28)
        Me.Label37.TabIndex = 71
        Me.Label37.Text = "Best Bfr:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDecimal
        '
        Me.txtDecimal.AcceptsReturn = True
        Me.txtDecimal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDecimal.BackColor = System.Drawing.SystemColors.Window
        Me.txtDecimal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDecimal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDecimal.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDecimal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDecimal.Location = New System.Drawing.Point(705, 226)
        Me.txtDecimal.MaxLength = 0
        Me.txtDecimal.Name = "txtDecimal"
        Me.txtDecimal.ReadOnly = True
        Me.txtDecimal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDecimal.Size = New System.Drawing.Size(133, 28)
        Me.txtDecimal.TabIndex = 21
        Me.txtDecimal.Text = "Yes"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(575, 226)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(128, 28)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "Decimal :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExp
        '
        Me.txtExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtExp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExp.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExp.Location = New System.Drawing.Point(428, 228)
        Me.txtExp.Mask = "00-00-0000"
        Me.txtExp.Name = "txtExp"
        Me.txtExp.Size = New System.Drawing.Size(144, 24)
        Me.txtExp.TabIndex = 20
        '
        'txtMfd
        '
        Me.txtMfd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMfd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMfd.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMfd.Location = New System.Drawing.Point(151, 228)
        Me.txtMfd.Mask = "00-00-0000"
        Me.txtMfd.Name = "txtMfd"
        Me.txtMfd.Size = New System.Drawing.Size(134, 24)
        Me.txtMfd.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(296, 226)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(127, 28)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Exp.Date:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(24, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(128, 28)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Mf. Date:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnit2
        '
        Me.txtUnit2.AcceptsReturn = True
        Me.txtUnit2.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnit2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnit2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnit2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnit2.Location = New System.Drawing.Point(428, 122)
        Me.txtUnit2.MaxLength = 0
        Me.txtUnit2.Name = "txtUnit2"
        Me.txtUnit2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnit2.Size = New System.Drawing.Size(134, 28)
        Me.txtUnit2.TabIndex = 12
        Me.txtUnit2.Text = "CASE"
        '
        'txtContinue
        '
        Me.txtContinue.AcceptsReturn = True
        Me.txtContinue.BackColor = System.Drawing.SystemColors.Window
        Me.txtContinue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtContinue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContinue.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContinue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContinue.Location = New System.Drawing.Point(151, 17)
        Me.txtContinue.MaxLength = 0
        Me.txtContinue.Name = "txtContinue"
        Me.txtContinue.ReadOnly = True
        Me.txtContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContinue.Size = New System.Drawing.Size(113, 28)
        Me.txtContinue.TabIndex = 0
        Me.txtContinue.Text = "Yes"
        '
        'txtBarcode
        '
        Me.txtBarcode.AcceptsReturn = True
        Me.txtBarcode.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBarcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarcode.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarcode.Location = New System.Drawing.Point(705, 17)
        Me.txtBarcode.MaxLength = 0
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarcode.Size = New System.Drawing.Size(133, 28)
        Me.txtBarcode.TabIndex = 2
        '
        'txtPacking
        '
        Me.txtPacking.AcceptsReturn = True
        Me.txtPacking.BackColor = System.Drawing.SystemColors.Window
        Me.txtPacking.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPacking.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPacking.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPacking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPacking.Location = New System.Drawing.Point(705, 52)
        Me.txtPacking.MaxLength = 0
        Me.txtPacking.Name = "txtPacking"
        Me.txtPacking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPacking.Size = New System.Drawing.Size(133, 28)
        Me.txtPacking.TabIndex = 8
        '
        'txtUnit
        '
        Me.txtUnit.AcceptsReturn = True
        Me.txtUnit.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUnit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnit.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnit.Location = New System.Drawing.Point(151, 122)
        Me.txtUnit.MaxLength = 0
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnit.Size = New System.Drawing.Size(113, 28)
        Me.txtUnit.TabIndex = 11
        Me.txtUnit.Text = "PCS"
        '
        'txtSmsCode
        '
        Me.txtSmsCode.AcceptsReturn = True
        Me.txtSmsCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtSmsCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSmsCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSmsCode.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSmsCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSmsCode.Location = New System.Drawing.Point(428, 17)
        Me.txtSmsCode.MaxLength = 0
        Me.txtSmsCode.Name = "txtSmsCode"
        Me.txtSmsCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsCode.Size = New System.Drawing.Size(134, 28)
        Me.txtSmsCode.TabIndex = 1
        '
        'txtConv
        '
        Me.txtConv.AcceptsReturn = True
        Me.txtConv.BackColor = System.Drawing.SystemColors.Window
        Me.txtConv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConv.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConv.Location = New System.Drawing.Point(705, 122)
        Me.txtConv.MaxLength = 0
        Me.txtConv.Name = "txtConv"
        Me.txtConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConv.Size = New System.Drawing.Size(133, 28)
        Me.txtConv.TabIndex = 13
        Me.txtConv.Text = "0"
        Me.txtConv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(296, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(127, 28)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Unit 2  :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(575, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(127, 28)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Barcode :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(575, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(127, 28)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Packing :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(24, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(128, 28)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Unit 1  :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(296, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(127, 28)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Sms Code:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(24, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(128, 28)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Continue:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(575, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(127, 28)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Conver. :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBatch
        '
        Me.lblBatch.BackColor = System.Drawing.Color.Transparent
        Me.lblBatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBatch.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBatch.Location = New System.Drawing.Point(24, 50)
        Me.lblBatch.Name = "lblBatch"
        Me.lblBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBatch.Size = New System.Drawing.Size(104, 28)
        Me.lblBatch.TabIndex = 63
        Me.lblBatch.Text = "Batch "
        Me.lblBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCyl
        '
        Me.txtCyl.AcceptsReturn = True
        Me.txtCyl.BackColor = System.Drawing.SystemColors.Window
        Me.txtCyl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCyl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCyl.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCyl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCyl.Location = New System.Drawing.Point(430, 50)
        Me.txtCyl.MaxLength = 0
        Me.txtCyl.Name = "txtCyl"
        Me.txtCyl.ReadOnly = True
        Me.txtCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCyl.Size = New System.Drawing.Size(134, 28)
        Me.txtCyl.TabIndex = 7
        '
        'txtSph
        '
        Me.txtSph.AcceptsReturn = True
        Me.txtSph.BackColor = System.Drawing.SystemColors.Window
        Me.txtSph.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSph.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSph.Location = New System.Drawing.Point(151, 52)
        Me.txtSph.MaxLength = 0
        Me.txtSph.Name = "txtSph"
        Me.txtSph.ReadOnly = True
        Me.txtSph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSph.Size = New System.Drawing.Size(113, 28)
        Me.txtSph.TabIndex = 5
        '
        'txtWidth
        '
        Me.txtWidth.AcceptsReturn = True
        Me.txtWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWidth.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWidth.Location = New System.Drawing.Point(151, 52)
        Me.txtWidth.MaxLength = 0
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.ReadOnly = True
        Me.txtWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWidth.Size = New System.Drawing.Size(113, 28)
        Me.txtWidth.TabIndex = 4
        '
        'txtBatch
        '
        Me.txtBatch.AcceptsReturn = True
        Me.txtBatch.BackColor = System.Drawing.SystemColors.Window
        Me.txtBatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBatch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBatch.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBatch.Location = New System.Drawing.Point(151, 52)
        Me.txtBatch.MaxLength = 0
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.ReadOnly = True
        Me.txtBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBatch.Size = New System.Drawing.Size(413, 28)
        Me.txtBatch.TabIndex = 3
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeight.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeight.Location = New System.Drawing.Point(428, 52)
        Me.txtHeight.MaxLength = 0
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.ReadOnly = True
        Me.txtHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeight.Size = New System.Drawing.Size(134, 28)
        Me.txtHeight.TabIndex = 6
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(875, 35)
        Me.lblTitle.TabIndex = 54
        Me.lblTitle.Text = "Label7"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelStock
        '
        Me.panelStock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelStock.Controls.Add(Me.txtStock)
        Me.panelStock.Controls.Add(Me.Label32)
        Me.panelStock.Location = New System.Drawing.Point(0, 35)
        Me.panelStock.Name = "panelStock"
        Me.panelStock.Size = New System.Drawing.Size(875, 50)
        Me.panelStock.TabIndex = 55
        '
        'txtStock
        '
        Me.txtStock.AcceptsReturn = True
        Me.txtStock.BackColor = System.Drawing.SystemColors.Window
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStock.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStock.Location = New System.Drawing.Point(150, 11)
        Me.txtStock.MaxLength = 0
        Me.txtStock.Name = "txtStock"
        Me.txtStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStock.Size = New System.Drawing.Size(192, 28)
        Me.txtStock.TabIndex = 0
        Me.txtStock.Text = "0.00"
        Me.txtStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Location = New System.Drawing.Point(24, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(128, 28)
        Me.Label32.TabIndex = 54
        Me.Label32.Text = "Stock   :"
        '
        'panelRateConvert
        '
        Me.panelRateConvert.BackColor = System.Drawing.Color.White
        Me.panelRateConvert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRateConvert.Controls.Add(Me.Label81)
        Me.panelRateConvert.Controls.Add(Me.txtRateConvert)
        Me.panelRateConvert.Controls.Add(Me.Label79)
        Me.panelRateConvert.Controls.Add(Me.Label80)
        Me.panelRateConvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRateConvert.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRateConvert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRateConvert.Location = New System.Drawing.Point(286, 197)
        Me.panelRateConvert.Name = "panelRateConvert"
        Me.panelRateConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRateConvert.Size = New System.Drawing.Size(302, 117)
        Me.panelRateConvert.TabIndex = 109
        Me.panelRateConvert.Visible = False
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Location = New System.Drawing.Point(31, 47)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(89, 24)
        Me.Label81.TabIndex = 34
        Me.Label81.Text = "Rate :"
        '
        'txtRateConvert
        '
        Me.txtRateConvert.AcceptsReturn = True
        Me.txtRateConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRateConvert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateConvert.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateConvert.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateConvert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateConvert.Location = New System.Drawing.Point(120, 47)
        Me.txtRateConvert.MaxLength = 0
        Me.txtRateConvert.Name = "txtRateConvert"
        Me.txtRateConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateConvert.Size = New System.Drawing.Size(162, 24)
        Me.txtRateConvert.TabIndex = 33
        Me.txtRateConvert.TabStop = False
        Me.txtRateConvert.Text = "0.00"
        Me.txtRateConvert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label79.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Red
        Me.Label79.Location = New System.Drawing.Point(0, 75)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(300, 40)
        Me.Label79.TabIndex = 32
        Me.Label79.Text = "Type Inclusive Rate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Software Will Convert into Exclusive"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label80.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(0, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label80.Size = New System.Drawing.Size(300, 27)
        Me.Label80.TabIndex = 31
        Me.Label80.Text = "CONVERT RATE *"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(309, 196)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(256, 119)
        Me.panelShadow.TabIndex = 110
        Me.panelShadow.Visible = False
        '
        'batchaddform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(875, 511)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelRateConvert)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelStock)
        Me.Controls.Add(Me.panelBott)
        Me.Controls.Add(Me.panelMid)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "batchaddform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "  Batch Detail Window"
        Me.panelBott.ResumeLayout(False)
        Me.panelBott.PerformLayout()
        Me.panelMid.ResumeLayout(False)
        Me.panelMid.PerformLayout()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        Me.panelStock.ResumeLayout(False)
        Me.panelStock.PerformLayout()
        Me.panelRateConvert.ResumeLayout(False)
        Me.panelRateConvert.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
