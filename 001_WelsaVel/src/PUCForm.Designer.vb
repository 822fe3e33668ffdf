<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PUCForm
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtPucNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtValidUpto = New System.Windows.Forms.DateTimePicker()
        Me.txtTime = New System.Windows.Forms.DateTimePicker()
        Me.txtDate = New System.Windows.Forms.DateTimePicker()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnGetTemplate = New System.Windows.Forms.Button()
        Me.btnBrows = New System.Windows.Forms.Button()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.info1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.info2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.info3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.info4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.info5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFees = New System.Windows.Forms.TextBox()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.txtChamTemp = New System.Windows.Forms.TextBox()
        Me.txtOilTemp = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCategary = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMake = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVehicleNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFuelType = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCname = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.panelPrint = New System.Windows.Forms.Panel()
        Me.btnPrint_Export = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.But_Quit = New System.Windows.Forms.Button()
        Me.But_View = New System.Windows.Forms.Button()
        Me.But_Print = New System.Windows.Forms.Button()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Blue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1000, 28)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "PUC ENTRY"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPucNo
        '
        Me.txtPucNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPucNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPucNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPucNo.ForeColor = System.Drawing.Color.Blue
        Me.txtPucNo.Location = New System.Drawing.Point(157, 67)
        Me.txtPucNo.Name = "txtPucNo"
        Me.txtPucNo.Size = New System.Drawing.Size(214, 22)
        Me.txtPucNo.TabIndex = 3
        Me.txtPucNo.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PUC NUMBER  :"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.Controls.Add(Me.txtValidUpto)
        Me.Panel1.Controls.Add(Me.txtTime)
        Me.Panel1.Controls.Add(Me.txtDate)
        Me.Panel1.Controls.Add(Me.txtChamTemp)
        Me.Panel1.Controls.Add(Me.txtOilTemp)
        Me.Panel1.Controls.Add(Me.txtYear)
        Me.Panel1.Controls.Add(Me.txtCategary)
        Me.Panel1.Controls.Add(Me.txtModel)
        Me.Panel1.Controls.Add(Me.txtMake)
        Me.Panel1.Controls.Add(Me.txtVehicleNo)
        Me.Panel1.Controls.Add(Me.txtCname)
        Me.Panel1.Controls.Add(Me.txtPucNo)
        Me.Panel1.Controls.Add(Me.btnExit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Controls.Add(Me.btnGetTemplate)
        Me.Panel1.Controls.Add(Me.btnBrows)
        Me.Panel1.Controls.Add(Me.DGV)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtFees)
        Me.Panel1.Controls.Add(Me.txtResult)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtFuelType)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtMobile)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(996, 502)
        Me.Panel1.TabIndex = 0
        '
        'txtValidUpto
        '
        Me.txtValidUpto.CalendarForeColor = System.Drawing.Color.Black
        Me.txtValidUpto.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.txtValidUpto.CalendarTrailingForeColor = System.Drawing.Color.Blue
        Me.txtValidUpto.CustomFormat = "dd-MMM-yyyy"
        Me.txtValidUpto.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValidUpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtValidUpto.Location = New System.Drawing.Point(157, 345)
        Me.txtValidUpto.Name = "txtValidUpto"
        Me.txtValidUpto.Size = New System.Drawing.Size(208, 29)
        Me.txtValidUpto.TabIndex = 11
        Me.txtValidUpto.Value = New Date(2016, 10, 5, 13, 27, 10, 0)
        '
        'txtTime
        '
        Me.txtTime.CalendarForeColor = System.Drawing.Color.Black
        Me.txtTime.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.txtTime.CalendarTrailingForeColor = System.Drawing.Color.Blue
        Me.txtTime.CustomFormat = "dd-MMM-yyyy"
        Me.txtTime.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.txtTime.Location = New System.Drawing.Point(157, 310)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(208, 29)
        Me.txtTime.TabIndex = 10
        Me.txtTime.Value = New Date(2016, 10, 5, 13, 27, 10, 0)
        '
        'txtDate
        '
        Me.txtDate.CalendarForeColor = System.Drawing.Color.Black
        Me.txtDate.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.txtDate.CalendarTrailingForeColor = System.Drawing.Color.Blue
        Me.txtDate.CustomFormat = "dd-MMM-yyyy"
        Me.txtDate.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtDate.Location = New System.Drawing.Point(158, 273)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(208, 29)
        Me.txtDate.TabIndex = 9
        Me.txtDate.Value = New Date(2016, 10, 5, 13, 27, 10, 0)
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Blue
        Me.btnExit.Location = New System.Drawing.Point(501, 454)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(123, 41)
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(372, 455)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(123, 41)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.White
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Blue
        Me.btnClear.Location = New System.Drawing.Point(863, 315)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(123, 59)
        Me.btnClear.TabIndex = 19
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnGetTemplate
        '
        Me.btnGetTemplate.BackColor = System.Drawing.Color.White
        Me.btnGetTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetTemplate.ForeColor = System.Drawing.Color.Blue
        Me.btnGetTemplate.Location = New System.Drawing.Point(476, 330)
        Me.btnGetTemplate.Name = "btnGetTemplate"
        Me.btnGetTemplate.Size = New System.Drawing.Size(150, 36)
        Me.btnGetTemplate.TabIndex = 18
        Me.btnGetTemplate.Text = "Get Template"
        Me.btnGetTemplate.UseVisualStyleBackColor = False
        '
        'btnBrows
        '
        Me.btnBrows.BackColor = System.Drawing.Color.White
        Me.btnBrows.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrows.ForeColor = System.Drawing.Color.Blue
        Me.btnBrows.Location = New System.Drawing.Point(734, 316)
        Me.btnBrows.Name = "btnBrows"
        Me.btnBrows.Size = New System.Drawing.Size(123, 59)
        Me.btnBrows.TabIndex = 18
        Me.btnBrows.Text = "Brows"
        Me.btnBrows.UseVisualStyleBackColor = False
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToOrderColumns = True
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Info
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.info1, Me.info2, Me.info3, Me.info4, Me.info5})
        Me.DGV.Location = New System.Drawing.Point(375, 67)
        Me.DGV.Name = "DGV"
        Me.DGV.RowHeadersVisible = False
        Me.DGV.Size = New System.Drawing.Size(353, 240)
        Me.DGV.TabIndex = 20
        '
        'sno
        '
        Me.sno.HeaderText = ""
        Me.sno.Name = "sno"
        Me.sno.Width = 20
        '
        'info1
        '
        Me.info1.HeaderText = ""
        Me.info1.Name = "info1"
        Me.info1.Width = 70
        '
        'info2
        '
        Me.info2.HeaderText = ""
        Me.info2.Name = "info2"
        Me.info2.Width = 70
        '
        'info3
        '
        Me.info3.HeaderText = ""
        Me.info3.Name = "info3"
        Me.info3.Width = 60
        '
        'info4
        '
        Me.info4.HeaderText = ""
        Me.info4.Name = "info4"
        Me.info4.Width = 60
        '
        'info5
        '
        Me.info5.HeaderText = ""
        Me.info5.Name = "info5"
        Me.info5.Width = 70
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(734, 67)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(250, 240)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 347)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(163, 23)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "VALID UPTO  :"
        '
        'txtFees
        '
        Me.txtFees.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFees.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFees.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFees.ForeColor = System.Drawing.Color.Blue
        Me.txtFees.Location = New System.Drawing.Point(480, 426)
        Me.txtFees.Name = "txtFees"
        Me.txtFees.Size = New System.Drawing.Size(138, 22)
        Me.txtFees.TabIndex = 15
        '
        'txtResult
        '
        Me.txtResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtResult.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.ForeColor = System.Drawing.Color.Blue
        Me.txtResult.Location = New System.Drawing.Point(480, 387)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Size = New System.Drawing.Size(138, 22)
        Me.txtResult.TabIndex = 14
        '
        'txtChamTemp
        '
        Me.txtChamTemp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtChamTemp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChamTemp.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChamTemp.ForeColor = System.Drawing.Color.Blue
        Me.txtChamTemp.Location = New System.Drawing.Point(157, 428)
        Me.txtChamTemp.Name = "txtChamTemp"
        Me.txtChamTemp.Size = New System.Drawing.Size(209, 22)
        Me.txtChamTemp.TabIndex = 13
        '
        'txtOilTemp
        '
        Me.txtOilTemp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOilTemp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOilTemp.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOilTemp.ForeColor = System.Drawing.Color.Blue
        Me.txtOilTemp.Location = New System.Drawing.Point(157, 387)
        Me.txtOilTemp.Name = "txtOilTemp"
        Me.txtOilTemp.Size = New System.Drawing.Size(209, 22)
        Me.txtOilTemp.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(371, 426)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 23)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "FEES    :"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(371, 386)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 23)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "RESULT  :"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(7, 428)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(163, 23)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "CHAMB.TEMP. :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 387)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 23)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "OIL TEMP.   :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 312)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(163, 23)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "TIME        :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 277)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 23)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "DATE        :"
        '
        'txtYear
        '
        Me.txtYear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtYear.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYear.ForeColor = System.Drawing.Color.Blue
        Me.txtYear.Location = New System.Drawing.Point(157, 242)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(209, 22)
        Me.txtYear.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 242)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 23)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "YEAR        :"
        '
        'txtCategary
        '
        Me.txtCategary.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCategary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCategary.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategary.ForeColor = System.Drawing.Color.Blue
        Me.txtCategary.Location = New System.Drawing.Point(157, 207)
        Me.txtCategary.Name = "txtCategary"
        Me.txtCategary.Size = New System.Drawing.Size(209, 22)
        Me.txtCategary.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 207)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 23)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "CATEGARY    :"
        '
        'txtModel
        '
        Me.txtModel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtModel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModel.ForeColor = System.Drawing.Color.Blue
        Me.txtModel.Location = New System.Drawing.Point(157, 172)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(209, 22)
        Me.txtModel.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "MODEL       :"
        '
        'txtMake
        '
        Me.txtMake.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMake.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMake.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMake.ForeColor = System.Drawing.Color.Blue
        Me.txtMake.Location = New System.Drawing.Point(157, 137)
        Me.txtMake.Name = "txtMake"
        Me.txtMake.Size = New System.Drawing.Size(209, 22)
        Me.txtMake.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 23)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "MAKE        :"
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtVehicleNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVehicleNo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVehicleNo.ForeColor = System.Drawing.Color.Blue
        Me.txtVehicleNo.Location = New System.Drawing.Point(157, 102)
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(209, 22)
        Me.txtVehicleNo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "VEHICLE NO. :"
        '
        'txtFuelType
        '
        Me.txtFuelType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtFuelType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFuelType.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFuelType.ForeColor = System.Drawing.Color.Blue
        Me.txtFuelType.Location = New System.Drawing.Point(505, 5)
        Me.txtFuelType.Name = "txtFuelType"
        Me.txtFuelType.ReadOnly = True
        Me.txtFuelType.Size = New System.Drawing.Size(188, 22)
        Me.txtFuelType.TabIndex = 0
        Me.txtFuelType.Text = "DIESEL"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(352, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(163, 23)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "FUEL TYPE  :"
        '
        'txtMobile
        '
        Me.txtMobile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtMobile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMobile.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.ForeColor = System.Drawing.Color.Blue
        Me.txtMobile.Location = New System.Drawing.Point(692, 34)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(188, 22)
        Me.txtMobile.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(539, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(163, 23)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "MOBILE NO.  :"
        '
        'txtCname
        '
        Me.txtCname.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCname.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCname.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCname.ForeColor = System.Drawing.Color.Blue
        Me.txtCname.Location = New System.Drawing.Point(157, 34)
        Me.txtCname.Name = "txtCname"
        Me.txtCname.Size = New System.Drawing.Size(380, 22)
        Me.txtCname.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(163, 23)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "CUSTOM. NAME:"
        '
        'panelPrint
        '
        Me.panelPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPrint.Controls.Add(Me.btnPrint_Export)
        Me.panelPrint.Controls.Add(Me.Label32)
        Me.panelPrint.Controls.Add(Me.But_Quit)
        Me.panelPrint.Controls.Add(Me.But_View)
        Me.panelPrint.Controls.Add(Me.But_Print)
        Me.panelPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrint.Location = New System.Drawing.Point(305, 218)
        Me.panelPrint.Name = "panelPrint"
        Me.panelPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrint.Size = New System.Drawing.Size(390, 111)
        Me.panelPrint.TabIndex = 31
        '
        'btnPrint_Export
        '
        Me.btnPrint_Export.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint_Export.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrint_Export.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint_Export.ForeColor = System.Drawing.Color.Navy
        Me.btnPrint_Export.Location = New System.Drawing.Point(199, 52)
        Me.btnPrint_Export.Name = "btnPrint_Export"
        Me.btnPrint_Export.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrint_Export.Size = New System.Drawing.Size(68, 33)
        Me.btnPrint_Export.TabIndex = 2
        Me.btnPrint_Export.Text = "&SMS"
        Me.btnPrint_Export.UseVisualStyleBackColor = False
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(388, 26)
        Me.Label32.TabIndex = 31
        Me.Label32.Text = "PRINT"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'But_Quit
        '
        Me.But_Quit.BackColor = System.Drawing.SystemColors.Control
        Me.But_Quit.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_Quit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Quit.ForeColor = System.Drawing.Color.Navy
        Me.But_Quit.Location = New System.Drawing.Point(277, 52)
        Me.But_Quit.Name = "But_Quit"
        Me.But_Quit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_Quit.Size = New System.Drawing.Size(68, 33)
        Me.But_Quit.TabIndex = 3
        Me.But_Quit.Text = "&Quit"
        Me.But_Quit.UseVisualStyleBackColor = False
        '
        'But_View
        '
        Me.But_View.BackColor = System.Drawing.SystemColors.Control
        Me.But_View.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_View.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_View.ForeColor = System.Drawing.Color.Navy
        Me.But_View.Location = New System.Drawing.Point(121, 52)
        Me.But_View.Name = "But_View"
        Me.But_View.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_View.Size = New System.Drawing.Size(68, 33)
        Me.But_View.TabIndex = 1
        Me.But_View.Text = "&View"
        Me.But_View.UseVisualStyleBackColor = False
        '
        'But_Print
        '
        Me.But_Print.BackColor = System.Drawing.SystemColors.Control
        Me.But_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.But_Print.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Print.ForeColor = System.Drawing.Color.Navy
        Me.But_Print.Location = New System.Drawing.Point(43, 52)
        Me.But_Print.Name = "But_Print"
        Me.But_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.But_Print.Size = New System.Drawing.Size(68, 33)
        Me.But_Print.TabIndex = 0
        Me.But_Print.Text = "&Print"
        Me.But_Print.UseVisualStyleBackColor = False
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.Gray
        Me.panelShadow.Location = New System.Drawing.Point(328, 238)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(385, 108)
        Me.panelShadow.TabIndex = 32
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "info1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 20
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "info2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 70
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "info3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "info4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 60
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "info5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "sno"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'PUCForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 546)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelPrint)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PUCForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPrint.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtPucNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCategary As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMake As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVehicleNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtFees As System.Windows.Forms.TextBox
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents txtChamTemp As System.Windows.Forms.TextBox
    Friend WithEvents txtOilTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnBrows As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtValidUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents info1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents info2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents info3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents info4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents info5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCname As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents panelPrint As System.Windows.Forms.Panel
    Public WithEvents btnPrint_Export As System.Windows.Forms.Button
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents But_Quit As System.Windows.Forms.Button
    Public WithEvents But_View As System.Windows.Forms.Button
    Public WithEvents But_Print As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents txtFuelType As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnGetTemplate As System.Windows.Forms.Button
End Class
