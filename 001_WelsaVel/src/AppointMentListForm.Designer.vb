<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppointMentListForm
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
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblAlert = New System.Windows.Forms.Label()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblTopic = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelApointment = New System.Windows.Forms.Panel()
        Me.txtStart = New System.Windows.Forms.MaskedTextBox()
        Me.txtDuration = New System.Windows.Forms.MaskedTextBox()
        Me.txtReminder = New System.Windows.Forms.TextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.txtDes = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTopic = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblApointmentHeader = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.panelMain.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelApointment.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panelMain.Location = New System.Drawing.Point(6, 33)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMain.Size = New System.Drawing.Size(950, 360)
        Me.panelMain.TabIndex = 158
        Me.panelMain.Text = "Frame4"
        '
        'panelHeader
        '
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.lblAlert)
        Me.panelHeader.Controls.Add(Me.lblStartTime)
        Me.panelHeader.Controls.Add(Me.lblDuration)
        Me.panelHeader.Controls.Add(Me.lblStatus)
        Me.panelHeader.Controls.Add(Me.lblType)
        Me.panelHeader.Controls.Add(Me.lblDesc)
        Me.panelHeader.Controls.Add(Me.lblTopic)
        Me.panelHeader.Location = New System.Drawing.Point(-3, 18)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(947, 44)
        Me.panelHeader.TabIndex = 57
        '
        'lblAlert
        '
        Me.lblAlert.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.Location = New System.Drawing.Point(873, 10)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(65, 24)
        Me.lblAlert.TabIndex = 67
        Me.lblAlert.Text = "ALERT"
        '
        'lblStartTime
        '
        Me.lblStartTime.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.Location = New System.Drawing.Point(664, 10)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(209, 24)
        Me.lblStartTime.TabIndex = 66
        Me.lblStartTime.Text = "START TIME"
        '
        'lblDuration
        '
        Me.lblDuration.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.Location = New System.Drawing.Point(589, 10)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(75, 24)
        Me.lblDuration.TabIndex = 65
        Me.lblDuration.Text = "DUR."
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(482, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(107, 24)
        Me.lblStatus.TabIndex = 64
        Me.lblStatus.Text = "STATUS"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(374, 10)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(108, 24)
        Me.lblType.TabIndex = 63
        Me.lblType.Text = "TYPE"
        '
        'lblDesc
        '
        Me.lblDesc.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(141, 10)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(233, 24)
        Me.lblDesc.TabIndex = 62
        Me.lblDesc.Text = "DESCRIPTION"
        '
        'lblTopic
        '
        Me.lblTopic.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopic.Location = New System.Drawing.Point(10, 10)
        Me.lblTopic.Name = "lblTopic"
        Me.lblTopic.Size = New System.Drawing.Size(131, 24)
        Me.lblTopic.TabIndex = 61
        Me.lblTopic.Text = "TOPIC"
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(10, 86)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(924, 260)
        Me.DGV.TabIndex = 56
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
        Me.lblTitle.Size = New System.Drawing.Size(979, 31)
        Me.lblTitle.TabIndex = 159
        Me.lblTitle.Text = "APPOINTMENTS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.panelApointment.Location = New System.Drawing.Point(288, 77)
        Me.panelApointment.Name = "panelApointment"
        Me.panelApointment.Size = New System.Drawing.Size(403, 307)
        Me.panelApointment.TabIndex = 160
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
        Me.txtStart.Size = New System.Drawing.Size(211, 22)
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
        Me.txtDuration.Size = New System.Drawing.Size(211, 22)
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
        Me.txtReminder.Size = New System.Drawing.Size(215, 22)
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
        Me.txtStatus.Size = New System.Drawing.Size(215, 22)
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
        Me.txtType.Size = New System.Drawing.Size(215, 22)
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
        Me.txtDes.Size = New System.Drawing.Size(215, 22)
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
        Me.txtTopic.Size = New System.Drawing.Size(215, 22)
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
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelShadow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelShadow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelShadow.Location = New System.Drawing.Point(300, 92)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelShadow.Size = New System.Drawing.Size(404, 310)
        Me.panelShadow.TabIndex = 161
        Me.panelShadow.Text = "Frame4"
        '
        'AppointMentListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(979, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelApointment)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.panelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AppointMentListForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelApointment.ResumeLayout(False)
        Me.panelApointment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents panelMain As Panel
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblAlert As Label
    Friend WithEvents lblStartTime As Label
    Friend WithEvents lblDuration As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblType As Label
    Friend WithEvents lblDesc As Label
    Friend WithEvents lblTopic As Label
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblTitle As Label
    Friend WithEvents panelApointment As Panel
    Friend WithEvents txtStart As MaskedTextBox
    Friend WithEvents txtDuration As MaskedTextBox
    Friend WithEvents txtReminder As TextBox
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents txtType As TextBox
    Friend WithEvents txtDes As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtTopic As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblApointmentHeader As Label
    Public WithEvents panelShadow As Panel
End Class
