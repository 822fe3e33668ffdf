<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WavesOnlineCustomersForm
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
        Me.panelApointment = New System.Windows.Forms.Panel()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnActivate = New System.Windows.Forms.Button()
        Me.txtDash = New System.Windows.Forms.TextBox()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStock = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblApointmentHeader = New System.Windows.Forms.Label()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelSave = New System.Windows.Forms.Panel()
        Me.btnSaveQuit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveNo = New System.Windows.Forms.Button()
        Me.btnSaveYes = New System.Windows.Forms.Button()
        Me.panelFooter = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.pbSMS = New System.Windows.Forms.PictureBox()
        Me.panelMessage = New System.Windows.Forms.Panel()
        Me.txtDashO = New System.Windows.Forms.TextBox()
        Me.txtMsgO = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.panelApointment.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMain.SuspendLayout()
        Me.panelSave.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelApointment
        '
        Me.panelApointment.BackColor = System.Drawing.Color.White
        Me.panelApointment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelApointment.Controls.Add(Me.BtnCancel)
        Me.panelApointment.Controls.Add(Me.BtnActivate)
        Me.panelApointment.Controls.Add(Me.txtDash)
        Me.panelApointment.Controls.Add(Me.txtMsg)
        Me.panelApointment.Controls.Add(Me.Label12)
        Me.panelApointment.Controls.Add(Me.Label9)
        Me.panelApointment.Controls.Add(Me.txtStock)
        Me.panelApointment.Controls.Add(Me.Label1)
        Me.panelApointment.Controls.Add(Me.lblApointmentHeader)
        Me.panelApointment.Location = New System.Drawing.Point(277, 132)
        Me.panelApointment.Name = "panelApointment"
        Me.panelApointment.Size = New System.Drawing.Size(403, 247)
        Me.panelApointment.TabIndex = 168
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnCancel.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.Navy
        Me.BtnCancel.Location = New System.Drawing.Point(208, 170)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnCancel.Size = New System.Drawing.Size(101, 33)
        Me.BtnCancel.TabIndex = 62
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'BtnActivate
        '
        Me.BtnActivate.BackColor = System.Drawing.SystemColors.Control
        Me.BtnActivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnActivate.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnActivate.ForeColor = System.Drawing.Color.Navy
        Me.BtnActivate.Location = New System.Drawing.Point(76, 170)
        Me.BtnActivate.Name = "BtnActivate"
        Me.BtnActivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnActivate.Size = New System.Drawing.Size(101, 33)
        Me.BtnActivate.TabIndex = 61
        Me.BtnActivate.Text = "&Activate"
        Me.BtnActivate.UseVisualStyleBackColor = False
        '
        'txtDash
        '
        Me.txtDash.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDash.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDash.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDash.ForeColor = System.Drawing.Color.Blue
        Me.txtDash.Location = New System.Drawing.Point(163, 132)
        Me.txtDash.Name = "txtDash"
        Me.txtDash.Size = New System.Drawing.Size(215, 27)
        Me.txtDash.TabIndex = 6
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsg.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsg.ForeColor = System.Drawing.Color.Blue
        Me.txtMsg.Location = New System.Drawing.Point(163, 94)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(215, 27)
        Me.txtMsg.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 24)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "DashBoard  :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 24)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Message    :"
        '
        'txtStock
        '
        Me.txtStock.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStock.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStock.ForeColor = System.Drawing.Color.Blue
        Me.txtStock.Location = New System.Drawing.Point(163, 59)
        Me.txtStock.Name = "txtStock"
        Me.txtStock.ReadOnly = True
        Me.txtStock.Size = New System.Drawing.Size(215, 27)
        Me.txtStock.TabIndex = 4
        Me.txtStock.Text = "YES/NO"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 24)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Stock Type :"
        '
        'lblApointmentHeader
        '
        Me.lblApointmentHeader.BackColor = System.Drawing.Color.Navy
        Me.lblApointmentHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblApointmentHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblApointmentHeader.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApointmentHeader.ForeColor = System.Drawing.Color.White
        Me.lblApointmentHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblApointmentHeader.Name = "lblApointmentHeader"
        Me.lblApointmentHeader.Size = New System.Drawing.Size(401, 31)
        Me.lblApointmentHeader.TabIndex = 54
        Me.lblApointmentHeader.Text = "CREATE"
        Me.lblApointmentHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMobile
        '
        Me.lblMobile.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMobile.Location = New System.Drawing.Point(350, 10)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(179, 24)
        Me.lblMobile.TabIndex = 64
        Me.lblMobile.Text = "MOBILE NO."
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(242, 10)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(108, 24)
        Me.lblCity.TabIndex = 63
        Me.lblCity.Text = "CITY"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(9, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(233, 24)
        Me.lblName.TabIndex = 62
        Me.lblName.Text = "NAME"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Navy
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1171, 31)
        Me.lblTitle.TabIndex = 167
        Me.lblTitle.Text = "ONLINE ORDER CUSTOMERS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.LblStatus)
        Me.panelHeader.Controls.Add(Me.lblMobile)
        Me.panelHeader.Controls.Add(Me.lblCity)
        Me.panelHeader.Controls.Add(Me.lblName)
        Me.panelHeader.Controls.Add(Me.lblStock)
        Me.panelHeader.Location = New System.Drawing.Point(-3, 18)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1073, 44)
        Me.panelHeader.TabIndex = 57
        '
        'LblStatus
        '
        Me.LblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.Location = New System.Drawing.Point(934, 10)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(143, 24)
        Me.LblStatus.TabIndex = 65
        Me.LblStatus.Text = "STATUS"
        '
        'lblStock
        '
        Me.lblStock.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStock.Location = New System.Drawing.Point(785, 10)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(143, 24)
        Me.lblStock.TabIndex = 61
        Me.lblStock.Text = "STOCK"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 86)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.Size = New System.Drawing.Size(1056, 260)
        Me.DGV.TabIndex = 56
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(289, 147)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(404, 298)
        Me.panelShadow.TabIndex = 169
        Me.panelShadow.Text = "Frame4"
        '
        'panelMain
        '
        Me.panelMain.BackColor = System.Drawing.Color.Transparent
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelHeader)
        Me.panelMain.Controls.Add(Me.DGV)
        Me.panelMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelMain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelMain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelMain.Location = New System.Drawing.Point(1, 32)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMain.Size = New System.Drawing.Size(1075, 360)
        Me.panelMain.TabIndex = 166
        Me.panelMain.Text = "Frame4"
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
        Me.panelSave.Location = New System.Drawing.Point(511, 236)
        Me.panelSave.Name = "panelSave"
        Me.panelSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSave.Size = New System.Drawing.Size(261, 103)
        Me.panelSave.TabIndex = 170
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
        Me.Label15.Size = New System.Drawing.Size(259, 33)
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
        'panelFooter
        '
        Me.panelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFooter.Controls.Add(Me.lblSearch)
        Me.panelFooter.Controls.Add(Me.Label4)
        Me.panelFooter.Controls.Add(Me.Label6)
        Me.panelFooter.Controls.Add(Me.lblCount)
        Me.panelFooter.Controls.Add(Me.pbSMS)
        Me.panelFooter.Location = New System.Drawing.Point(-1, 491)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1077, 42)
        Me.panelFooter.TabIndex = 171
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(103, 11)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(263, 19)
        Me.lblSearch.TabIndex = 53
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(362, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 19)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "]"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(102, 19)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Find  :["
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(738, 10)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(281, 23)
        Me.lblCount.TabIndex = 50
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbSMS
        '
        Me.pbSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSMS.Image = Global.WelsaVel.My.Resources.Resources.SendSMS
        Me.pbSMS.Location = New System.Drawing.Point(1027, 4)
        Me.pbSMS.Name = "pbSMS"
        Me.pbSMS.Size = New System.Drawing.Size(44, 32)
        Me.pbSMS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbSMS.TabIndex = 49
        Me.pbSMS.TabStop = False
        '
        'panelMessage
        '
        Me.panelMessage.BackColor = System.Drawing.Color.White
        Me.panelMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMessage.Controls.Add(Me.txtDashO)
        Me.panelMessage.Controls.Add(Me.txtMsgO)
        Me.panelMessage.Controls.Add(Me.Label5)
        Me.panelMessage.Controls.Add(Me.Label8)
        Me.panelMessage.Controls.Add(Me.Label16)
        Me.panelMessage.Location = New System.Drawing.Point(32, 353)
        Me.panelMessage.Name = "panelMessage"
        Me.panelMessage.Size = New System.Drawing.Size(1044, 127)
        Me.panelMessage.TabIndex = 172
        '
        'txtDashO
        '
        Me.txtDashO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDashO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDashO.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDashO.ForeColor = System.Drawing.Color.Blue
        Me.txtDashO.Location = New System.Drawing.Point(168, 88)
        Me.txtDashO.Name = "txtDashO"
        Me.txtDashO.Size = New System.Drawing.Size(867, 27)
        Me.txtDashO.TabIndex = 6
        '
        'txtMsgO
        '
        Me.txtMsgO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMsgO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsgO.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsgO.ForeColor = System.Drawing.Color.Blue
        Me.txtMsgO.Location = New System.Drawing.Point(168, 50)
        Me.txtMsgO.Name = "txtMsgO"
        Me.txtMsgO.Size = New System.Drawing.Size(867, 27)
        Me.txtMsgO.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 24)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "DashBoard  :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 24)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "Message    :"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Navy
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1042, 31)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "MESSAGE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WavesOnlineCustomersForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1171, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelApointment)
        Me.Controls.Add(Me.panelMessage)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "WavesOnlineCustomersForm"
        Me.panelApointment.ResumeLayout(False)
        Me.panelApointment.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMain.ResumeLayout(False)
        Me.panelSave.ResumeLayout(False)
        Me.panelFooter.ResumeLayout(False)
        CType(Me.pbSMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelMessage.ResumeLayout(False)
        Me.panelMessage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelApointment As System.Windows.Forms.Panel
    Friend WithEvents txtDash As System.Windows.Forms.TextBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtStock As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblApointmentHeader As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents lblStock As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents panelMain As System.Windows.Forms.Panel
    Public WithEvents panelSave As System.Windows.Forms.Panel
    Public WithEvents btnSaveQuit As System.Windows.Forms.Button
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents btnSaveNo As System.Windows.Forms.Button
    Public WithEvents btnSaveYes As System.Windows.Forms.Button
    Friend WithEvents panelFooter As System.Windows.Forms.Panel
    Friend WithEvents pbSMS As System.Windows.Forms.PictureBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents panelMessage As System.Windows.Forms.Panel
    Friend WithEvents txtDashO As System.Windows.Forms.TextBox
    Friend WithEvents txtMsgO As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents BtnCancel As System.Windows.Forms.Button
    Public WithEvents BtnActivate As System.Windows.Forms.Button
    Friend WithEvents LblStatus As System.Windows.Forms.Label
End Class
