<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WavesSMSForm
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtBCC = New System.Windows.Forms.TextBox()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnSendSms = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.RichTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelSchedule = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.rbtnSchedule = New System.Windows.Forms.RadioButton()
        Me.rbtnNow = New System.Windows.Forms.RadioButton()
        Me.txtSenderId = New System.Windows.Forms.TextBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.lblChrCount = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panelView = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.viewDGV = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnViewOk = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.panelShadow = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Length = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.msg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WhatsApp = New System.Windows.Forms.DataGridViewImageColumn()
        Me.panelMain.SuspendLayout()
        Me.panelSchedule.SuspendLayout()
        Me.panelView.SuspendLayout()
        CType(Me.viewDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtBCC
        '
        Me.txtBCC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBCC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBCC.ForeColor = System.Drawing.Color.Blue
        Me.txtBCC.Location = New System.Drawing.Point(131, 102)
        Me.txtBCC.Name = "txtBCC"
        Me.txtBCC.Size = New System.Drawing.Size(656, 22)
        Me.txtBCC.TabIndex = 2
        '
        'txtCC
        '
        Me.txtCC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCC.ForeColor = System.Drawing.Color.Blue
        Me.txtCC.Location = New System.Drawing.Point(131, 69)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(656, 22)
        Me.txtCC.TabIndex = 1
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.ForeColor = System.Drawing.Color.Blue
        Me.txtTo.Location = New System.Drawing.Point(131, 38)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(656, 22)
        Me.txtTo.TabIndex = 0
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.BackColor = System.Drawing.Color.White
        Me.btnQuit.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.ForeColor = System.Drawing.Color.Blue
        Me.btnQuit.Location = New System.Drawing.Point(526, 382)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(123, 32)
        Me.btnQuit.TabIndex = 8
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'btnSendSms
        '
        Me.btnSendSms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSendSms.BackColor = System.Drawing.Color.White
        Me.btnSendSms.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendSms.ForeColor = System.Drawing.Color.Blue
        Me.btnSendSms.Location = New System.Drawing.Point(354, 382)
        Me.btnSendSms.Name = "btnSendSms"
        Me.btnSendSms.Size = New System.Drawing.Size(123, 32)
        Me.btnSendSms.TabIndex = 7
        Me.btnSendSms.Text = "&Send SMS"
        Me.btnSendSms.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(21, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 27)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Message :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMessage
        '
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMessage.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMessage.Location = New System.Drawing.Point(131, 139)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(656, 146)
        Me.txtMessage.TabIndex = 3
        Me.txtMessage.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(21, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 27)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "BCC     :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(21, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 27)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "CC      :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "To      :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelMain
        '
        Me.panelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMain.Controls.Add(Me.panelSchedule)
        Me.panelMain.Controls.Add(Me.rbtnSchedule)
        Me.panelMain.Controls.Add(Me.rbtnNow)
        Me.panelMain.Controls.Add(Me.txtBCC)
        Me.panelMain.Controls.Add(Me.txtCC)
        Me.panelMain.Controls.Add(Me.txtSenderId)
        Me.panelMain.Controls.Add(Me.txtTo)
        Me.panelMain.Controls.Add(Me.btnQuit)
        Me.panelMain.Controls.Add(Me.btnView)
        Me.panelMain.Controls.Add(Me.btnSendSms)
        Me.panelMain.Controls.Add(Me.lblChrCount)
        Me.panelMain.Controls.Add(Me.Label5)
        Me.panelMain.Controls.Add(Me.txtMessage)
        Me.panelMain.Controls.Add(Me.Label4)
        Me.panelMain.Controls.Add(Me.Label7)
        Me.panelMain.Controls.Add(Me.Label3)
        Me.panelMain.Controls.Add(Me.Label1)
        Me.panelMain.Location = New System.Drawing.Point(0, 27)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(832, 433)
        Me.panelMain.TabIndex = 3
        '
        'panelSchedule
        '
        Me.panelSchedule.Controls.Add(Me.Label2)
        Me.panelSchedule.Controls.Add(Me.MaskedTextBox1)
        Me.panelSchedule.Location = New System.Drawing.Point(297, 295)
        Me.panelSchedule.Name = "panelSchedule"
        Me.panelSchedule.Size = New System.Drawing.Size(490, 69)
        Me.panelSchedule.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(0, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(490, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Scheduled SMS Can not be Deleted later"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(3, 5)
        Me.MaskedTextBox1.Mask = "00/00/0000 90:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(220, 29)
        Me.MaskedTextBox1.TabIndex = 0
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'rbtnSchedule
        '
        Me.rbtnSchedule.AutoSize = True
        Me.rbtnSchedule.Location = New System.Drawing.Point(131, 301)
        Me.rbtnSchedule.Name = "rbtnSchedule"
        Me.rbtnSchedule.Size = New System.Drawing.Size(160, 25)
        Me.rbtnSchedule.TabIndex = 5
        Me.rbtnSchedule.TabStop = True
        Me.rbtnSchedule.Text = "Schedule SMS"
        Me.rbtnSchedule.UseVisualStyleBackColor = True
        '
        'rbtnNow
        '
        Me.rbtnNow.AutoSize = True
        Me.rbtnNow.Location = New System.Drawing.Point(25, 301)
        Me.rbtnNow.Name = "rbtnNow"
        Me.rbtnNow.Size = New System.Drawing.Size(61, 25)
        Me.rbtnNow.TabIndex = 4
        Me.rbtnNow.TabStop = True
        Me.rbtnNow.Text = "Now"
        Me.rbtnNow.UseVisualStyleBackColor = True
        '
        'txtSenderId
        '
        Me.txtSenderId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSenderId.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenderId.ForeColor = System.Drawing.Color.Blue
        Me.txtSenderId.Location = New System.Drawing.Point(131, 7)
        Me.txtSenderId.Name = "txtSenderId"
        Me.txtSenderId.Size = New System.Drawing.Size(656, 22)
        Me.txtSenderId.TabIndex = 0
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.Blue
        Me.btnView.Location = New System.Drawing.Point(182, 382)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(123, 32)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "&Preview"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'lblChrCount
        '
        Me.lblChrCount.Location = New System.Drawing.Point(21, 154)
        Me.lblChrCount.Name = "lblChrCount"
        Me.lblChrCount.Size = New System.Drawing.Size(110, 27)
        Me.lblChrCount.TabIndex = 5
        Me.lblChrCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(21, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 27)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "SenderId:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelView
        '
        Me.panelView.BackColor = System.Drawing.Color.PapayaWhip
        Me.panelView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelView.Controls.Add(Me.lblCount)
        Me.panelView.Controls.Add(Me.viewDGV)
        Me.panelView.Controls.Add(Me.Label6)
        Me.panelView.Controls.Add(Me.btnViewOk)
        Me.panelView.Location = New System.Drawing.Point(92, 93)
        Me.panelView.Name = "panelView"
        Me.panelView.Size = New System.Drawing.Size(671, 321)
        Me.panelView.TabIndex = 4
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Red
        Me.lblCount.Location = New System.Drawing.Point(3, 278)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(371, 27)
        Me.lblCount.TabIndex = 9
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'viewDGV
        '
        Me.viewDGV.AllowUserToAddRows = False
        Me.viewDGV.AllowUserToDeleteRows = False
        Me.viewDGV.AllowUserToOrderColumns = True
        Me.viewDGV.AllowUserToResizeRows = False
        Me.viewDGV.BackgroundColor = System.Drawing.Color.PapayaWhip
        Me.viewDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.viewDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sno, Me.Mobile, Me.Length, Me.msg, Me.WhatsApp})
        Me.viewDGV.Location = New System.Drawing.Point(-1, 28)
        Me.viewDGV.Name = "viewDGV"
        Me.viewDGV.RowHeadersVisible = False
        Me.viewDGV.Size = New System.Drawing.Size(671, 236)
        Me.viewDGV.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(669, 29)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "LIST OF NUMBER AND MESSAGES"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnViewOk
        '
        Me.btnViewOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewOk.BackColor = System.Drawing.Color.White
        Me.btnViewOk.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewOk.ForeColor = System.Drawing.Color.Blue
        Me.btnViewOk.Location = New System.Drawing.Point(532, 276)
        Me.btnViewOk.Name = "btnViewOk"
        Me.btnViewOk.Size = New System.Drawing.Size(123, 32)
        Me.btnViewOk.TabIndex = 8
        Me.btnViewOk.Text = "&Ok"
        Me.btnViewOk.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(846, 31)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "WAVES SMS"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelShadow
        '
        Me.panelShadow.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelShadow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelShadow.Location = New System.Drawing.Point(107, 110)
        Me.panelShadow.Name = "panelShadow"
        Me.panelShadow.Size = New System.Drawing.Size(670, 320)
        Me.panelShadow.TabIndex = 9
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn1.HeaderText = "S.No."
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Mobile No."
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Message"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 500
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.HeaderText = "Message"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'sno
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sno.DefaultCellStyle = DataGridViewCellStyle4
        Me.sno.HeaderText = "S.No."
        Me.sno.MinimumWidth = 50
        Me.sno.Name = "sno"
        Me.sno.ReadOnly = True
        Me.sno.Width = 50
        '
        'Mobile
        '
        Me.Mobile.HeaderText = "Mobile No."
        Me.Mobile.Name = "Mobile"
        '
        'Length
        '
        Me.Length.HeaderText = "Length"
        Me.Length.Name = "Length"
        Me.Length.Width = 80
        '
        'msg
        '
        Me.msg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.msg.HeaderText = "Message"
        Me.msg.MinimumWidth = 10
        Me.msg.Name = "msg"
        '
        'WhatsApp
        '
        Me.WhatsApp.HeaderText = "W.App"
        Me.WhatsApp.Image = My.Resources.Resources.whatsapp_48px
        Me.WhatsApp.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.WhatsApp.MinimumWidth = 50
        Me.WhatsApp.Name = "WhatsApp"
        '
        'WavesSMSForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(846, 464)
        Me.ControlBox = False
        Me.Controls.Add(Me.panelView)
        Me.Controls.Add(Me.panelShadow)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.panelMain)
        Me.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Name = "WavesSMSForm"
        Me.panelMain.ResumeLayout(False)
        Me.panelMain.PerformLayout()
        Me.panelSchedule.ResumeLayout(False)
        Me.panelSchedule.PerformLayout()
        Me.panelView.ResumeLayout(False)
        CType(Me.viewDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtBCC As System.Windows.Forms.TextBox
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnSendSms As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents rbtnNow As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSchedule As System.Windows.Forms.RadioButton
    Friend WithEvents panelSchedule As System.Windows.Forms.Panel
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents panelView As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents viewDGV As System.Windows.Forms.DataGridView
    Friend WithEvents btnViewOk As System.Windows.Forms.Button
    Friend WithEvents panelShadow As System.Windows.Forms.Panel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblChrCount As System.Windows.Forms.Label
    Friend WithEvents txtSenderId As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents sno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Length As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents msg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WhatsApp As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
