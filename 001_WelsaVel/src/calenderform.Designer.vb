<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class calenderform
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.MdiParent = MainMdi
		mainform.Show()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtDayRemark As System.Windows.Forms.TextBox
	Public WithEvents panelShadow As System.Windows.Forms.Panel
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents panelCalanderMain As System.Windows.Forms.Panel

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDayRemark = New System.Windows.Forms.TextBox
        Me.panelShadow = New System.Windows.Forms.Panel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panelCalanderMain = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.panelDayRemark = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblDayRemarkHeader = New System.Windows.Forms.Label
        Me.lblToday = New System.Windows.Forms.Label
        Me.panelDayHeader = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.panelApointment = New System.Windows.Forms.Panel
        Me.txtStart = New System.Windows.Forms.MaskedTextBox
        Me.txtDuration = New System.Windows.Forms.MaskedTextBox
        Me.txtReminder = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTopic = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblApointmentHeader = New System.Windows.Forms.Label
        Me.panelApt = New System.Windows.Forms.Panel
        Me.txtTodo = New System.Windows.Forms.RichTextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.panelAptShadow = New System.Windows.Forms.Panel
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.LblPrintCmd = New System.Windows.Forms.Label
        Me.LblToDoCmd = New System.Windows.Forms.Label
        Me.LblPrevYearCmd = New System.Windows.Forms.Label
        Me.LblHolidayCmd = New System.Windows.Forms.Label
        Me.LblRemindersCmd = New System.Windows.Forms.Label
        Me.LblNextYearCmd = New System.Windows.Forms.Label
        Me.LblNextMonthCmd = New System.Windows.Forms.Label
        Me.LblPrevMonthCmd = New System.Windows.Forms.Label
        Me.btnClose = New WelsaVel.WavesButton
        Me.panelCalanderMain.SuspendLayout()
        Me.panelDayRemark.SuspendLayout()
        Me.panelDayHeader.SuspendLayout()
        Me.panelApointment.SuspendLayout()
        Me.panelApt.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDayRemark
        '
        Me.txtDayRemark.AcceptsReturn = True
        Me.txtDayRemark.BackColor = System.Drawing.Color.LightCyan
        Me.txtDayRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDayRemark.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDayRemark.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayRemark.ForeColor = System.Drawing.Color.Blue
        Me.txtDayRemark.Location = New System.Drawing.Point(159, 48)
        Me.txtDayRemark.MaxLength = 0
        Me.txtDayRemark.Name = "txtDayRemark"
        Me.txtDayRemark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDayRemark.Size = New System.Drawing.Size(222, 30)
        Me.txtDayRemark.TabIndex = 143
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(677, 475)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(236, 81)
        Me.panelShadow.TabIndex = 141
        Me.panelShadow.Text = "Frame4"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'panelCalanderMain
        '
        Me.panelCalanderMain.BackColor = System.Drawing.Color.Transparent
        Me.panelCalanderMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelCalanderMain.Controls.Add(Me.Panel11)
        Me.panelCalanderMain.Controls.Add(Me.Panel10)
        Me.panelCalanderMain.Controls.Add(Me.Panel9)
        Me.panelCalanderMain.Controls.Add(Me.Panel8)
        Me.panelCalanderMain.Controls.Add(Me.Panel7)
        Me.panelCalanderMain.Controls.Add(Me.Panel6)
        Me.panelCalanderMain.Controls.Add(Me.Panel5)
        Me.panelCalanderMain.Controls.Add(Me.Panel4)
        Me.panelCalanderMain.Controls.Add(Me.Panel3)
        Me.panelCalanderMain.Controls.Add(Me.Panel2)
        Me.panelCalanderMain.Controls.Add(Me.Panel1)
        Me.panelCalanderMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelCalanderMain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelCalanderMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelCalanderMain.Location = New System.Drawing.Point(16, 82)
        Me.panelCalanderMain.Name = "panelCalanderMain"
        Me.panelCalanderMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelCalanderMain.Size = New System.Drawing.Size(938, 420)
        Me.panelCalanderMain.TabIndex = 0
        Me.panelCalanderMain.Text = "Frame1"
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Location = New System.Drawing.Point(804, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1, 450)
        Me.Panel11.TabIndex = 11
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Location = New System.Drawing.Point(670, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1, 450)
        Me.Panel10.TabIndex = 10
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(536, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1, 450)
        Me.Panel9.TabIndex = 9
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Location = New System.Drawing.Point(402, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1, 450)
        Me.Panel8.TabIndex = 8
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(268, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1, 450)
        Me.Panel7.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(134, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1, 450)
        Me.Panel6.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(0, 350)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(938, 1)
        Me.Panel5.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(0, 280)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(938, 1)
        Me.Panel4.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(0, 210)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(938, 1)
        Me.Panel3.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(0, 140)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(938, 1)
        Me.Panel2.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(938, 1)
        Me.Panel1.TabIndex = 1
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Navy
        Me.lblHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(964, 37)
        Me.lblHeader.TabIndex = 144
        Me.lblHeader.Text = "lblHeader"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelDayRemark
        '
        Me.panelDayRemark.BackColor = System.Drawing.Color.LightCyan
        Me.panelDayRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelDayRemark.Controls.Add(Me.Label23)
        Me.panelDayRemark.Controls.Add(Me.lblDayRemarkHeader)
        Me.panelDayRemark.Controls.Add(Me.txtDayRemark)
        Me.panelDayRemark.Location = New System.Drawing.Point(10, 451)
        Me.panelDayRemark.Name = "panelDayRemark"
        Me.panelDayRemark.Size = New System.Drawing.Size(396, 107)
        Me.panelDayRemark.TabIndex = 146
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Maroon
        Me.Label23.Location = New System.Drawing.Point(5, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(148, 21)
        Me.Label23.TabIndex = 144
        Me.Label23.Text = "Holiday Name :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDayRemarkHeader
        '
        Me.lblDayRemarkHeader.BackColor = System.Drawing.Color.Blue
        Me.lblDayRemarkHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDayRemarkHeader.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayRemarkHeader.ForeColor = System.Drawing.Color.White
        Me.lblDayRemarkHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblDayRemarkHeader.Name = "lblDayRemarkHeader"
        Me.lblDayRemarkHeader.Size = New System.Drawing.Size(394, 30)
        Me.lblDayRemarkHeader.TabIndex = 144
        Me.lblDayRemarkHeader.Text = "HOLIDAY"
        Me.lblDayRemarkHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblToday
        '
        Me.lblToday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToday.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToday.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblToday.Location = New System.Drawing.Point(-1, 563)
        Me.lblToday.Name = "lblToday"
        Me.lblToday.Size = New System.Drawing.Size(1028, 43)
        Me.lblToday.TabIndex = 147
        Me.lblToday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelDayHeader
        '
        Me.panelDayHeader.Controls.Add(Me.Label8)
        Me.panelDayHeader.Controls.Add(Me.Label7)
        Me.panelDayHeader.Controls.Add(Me.Label6)
        Me.panelDayHeader.Controls.Add(Me.Label5)
        Me.panelDayHeader.Controls.Add(Me.Label4)
        Me.panelDayHeader.Controls.Add(Me.Label3)
        Me.panelDayHeader.Controls.Add(Me.Label2)
        Me.panelDayHeader.Location = New System.Drawing.Point(17, 53)
        Me.panelDayHeader.Name = "panelDayHeader"
        Me.panelDayHeader.Size = New System.Drawing.Size(937, 29)
        Me.panelDayHeader.TabIndex = 155
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(802, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 18)
        Me.Label8.TabIndex = 161
        Me.Label8.Text = "Saturday"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(671, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(133, 18)
        Me.Label7.TabIndex = 160
        Me.Label7.Text = "Friday"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(537, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 18)
        Me.Label6.TabIndex = 159
        Me.Label6.Text = "Thursday"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(403, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 18)
        Me.Label5.TabIndex = 158
        Me.Label5.Text = "Wednesday"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(269, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 18)
        Me.Label4.TabIndex = 157
        Me.Label4.Text = "Tuesday"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(135, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 18)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "Monday"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(1, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 18)
        Me.Label2.TabIndex = 155
        Me.Label2.Text = "Sunday"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelApointment
        '
        Me.panelApointment.BackColor = System.Drawing.Color.White
        Me.panelApointment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelApointment.Controls.Add(Me.txtStart)
        Me.panelApointment.Controls.Add(Me.txtDuration)
        Me.panelApointment.Controls.Add(Me.txtReminder)
        Me.panelApointment.Controls.Add(Me.txtStatus)
        Me.panelApointment.Controls.Add(Me.txtType)
        Me.panelApointment.Controls.Add(Me.txtDes)
        Me.panelApointment.Controls.Add(Me.Label14)
        Me.panelApointment.Controls.Add(Me.Label13)
        Me.panelApointment.Controls.Add(Me.Label12)
        Me.panelApointment.Controls.Add(Me.Label11)
        Me.panelApointment.Controls.Add(Me.Label10)
        Me.panelApointment.Controls.Add(Me.Label9)
        Me.panelApointment.Controls.Add(Me.txtTopic)
        Me.panelApointment.Controls.Add(Me.Label1)
        Me.panelApointment.Controls.Add(Me.lblApointmentHeader)
        Me.panelApointment.Location = New System.Drawing.Point(498, 248)
        Me.panelApointment.Name = "panelApointment"
        Me.panelApointment.Size = New System.Drawing.Size(403, 307)
        Me.panelApointment.TabIndex = 156
        '
        'txtStart
        '
        Me.txtStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStart.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStart.ForeColor = System.Drawing.Color.Blue
        Me.txtStart.Location = New System.Drawing.Point(163, 228)
        Me.txtStart.Mask = "00/00/0000 90:00"
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(211, 27)
        Me.txtStart.TabIndex = 5
        Me.txtStart.ValidatingType = GetType(Date)
        '
        'txtDuration
        '
        Me.txtDuration.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDuration.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDuration.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuration.ForeColor = System.Drawing.Color.Blue
        Me.txtDuration.Location = New System.Drawing.Point(163, 193)
        Me.txtDuration.Mask = "00:00"
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(211, 27)
        Me.txtDuration.TabIndex = 4
        Me.txtDuration.ValidatingType = GetType(Date)
        '
        'txtReminder
        '
        Me.txtReminder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtReminder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReminder.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReminder.ForeColor = System.Drawing.Color.Blue
        Me.txtReminder.Location = New System.Drawing.Point(163, 263)
        Me.txtReminder.Name = "txtReminder"
        Me.txtReminder.Size = New System.Drawing.Size(215, 27)
        Me.txtReminder.TabIndex = 6
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.Blue
        Me.txtStatus.Location = New System.Drawing.Point(163, 158)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(215, 27)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = "Planned"
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.ForeColor = System.Drawing.Color.Blue
        Me.txtType.Location = New System.Drawing.Point(163, 123)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(215, 27)
        Me.txtType.TabIndex = 2
        Me.txtType.Text = "Meeting"
        '
        'txtDes
        '
        Me.txtDes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDes.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDes.ForeColor = System.Drawing.Color.Blue
        Me.txtDes.Location = New System.Drawing.Point(163, 88)
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(215, 27)
        Me.txtDes.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 262)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 24)
        Me.Label14.TabIndex = 62
        Me.Label14.Text = "Reminder(m):"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 227)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(142, 24)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "Start Time :"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 192)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 24)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "Duration   :"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 157)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(142, 24)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Status     :"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(142, 24)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Type       :"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 24)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Description:"
        '
        'txtTopic
        '
        Me.txtTopic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtTopic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTopic.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopic.ForeColor = System.Drawing.Color.Blue
        Me.txtTopic.Location = New System.Drawing.Point(163, 53)
        Me.txtTopic.Name = "txtTopic"
        Me.txtTopic.Size = New System.Drawing.Size(215, 27)
        Me.txtTopic.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 24)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Topic      :"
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
        'panelApt
        '
        Me.panelApt.BackColor = System.Drawing.Color.AntiqueWhite
        Me.panelApt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelApt.Controls.Add(Me.txtTodo)
        Me.panelApt.Controls.Add(Me.Label15)
        Me.panelApt.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelApt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelApt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelApt.Location = New System.Drawing.Point(10, 180)
        Me.panelApt.Name = "panelApt"
        Me.panelApt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelApt.Size = New System.Drawing.Size(947, 360)
        Me.panelApt.TabIndex = 157
        Me.panelApt.Text = "Frame4"
        '
        'txtTodo
        '
        Me.txtTodo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTodo.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTodo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTodo.Location = New System.Drawing.Point(1, 30)
        Me.txtTodo.Name = "txtTodo"
        Me.txtTodo.Size = New System.Drawing.Size(942, 326)
        Me.txtTodo.TabIndex = 56
        Me.txtTodo.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Navy
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(945, 31)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "TO-DO LISTS"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAptShadow
        '
        Me.panelAptShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelAptShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelAptShadow.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelAptShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelAptShadow.Location = New System.Drawing.Point(67, 333)
        Me.panelAptShadow.Name = "panelAptShadow"
        Me.panelAptShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelAptShadow.Size = New System.Drawing.Size(827, 222)
        Me.panelAptShadow.TabIndex = 158
        Me.panelAptShadow.Text = "Frame4"
        '
        'Panel12
        '
        Me.Panel12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.LblPrintCmd)
        Me.Panel12.Controls.Add(Me.LblToDoCmd)
        Me.Panel12.Controls.Add(Me.LblPrevYearCmd)
        Me.Panel12.Controls.Add(Me.LblHolidayCmd)
        Me.Panel12.Controls.Add(Me.LblRemindersCmd)
        Me.Panel12.Controls.Add(Me.LblNextYearCmd)
        Me.Panel12.Controls.Add(Me.LblNextMonthCmd)
        Me.Panel12.Controls.Add(Me.LblPrevMonthCmd)
        Me.Panel12.Location = New System.Drawing.Point(-1, 609)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1029, 26)
        Me.Panel12.TabIndex = 160
        '
        'LblPrintCmd
        '
        Me.LblPrintCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrintCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblPrintCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrintCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblPrintCmd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPrintCmd.Location = New System.Drawing.Point(900, 0)
        Me.LblPrintCmd.Name = "LblPrintCmd"
        Me.LblPrintCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblPrintCmd.TabIndex = 44
        Me.LblPrintCmd.Text = "Print"
        Me.LblPrintCmd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblToDoCmd
        '
        Me.LblToDoCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblToDoCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblToDoCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblToDoCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblToDoCmd.Location = New System.Drawing.Point(513, 0)
        Me.LblToDoCmd.Name = "LblToDoCmd"
        Me.LblToDoCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblToDoCmd.TabIndex = 37
        Me.LblToDoCmd.Text = "ToDo"
        Me.LblToDoCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblPrevYearCmd
        '
        Me.LblPrevYearCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrevYearCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblPrevYearCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrevYearCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblPrevYearCmd.Location = New System.Drawing.Point(255, 0)
        Me.LblPrevYearCmd.Name = "LblPrevYearCmd"
        Me.LblPrevYearCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblPrevYearCmd.TabIndex = 35
        Me.LblPrevYearCmd.Text = "Previous Year"
        Me.LblPrevYearCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblHolidayCmd
        '
        Me.LblHolidayCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblHolidayCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblHolidayCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHolidayCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblHolidayCmd.Location = New System.Drawing.Point(771, 0)
        Me.LblHolidayCmd.Name = "LblHolidayCmd"
        Me.LblHolidayCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblHolidayCmd.TabIndex = 39
        Me.LblHolidayCmd.Text = "Holiday"
        Me.LblHolidayCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblRemindersCmd
        '
        Me.LblRemindersCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblRemindersCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblRemindersCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRemindersCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblRemindersCmd.Location = New System.Drawing.Point(642, 1)
        Me.LblRemindersCmd.Name = "LblRemindersCmd"
        Me.LblRemindersCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblRemindersCmd.TabIndex = 38
        Me.LblRemindersCmd.Text = "Reminders"
        Me.LblRemindersCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNextYearCmd
        '
        Me.LblNextYearCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblNextYearCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblNextYearCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNextYearCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblNextYearCmd.Location = New System.Drawing.Point(384, 1)
        Me.LblNextYearCmd.Name = "LblNextYearCmd"
        Me.LblNextYearCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblNextYearCmd.TabIndex = 36
        Me.LblNextYearCmd.Text = "Next Year"
        Me.LblNextYearCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblNextMonthCmd
        '
        Me.LblNextMonthCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblNextMonthCmd.BackColor = System.Drawing.Color.LightCyan
        Me.LblNextMonthCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNextMonthCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblNextMonthCmd.Location = New System.Drawing.Point(126, 1)
        Me.LblNextMonthCmd.Name = "LblNextMonthCmd"
        Me.LblNextMonthCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblNextMonthCmd.TabIndex = 34
        Me.LblNextMonthCmd.Text = "Next Month"
        Me.LblNextMonthCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblPrevMonthCmd
        '
        Me.LblPrevMonthCmd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LblPrevMonthCmd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LblPrevMonthCmd.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrevMonthCmd.ForeColor = System.Drawing.Color.Blue
        Me.LblPrevMonthCmd.Location = New System.Drawing.Point(-3, 0)
        Me.LblPrevMonthCmd.Name = "LblPrevMonthCmd"
        Me.LblPrevMonthCmd.Size = New System.Drawing.Size(129, 24)
        Me.LblPrevMonthCmd.TabIndex = 33
        Me.LblPrevMonthCmd.Text = "Previous Month"
        Me.LblPrevMonthCmd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.btnClose.BorderColor = System.Drawing.Color.MediumSlateBlue
        Me.btnClose.BorderRadius = 20
        Me.btnClose.BorderSize = 0
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Roboto", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(945, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 37)
        Me.btnClose.TabIndex = 161
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'calenderform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1027, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.panelDayRemark)
        Me.Controls.Add(Me.panelApointment)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelApt)
        Me.Controls.Add(Me.panelAptShadow)
        Me.Controls.Add(Me.panelCalanderMain)
        Me.Controls.Add(Me.panelDayHeader)
        Me.Controls.Add(Me.lblToday)
        Me.Controls.Add(Me.lblHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(162, 4)
        Me.Name = "calenderform"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.panelCalanderMain.ResumeLayout(False)
        Me.panelDayRemark.ResumeLayout(False)
        Me.panelDayRemark.PerformLayout()
        Me.panelDayHeader.ResumeLayout(False)
        Me.panelApointment.ResumeLayout(False)
        Me.panelApointment.PerformLayout()
        Me.panelApt.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
	Friend WithEvents lblHeader As System.Windows.Forms.Label
	Friend WithEvents panelDayRemark As System.Windows.Forms.Panel
	Friend WithEvents lblDayRemarkHeader As System.Windows.Forms.Label
	Friend WithEvents lblToday As System.Windows.Forms.Label
	Friend WithEvents panelDayHeader As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents panelApointment As System.Windows.Forms.Panel
	Friend WithEvents lblApointmentHeader As System.Windows.Forms.Label
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel11 As System.Windows.Forms.Panel
	Friend WithEvents Panel10 As System.Windows.Forms.Panel
	Friend WithEvents Panel9 As System.Windows.Forms.Panel
	Friend WithEvents Panel8 As System.Windows.Forms.Panel
	Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents txtTopic As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtReminder As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtStart As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDuration As System.Windows.Forms.MaskedTextBox
    Public WithEvents panelApt As System.Windows.Forms.Panel
    Public WithEvents panelAptShadow As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtTodo As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LblPrintCmd As System.Windows.Forms.Label
    Friend WithEvents LblToDoCmd As System.Windows.Forms.Label
    Friend WithEvents LblPrevYearCmd As System.Windows.Forms.Label
    Friend WithEvents LblHolidayCmd As System.Windows.Forms.Label
    Friend WithEvents LblRemindersCmd As System.Windows.Forms.Label
    Friend WithEvents LblNextYearCmd As System.Windows.Forms.Label
    Friend WithEvents LblNextMonthCmd As System.Windows.Forms.Label
    Friend WithEvents LblPrevMonthCmd As System.Windows.Forms.Label
    Friend WithEvents btnClose As WavesButton
End Class
